' Builds the address, site and product-detail data shown on the global purchase order page. Lookup
' tables in dsLookups feed the site, delivery and invoice combos, and the selected combo values
' fill the two address text boxes. Product searches call the web service through Common.oWS and
' copy the returned detail rows into dsProductDetails. The results are then bound to dgvDetails
' through dtDispalyProductDetails, always with GridInitialize before binding and GridDraw and the
' per-row passes after it. The radio buttons choose the path, dtSelectedSites and
' dtSelectedProducts are form-level tables shared with the rest of the class, and Option Compare
' Text makes the string comparisons here case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmGlobalPurchaseOrder
    Inherits ReportPageBase

    'private vars
#Region "GlobalPO special functions"
    ''' <summary>
    ''' Returns the supplier's purchase-order address as one line of text. The result is an empty
    ''' string when the supplier is not in tblSupplier or has no PurchaseOrderAddressID. The address
    ''' itself is fetched from the web service by that ID, and only the first row returned is read.
    ''' </summary>
    Private Function GetSupplierAddress(ByVal iSupplierID As Integer) As String
        'get supplier record
        Dim drSupplier() As DataRow
        Dim drSingleSupplier As DataRow = Nothing
        Dim sAddress As String = ""
        ' The integer is joined straight into the filter expression, so ID 42 gives "SupplierID
        ' =42"; Select returns an empty array when nothing matches.
        drSupplier = dsLookups.Tables("tblSupplier").Select("SupplierID =" & iSupplierID)
        If Not drSupplier Is Nothing AndAlso drSupplier.Length > 0 Then 'default record retrieved
            ' Only the first matching supplier is used if several rows share the ID.
            drSingleSupplier = drSupplier(0)
        End If
        'get supplier PurchaseOrderDefaultAddress
        If Not drSingleSupplier Is Nothing AndAlso Not IsDBNull(drSingleSupplier("PurchaseOrderAddressID")) Then
            'get supplier main address from database
            Dim drAddress As DataRow = Common.oWS.AddressList(CType(drSingleSupplier("PurchaseOrderAddressID"), Integer), cSession.DealerCode).Tables("tblAddress").Rows(0)
            If Not drAddress Is Nothing Then
                'supplier has a main address
                sAddress = drAddress("AddressLine1").ToString
                ' Each part gets a ", " separator only when both the text built so far and the new
                ' part are non-empty, so blank lines leave no stray commas; e.g. "1 High St", ""
                ' and "Flat 2" give "1 High St, Flat 2". When the text so far is empty, the part
                ' is appended bare.
                If sAddress.Length > 0 And drAddress("AddressLine2").ToString.Length > 0 Then
                    sAddress = sAddress & ", " & drAddress("AddressLine2").ToString
                Else
                    sAddress = sAddress & drAddress("AddressLine2").ToString
                End If
                If sAddress.Length > 0 And drAddress("AddressLine3").ToString.Length > 0 Then
                    sAddress = sAddress & ", " & drAddress("AddressLine3").ToString
                Else
                    sAddress = sAddress & drAddress("AddressLine3").ToString
                End If
                If sAddress.Length > 0 And drAddress("AddressLine4").ToString.Length > 0 Then
                    sAddress = sAddress & ", " & drAddress("AddressLine4").ToString
                Else
                    sAddress = sAddress & drAddress("AddressLine4").ToString
                End If
                If sAddress.Length > 0 And drAddress("AddressLine5").ToString.Length > 0 Then
                    sAddress = sAddress & ", " & drAddress("AddressLine5").ToString
                Else
                    sAddress = sAddress & drAddress("AddressLine5").ToString
                End If
                'action city
                If sAddress.Length > 0 And drAddress("City").ToString.Length > 0 Then
                    sAddress = sAddress & ", " & drAddress("City").ToString
                Else
                    sAddress = sAddress & drAddress("City").ToString
                End If
                ' State is joined with a single space, not a comma, so city "Leeds" and state "WY"
                ' end as "..., Leeds WY".
                If sAddress.Length > 0 And drAddress("State").ToString.Length > 0 Then
                    sAddress = sAddress & " " & drAddress("State").ToString
                Else
                    sAddress = sAddress & drAddress("State").ToString
                End If
            End If
        End If
        Return (sAddress)
    End Function

    ''' <summary>
    ''' Runs only when rbSpecifiedSite is checked. It fills cboSpecifiedSite with the active
    ''' selected sites, then copies the address of the site the combo ends up on into both address
    ''' combos and both text boxes. When neither branch's conditions hold, the user is sent back to
    ''' rbPurchasedSites with a prompt.
    ''' </summary>
    Private Sub SetDeliverySiteAndAddress()
        If rbSpecifiedSite.Checked Then
            Dim drSupplier() As DataRow
            Dim drDeliveryAddress, drInvoiceAddress As DataRow
            Dim dtAddress As DataTable
            Dim dvSite As DataView
            Dim drSite() As DataRow
            Dim drSiteAddress() As DataRow
            Dim drAddressInsert As DataRow

            Dim drSiteList() As DataRow
            Dim drDelAddress, drInvAddress As DataRow
            Dim dtSiteAddress As DataTable
            Dim dvSiteList As DataView
            Dim drSiteRow() As DataRow
            Dim drSiteListAddress() As DataRow
            Dim drSiteAddressInsert As DataRow

            If rbForSaleOrders.Checked = True Then
                If Not dsLookups Is Nothing AndAlso Not dsLookups.Tables("tblSite") Is Nothing Then
                    ' In sale-order mode any earlier site selection is replaced by a full copy of
                    ' tblSite, so later edits to dtSelectedSites leave the lookup table untouched.
                    dtSelectedSites = dsLookups.Tables("tblSite").Copy
                End If
            End If

            ' This branch needs at least one site with bActive=1; the sale-order branch below
            ' tests a bIsActive column instead.
            If rbForSite.Checked = True AndAlso Not dtSelectedSites Is Nothing AndAlso dtSelectedSites.Rows.Count > 0 AndAlso dtSelectedSites.Select("bActive=1").Length > 0 Then
                If Not dsLookups Is Nothing AndAlso Not dsLookups.Tables("tblAddress") Is Nothing Then
                    ' Clone copies only the schema of tblAddress, giving an empty table that will
                    ' hold just the chosen site's address.
                    dtAddress = dsLookups.Tables("tblAddress").Clone

                    drSupplier = dtSelectedSites.Select
                    ' The view sorts sites by SiteID; the combo takes its first item when bound,
                    ' and that SiteID drives the address lookup below.
                    dvSite = New DataView(dtSelectedSites, "bActive", "SiteID ASC", DataViewRowState.CurrentRows)

                    With cboSpecifiedSite
                        ' DataSource is cleared before Items.Clear because a ComboBox does not
                        ' allow its Items collection to change while a DataSource is set.
                        .DataSource = Nothing
                        .Items.Clear()
                        .DataSource = dvSite
                        .ValueMember = "SiteID"
                        .DisplayMember = "Name"
                    End With

                    If Not dsLookups Is Nothing AndAlso Not dsLookups.Tables("tblSite") Is Nothing AndAlso dsLookups.Tables("tblSite").Rows.Count > 0 Then
                        ' SelectedValue is joined into the filter, so this depends on the combo
                        ' already holding a site from the binding above; SiteID 7 gives "SiteID
                        ' =7".
                        drSite = dsLookups.Tables("tblSite").Select("SiteID =" & cboSpecifiedSite.SelectedValue)

                        If drSite.Length > 0 Then
                            ' The site's AddressID picks its row from tblAddress, and only the
                            ' first match is copied.
                            drSiteAddress = dsLookups.Tables("tblAddress").Select("AddressID =" & drSite(0)("AddressID"))

                            If drSiteAddress.Length > 0 Then
                                If Not dtAddress Is Nothing Then
                                    ' The holder table is emptied first so it ends with exactly
                                    ' one row.
                                    dtAddress.Rows.Clear()

                                    drAddressInsert = dtAddress.NewRow
                                    ' DBNull values become 0 or an empty string, and CountryID
                                    ' comes from the form's iCountryID rather than the source row.
                                    ' PostCode is not copied, so the text boxes below show
                                    ' FullAddress with no postcode suffix.
                                    drAddressInsert("AddressID") = IIf(IsDBNull(drSiteAddress(0)("AddressID")), 0, drSiteAddress(0)("AddressID"))
                                    drAddressInsert("FullAddress") = IIf(IsDBNull(drSiteAddress(0)("FullAddress")), "", drSiteAddress(0)("FullAddress"))
                                    drAddressInsert("ShortAddress") = IIf(IsDBNull(drSiteAddress(0)("ShortAddress")), "", drSiteAddress(0)("ShortAddress"))
                                    drAddressInsert("CountryID") = iCountryID
                                    dtAddress.Rows.Add(drAddressInsert)
                                End If
                            End If
                        End If
                    End If

                    With cmbAddressDelivery
                        .DataSource = Nothing
                        .Items.Clear()
                        ' Both combos are bound to the same one-row table, so delivery and invoice
                        ' show the same site address.
                        .DataSource = dtAddress
                        .ValueMember = "AddressID"
                        .DisplayMember = "ShortAddress"
                    End With

                    With cmbAddressInvoice
                        .DataSource = Nothing
                        .Items.Clear()
                        .DataSource = dtAddress
                        .ValueMember = "AddressID"
                        .DisplayMember = "ShortAddress"
                    End With

                    cboSpecifiedSite.Enabled = True 'Off-the-shelf Purchases
                    cmbAddressDelivery.Enabled = True

                    ' Rows.Find searches by the primary key that Clone carries over from
                    ' tblAddress; with no match, the text box is cleared.
                    drDeliveryAddress = dtAddress.Rows.Find(cmbAddressDelivery.SelectedValue)
                    If Not drDeliveryAddress Is Nothing Then
                        ' The text is FullAddress, followed by "," and the PostCode when one is
                        ' present, e.g. "1 High St" and "AB1 2CD" give "1 High St,AB1 2CD".
                        txtAddressDelivery.Text = drDeliveryAddress("FullAddress").ToString + IIf(IsDBNull(drDeliveryAddress("PostCode")), "", "," + drDeliveryAddress("PostCode").ToString)
                    Else
                        txtAddressDelivery.Text = ""
                    End If
                    'invoice address
                    drInvoiceAddress = dtAddress.Rows.Find(cmbAddressInvoice.SelectedValue)
                    If Not drInvoiceAddress Is Nothing Then
                        txtAddressInvoice.Text = drInvoiceAddress("FullAddress").ToString + IIf(IsDBNull(drInvoiceAddress("PostCode")), "", "," + drInvoiceAddress("PostCode").ToString)
                    Else
                        txtAddressInvoice.Text = ""
                    End If
                End If
            Else
                ' Sale-order branch: the same steps as the site branch above, using its own set of
                ' variables and the bIsActive flag.
                If rbForSaleOrders.Checked = True AndAlso Not dtSelectedSites Is Nothing AndAlso dtSelectedSites.Rows.Count > 0 AndAlso dtSelectedSites.Select("bIsActive=1").Length > 0 Then
                    If Not dsLookups Is Nothing AndAlso Not dsLookups.Tables("tblAddress") Is Nothing Then
                        'setup delivery address combo datasource
                        dtSiteAddress = dsLookups.Tables("tblAddress").Clone

                        drSiteList = dtSelectedSites.Select
                        ' As above, the sites are sorted by SiteID and the first one decides the
                        ' address.
                        dvSiteList = New DataView(dtSelectedSites, "bIsActive", "SiteID ASC", DataViewRowState.CurrentRows)

                        With cboSpecifiedSite
                            .DataSource = Nothing
                            .Items.Clear()
                            .DataSource = dvSiteList
                            .ValueMember = "SiteID"
                            .DisplayMember = "Name"
                        End With

                        If Not dsLookups Is Nothing AndAlso Not dsLookups.Tables("tblSite") Is Nothing AndAlso dsLookups.Tables("tblSite").Rows.Count > 0 Then
                            drSiteRow = dsLookups.Tables("tblSite").Select("SiteID =" & cboSpecifiedSite.SelectedValue)

                            If drSiteRow.Length > 0 Then
                                drSiteListAddress = dsLookups.Tables("tblAddress").Select("AddressID =" & drSiteRow(0)("AddressID"))

                                If drSiteListAddress.Length > 0 Then
                                    If Not dtSiteAddress Is Nothing Then
                                        ' Emptied so only the selected site's address is listed.
                                        dtSiteAddress.Rows.Clear()

                                        drSiteAddressInsert = dtSiteAddress.NewRow
                                        drSiteAddressInsert("AddressID") = IIf(IsDBNull(drSiteListAddress(0)("AddressID")), 0, drSiteListAddress(0)("AddressID"))
                                        drSiteAddressInsert("FullAddress") = IIf(IsDBNull(drSiteListAddress(0)("FullAddress")), "", drSiteListAddress(0)("FullAddress"))
                                        drSiteAddressInsert("ShortAddress") = IIf(IsDBNull(drSiteListAddress(0)("ShortAddress")), "", drSiteListAddress(0)("ShortAddress"))
                                        ' CountryID is taken from the form rather than from the
                                        ' source address row.
                                        drSiteAddressInsert("CountryID") = iCountryID
                                        dtSiteAddress.Rows.Add(drSiteAddressInsert)
                                    End If
                                End If
                            End If
                        End If

                        With cmbAddressDelivery
                            .DataSource = Nothing
                            .Items.Clear()
                            ' Delivery and invoice share this one-row table, so both show the
                            ' site's address.
                            .DataSource = dtSiteAddress
                            .ValueMember = "AddressID"
                            .DisplayMember = "ShortAddress"
                        End With

                        'setup invoice address combo datasource
                        With cmbAddressInvoice
                            .DataSource = Nothing
                            .Items.Clear()
                            .DataSource = dtSiteAddress
                            .ValueMember = "AddressID"
                            .DisplayMember = "ShortAddress"
                        End With

                        cboSpecifiedSite.Enabled = True 'Off-the-shelf Purchases
                        cmbAddressDelivery.Enabled = True

                        'delivery address
                        drDelAddress = dtSiteAddress.Rows.Find(cmbAddressDelivery.SelectedValue)

                        ' With no match in the holder table, the delivery text box is cleared.
                        If Not drDelAddress Is Nothing Then
                            txtAddressDelivery.Text = drDelAddress("FullAddress").ToString + IIf(IsDBNull(drDelAddress("PostCode")), "", "," + drDelAddress("PostCode").ToString)
                        Else
                            txtAddressDelivery.Text = ""
                        End If
                        'invoice address
                        drInvAddress = dtSiteAddress.Rows.Find(cmbAddressInvoice.SelectedValue)

                        If Not drInvAddress Is Nothing Then
                            txtAddressInvoice.Text = drInvAddress("FullAddress").ToString + IIf(IsDBNull(drInvAddress("PostCode")), "", "," + drInvAddress("PostCode").ToString)
                        Else
                            txtAddressInvoice.Text = ""
                        End If

                    End If
                Else
                    ' With no active site to offer, the option moves to rbPurchasedSites and the
                    ' user is asked to pick sites.
                    rbPurchasedSites.Checked = True
                    mCommon.MsgBox("Please select one or more site(s) to continue.", MsgBoxStyle.Information, "salestar connect")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets both address combos to a placeholder row with AddressID 0, standing for each site's
    ''' own delivery and invoice address, and disables the site and delivery combos. Each combo gets
    ''' its own full copy of tblAddress, shown through a DefaultView filtered to the form's country.
    ''' The placeholder carries the same CountryID, so it passes that filter. Nothing happens when
    ''' tblAddress is missing.
    ''' </summary>
    Public Sub SetDeliveryAddressToDefault()
        If Not dsLookups Is Nothing AndAlso Not dsLookups.Tables("tblAddress") Is Nothing Then
            Dim drDeliveryAddress, drInvoiceAddress As DataRow
            Dim dtDeliveryAddress, dtInvoiceAddress As DataTable

            dtDeliveryAddress = dsLookups.Tables("tblAddress").Copy
            drDeliveryAddress = dtDeliveryAddress.NewRow
            drDeliveryAddress("AddressID") = 0
            drDeliveryAddress("FullAddress") = "Deliver to each site"
            drDeliveryAddress("ShortAddress") = "Deliver to each site"
            drDeliveryAddress("CountryID") = iCountryID
            ' InsertAt position 0 puts the placeholder first in the table, and the view has no
            ' sort, so it also comes first in the combo.
            dtDeliveryAddress.Rows.InsertAt(drDeliveryAddress, 0)
            ' The view keeps only addresses in the form's country; with iCountryID 44 the filter
            ' is "CountryID = 44".
            dtDeliveryAddress.DefaultView.RowFilter = "CountryID = " & iCountryID.ToString
            'setup delivery address combo datasource
            With cmbAddressDelivery
                .DataSource = Nothing
                .Items.Clear()
                .DataSource = dtDeliveryAddress.DefaultView
                .ValueMember = "AddressID"
                .DisplayMember = "ShortAddress"
            End With
            ' Value 0 selects the placeholder, which the Find below reads back. Disabling the
            ' combo keeps it on this choice.
            cmbAddressDelivery.SelectedValue = 0
            cmbAddressDelivery.Enabled = False 'Off-the-shelf Purchases

            'delivery address
            drDeliveryAddress = dtDeliveryAddress.Rows.Find(cmbAddressDelivery.SelectedValue)
            txtAddressDelivery.Text = drDeliveryAddress("FullAddress").ToString + IIf(IsDBNull(drDeliveryAddress("PostCode")), "", "," + drDeliveryAddress("PostCode").ToString)
            dtInvoiceAddress = dsLookups.Tables("tblAddress").Copy

            drInvoiceAddress = dtInvoiceAddress.NewRow
            drInvoiceAddress("AddressID") = 0
            ' The invoice placeholder text goes through TranslateText, while the delivery
            ' placeholder above is a fixed string.
            drInvoiceAddress("FullAddress") = Calritro.View.Common.mCommon.TranslateText("Invoice to each site", "")
            drInvoiceAddress("ShortAddress") = Calritro.View.Common.mCommon.TranslateText("Invoice to each site", "")
            drInvoiceAddress("CountryID") = iCountryID
            ' bDefault is set so the placeholder passes the bDefault part of the view filter
            ' below.
            drInvoiceAddress("bDefault") = True
            dtInvoiceAddress.Rows.InsertAt(drInvoiceAddress, 0)
            ' The invoice list keeps only rows in the form's country that are flagged bDefault, so
            ' it offers the placeholder plus the country's default addresses.
            dtInvoiceAddress.DefaultView.RowFilter = "CountryID = " & iCountryID.ToString + "And bDefault = 1"
            'setup invoice address combo datasource
            With cmbAddressInvoice
                .DataSource = Nothing
                .Items.Clear()
                .DataSource = dtInvoiceAddress.DefaultView
                .ValueMember = "AddressID"
                .DisplayMember = "ShortAddress"
            End With
            'invoice address
            drInvoiceAddress = dtInvoiceAddress.Rows.Find(cmbAddressInvoice.SelectedValue)
            ' No SelectedValue is set for the invoice combo, so this reads the row the combo
            ' picked when bound, which is the placeholder at the top of the view.
            txtAddressInvoice.Text = drInvoiceAddress("FullAddress").ToString + IIf(IsDBNull(drInvoiceAddress("PostCode")), "", "," + drInvoiceAddress("PostCode").ToString)
            cboSpecifiedSite.Enabled = False 'Off-the-shelf Purchases

            ' The site combo's source is dropped, so no site stays listed while each-site mode is
            ' shown.
            If Not cboSpecifiedSite.DataSource Is Nothing Then
                cboSpecifiedSite.DataSource = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads product detail rows from the web service into dsProductDetails and rebinds dgvDetails
    ''' so that only header rows are visible. In sale-order mode it queries by ProductCategoryIDs
    ''' alone. Otherwise it sends comma lists of every channel in tblChannel and every active
    ''' selected site, plus the order date and bBackOrdered, and rebuilds dtSelectedProducts from
    ''' the header rows found. The wait cursor is reset to default before each return shown.
    ''' </summary>
    Private Sub AutoProductSearch(ByVal bBackOrdered As Boolean, Optional ByVal ProductCategoryIDs As String = "")
        Dim sSiteIDs, sChannelIDs As String
        Dim dsRepThreads As DataSet

        Me.Cursor = Cursors.WaitCursor


        If rbForSaleOrders.Checked = True Then
            dsRepThreads = Common.oWS.GlobalPurchaseOrderDetailListForSO("", ProductCategoryIDs, "", cSession.DealerCode)
            If Not dsRepThreads Is Nothing AndAlso Not dsRepThreads.Tables("tblGlobalPurchaseOrderDetail") Is Nothing Then
                If Not dsProductDetails Is Nothing AndAlso Not dsProductDetails.Tables("tblGlobalPurchaseOrderDetail") Is Nothing Then
                    ' The existing table is emptied before Merge, so it holds only this search's
                    ' rows rather than adding them to the previous results.
                    dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Rows.Clear()
                    dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Merge(dsRepThreads.Tables("tblGlobalPurchaseOrderDetail"))
                Else
                    ' Clone copies only the schema, so the Merge that follows supplies all the
                    ' rows.
                    dsProductDetails = dsRepThreads.Clone
                    dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Merge(dsRepThreads.Tables("tblGlobalPurchaseOrderDetail"))
                End If
                ' If dtDispalyProductDetails is still Nothing after PrepareDetailsForDisplay, the
                ' search ends with the grid left as it was.
                PrepareDetailsForDisplay()
                If dtDispalyProductDetails Is Nothing Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                ' The grid is unbound before GridInitialize and rebound after it. GridDraw and the
                ' row passes run after binding because they read the grid's rows.
                dgvDetails.DataSource = Nothing
                GridInitialize()

                ' Sorting by ProductID, then SiteID, keeps all rows of one product together,
                ' ordered by site.
                Dim dvAutoSearch As DataView = New DataView(dtDispalyProductDetails, Nothing, "ProductID ASC, SiteID ASC", DataViewRowState.CurrentRows)
                dgvDetails.DataSource = dvAutoSearch

                GridDraw()

                SetVATNotApplicable()
                SetGridImage()
                BoldHeaderRowsFont()

                CalculateAndDisplayTotals()

                ' Runs last, leaving only header rows shown after the totals are worked out.
                HideAllDetailRows()
            End If

            Me.Cursor = Cursors.Default

            Exit Sub
        Else
            sSiteIDs = ""
            sChannelIDs = ""

            If Not dsLookups Is Nothing AndAlso Not dsLookups.Tables("tblChannel") Is Nothing AndAlso dsLookups.Tables("tblChannel").Rows.Count > 0 Then
                Dim drChannel As DataRow
                For Each drChannel In dsLookups.Tables("tblChannel").Select
                    ' Each ID is followed by a comma, e.g. channels 1 and 3 give "1,3,"; the
                    ' trailing comma is cut off further down.
                    sChannelIDs = sChannelIDs & drChannel("ChannelID").ToString & ","
                Next

                ' With no selected sites at all, the user is prompted and the search stops.
                If Not dtSelectedSites Is Nothing AndAlso dtSelectedSites.Rows.Count > 0 Then
                    Dim drSelectedSite As DataRow
                    ' Only sites flagged bActive=1 are sent to the service.
                    For Each drSelectedSite In dtSelectedSites.Select("bActive=1")
                        sSiteIDs = sSiteIDs & drSelectedSite("SiteID").ToString & ","
                    Next
                Else
                    mCommon.MsgBox("Please select one or more site(s) to continue.", MsgBoxStyle.Information, "salestar connect")
                    Me.Cursor = Cursors.Default

                    Exit Sub
                End If


                Dim sSiteList, sChannelList As String

                sChannelList = ""
                sSiteList = ""
                ' When every selected site is inactive, sSiteIDs stays empty, no request is made
                ' and the grid is left as it was.
                If sChannelIDs.Length > 0 AndAlso sSiteIDs.Length > 0 Then
                    ' Substring drops the last character, so "1,3," becomes "1,3".
                    sChannelList = sChannelIDs.Substring(0, sChannelIDs.Length - 1)
                    sSiteList = sSiteIDs.Substring(0, sSiteIDs.Length - 1)
                    dsRepThreads = Common.oWS.GlobalPurchaseOrderDetailList("", sSiteList, sChannelList, ProductCategoryIDs, dtpOrderDate.Value, bBackOrdered, cSession.DealerCode)
                    If Not dsRepThreads Is Nothing AndAlso Not dsRepThreads.Tables("tblGlobalPurchaseOrderDetail") Is Nothing Then
                        If Not dsProductDetails Is Nothing AndAlso Not dsProductDetails.Tables("tblGlobalPurchaseOrderDetail") Is Nothing Then
                            dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Rows.Clear()
                            dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Merge(dsRepThreads.Tables("tblGlobalPurchaseOrderDetail"))
                        Else
                            dsProductDetails = dsRepThreads.Clone
                            If Not dsProductDetails.Tables("tblGlobalPurchaseOrderDetail") Is Nothing Then
                                dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Rows.Clear()
                            End If
                            dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Merge(dsRepThreads.Tables("tblGlobalPurchaseOrderDetail"))
                        End If
                        ' This path uses PrepareDetailsForDisplayAutoSearch; an empty or missing
                        ' result ends the search before the grid is touched.
                        PrepareDetailsForDisplayAutoSearch()

                        If Not dtDispalyProductDetails Is Nothing AndAlso dtDispalyProductDetails.Rows.Count > 0 Then
                            Dim drProducts() As DataRow

                            ' The header rows give the products found, and each one becomes a row
                            ' of dtSelectedProducts so that the product selection matches the
                            ' grid.
                            drProducts = dtDispalyProductDetails.Select("bHeader = 1")

                            If Not drProducts Is Nothing AndAlso drProducts.Length > 0 Then
                                'Re-Populate the table with the latest selected products
                                dtSelectedProducts.Rows.Clear()
                                Dim drProduct As DataRow
                                Dim drSelectedProduct As DataRow
                                For Each drProduct In drProducts
                                    drSelectedProduct = dtSelectedProducts.NewRow
                                    drSelectedProduct("ProductID") = drProduct("ProductID")
                                    drSelectedProduct("Name") = drProduct("Name")
                                    ' bActive is set to 1 so each found product counts as
                                    ' selected.
                                    drSelectedProduct("bActive") = 1
                                    dtSelectedProducts.Rows.Add(drSelectedProduct)
                                Next
                            End If
                        Else
                            Me.Cursor = Cursors.Default

                            Exit Sub
                        End If

                        dgvDetails.DataSource = Nothing
                        GridInitialize()
                        Dim dvAutoSearch As DataView = New DataView(dtDispalyProductDetails, Nothing, "ProductID ASC, SiteID ASC", DataViewRowState.CurrentRows)
                        dgvDetails.DataSource = dvAutoSearch

                        GridDraw()

                        SetVATNotApplicable()
                        SetGridImage()
                        BoldHeaderRowsFont()

                        CalculateAndDisplayTotals()

                        HideAllDetailRows()
                    End If
                End If
            Else
                ' Reached when tblChannel is missing or has no rows.
                mCommon.MsgBox("Please select a channel.", MsgBoxStyle.Information, "salestar connect")
                Me.Cursor = Cursors.Default

                Exit Sub
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shows every grid row again, undoing HideAllDetailRows. Nothing happens on an empty grid.
    ''' </summary>
    Private Sub VisibleAllRows()
        Dim Row As DataGridViewRow

        If Not dgvDetails Is Nothing AndAlso dgvDetails.Rows.Count > 0 Then
            For Each Row In dgvDetails.Rows
                Row.Visible = True
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sets each row's chkExcludeVAT cell from ExcludeVATSettings for that row's SupplierID. Rows
    ''' whose first cell shows empty text are skipped. Every other row must hold a SupplierID that
    ''' converts to an integer, or Convert.ToInt32 throws.
    ''' </summary>
    Private Sub SetVATNotApplicable()
        Dim iCurrentRow As Integer
        Dim iSupplierID As Integer

        If Not dgvDetails Is Nothing AndAlso dgvDetails.Rows.Count > 0 Then
            'loop through rows of grid
            For iCurrentRow = 0 To dgvDetails.Rows.Count - 1
                If Not dgvDetails.Rows(iCurrentRow).Cells(0).FormattedValue = "" Then
                    'if not header and not photo row
                    iSupplierID = Convert.ToInt32(dgvDetails.Rows(iCurrentRow).Cells("SupplierID").FormattedValue.ToString())
                    ' The value depends only on the supplier, so all rows of one supplier get the
                    ' same setting.
                    dgvDetails.Rows(iCurrentRow).Cells("chkExcludeVAT").Value = ExcludeVATSettings(iSupplierID)
                End If
            Next iCurrentRow
        End If
    End Sub

    ''' <summary>
    ''' Hides each row whose bHeader cell is False, leaving header rows visible.
    ''' </summary>
    Private Sub HideAllDetailRows()
        Dim row As DataGridViewRow

        If Not dgvDetails Is Nothing AndAlso dgvDetails.Rows.Count > 0 Then
            'remove current cell to avoid read-only message
            If Not dgvDetails.CurrentCell Is Nothing Then
                ' Needed because a DataGridView will not hide the row that holds the current cell.
                dgvDetails.CurrentCell = Nothing
            End If

            For Each row In dgvDetails.Rows
                If row.Cells("bHeader").Value = False Then
                    row.Visible = False
                End If
            Next
        End If
    End Sub
#End Region
#Region "Auto product search"
    ''' <summary>
    ''' Gives the grid its column layout with no data rows before any search. It calls the service
    ''' with -1 for the first three lists, keeps only the schema of the result, and adds four ASN
    ''' text columns if the service did not return them. The empty table becomes
    ''' dtDispalyProductDetails and is bound through the same ProductID, SiteID sorted view that the
    ''' searches use.
    ''' </summary>
    Private Sub InitialProductSearch()
        Dim dsRepThreads As DataSet
        Dim dvAutoSearch As DataView

        Dim dcASNStoreCode, dcASNFileKey, dcASNProductCode, dcASNOrderNumber As DataColumn

        dsRepThreads = Common.oWS.GlobalPurchaseOrderDetailList("-1", "-1", "-1", "",
                                                dtpOrderDate.Value, False, cSession.DealerCode)
        If Not dsRepThreads Is Nothing AndAlso Not dsRepThreads.Tables("tblGlobalPurchaseOrderDetail") Is Nothing Then
            ' Clone keeps the columns but none of the rows, so the grid starts empty.
            dtDispalyProductDetails = dsRepThreads.Tables("tblGlobalPurchaseOrderDetail").Clone

            ' Each ASN column is added only when missing, because adding a column name that
            ' already exists raises an error.
            If Not dtDispalyProductDetails.Columns.Contains("ASNStoreCode") Then
                dcASNStoreCode = New DataColumn("ASNStoreCode", Type.GetType("System.String"))
                dtDispalyProductDetails.Columns.Add(dcASNStoreCode)
            End If

            If Not dtDispalyProductDetails.Columns.Contains("ASNFileKey") Then
                dcASNFileKey = New DataColumn("ASNFileKey", Type.GetType("System.String"))
                dtDispalyProductDetails.Columns.Add(dcASNFileKey)
            End If

            If Not dtDispalyProductDetails.Columns.Contains("ASNProductCode") Then
                dcASNProductCode = New DataColumn("ASNProductCode", Type.GetType("System.String"))
                dtDispalyProductDetails.Columns.Add(dcASNProductCode)
            End If

            If Not dtDispalyProductDetails.Columns.Contains("ASNOrderNumber") Then
                dcASNOrderNumber = New DataColumn("ASNOrderNumber", Type.GetType("System.String"))
                dtDispalyProductDetails.Columns.Add(dcASNOrderNumber)
            End If

            dgvDetails.DataSource = Nothing
            GridInitialize()

            dvAutoSearch = New DataView(dtDispalyProductDetails, Nothing, "ProductID ASC, SiteID ASC", DataViewRowState.CurrentRows)
            dgvDetails.DataSource = dvAutoSearch

            GridDraw()

            ' Only the VAT pass follows GridDraw here; the image, font, total and hide passes used
            ' by the searches are not run on this empty table.
            SetVATNotApplicable()
        End If
    End Sub

    ''' <summary>
    ''' Returns the Name of the first tblSite row with the given SiteID, or an empty string when the
    ''' lookup table is missing, has no rows or has no match.
    ''' </summary>
    Private Function GetSiteName(ByVal iSiteID As Integer) As String
        Dim drSite() As DataRow

        If Not dsLookups Is Nothing AndAlso Not dsLookups.Tables("tblSite") Is Nothing AndAlso dsLookups.Tables("tblSite").Rows.Count > 0 Then
            drSite = dsLookups.Tables("tblSite").Select("SiteID =" & iSiteID)
            If drSite.Length > 0 Then
                Return drSite(0)("Name").ToString
            Else
                Return ""
            End If
        Else
            Return ""
        End If
    End Function

#End Region

End Class
