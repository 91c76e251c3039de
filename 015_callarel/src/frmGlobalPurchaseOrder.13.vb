' Builds in-memory purchase orders from selected sale orders in the dsMain data set.
' AssignPODataForSO adds one PurchaseOrder header row and ensures a PurchaseOrderChannel row
' exists. The AssignPODetails methods each add one PurchaseOrderDetail row and then a
' SaleOrderAllocationDetail row that links that detail to a sale order line through the
' caller-supplied detail ID. The header's status depends on its gross total against an
' authorisation limit and on a single approval prompt whose answer is stored in form fields and
' reused for later headers. Option Compare Text makes string comparisons in this file
' case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmGlobalPurchaseOrder
    Inherits callarel.ReportPageBase

    ''' <summary>
    ''' Adds one PurchaseOrder header row with the caller-supplied iPOID for the given supplier and
    ''' site. It fills the row from lookup tables and form controls, then adds it to dsMain. iSOID
    ''' defaults to 0 and is read only when delivering to the customer address with more than one
    ''' selected sale order.
    ''' </summary>
    Private Sub AssignPODataForSO(ByVal iSupplierID As Integer, ByVal iSiteID As Integer, ByVal iPOID As Integer, ByVal bVATNotApplicable As Boolean, Optional ByVal iSOID As Integer = 0)

        Try

            Dim drPONew As DataRow
            Dim tblPurchaseOrder As DataTable = dsMain.Tables("PurchaseOrder")

            Dim drChild() As DataRow

            Dim drSite() As DataRow
            Dim drAddress() As DataRow
            Dim drSiteCustomer() As DataRow

            Dim iInvoiceAddressID As Integer

            Dim decTotalTaxAmount As Decimal = 0
            Dim decTotalAmount As Decimal = 0

            ' Both totals start at zero and are passed to CalculatePOTatal. Their values after the
            ' call choose the approval branch and are stored in TotalTaxAmount and TotalAmount.
            CalculatePOTatal(decTotalTaxAmount, decTotalAmount, iPOID)

            drPONew = tblPurchaseOrder.NewRow

            ' The gross total must be strictly above the limit to need authorisation. For example,
            ' with a limit of 1000, net 900 plus tax 180 gives 1080 and enters this branch, while
            ' exactly 1000 takes the Else branch.
            If decTotalAmount + decTotalTaxAmount > decPOAuthorisationAmount Then
                If blPOAuthorisationAllowed Then
                    ' The user is prompted once at most. After the answer, the flag is set and
                    ' AuthirizationMessageResult is reused for every later over-limit header until
                    ' something outside this method clears the flag.
                    If Not bPOAuthirizationMessagePromted Then
                        Dim bsOrderComplete As Boolean = (mCommon.MsgBox("One or more purchase order(s) over limit, Do you want to approve ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = DialogResult.Yes)

                        If bsOrderComplete Then

                            ' On approval, status 3 is kept and status 1 becomes 2. For any other
                            ' iPoStatusID, both status columns stay at the row's defaults, while
                            ' bComplete is still set True.
                            If iPoStatusID = 3 Then
                                drPONew("OrderStatusTypeID") = iPoStatusID
                                drPONew("PurchaseOrderStatusID") = iPoStatusID
                            ElseIf iPoStatusID = 1 Then
                                drPONew("OrderStatusTypeID") = 2
                                drPONew("PurchaseOrderStatusID") = 2
                            End If
                            drPONew("bComplete") = True
                            bPOAuthirizationMessagePromted = True
                            AuthirizationMessageResult = DialogResult.Yes
                        Else
                            drPONew("OrderStatusTypeID") = 1
                            drPONew("PurchaseOrderStatusID") = 1
                            drPONew("bComplete") = False
                            bPOAuthirizationMessagePromted = True
                            AuthirizationMessageResult = DialogResult.No
                        End If
                    Else
                        ' Repeats the decision made at the first prompt, so all over-limit orders
                        ' in one run get the same outcome.
                        If AuthirizationMessageResult = DialogResult.Yes Then

                            If iPoStatusID = 3 Then
                                drPONew("OrderStatusTypeID") = iPoStatusID
                                drPONew("PurchaseOrderStatusID") = iPoStatusID
                            ElseIf iPoStatusID = 1 Then
                                drPONew("OrderStatusTypeID") = 2
                                drPONew("PurchaseOrderStatusID") = 2
                            End If
                            drPONew("bComplete") = True
                        Else
                            drPONew("OrderStatusTypeID") = 1
                            drPONew("PurchaseOrderStatusID") = 1
                            drPONew("bComplete") = False
                        End If
                    End If
                Else
                    ' When the user may not authorise, no prompt is shown. The row gets
                    ' OrderStatusTypeID 16 with a null PurchaseOrderStatusID and is still marked
                    ' complete.
                    drPONew("OrderStatusTypeID") = 16
                    drPONew("PurchaseOrderStatusID") = DBNull.Value
                    drPONew("bComplete") = True
                End If

            Else

                ' Within the limit, OrderStatusTypeID is always 1, while PurchaseOrderStatusID
                ' carries the form's iPoStatusID.
                drPONew("OrderStatusTypeID") = 1
                drPONew("PurchaseOrderStatusID") = iPoStatusID
                drPONew("bComplete") = True

            End If
            drPONew("PurchaseOrderID") = iPOID

            ' Combo indices 0 and 1 fall back to the passed site. Any other selection supplies the
            ' issuing site directly from the combo's value.
            If cmbIssuingSite.SelectedIndex = 1 OrElse cmbIssuingSite.SelectedIndex = 0 Then

                drPONew("SiteID") = iSiteID
            Else
                drPONew("SiteID") = cmbIssuingSite.SelectedValue
            End If
            drPONew("SupplierID") = iSupplierID

            ' Invoice fields are filled only when the passed site exists in the tblSite lookup.
            ' Otherwise InvoiceAddress, InvoiceSiteID and CountryID stay unset.
            drSite = dsLookups.Tables("tblSite").Select("SiteID=" & iSiteID)
            If Not drSite Is Nothing AndAlso drSite.Length > 0 AndAlso Not IsDBNull(drSite(0)("SiteID")) Then
                ' An invoice combo value of 0 uses the site's own address record. The text is
                ' FullAddress, then ", ", then PostCode, so a null postcode leaves a trailing ",
                ' ".
                If cmbAddressInvoice.SelectedValue = 0 Then
                    drAddress = dsLookups.Tables("tblAddress").Select("AddressID=" & drSite(0)("AddressID"))
                    If Not drAddress Is Nothing AndAlso drAddress.Length > 0 AndAlso Not IsDBNull(drAddress(0)("AddressID")) Then

                        drPONew("InvoiceAddress") = drAddress(0)("FullAddress").ToString() + ", " + IIf(IsDBNull(drAddress(0)("PostCode")), "", drAddress(0)("PostCode").ToString())

                    End If
                    drPONew("InvoiceSiteID") = iSiteID
                    drPONew("CountryID") = drSite(0)("CountryID")
                Else

                    ' A positive ID looks up the site that owns that address. If no site matches,
                    ' InvoiceSiteID and CountryID stay unset, but InvoiceAddress is still taken
                    ' from the text box.
                    iInvoiceAddressID = IIf(IsNumeric(cmbAddressInvoice.SelectedValue), CInt(cmbAddressInvoice.SelectedValue), DBNull.Value)
                    If iInvoiceAddressID > 0 Then
                        drSiteCustomer = dsLookups.Tables("tblSite").Select("AddressID=" & iInvoiceAddressID)

                        If Not drSiteCustomer Is Nothing AndAlso drSiteCustomer.Length > 0 AndAlso Not IsDBNull(drSiteCustomer(0)("SiteID")) Then
                            drPONew("InvoiceSiteID") = drSiteCustomer(0)("SiteID")
                            drPONew("CountryID") = drSiteCustomer(0)("CountryID")
                        End If
                        drPONew("InvoiceAddress") = txtAddressInvoice.Text
                    End If
                End If
            End If
            ' Delivery details depend on which of three radio buttons is checked. If none is
            ' checked, DeliveryAddress and ReceivingSiteID are left unset.
            If rbPurchasedSites.Checked Then

                ' For purchased sites, ReceivingSiteID is the passed site whether or not its
                ' address record is found. DeliveryAddress is set only when the address exists,
                ' and nothing is set if the site itself is missing.
                drSite = dsLookups.Tables("tblSite").Select("SiteID=" & iSiteID)
                If Not drSite Is Nothing AndAlso drSite.Length > 0 AndAlso Not IsDBNull(drSite(0)("SiteID")) Then
                    drAddress = dsLookups.Tables("tblAddress").Select("AddressID=" & drSite(0)("AddressID"))
                    If Not drAddress Is Nothing AndAlso drAddress.Length > 0 AndAlso Not IsDBNull(drAddress(0)("AddressID")) Then

                        drPONew("DeliveryAddress") = drAddress(0)("FullAddress").ToString() + ", " + IIf(IsDBNull(drAddress(0)("PostCode")), "", drAddress(0)("PostCode").ToString())
                        drPONew("ReceivingSiteID") = iSiteID
                    Else
                        drPONew("ReceivingSiteID") = iSiteID
                    End If
                End If
            ElseIf rbSpecifiedSite.Checked Then
                ' For a specified site, the address lookup only gates the write. The delivery text
                ' comes from the text box, not from the address record.
                If IsNumeric(cboSpecifiedSite.SelectedValue) Then

                    drSite = dsLookups.Tables("tblSite").Select("SiteID=" & cboSpecifiedSite.SelectedValue)
                    If Not drSite Is Nothing AndAlso drSite.Length > 0 AndAlso Not IsDBNull(drSite(0)("SiteID")) Then
                        drAddress = dsLookups.Tables("tblAddress").Select("AddressID=" & drSite(0)("AddressID"))
                        If Not drAddress Is Nothing AndAlso drAddress.Length > 0 AndAlso Not IsDBNull(drAddress(0)("AddressID")) Then
                            drPONew("DeliveryAddress") = txtAddressDelivery.Text
                            drPONew("ReceivingSiteID") = cboSpecifiedSite.SelectedValue
                        Else
                            drPONew("ReceivingSiteID") = cboSpecifiedSite.SelectedValue
                        End If
                    End If
                End If
            ElseIf rbDelivCustomerAddress.Checked Then

                ' With several selected sale orders, the address comes from the row matching
                ' iSOID, and a null address becomes an empty string. A matching row must exist, or
                ' indexing (0) on the empty Select result throws. With one order, the trimmed text
                ' box is used. With none, nothing is set.
                If dtSelectedSaleOrders.Rows.Count > 1 Then
                    drPONew("DeliveryAddress") = IIf(IsDBNull(dtSelectedSaleOrders.Select("SaleOrderID = " & iSOID)(0)("DeliveryAddress")), "", dtSelectedSaleOrders.Select("SaleOrderID = " & iSOID)(0)("DeliveryAddress"))
                    drPONew("ReceivingSiteID") = iSiteID
                ElseIf dtSelectedSaleOrders.Rows.Count = 1 Then
                    drPONew("DeliveryAddress") = txtAddressDelivery.Text.Trim
                    drPONew("ReceivingSiteID") = iSiteID
                End If

            End If

            ' The remaining header fields are fixed defaults, form values or the logged-in
            ' employee.
            drPONew("DeliveryTermsID") = System.DBNull.Value
            drPONew("Reference") = System.DBNull.Value
            drPONew("OrderDate") = dtpOrderDate.Value
            drPONew("ExpiryDate") = System.DBNull.Value
            drPONew("ExpectedDeliveryDate") = dtpDeliveryDueDate.Value
            drPONew("Note") = ""
            drPONew("ContactPerson") = txtContactPerson.Text
            drPONew("InternalNote") = txtNote.Text
            drPONew("SupplierAddress") = GetSupplierAddress(iSupplierID)
            drPONew("InsertedEmployeeID") = cSession.LogedInEmployeeID
            drPONew("bDeliveryCostAgreed") = 0
            drPONew("DeliveryCost") = DBNull.Value
            drPONew("SupplierRespondComments") = DBNull.Value
            drPONew("SupplierOrderNo") = System.DBNull.Value
            drPONew("DeliveryMethodID") = System.DBNull.Value
            drPONew("bReserved") = False
            drPONew("ReserveComments") = ""
            drPONew("bRejected") = False
            ' These two columns are assigned again further down, so they end up as 6 and 1.
            drPONew("SupplierRespondStatusID") = System.DBNull.Value
            drPONew("SupplierConfirmedID") = System.DBNull.Value
            drPONew("bSystemGenerated") = 0
            drPONew("TotalTaxAmount") = decTotalTaxAmount
            drPONew("TotalAmount") = decTotalAmount
            drPONew("SupplierRespondStatusID") = 6
            drPONew("SupplierConfirmedID") = 1
            drPONew("bCreatedForSaleOrder") = True
            drPONew("bVATNotApplicable") = bVATNotApplicable
            ' bDeliverToCustomer is written only in the customer-address case. Otherwise it keeps
            ' the column's default.
            If rbDelivCustomerAddress.Checked Then
                drPONew("bDeliverToCustomer") = rbDelivCustomerAddress.Checked
            End If

            ' The row is added only after all fields are set, so an exception above leaves no
            ' partial header in the table.
            tblPurchaseOrder.Rows.Add(drPONew)

            ' Only ChannelID 3, and only if it appears in the tblChannel lookup, gets a
            ' PurchaseOrderChannel row. The duplicate check searches the whole table by ChannelID,
            ' so repeated calls in one data set add it once.
            For Each drChannel As DataRow In dsLookups.Tables("tblChannel").Rows
                Dim ChannelID As Integer = IIf(IsDBNull(drChannel("ChannelID")), 0, drChannel("ChannelID"))
                If ChannelID = 3 Then
                    Dim _index As Integer
                    _index = dsLookups.Tables("tblChannel").Rows.IndexOf(drChannel)
                    drChild = dsMain.Tables("PurchaseOrderChannel").Select("ChannelID = " & drChannel("ChannelID").ToString)
                    If drChild.Length = 0 Then
                        Dim drPOChannelNew As DataRow = dsMain.Tables("PurchaseOrderChannel").NewRow
                        drPOChannelNew("ChannelID") = drChannel("ChannelID")
                        drPOChannelNew("CreatedDate") = Date.Now()
                        drPOChannelNew("CreatedEmployeeID") = cSession.LogedInEmployeeID

                        dsMain.Tables("PurchaseOrderChannel").Rows.Add(drPOChannelNew)
                    End If

                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Adds one detail line for a single sale order detail row, then its allocation row. Product
    ''' identity, code, name and supplier cost come from drHeader. Quantity, note, tax and the
    ''' price-permanent flag come from drDetail.
    ''' </summary>
    Private Sub AssignPODetailsSO(ByVal drDetail As DataRow, ByVal drHeader As DataRow, ByVal iPOID As Integer, ByVal iPODID As Integer)

        Dim tblDetails As DataTable = dsMain.Tables("PurchaseOrderDetail")
        Dim drPODetailNew As DataRow

        Dim bVatNotApplicable As Boolean

        ' Adds the Boolean column on first use so the assignment below does not fail. Later calls
        ' find it and skip this step.
        If Not tblDetails.Columns.Contains("bVATNotApplicable") Then
            Dim dcTemp As DataColumn
            dcTemp = New DataColumn("bVATNotApplicable", System.Type.GetType("System.Boolean"))
            tblDetails.Columns.Add(dcTemp)
        End If
        drPODetailNew = tblDetails.NewRow

        ' drHeader must hold a non-null bVATNotApplicable, because converting DBNull to Boolean
        ' throws.
        bVatNotApplicable = drHeader("bVATNotApplicable")

        drPODetailNew("PurchaseOrderDetailID") = iPODID
        drPODetailNew("PurchaseOrderID") = iPOID
        drPODetailNew("ProductID") = drDetail("ProductID")
        drPODetailNew("ProductCode") = drHeader("ProductCode")
        ' SupplierProductCode is copied only when the header's table has that column. Otherwise it
        ' is stored as null.
        If drHeader.Table.Columns.Contains("SupplierProductCode") Then
            drPODetailNew("SupplierProductCode") = drHeader("SupplierProductCode")
        Else
            drPODetailNew("SupplierProductCode") = DBNull.Value
        End If

        drPODetailNew("Description") = drHeader("Name")
        drPODetailNew("Note") = drDetail("Note")
        drPODetailNew("ChosenOrderQty") = drDetail("PurchaseQty")
        drPODetailNew("ProductPrice") = drHeader("SupplierCost")
        drPODetailNew("TaxRate") = drDetail("TaxRate")
        drPODetailNew("TaxGroupID") = drDetail("TaxGroupID")
        drPODetailNew("InsertedEmployeeID") = cSession.LogedInEmployeeID
        drPODetailNew("UpdatedEmployeeID") = DBNull.Value
        drPODetailNew("SupplierAvailableQty") = DBNull.Value
        drPODetailNew("SupplierBackOrderQty") = DBNull.Value
        drPODetailNew("SupplierAllocatedQty") = DBNull.Value
        drPODetailNew("SupplierOrderLineNo") = DBNull.Value
        drPODetailNew("IntegratedSupplierProductCode") = System.DBNull.Value
        drPODetailNew("FulfillmentSupplierPurchaseOrderLineNo") = DBNull.Value
        drPODetailNew("ReversedQty") = System.DBNull.Value
        drPODetailNew("bAppliedReverseVATRule") = System.DBNull.Value
        drPODetailNew("ProductVATRate") = System.DBNull.Value
        drPODetailNew("TaxCode") = drDetail("TaxCode")
        drPODetailNew("bActionSelect") = True
        drPODetailNew("bActionPricePermanent") = drDetail("bActionPricePermanent")
        drPODetailNew("bVATNotApplicable") = bVatNotApplicable

        tblDetails.Rows.Add(drPODetailNew)

        ' The allocation row reuses iPODID, so the caller's detail ID must be unique for the link
        ' to identify this line.
        AssignSOAllocationDetails(drDetail, drHeader, iPODID)

    End Sub
    ''' <summary>
    ''' Variant for specified-site ordering, where most fields come from drHeader. drDetail must
    ''' have at least one row. Only drDetail(0) supplies the quantity and gets an allocation row,
    ''' while IsPricePermenent receives the whole array.
    ''' </summary>
    Private Sub AssignPODetailsForSpecifiedSiteSO(ByVal drDetail() As DataRow, ByVal drHeader As DataRow, ByVal iPOID As Integer, ByVal iPODID As Integer)

        Dim tblDetails As DataTable = dsMain.Tables("PurchaseOrderDetail")
        Dim drPODetailNew As DataRow

        Dim bVatNotApplicable As Boolean

        If Not tblDetails.Columns.Contains("bVATNotApplicable") Then
            Dim dcTemp As DataColumn
            dcTemp = New DataColumn("bVATNotApplicable", System.Type.GetType("System.Boolean"))
            tblDetails.Columns.Add(dcTemp)
        End If
        drPODetailNew = tblDetails.NewRow

        ' As in the other builders, a null bVATNotApplicable in drHeader makes this conversion
        ' throw.
        bVatNotApplicable = drHeader("bVATNotApplicable")

        drPODetailNew("PurchaseOrderDetailID") = iPODID
        drPODetailNew("PurchaseOrderID") = iPOID
        drPODetailNew("ProductID") = drHeader("ProductID")
        drPODetailNew("ProductCode") = drHeader("ProductCode")
        drPODetailNew("SupplierProductCode") = System.DBNull.Value
        drPODetailNew("Description") = drHeader("Name")
        drPODetailNew("Note") = drHeader("Note")
        drPODetailNew("ChosenOrderQty") = drDetail(0)("PurchaseQty")
        drPODetailNew("ProductPrice") = drHeader("SupplierCost")
        drPODetailNew("TaxRate") = drHeader("TaxRate")
        drPODetailNew("TaxGroupID") = drHeader("TaxGroupID")
        drPODetailNew("InsertedEmployeeID") = cSession.LogedInEmployeeID
        drPODetailNew("UpdatedEmployeeID") = DBNull.Value
        drPODetailNew("SupplierAvailableQty") = DBNull.Value
        drPODetailNew("SupplierBackOrderQty") = DBNull.Value
        drPODetailNew("SupplierAllocatedQty") = DBNull.Value
        drPODetailNew("SupplierOrderLineNo") = DBNull.Value
        drPODetailNew("IntegratedSupplierProductCode") = System.DBNull.Value
        drPODetailNew("FulfillmentSupplierPurchaseOrderLineNo") = DBNull.Value
        drPODetailNew("ReversedQty") = System.DBNull.Value
        drPODetailNew("bAppliedReverseVATRule") = System.DBNull.Value
        drPODetailNew("ProductVATRate") = System.DBNull.Value
        drPODetailNew("TaxCode") = drHeader("TaxCode")
        drPODetailNew("bActionSelect") = True
        drPODetailNew("bActionPricePermanent") = IsPricePermenent(drDetail)
        drPODetailNew("bVATNotApplicable") = bVatNotApplicable

        tblDetails.Rows.Add(drPODetailNew)

        AssignSOAllocationDetailsForSpecifiedSite(drDetail(0), drHeader, iPODID)

    End Sub
    ''' <summary>
    ''' Variant that merges several sale order lines into one detail row. The quantity comes from
    ''' drHeader rather than the lines, and each element of drDetail gets its own allocation row
    ''' pointing at the same iPODID. For example, header quantity 8 with lines of 3 and 5 yields one
    ''' detail of 8 and allocations of 3 and 5.
    ''' </summary>
    Private Sub AssignPODetailsForSpecifiedSiteSOForGenerateSinglePO(ByVal drDetail() As DataRow, ByVal drHeader As DataRow, ByVal iPOID As Integer, ByVal iPODID As Integer)

        Dim tblDetails As DataTable = dsMain.Tables("PurchaseOrderDetail")
        Dim drPODetailNew As DataRow

        Dim bVatNotApplicable As Boolean

        ' Adds the Boolean column on first use so the later assignment does not fail.
        If Not tblDetails.Columns.Contains("bVATNotApplicable") Then
            Dim dcTemp As DataColumn
            dcTemp = New DataColumn("bVATNotApplicable", System.Type.GetType("System.Boolean"))
            tblDetails.Columns.Add(dcTemp)
        End If

        bVatNotApplicable = drHeader("bVATNotApplicable")

        drPODetailNew = tblDetails.NewRow

        drPODetailNew("PurchaseOrderDetailID") = iPODID
        drPODetailNew("PurchaseOrderID") = iPOID
        drPODetailNew("ProductID") = drHeader("ProductID")
        drPODetailNew("ProductCode") = drHeader("ProductCode")
        drPODetailNew("SupplierProductCode") = System.DBNull.Value
        drPODetailNew("Description") = drHeader("Name")
        drPODetailNew("Note") = drHeader("Note")
        drPODetailNew("ChosenOrderQty") = drHeader("PurchaseQty")
        drPODetailNew("ProductPrice") = drHeader("SupplierCost")
        drPODetailNew("TaxGroupID") = drHeader("TaxGroupID")
        drPODetailNew("InsertedEmployeeID") = cSession.LogedInEmployeeID
        drPODetailNew("UpdatedEmployeeID") = DBNull.Value
        drPODetailNew("SupplierAvailableQty") = DBNull.Value
        drPODetailNew("SupplierBackOrderQty") = DBNull.Value
        drPODetailNew("SupplierAllocatedQty") = DBNull.Value
        drPODetailNew("SupplierOrderLineNo") = DBNull.Value
        drPODetailNew("IntegratedSupplierProductCode") = System.DBNull.Value
        drPODetailNew("FulfillmentSupplierPurchaseOrderLineNo") = DBNull.Value
        drPODetailNew("ReversedQty") = System.DBNull.Value
        drPODetailNew("bAppliedReverseVATRule") = System.DBNull.Value
        drPODetailNew("ProductVATRate") = System.DBNull.Value
        drPODetailNew("TaxCode") = drHeader("TaxCode")
        drPODetailNew("bActionSelect") = True
        drPODetailNew("bActionPricePermanent") = IsPricePermenent(drDetail)
        drPODetailNew("bVATNotApplicable") = bVatNotApplicable
        ' IIf evaluates both arguments, so drHeader must have a TaxRate column even when VAT does
        ' not apply. A rate of 20 is stored as 0 when bVatNotApplicable is True.
        drPODetailNew("TaxRate") = IIf(bVatNotApplicable, 0, drHeader("TaxRate"))

        tblDetails.Rows.Add(drPODetailNew)

        ' Each sale order line is linked separately, which keeps its own PurchaseQty as POQty on
        ' its allocation row.
        For Each drDetailNew As DataRow In drDetail

            AssignSOAllocationDetailsForSpecifiedSite(drDetailNew, drHeader, iPODID)

        Next

    End Sub
    ''' <summary>
    ''' Links one purchase order detail to one sale order detail. AllocatedQty starts at 0 and POQty
    ''' takes the line's PurchaseQty.
    ''' </summary>
    Private Sub AssignSOAllocationDetails(ByVal drDetail As DataRow, ByVal drHeader As DataRow, ByVal iPODID As Integer)

        Dim drSOAllocationDetailsNew As DataRow
        Dim tblSoadDetail As DataTable = dsMain.Tables("SaleOrderAllocationDetail")
        drSOAllocationDetailsNew = tblSoadDetail.NewRow
        drSOAllocationDetailsNew("PurchaseOrderDetailID") = iPODID
        drSOAllocationDetailsNew("SaleOrderDetailID") = drDetail("SaleOrderDetailID")
        drSOAllocationDetailsNew("AllocatedQty") = 0
        drSOAllocationDetailsNew("POQty") = drDetail("PurchaseQty")
        tblSoadDetail.Rows.Add(drSOAllocationDetailsNew)
    End Sub
    ''' <summary>
    ''' Same body as AssignSOAllocationDetails, used by the specified-site builders, so a change to
    ''' one should be mirrored in the other.
    ''' </summary>
    Private Sub AssignSOAllocationDetailsForSpecifiedSite(ByVal drDetail As DataRow, ByVal drHeader As DataRow, ByVal iPODID As Integer)

        Dim drSOAllocationDetailsNew As DataRow
        Dim tblSoadDetail As DataTable = dsMain.Tables("SaleOrderAllocationDetail")
        drSOAllocationDetailsNew = tblSoadDetail.NewRow
        drSOAllocationDetailsNew("PurchaseOrderDetailID") = iPODID
        drSOAllocationDetailsNew("SaleOrderDetailID") = drDetail("SaleOrderDetailID")
        drSOAllocationDetailsNew("AllocatedQty") = 0
        drSOAllocationDetailsNew("POQty") = drDetail("PurchaseQty")
        tblSoadDetail.Rows.Add(drSOAllocationDetailsNew)
    End Sub

End Class
