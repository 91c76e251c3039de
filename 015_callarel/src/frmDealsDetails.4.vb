' Builds and refreshes the in-memory table of products chosen for a deal, which the results grid
' shows, and prices each row with quantity, price, VAT, cost, cash back and commission. AddToGrid
' either walks every ID in mSelectedProductIDs or, when given a ProductId, adds or resets just
' that product. Product data comes from mdtProduct, component membership from
' dtConnectionComponent and, for a stored deal, quantities and prices from the deal item table in
' mDeals. When the selection holds both a handset and a connection or tariff, one web-service call
' fetches combined cost and cash-back figures that replace the product's own values. After the
' table changes it rebinds dgvResults, then calls ControlDisable, CalculateGP and CalculateTotal,
' so those run against the rows just written.
Option Compare Text

Imports Calritro.View.Common
Imports System.Data.SqlClient
Imports System.Web.Mail
Imports System.Net.Mail
Imports Spire.Pdf
Imports Spire.Pdf.Graphics

Partial Public Class frmDealsDetails
    Inherits frmBase

#Region "Functions"
    
    ''' <summary>
    ''' The default of -99 selects batch mode over mSelectedProductIDs, and any other value is
    ''' treated as a single product ID. Rows are matched by ProductID, so calling again for an ID
    ''' already in the table updates that row instead of adding a duplicate.
    ''' </summary>
    Private Sub AddToGrid(Optional ByVal ProductId As Integer = -99)
        Dim _dr As DataRow = Nothing
        Dim drProduct() As DataRow = Nothing
        Dim drComponent() As DataRow = Nothing

        Try

            ' The schema is built only while the table is empty. A table that already has rows is
            ' expected to carry all fifteen columns below, which every later Item assignment
            ' relies on. GP is not written anywhere in this method.
            If mdtSelectProduct.Rows.Count = 0 Then
                ' Clearing first lets an empty table that kept an older column set be rebuilt,
                ' because Columns.Add throws on a column name that already exists.
                mdtSelectProduct.Columns.Clear()
                mdtSelectProduct.Columns.Add("ProductID", Type.GetType("System.Int32"))
                mdtSelectProduct.Columns.Add("ProductCode", Type.GetType("System.String"))
                mdtSelectProduct.Columns.Add("ProductName", Type.GetType("System.String"))
                mdtSelectProduct.Columns.Add("Qty", Type.GetType("System.Decimal"))
                mdtSelectProduct.Columns.Add("Price", Type.GetType("System.Decimal"))
                mdtSelectProduct.Columns.Add("Total", Type.GetType("System.Decimal"))
                mdtSelectProduct.Columns.Add("IsConnection", Type.GetType("System.Boolean"))
                mdtSelectProduct.Columns.Add("IsTariff", Type.GetType("System.Boolean"))
                mdtSelectProduct.Columns.Add("Commission", Type.GetType("System.Decimal"))
                mdtSelectProduct.Columns.Add("Cost", Type.GetType("System.Decimal"))
                mdtSelectProduct.Columns.Add("CashBack", Type.GetType("System.Decimal"))
                mdtSelectProduct.Columns.Add("GP", Type.GetType("System.Decimal"))
                mdtSelectProduct.Columns.Add("TaxRate", Type.GetType("System.Decimal"))
                mdtSelectProduct.Columns.Add("PriceWithVAT", Type.GetType("System.Decimal"))
                mdtSelectProduct.Columns.Add("TotalWithVat", Type.GetType("System.Decimal"))
            End If

            ' The grid binds through this view, so users can edit rows in place but cannot add or
            ' delete them through the grid.
            dvProduct = mdtSelectProduct.DefaultView
            With dvProduct
                .AllowNew = False
                .AllowDelete = False
                .AllowEdit = True
            End With

            ' The grid is detached while rows are added and changed, and bound again after the
            ' loops. If an exception is caught below, the rebinding is skipped and the grid stays
            ' without a source.
            dgvResults.DataSource = Nothing

            Dim _isTariff As Boolean
            Dim _IsConnection As Boolean = False
            Dim _ConnectionProduct As Integer = 0
            Dim _TariffProduct As Integer = 0
            Dim _isTariffAdded As Boolean = False
            Dim dsComDetails As DataSet
            Dim _serviceProviderId As Integer

            ' isWizadEdit is decided only for a new deal. It is true when the wizard passed a
            ' non-empty ID array, and false for Nothing or an empty array. For a stored deal it
            ' keeps whatever value it had.
            If iDealId = 0 Then
                If Not mSelectedProductIDsFromWizad Is Nothing Then
                    If mSelectedProductIDsFromWizad.Length <> 0 Then
                        isWizadEdit = True
                    Else
                        isWizadEdit = False
                    End If
                Else
                    isWizadEdit = False
                End If

            End If

            If ProductId = -99 Then

                ' The service provider comes from the first connection definition row that matches
                ' mConnectionDefinitionID. With no match, _serviceProviderId stays 0, and that 0
                ' is passed to the web service and to the pricing calls.
                Dim drCD() As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & mConnectionDefinitionID)
                If drCD.Length > 0 Then
                    _serviceProviderId = drCD(0)("ServiceProviderID")
                End If
                ' The first pass looks up each selected ID in the session cache table tblProduct,
                ' not mdtProduct, to find a Connection or Tariff product and a Handset product.
                ' IDs missing from the cache are skipped.
                If mSelectedProductIDs IsNot Nothing AndAlso mSelectedProductIDs.Length > 0 Then

                    For Each _iSelPdt As Integer In mSelectedProductIDs
                        Dim _prdt() As DataRow = Calritro.View.Common.cSession.dsCache.Tables("tblProduct").Select("ProductID = " & _iSelPdt)
                        If _prdt.Length > 0 Then

                            'if the product is connection
                            If _prdt(0)("ProductTypeID") = ComponentType.Connection OrElse _prdt(0)("ProductTypeID") = ComponentType.Tariff Then
                                _IsConnection = True
                                ' A later Connection or Tariff ID overwrites this value, until the
                                ' loop exits.
                                _ConnectionProduct = _prdt(0)("ProductID")

                                'if the product is handset
                            ElseIf _prdt(0)("ProductTypeID") = ComponentType.Handset Then
                                'if its handset, set the var indicating its handset to true
                                _isTariff = True
                                ' _isTariff is set for a Handset product, and together with
                                ' _IsConnection it triggers the combined lookup below.
                                _TariffProduct = _prdt(0)("ProductID")
                            End If
                        End If
                        ' This is checked after every ID, so the call is made as soon as both
                        ' kinds have been seen, and the loop then ends. For IDs [C1, H1, C2] the
                        ' call uses H1 with C1, and C2 is never read; for [C1, C2, H1] it uses C2.
                        If _isTariff AndAlso _IsConnection Then
                            ' The site, the dealer code and the same provider ID twice go to the
                            ' web service. If no handset and connection pair is found,
                            ' dsComDetails stays Nothing, and every later branch falls back to the
                            ' product's own cost and cash back.
                            dsComDetails = Common.oWS.HandsetTariffPriceCommissionCashBackListRetail(cSession.LogedInSiteID, _TariffProduct, _ConnectionProduct, _serviceProviderId, _serviceProviderId, False, cSession.DealerCode)
                            ' _isTariffAdded turns on only when the first returned table has a
                            ' row. An empty result leaves it False, so none of its figures are
                            ' used.
                            If dsComDetails.Tables(0).Rows.Count > 0 Then
                                _isTariffAdded = True
                            End If
                            Exit For
                        End If

                    Next
                End If
                ' The upper bound is -1 when the array is Nothing, and Length - 1 is also -1 for
                ' an empty array, so in either case the loop body does not run.
                For _iProduct As Integer = 0 To If(mSelectedProductIDs Is Nothing, -1, mSelectedProductIDs.Length - 1)
                    ' Products are taken from mdtProduct here. An ID absent there is skipped
                    ' silently and gets no row.
                    Dim drProductToAdd() As DataRow = mdtProduct.Select("ProductID = " & mSelectedProductIDs(_iProduct))
                    If Not drProductToAdd.Length = 0 Then
                        Dim drSelProduct() As DataRow = mdtSelectProduct.Select("ProductID = " & mSelectedProductIDs(_iProduct))

                        ' No row exists for this product yet, so a full row is built. Otherwise
                        ' the existing row is updated in the Else branch further down.
                        If drSelProduct.Length = 0 Then
                            _dr = mdtSelectProduct.NewRow()
                            With _dr
                                .Item("ProductID") = drProductToAdd(0)("ProductID")
                                .Item("ProductCode") = drProductToAdd(0)("ProductCode")
                                .Item("ProductName") = drProductToAdd(0)("Name")

                                ' Catalogue pricing is used for a new deal (iDealId 0) or for a
                                ' product the stored deal has no item for. Otherwise the stored
                                ' deal item supplies quantity, price and the connection flag.
                                If iDealId = 0 OrElse mDeals.Tables(sDealItemTable).Select("DealID = " & iDealId & " and ProductID = " & .Item("ProductID")).Length = 0 Then
                                    ' The component rows for this product decide IsConnection and
                                    ' IsTariff below.
                                    drComponent = dtConnectionComponent.Select("ProductID = " & mSelectedProductIDs(_iProduct))
                                    If drProductToAdd(0)("ProductTypeID") = ComponentType.Connection Or drProductToAdd(0)("ProductTypeID") = ComponentType.Tariff Then
                                        ' miConnectionDuration is a form-level value that each
                                        ' processed row overwrites, so after the loop it holds the
                                        ' value from the last row that set it. A DBNull
                                        ' ConnectionDuration becomes 0. A product class missing
                                        ' from mdtProductClass makes Select(...)(0) throw, and the
                                        ' Catch reports it.
                                        miConnectionDuration = IIf(IsDBNull(mdtProductClass.Select("ProductClassID=" & drProductToAdd(0)("ProductClassID"))(0)("ConnectionDuration")), 0, mdtProductClass.Select("ProductClassID=" & drProductToAdd(0)("ProductClassID"))(0)("ConnectionDuration"))
                                    Else
                                        ' For other product types the duration comes from the
                                        ' first component row with ProductTypeID 2 or 3. If there
                                        ' is none, the duration keeps its previous value.
                                        If dtConnectionComponent.Select("ProductTypeID=2 OR ProductTypeID=3").Length > 0 Then
                                            Dim drPn() As DataRow = dtConnectionComponent.Select("ProductTypeID=2 OR ProductTypeID=3")
                                            Dim drPr() As DataRow = mdtProduct.Select("ProductID=" & drPn(0)("ProductID"))
                                            ' The product may be absent from mdtProduct, so the
                                            ' cache is refreshed for that ID and the lookup is
                                            ' repeated before its class is read.
                                            If drPr Is Nothing OrElse drPr.Length < 1 Then
                                                Call mCommon.UpdateProductCache(drPn(0)("ProductID"))
                                                drPr = mdtProduct.Select("ProductID=" & drPn(0)("ProductID"))
                                            End If
                                            miConnectionDuration = IIf(IsDBNull(mdtProductClass.Select("ProductClassID=" & drPr(0)("ProductClassID"))(0)("ConnectionDuration")), 0, mdtProductClass.Select("ProductClassID=" & drPr(0)("ProductClassID"))(0)("ConnectionDuration"))
                                        End If
                                    End If

                                    Dim dPrice As Decimal = 0
                                    Dim dCommission As Decimal = 0

                                    ' Only dCommission is read back after this call. The combined
                                    ' handset and connection details fetched earlier are passed
                                    ' along with _isTariffAdded.
                                    GetProductPriceCommissionCashBack(CInt(.Item("ProductID")), _serviceProviderId, 0, dPrice, 0, dCommission, _isTariffAdded, drProductToAdd(0)("ProductTypeID"), dsComDetails)

                                    .Item("Commission") = dCommission
                                    'Cost Price and CashBack Values According to ProductTypeID

                                    If _isTariffAdded AndAlso dsComDetails IsNot Nothing AndAlso dsComDetails.Tables.Count > 0 AndAlso dsComDetails.Tables(0).Rows.Count > 0 AndAlso drProductToAdd(0)("ProductTypeID") = ComponentType.Handset Then
                                        ' This is reached for a Handset when the combined lookup
                                        ' returned a row, and its handset cost and cash back
                                        ' replace the product's own. The next branch covers
                                        ' Connection only, so a Tariff product always takes the
                                        ' product values in the final Else.
                                        .Item("Cost") = IIf(IsDBNull(dsComDetails.Tables(0).Rows(0)("HandsetCostPrice")), 0, dsComDetails.Tables(0).Rows(0)("HandsetCostPrice"))
                                        .Item("CashBack") = IIf(IsDBNull(dsComDetails.Tables(0).Rows(0)("HandsetCashBack")), 0, dsComDetails.Tables(0).Rows(0)("HandsetCashBack"))
                                    ElseIf _isTariffAdded AndAlso dsComDetails IsNot Nothing AndAlso dsComDetails.Tables.Count > 0 AndAlso dsComDetails.Tables(0).Rows.Count > 0 AndAlso drProductToAdd(0)("ProductTypeID") = ComponentType.Connection Then
                                        ' A Connection product with combined figures takes its
                                        ' cost from TariffCostPrice and its cash back from
                                        ' HandsetTariffCashBack, both from the same first row.
                                        .Item("Cost") = IIf(IsDBNull(dsComDetails.Tables(0).Rows(0)("TariffCostPrice")), 0, dsComDetails.Tables(0).Rows(0)("TariffCostPrice"))
                                        .Item("CashBack") = IIf(IsDBNull(dsComDetails.Tables(0).Rows(0)("HandsetTariffCashBack")), 0, dsComDetails.Tables(0).Rows(0)("HandsetTariffCashBack"))
                                    Else
                                        ' A DBNull cost or cash back in the product row is stored
                                        ' as 0.
                                        .Item("Cost") = IIf(IsDBNull(drProductToAdd(0)("CostPrice")), 0, drProductToAdd(0)("CostPrice"))
                                        .Item("CashBack") = IIf(IsDBNull(drProductToAdd(0)("CashBack")), 0, drProductToAdd(0)("CashBack"))
                                    End If
                                    Dim _addToGrid As Boolean
                                    ' _addToGrid is True exactly when the product appears in
                                    ' dtConnectionComponent.
                                    If drComponent.Length = 0 Then
                                        _addToGrid = False
                                    Else
                                        _addToGrid = True
                                    End If
                                    ' IsTariff is 1 only for a Connection or Tariff product that
                                    ' is also a component, and every other product gets 0.
                                    ' IsConnection records component membership for any type.
                                    If drProductToAdd(0)("ProductTypeID") = ComponentType.Connection Or drProductToAdd(0)("ProductTypeID") = ComponentType.Tariff Then
                                        If _addToGrid Then
                                            .Item("IsTariff") = 1
                                        Else
                                            .Item("IsTariff") = 0
                                        End If
                                    Else
                                        .Item("IsTariff") = 0
                                    End If

                                    .Item("IsConnection") = _addToGrid
                                    .Item("Qty") = 1
                                    ' Worked example: SellingPrice 10 and TaxRate 20 give Price
                                    ' 10, Total 10, PriceWithVAT 10 + 10 * 20 / 100 = 12 and
                                    ' TotalWithVat 12, since Qty is fixed at 1 here. Prices keep 8
                                    ' decimals; rounding to 2 happens only for the total text box.
                                    .Item("Price") = Math.Round(CDec(drProductToAdd(0)("SellingPrice")), 8)
                                    .Item("Total") = Math.Round(CDec(.Item("Price") * .Item("Qty")), 8)
                                    .Item("TaxRate") = IIf(IsDBNull(drProductToAdd(0)("TaxRate")), 0, drProductToAdd(0)("TaxRate"))
                                    .Item("PriceWithVAT") = Math.Round(CDec(drProductToAdd(0)("SellingPrice")), 8) + (Math.Round(CDec(drProductToAdd(0)("SellingPrice")), 8) * IIf(IsDBNull(drProductToAdd(0)("TaxRate")), 0, drProductToAdd(0)("TaxRate"))) / 100
                                    .Item("TotalWithVat") = (Math.Round(CDec(drProductToAdd(0)("SellingPrice")), 8) + (Math.Round(CDec(drProductToAdd(0)("SellingPrice")), 8) * IIf(IsDBNull(drProductToAdd(0)("TaxRate")), 0, drProductToAdd(0)("TaxRate"))) / 100) * 1
                                Else
                                    'get all agreed quantities for the connection
                                    drComponent = mDeals.Tables(sDealItemTable).Select("DealID = " & iDealId & " and ProductID = " & .Item("ProductID"))
                                    ' drComponent now holds the stored deal item rows, and at
                                    ' least one exists, because this branch is reached only when
                                    ' the same DealID and ProductID filter returned rows. That is
                                    ' why drComponent(0) below is always present.
                                    If drProductToAdd(0)("ProductTypeID") = ComponentType.Connection Or drProductToAdd(0)("ProductTypeID") = ComponentType.Tariff Then
                                        miConnectionDuration = IIf(IsDBNull(mdtProductClass.Select("ProductClassID=" & drProductToAdd(0)("ProductClassID"))(0)("ConnectionDuration")), 0, mdtProductClass.Select("ProductClassID=" & drProductToAdd(0)("ProductClassID"))(0)("ConnectionDuration"))
                                    Else
                                        ' This lookup filters only on ProductTypeID 2 or 3, not on
                                        ' iDealId, so the first matching item anywhere in the deal
                                        ' item table sets the duration.
                                        If mDeals.Tables(sDealItemTable).Select("ProductTypeID=2 OR ProductTypeID=3").Length > 0 Then
                                            Dim drPn() As DataRow = mDeals.Tables(sDealItemTable).Select("ProductTypeID=2 OR ProductTypeID=3")
                                            Dim drPr() As DataRow = mdtProduct.Select("ProductID=" & drPn(0)("ProductID"))
                                            If drPr Is Nothing OrElse drPr.Length < 1 Then
                                                Call mCommon.UpdateProductCache(drPn(0)("ProductID"))
                                                drPr = mdtProduct.Select("ProductID=" & drPn(0)("ProductID"))
                                            End If
                                            miConnectionDuration = IIf(IsDBNull(mdtProductClass.Select("ProductClassID=" & drPr(0)("ProductClassID"))(0)("ConnectionDuration")), 0, mdtProductClass.Select("ProductClassID=" & drPr(0)("ProductClassID"))(0)("ConnectionDuration"))
                                        End If
                                    End If

                                    Dim dPrice As Decimal = 0
                                    Dim dCommission As Decimal = 0

                                    ' Commission is recalculated from current pricing even for a
                                    ' stored item. Only Qty, Price and the connection flag come
                                    ' from the saved deal.
                                    GetProductPriceCommissionCashBack(CInt(.Item("ProductID")), _serviceProviderId, 0, dPrice, 0, dCommission, _isTariffAdded, drProductToAdd(0)("ProductTypeID"), dsComDetails)

                                    .Item("Commission") = dCommission
                                    'Cost Price and CashBack Values According to ProductTypeID

                                    If _isTariffAdded AndAlso dsComDetails IsNot Nothing AndAlso dsComDetails.Tables.Count > 0 AndAlso dsComDetails.Tables(0).Rows.Count > 0 AndAlso drProductToAdd(0)("ProductTypeID") = ComponentType.Handset Then
                                        .Item("Cost") = IIf(IsDBNull(dsComDetails.Tables(0).Rows(0)("HandsetCostPrice")), 0, dsComDetails.Tables(0).Rows(0)("HandsetCostPrice"))
                                        .Item("CashBack") = IIf(IsDBNull(dsComDetails.Tables(0).Rows(0)("HandsetCashBack")), 0, dsComDetails.Tables(0).Rows(0)("HandsetCashBack"))
                                    ElseIf _isTariffAdded AndAlso dsComDetails IsNot Nothing AndAlso dsComDetails.Tables.Count > 0 AndAlso dsComDetails.Tables(0).Rows.Count > 0 AndAlso drProductToAdd(0)("ProductTypeID") = ComponentType.Connection Then
                                        .Item("Cost") = IIf(IsDBNull(dsComDetails.Tables(0).Rows(0)("TariffCostPrice")), 0, dsComDetails.Tables(0).Rows(0)("TariffCostPrice"))
                                        .Item("CashBack") = IIf(IsDBNull(dsComDetails.Tables(0).Rows(0)("HandsetTariffCashBack")), 0, dsComDetails.Tables(0).Rows(0)("HandsetTariffCashBack"))
                                    Else
                                        .Item("Cost") = IIf(IsDBNull(drProductToAdd(0)("CostPrice")), 0, drProductToAdd(0)("CostPrice"))
                                        .Item("CashBack") = IIf(IsDBNull(drProductToAdd(0)("CashBack")), 0, drProductToAdd(0)("CashBack"))
                                    End If

                                    If drProductToAdd(0)("ProductTypeID") = ComponentType.Connection Or drProductToAdd(0)("ProductTypeID") = ComponentType.Tariff Then
                                        ' bConnectionItem from the stored item takes the place of
                                        ' the component-table test used for new items.
                                        If drComponent(0)("bConnectionItem") = True Then
                                            .Item("IsTariff") = 1
                                        Else
                                            .Item("IsTariff") = 0
                                        End If
                                    Else
                                        .Item("IsTariff") = 0
                                    End If
                                    .Item("IsConnection") = drComponent(0)("bConnectionItem")
                                    .Item("Qty") = drComponent(0)("Quantity")
                                    ' Stored example: Price 10, Quantity 3 and TaxRate 20 give
                                    ' Total 30, PriceWithVAT 12 and TotalWithVat 12 * 3 = 36.
                                    ' TaxRate still comes from the current product row, not from
                                    ' the deal item.
                                    .Item("Price") = Math.Round(CDec(drComponent(0)("Price")), 8)
                                    .Item("Total") = Math.Round(CDec(.Item("Price") * .Item("Qty")), 8)
                                    .Item("TaxRate") = IIf(IsDBNull(drProductToAdd(0)("TaxRate")), 0, drProductToAdd(0)("TaxRate"))
                                    .Item("PriceWithVAT") = Math.Round(CDec(drComponent(0)("Price")), 8) + (Math.Round(CDec(drComponent(0)("Price")), 8) * IIf(IsDBNull(drProductToAdd(0)("TaxRate")), 0, drProductToAdd(0)("TaxRate"))) / 100
                                    .Item("TotalWithVat") = (Math.Round(CDec(drComponent(0)("Price")), 8) + (Math.Round(CDec(drComponent(0)("Price")), 8) * IIf(IsDBNull(drProductToAdd(0)("TaxRate")), 0, drProductToAdd(0)("TaxRate"))) / 100) * drComponent(0)("Quantity")
                                End If
                            End With
                            ' The row is added only after every column has been set, so a failure
                            ' partway through the With block leaves no half-filled row in the
                            ' table.
                            mdtSelectProduct.Rows.Add(_dr)
                        Else
                            Dim _selectedRow As DataRow = drSelProduct(0)
                            ' An existing grid row for a new deal, or one the stored deal has no
                            ' item for, has only Qty, Price, Total and the VAT columns reset.
                            ' Commission, Cost, CashBack, IsConnection and IsTariff keep the
                            ' values they already had.
                            If iDealId = 0 OrElse mDeals.Tables(sDealItemTable).Select("DealID = " & iDealId & " and ProductID = " & _selectedRow.Item("ProductID")).Length = 0 Then
                                _selectedRow.Item("Qty") = 1
                                _selectedRow.Item("Price") = Math.Round(CDec(drProductToAdd(0)("SellingPrice")), 8)
                                _selectedRow.Item("Total") = Math.Round(CDec(_selectedRow.Item("Price") * _selectedRow.Item("Qty")), 8)
                                _selectedRow.Item("TaxRate") = IIf(IsDBNull(drProductToAdd(0)("TaxRate")), 0, drProductToAdd(0)("TaxRate"))
                                _selectedRow.Item("PriceWithVAT") = Math.Round(CDec(drProductToAdd(0)("SellingPrice")), 8) + (Math.Round(CDec(drProductToAdd(0)("SellingPrice")), 8) * IIf(IsDBNull(drProductToAdd(0)("TaxRate")), 0, drProductToAdd(0)("TaxRate"))) / 100
                                _selectedRow.Item("TotalWithVat") = (Math.Round(CDec(drProductToAdd(0)("SellingPrice")), 8) + (Math.Round(CDec(drProductToAdd(0)("SellingPrice")), 8) * IIf(IsDBNull(drProductToAdd(0)("TaxRate")), 0, drProductToAdd(0)("TaxRate"))) / 100) * 1
                            Else
                                ' A stored item exists for this row, because the filter matched,
                                ' so drComponent(0) is present. Unlike the new-row path, the
                                ' duration is refreshed only for Connection or Tariff products,
                                ' and IsConnection is left untouched while IsTariff is recomputed.
                                drComponent = mDeals.Tables(sDealItemTable).Select("DealID = " & iDealId & " and ProductID = " & _selectedRow.Item("ProductID"))
                                If drProductToAdd(0)("ProductTypeID") = ComponentType.Connection Or drProductToAdd(0)("ProductTypeID") = ComponentType.Tariff Then
                                    miConnectionDuration = IIf(IsDBNull(mdtProductClass.Select("ProductClassID=" & drProductToAdd(0)("ProductClassID"))(0)("ConnectionDuration")), 0, mdtProductClass.Select("ProductClassID=" & drProductToAdd(0)("ProductClassID"))(0)("ConnectionDuration"))
                                End If
                                Dim dPrice As Decimal = 0
                                Dim dCommission As Decimal = 0

                                ' Commission, Cost and CashBack are refreshed here, whereas the
                                ' catalogue-reset branch above leaves them as they were.
                                GetProductPriceCommissionCashBack(CInt(_selectedRow("ProductID")), _serviceProviderId, 0, dPrice, 0, dCommission, _isTariffAdded, drProductToAdd(0)("ProductTypeID"), dsComDetails)
                                _selectedRow.Item("Commission") = dCommission
                                'Cost Price and CashBack Values According to ProductTypeID

                                If _isTariffAdded AndAlso dsComDetails IsNot Nothing AndAlso dsComDetails.Tables.Count > 0 AndAlso dsComDetails.Tables(0).Rows.Count > 0 AndAlso drProductToAdd(0)("ProductTypeID") = ComponentType.Handset Then
                                    _selectedRow.Item("Cost") = IIf(IsDBNull(dsComDetails.Tables(0).Rows(0)("HandsetCostPrice")), 0, dsComDetails.Tables(0).Rows(0)("HandsetCostPrice"))
                                    _selectedRow.Item("CashBack") = IIf(IsDBNull(dsComDetails.Tables(0).Rows(0)("HandsetCashBack")), 0, dsComDetails.Tables(0).Rows(0)("HandsetCashBack"))
                                ElseIf _isTariffAdded AndAlso dsComDetails IsNot Nothing AndAlso dsComDetails.Tables.Count > 0 AndAlso dsComDetails.Tables(0).Rows.Count > 0 AndAlso drProductToAdd(0)("ProductTypeID") = ComponentType.Connection Then
                                    _selectedRow.Item("Cost") = IIf(IsDBNull(dsComDetails.Tables(0).Rows(0)("TariffCostPrice")), 0, dsComDetails.Tables(0).Rows(0)("TariffCostPrice"))
                                    _selectedRow.Item("CashBack") = IIf(IsDBNull(dsComDetails.Tables(0).Rows(0)("HandsetTariffCashBack")), 0, dsComDetails.Tables(0).Rows(0)("HandsetTariffCashBack"))
                                Else
                                    _selectedRow.Item("Cost") = IIf(IsDBNull(drProductToAdd(0)("CostPrice")), 0, drProductToAdd(0)("CostPrice"))
                                    _selectedRow.Item("CashBack") = IIf(IsDBNull(drProductToAdd(0)("CashBack")), 0, drProductToAdd(0)("CashBack"))
                                End If
                                
                                If drProductToAdd(0)("ProductTypeID") = ComponentType.Connection Or drProductToAdd(0)("ProductTypeID") = ComponentType.Tariff Then
                                    If drComponent(0)("bConnectionItem") = True Then

                                        _selectedRow.Item("IsTariff") = 1
                                    Else
                                        _selectedRow.Item("IsTariff") = 0
                                    End If
                                Else
                                    _selectedRow.Item("IsTariff") = 0
                                End If
                                ' Quantity and price are restored from the saved item, which
                                ' overwrites any edit the user made to this grid row.
                                _selectedRow.Item("Qty") = drComponent(0)("Quantity")
                                _selectedRow.Item("Price") = Math.Round(CDec(drComponent(0)("Price")), 8)
                                _selectedRow.Item("Total") = Math.Round(CDec(_selectedRow.Item("Price") * _selectedRow.Item("Qty")), 8)
                                _selectedRow.Item("TaxRate") = IIf(IsDBNull(drProductToAdd(0)("TaxRate")), 0, drProductToAdd(0)("TaxRate"))
                                _selectedRow.Item("PriceWithVAT") = Math.Round(CDec(drComponent(0)("Price")), 8) + (Math.Round(CDec(drComponent(0)("Price")), 8) * IIf(IsDBNull(drProductToAdd(0)("TaxRate")), 0, drProductToAdd(0)("TaxRate"))) / 100
                                _selectedRow.Item("TotalWithVat") = ((Math.Round(CDec(drComponent(0)("Price")), 8) + (Math.Round(CDec(drComponent(0)("Price")), 8) * IIf(IsDBNull(drProductToAdd(0)("TaxRate")), 0, drProductToAdd(0)("TaxRate"))) / 100) * drComponent(0)("Quantity"))
                            End If
                        End If
                    End If
                Next
            Else
                ' Single-product mode handles just this one ID. mSelectedProductIDs, the service
                ' provider and the combined handset lookup play no part in it.
                drProduct = mdtProduct.Select("ProductID = " & ProductId)
                drComponent = dtConnectionComponent.Select("ProductID = " & ProductId)
                ' IsConnection shows whether the product is listed in dtConnectionComponent.
                If drComponent.Length = 0 Then
                    _IsConnection = False
                Else
                    _IsConnection = True
                End If

                ' An ID missing from mdtProduct leaves the table unchanged, but the grid is still
                ' rebound and the totals recalculated below.
                If Not drProduct.Length = 0 Then
                    Dim drSelProduct() As DataRow = mdtSelectProduct.Select("ProductID = " & ProductId)

                    If drSelProduct.Length = 0 Then
                        _dr = mdtSelectProduct.NewRow()
                        With _dr
                            .Item("ProductID") = drProduct(0)("ProductID")
                            .Item("ProductCode") = drProduct(0)("ProductCode")
                            .Item("ProductName") = drProduct(0)("Name")
                            .Item("IsConnection") = _IsConnection
                            ' In this mode a new row always gets IsTariff 1 and Commission 0,
                            ' whatever its type, and its cost and cash back come straight from the
                            ' product row.
                            .Item("IsTariff") = 1
                            .Item("Qty") = 1
                            .Item("Price") = Math.Round(CDec(drProduct(0)("SellingPrice")), 8)
                            .Item("Total") = Math.Round(CDec(.Item("Price") * 1), 8)
                            .Item("Commission") = 0
                            .Item("Cost") = IIf(IsDBNull(drProduct(0)("CostPrice")), 0, drProduct(0)("CostPrice"))
                            .Item("CashBack") = IIf(IsDBNull(drProduct(0)("CashBack")), 0, drProduct(0)("CashBack"))
                            .Item("TaxRate") = IIf(IsDBNull(drProduct(0)("TaxRate")), 0, drProduct(0)("TaxRate"))
                            .Item("PriceWithVAT") = Math.Round(CDec(drProduct(0)("SellingPrice")), 8) + (Math.Round(CDec(drProduct(0)("SellingPrice")), 8) * IIf(IsDBNull(drProduct(0)("TaxRate")), 0, drProduct(0)("TaxRate"))) / 100
                            .Item("TotalWithVat") = (Math.Round(CDec(drProduct(0)("SellingPrice")), 8) + (Math.Round(CDec(drProduct(0)("SellingPrice")), 8) * IIf(IsDBNull(drProduct(0)("TaxRate")), 0, drProduct(0)("TaxRate"))) / 100) * 1
                        End With
                        mdtSelectProduct.Rows.Add(_dr)
                    Else
                        ' The existing row is reset to the catalogue price with Qty 1. Its
                        ' Commission, Cost, CashBack and flags stay as they were.
                        Dim _selectedRow As DataRow = drSelProduct(0)
                        _selectedRow.Item("Qty") = 1
                        _selectedRow.Item("Price") = Math.Round(CDec(drProduct(0)("SellingPrice")), 8)
                        _selectedRow.Item("Total") = Math.Round(CDec(_selectedRow.Item("Price") * 1), 8)
                        _selectedRow.Item("TaxRate") = IIf(IsDBNull(drProduct(0)("TaxRate")), 0, drProduct(0)("TaxRate"))
                        _selectedRow.Item("PriceWithVAT") = Math.Round(CDec(drProduct(0)("SellingPrice")), 8) + (Math.Round(CDec(drProduct(0)("SellingPrice")), 8) * IIf(IsDBNull(drProduct(0)("TaxRate")), 0, drProduct(0)("TaxRate"))) / 100
                        _selectedRow.Item("TotalWithVat") = (Math.Round(CDec(drProduct(0)("SellingPrice")), 8) + (Math.Round(CDec(drProduct(0)("SellingPrice")), 8) * IIf(IsDBNull(drProduct(0)("TaxRate")), 0, drProduct(0)("TaxRate"))) / 100) * 1
                    End If

                End If
            End If
            dgvResults.DataSource = dvProduct

            ' ControlDisable receives True when the grid shows at least one row and False when it
            ' is empty, so its argument follows the row count after every call.
            If dgvResults.Rows.Count <> 0 Then
                Call ControlDisable(True)
            Else
                Call ControlDisable(False)
            End If

            ' CalculateGP is called only after every row above has been written and the grid has
            ' been rebound.
            CalculateGP()

            ' The total is rounded to 2 places, with midpoints rounded away from zero, before
            ' formatting. For example, 2.125 becomes 2.13 (banker's rounding would give 2.12) and
            ' shows as "2.13", and 0 shows as "0.00".
            txtTotal.Text = Format(Math.Round(CalculateTotal(True), 2, MidpointRounding.AwayFromZero), "#0.00")
        Catch ex As Exception
            ' Any exception in the steps above is shown in a message box and not rethrown. Rows
            ' added or changed before the failure remain in mdtSelectProduct.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
