' Handles a despatch form's detail-table work: reversing the despatch of a connection's
' components, detecting unsaved edits, moving grid selection through a CurrencyManager, and
' processing a scanned serial or barcode. Scan looks up the scanned text among the loaded
' trackable items and product barcodes. When the company has large stock enabled, it can also
' fetch the item from the web service. A repeat scan opens a modal quantity dialog; otherwise one
' unit is despatched, inventory is updated and DespatchTotal is recomputed. HasChanged later
' compares DespatchTotal with the header's TotalValue. Option Compare Text makes this file's "="
' string comparisons case-insensitive.
Option Compare Text

Imports Salestar.Reports
Imports Salestar.Interfaces
Imports Calritro.View.Common
Imports calritro.cardtransaction

Partial Public Class frmDespatchN
    Inherits frmBase

    ''' <summary>
    ''' this function remove Undo Despatch
    ''' </summary>
    Public Shared Function StripIntangibleConnected_UndoDespatched(ByVal ConnectionID As Integer, _
                                                                     ByRef dtConnection As System.Data.DataTable, _
                                                                    ByRef dtConnectionComponent As System.Data.DataTable, _
                                                                    ByRef dtProduct As System.Data.DataTable, _
                                                                    ByRef dtProductClass As System.Data.DataTable, _
                                                                    ByRef dtDespatchDetail As System.Data.DataTable, _
                                                                    ByRef dtTrackableItemDespatch As System.Data.DataTable, _
                                                                    ByRef dtSaleOrderDetail As System.Data.DataTable) As Boolean
        ' Walks every component of the connection. For an intangible product it moves one unit
        ' back from despatched to outstanding and takes one off the sale order detail's
        ' DispatchedQty. For any other product on a type 1 sale order, it resets the connection's
        ' phone numbers instead.
        Try
            Dim dr As DataRow
            Dim dpclass As DataRow

            Dim ConnectionDrs() As DataRow
            Dim ConnectionComponentsDrs() As DataRow
            Dim ProductClassDrs() As DataRow
            Dim vDrs() As DataRow
            Dim SaleorderdetailDrs() As DataRow
            Dim vColumnName As String

            vColumnName = ""
            ' Only the first connection row found is used; if none is found nothing changes and
            ' the function still returns True.
            ConnectionDrs = frmDespatchNSimple.FindConnection(dtConnection, ConnectionID, 0)

            ' find all the components of the connection we are going to despatch
            If ConnectionDrs.Length > 0 Then
                ' Components are matched on the ConnectionID read from that first row, with -1 as
                ' the third argument.
                ConnectionComponentsDrs = frmDespatchNSimple.FindConnectionComponent(ConnectionDrs(0)("ConnectionID"), dtConnectionComponent, -1)
                For Each dr In ConnectionComponentsDrs
                    ' Rows.Find needs a primary key on dtProduct; if the product is missing,
                    ' dpclass is Nothing and the next line throws into the Catch below.
                    dpclass = dtProduct.Rows.Find(dr("ProductID"))

                    ' ProductClassDrs(0) is read without a length check, so a product with no
                    ' class row ends in the Catch.
                    ProductClassDrs = frmDespatchNSimple.FindProductClass(dpclass("ProductClassID"), dtProductClass)

                    ' In addition to those items going to be inferred on the connection we 
                    ' need to decrease those that were set to QtyOutstanding by the original connect action
                    If CBool(ProductClassDrs(0)("bIntangible")) Then

                        ' The despatch line is matched on the product and the component's
                        ' SaleOrderDetailID, and only its first row is adjusted.
                        vDrs = frmDespatchNSimple.FindDespatchDetail(dpclass("ProductID"), 0, dtDespatchDetail, dr("SaleOrderDetailID"))
                        ' Clearing DespatchDetailID detaches the component from the despatch line
                        ' being reduced.
                        dr("DespatchDetailID") = DBNull.Value
                        ' Both branches apply the same change. Example: QtyDespatched 3,
                        ' QtyOutstandingLine 0, QtyOutstanding 1 become 2, 1 and 2.
                        If vDrs(0)("QtyDespatched") > 1 Then
                            vDrs(0)("QtyDespatched") -= 1
                            vDrs(0)("QtyOutstandingLine") += 1
                            vDrs(0)("QtyOutstanding") += 1
                        Else
                            vDrs(0)("QtyDespatched") -= 1
                            vDrs(0)("QtyOutstandingLine") += 1
                            vDrs(0)("QtyOutstanding") += 1
                        End If

                        ' The sale order detail is reduced only when a matching row exists, so a
                        ' missing row leaves DispatchedQty untouched.
                        SaleorderdetailDrs = frmDespatchNSimple.FindSaleDetail(dpclass("ProductID"), dr("SaleOrderDetailID"), dtSaleOrderDetail)
                        If SaleorderdetailDrs.Length > 0 Then
                            SaleorderdetailDrs(0)("DispatchedQty") -= 1
                        End If
                    Else
                        ' Port out
                        If iSaleOrderTypeID = 1 Then
                            ' With no number recorded for porting, any assigned PhoneNumber is
                            ' cleared to DBNull.
                            If ConnectionDrs(0)("ExistingPhoneNumberForPort").ToString.Trim.Length = 0 Then
                                If ConnectionDrs(0)("PhoneNumber").ToString.Trim.Length > 0 Then ConnectionDrs(0)("PhoneNumber") = DBNull.Value
                            End If
                            ' An upgrade number wins over the clear above. This runs once per
                            ' non-intangible component, and repeating it gives the same result.
                            If ConnectionDrs(0)("ExistingPhoneNumberForUpgrade").ToString.Trim.Length > 0 Then ConnectionDrs(0)("PhoneNumber") = ConnectionDrs(0)("ExistingPhoneNumberForUpgrade")
                        End If
                    End If
                Next
            End If
            Return True
        Catch ex As Exception
            ' After the message the function falls through and returns the default False.
            mCommon.MsgBox(ex.Message, vbCritical, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' this function use for has cange
    ''' </summary>
    Private Function HasChanged() As Boolean
        ' Reports whether the despatch differs from what was loaded. It compares header fields
        ' with the controls in a fixed order and returns True at the first difference, then checks
        ' the detail rows.
        Try
            Dim AddedDetailDrs() As DataRow
            Dim ModifiedCurrentDetailDrs() As DataRow
            Dim dr As DataRow

            If dsDespatch Is Nothing Then
                Return False
            Else
                ' An empty filter and sort with a row-state filter returns only rows added or
                ' modified since the last AcceptChanges; deleted rows are not counted by either
                ' select.
                AddedDetailDrs = dtDespatchDetail.Select("", "", DataViewRowState.Added)
                ModifiedCurrentDetailDrs = dtDespatchDetail.Select("", "", DataViewRowState.ModifiedCurrent)

                ' Add mode always counts as changed and Start or nView never do. Only the remaining
                ' modes compare the header with the controls.
                If meMode = enumMode.Add Then
                    Return True
                ElseIf (meMode = enumMode.Start Or meMode = enumMode.nView) Then
                    Return False
                End If

                ' The header is assumed to be row 0 of dtDespatch.
                dr = dtDespatch.Rows(0)
                ' Object.Equals compares the boxed values, so a DBNull date or one differing only
                ' in its time part counts as a change.
                If Not Object.Equals(dr("DespatchDate"), dtpDespatchDate.Value) Then
                    Return True
                End If
                If Not Object.Equals(dr("Courier"), cmbCourier.SelectedValue) Then
                    Return True
                End If
                ' A DBNull tracking number becomes an empty string here. String.Equals is ordinal,
                ' so a difference in letter case counts as a change despite Option Compare Text.
                If Not String.Equals(dr("CourierTrackingNumber").ToString(), txtTrackingNos.Text.Trim()) Then
                    Return True
                End If
                ' The collection time is compared only while the picker is checked, so unchecking
                ' it alone does not report a change here.
                If dtpCollectionDateTime.Checked Then
                    If Not Object.Equals(dr("CollectionDateTime"), dtpCollectionDateTime.Value) Then
                        Return True
                    End If
                End If
                ' Non-numeric tax text is skipped. Object.Equals also returns False when the
                ' column's boxed type is not Decimal.
                If IsNumeric(txtTotalTax.Text) Then
                    If Not Object.Equals(dr("TotalTax"), CType(txtTotalTax.Text, Decimal)) Then
                        Return True
                    End If
                End If
                ' DespatchTotal is the value Scan recalculates after each successful despatch.
                If Not Object.Equals(dr("TotalValue"), DespatchTotal) Then
                    Return True
                End If
                ' Any new or edited detail line counts as a change even when the header matches.
                If AddedDetailDrs.Length > 0 Then
                    Return True
                End If
                If ModifiedCurrentDetailDrs.Length > 0 Then
                    Return True
                End If
                Return False
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical, "salestar connect")
            ' An error is reported as a change rather than as no change.
            Return True
        End Try
    End Function

    ''' <summary>
    ''' This function use for Get selected product
    ''' </summary>
    Public Shared Function GetSelectedProduct(ByRef bc As BindingContext, _
                                              ByRef dgvDGV As DataGridView) As DataRow
        ' Returns the DataRow at the current position of the grid's data source, as tracked by the
        ' given BindingContext. It returns Nothing for no source, an empty list or no current
        ' item, and after an error.
        Try
            Dim oCM As CurrencyManager

            If dgvDGV.DataSource Is Nothing Then
                Return Nothing
            End If
            ' Indexing the BindingContext with the data source returns the manager that holds the
            ' position for that source.
            oCM = CType(bc(dgvDGV.DataSource), CurrencyManager)
            If oCM.Count > 0 Then
                If Not IsNothing(oCM.Current) Then
                    ' The cast assumes list items are DataRowView, which holds when the grid is
                    ' bound to a DataTable or DataView.
                    Return CType(oCM.Current, DataRowView).Row
                End If
            End If
            Return Nothing
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' This function use for set selected product
    ''' </summary>
    Public Shared Function SetSelectedProduct(ByVal DespatchDetailID As Integer, _
                                                    ByRef bc As BindingContext, _
                                                    ByRef dgvDGV As DataGridView) As DataRow
        ' Moves the manager's position to the first row whose DespatchDetailID matches, and a
        ' bound grid follows that position. With no match the position is left as it was. The
        ' return value is always Nothing; the position change is the result.
        Try
            Dim oCM As CurrencyManager
            Dim bfound As Integer

            oCM = CType(bc(dgvDGV.DataSource), CurrencyManager)
            If oCM.Count > 0 Then
                For bfound = 0 To oCM.Count - 1
                    ' The comparison of an Object column value with an Integer is late-bound.
                    If CType(oCM.List(bfound), DataRowView).Row("DespatchDetailID") = DespatchDetailID Then
                        oCM.Position = bfound
                        Exit For
                    End If
                Next
            End If
            Return Nothing
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' This function use for scan Qty
    ''' </summary>
    Private Function Scan() As Boolean
        ' Processes txtScan.Text according to how many matches there are. With none, the item may
        ' be fetched from the service. With several, or one trackable product by barcode, it
        ' offers the quantity dialog. Otherwise one unit is despatched. nQty stays 0 and is passed
        ' as the quantity argument throughout.
        Try
            Dim nQty As Integer
            Dim nQ As Integer
            Dim bprocessed As Boolean
            Dim itemDrs() As DataRow
            Dim itemDrs2() As DataRow
            Dim detailDrs() As DataRow
            Dim dr As DataRow
            Dim nLocationID As Integer
            Dim nTrackableItemID As Integer
            Dim nProductID As Integer
            Dim nAvailableQty As Integer

            bprocessed = True

            nQty = 0

            ' Serial matches come from the loaded trackable items, and product matches from the
            ' barcode table.
            itemDrs = frmDespatchNSimple.FindTrackableItemDespatch(txtScan.Text, dtTrackableItemDespatch, False)
            itemDrs2 = frmDespatchNSimple.FindProduct(txtScan.Text, dtProductBarcode, dtProduct)
            ' For example, one serial match and no barcode match gives nQ = 1.
            nQ = itemDrs.Length + itemDrs2.Length

            Dim ds As DataSet
            ds = New DataSet

            ' Scanning a Trackable Item that was not in the Invoice which is selected
            ' so get info for that one Trackable Item outside of this Invoice
            If nQ = 0 Then
                ' The service is asked only when the company row's bWithLargeStock is True (DBNull
                ' counts as False) and the sale order type is not 3.
                If Not Calritro.View.Common.cSession.CompanyData.Tables("tblCompany") Is Nothing AndAlso Calritro.View.Common.cSession.CompanyData.Tables("tblCompany").Rows.Count > 0 AndAlso _
                 IIf(IsDBNull(Calritro.View.Common.cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")), False, Calritro.View.Common.cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")) = True AndAlso dtSaleOrder.Rows(0)("SaleOrderTypeID") <> 3 Then
                    ds.Merge(Calritro.View.Common.Common.oWS.TrackableItemList(iStockSiteID, 0, 0, 1, IIf(iSaleID = 0, 0, iSaleID), 0, txtScan.Text, cSession.DealerCode))
                    ' Merging brings the fetched rows into the local table, so the repeated search
                    ' and the later despatch call can see the item.
                    dtTrackableItemDespatch.Merge(ds.Tables(0))
                    itemDrs = frmDespatchNSimple.FindTrackableItemDespatch(txtScan.Text, dtTrackableItemDespatch, False)
                    ' Only trackable items are counted again. If exactly one is found, flow skips
                    ' the branches below and reaches the single-item despatch path.
                    nQ = itemDrs.Length()
                    If nQ = 0 Then
                        ' "Item not in sale."
                        mCommon.MsgBox(frmDespatchNSimple.strNoItems, MsgBoxStyle.Information, "salestar connect")
                    End If
                Else
                    mCommon.MsgBox("No product or item available to despatch.", MsgBoxStyle.Information, "salestar connect")
                End If
            ElseIf nQ > 1 Then
                ' With several matches, the first item whose product already has a despatch line
                ' triggers the prompt.
                If itemDrs.Length > 0 Then
                    For Each dr In itemDrs
                        ' Check whether or not this product of this item is already scanned
                        ' if yes, give the user the option to increase qty
                        If frmDespatchNSimple.FindDespatchDetail(dr("ProductID"), nQty, dtDespatchDetail, 0).Length > 0 Then
                            If bprocessed Then
                                If mCommon.MsgBox(frmDespatchNSimple.strManyItemsQuestion, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "salestar connect") = DialogResult.Yes Then
                                    ' Opens the quantity dialog modally, passing it the same
                                    ' DataSet objects, the product, 2 and nQty, with this form as
                                    ' owner.
                                    Dim f As New frmDespatchNSimple(dsDespatch, dsSaleLocal, dsInventory, dsNewInventory, dsTrackableItemDespatch, iDespatchID, iSaleID, iStockSiteID, dr("ProductID"), 2, nQty, Nothing, bConnectAfterDispatch)
                                    f.SalestarOwner = Me
                                    f.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
                                    f.ShowDialog()
                                    f.Dispose()
                                End If
                            Else
                                ' "the product of this trackableitem is found more than once  the sale order list."
                                mCommon.MsgBox(frmDespatchNSimple.strManyItems, MsgBoxStyle.Information, "salestar connect")
                            End If

                            ' Scan ends with True whether the user answered Yes or No.
                            Scan = True
                            Exit Function
                        End If
                    Next
                End If

                ' Barcode matches get the same check as serial matches when no serial match had a
                ' despatch line.
                If itemDrs2.Length > 0 Then
                    Dim drProductClass() As DataRow
                    For Each dr In itemDrs2
                        ' Check whether or not this product is already scanned
                        ' if yes, give the user the option to increase qty
                        If frmDespatchNSimple.FindDespatchDetail(dr("ProductID"), nQty, dtDespatchDetail, 0).Length > 0 Then
                            If bprocessed Then
                                If mCommon.MsgBox(frmDespatchNSimple.strManyItemsQuestion, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "salestar connect") = DialogResult.Yes Then
                                    Dim f As New frmDespatchNSimple(dsDespatch, dsSaleLocal, dsInventory, dsNewInventory, dsTrackableItemDespatch, iDespatchID, iSaleID, iStockSiteID, dr("ProductID"), 2, nQty, Nothing, bConnectAfterDispatch)
                                    f.SalestarOwner = Me
                                    f.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
                                    f.ShowDialog()
                                    f.Dispose()
                                End If
                            Else
                                ' "the product is found more than once  the sale order list."
                                mCommon.MsgBox(frmDespatchNSimple.strManyItems, MsgBoxStyle.Information, "salestar connect")
                            End If

                            Scan = True
                            Exit Function
                        End If
                    Next
                End If

                ' "product not in the sale."
                mCommon.MsgBox(frmDespatchNSimple.strProductNotInDespatch, MsgBoxStyle.Information, "salestar connect")
                ' Exit Function without setting Scan, so this path returns False.
                Exit Function

            ElseIf nQ = 1 Then
                ' A single serial match explicitly flagged as not available for sale stops the
                ' scan; a DBNull flag counts as available.
                If itemDrs.Length = 1 Then
                    'Scan for customer returned item that is not yet registered to the system

                    If IsDBNull(itemDrs(0)("isAvailableForSale")) = False AndAlso itemDrs(0)("isAvailableForSale") = False Then
                        mCommon.MsgBox("The selected item is not available for sales.", MsgBoxStyle.Information, "salestar connect")
                        Return True
                    End If
                End If

                ' A single barcode match for a trackable product class never despatches directly.
                ' It either offers the quantity dialog or reports that the product is not in the
                ' despatch. A non-trackable product falls through to the non-trackable path below.
                If itemDrs2.Length = 1 Then
                    Dim PCFdrs() As DataRow

                    PCFdrs = frmDespatchNSimple.FindProductClass(itemDrs2(0)("ProductClassID"), dtProductClass)
                    If PCFdrs.Length > 0 Then
                        If CBool(PCFdrs(0)("bTrackable")) Then
                            If frmDespatchNSimple.FindDespatchDetail(itemDrs2(0)("ProductID"), nQty, dtDespatchDetail, 0).Length > 0 Then
                                If bprocessed Then
                                    If mCommon.MsgBox(frmDespatchNSimple.strManyItemsQuestion, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "salestar connect") = DialogResult.Yes Then
                                        Dim f As New frmDespatchNSimple(dsDespatch, dsSaleLocal, dsInventory, dsNewInventory, dsTrackableItemDespatch, iDespatchID, iSaleID, iStockSiteID, itemDrs2(0)("ProductID"), 2, nQty, Nothing, bConnectAfterDispatch)
                                        f.SalestarOwner = Me
                                        f.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
                                        f.ShowDialog()
                                        f.Dispose()
                                    End If
                                Else
                                    ' "the product is found more than once  the sale order list."
                                    mCommon.MsgBox(frmDespatchNSimple.strManyItems, MsgBoxStyle.Information, "salestar connect")
                                End If

                                Scan = True
                                Exit Function
                            Else
                                mCommon.MsgBox(frmDespatchNSimple.strProductNotInDespatch, MsgBoxStyle.Information, "salestar connect")
                                Scan = True
                                Exit Function
                            End If
                        End If
                    End If
                End If
            End If

            ' bprocessed now holds the result of the inventory update.
            bprocessed = False
            ' Reached with exactly one serial match, either found locally or fetched above, or
            ' with one non-trackable product. When nothing matched, both branches are skipped and
            ' Scan still returns True.
            If itemDrs.Length = 1 Then

                ' "one trackable item found and with its corresponding product on the sale order detail list."

                ' Check trackable item age

                ' Check whether or not this item is already scanned
                nProductID = itemDrs(0)("ProductID")
                ' The product must already have a despatch detail line; otherwise the
                ' not-in-despatch message is shown.
                detailDrs = frmDespatchNSimple.FindDespatchDetail(nProductID, nQty, dtDespatchDetail, 0)
                If detailDrs.Length > 0 Then


                    ' The age limit is checked only until a user has passed rights verification on
                    ' this form. After that, bVerifiedUserRights lets later old items through
                    ' without a prompt.
                    If Not bVerifiedUserRights _
                        AndAlso Not dtDespatchDetail Is Nothing _
                        AndAlso dtDespatchDetail.Rows.Count > 0 _
                        AndAlso Not Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing _
                        AndAlso Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Rows.Count > 0 _
                        AndAlso Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=98").Length > 0 Then
                        ' There is a limit set for dispatch of item which if age is greater than limit
                        ' call the user rights form
                        Dim nTrackableItemMaxAge As Integer
                        ' The system setting row with ID 98 supplies the limit; zero or less
                        ' switches the check off.
                        nTrackableItemMaxAge = Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=98")(0)("Value")
                        If nTrackableItemMaxAge > 0 Then
                            If dtTrackableItemDespatch.Select("TrackableItemID=" & itemDrs(0)("TrackableItemID")).Length > 0 Then
                                ' Appending "" before Val turns a DBNull age into 0, so such an
                                ' item never exceeds the limit. Example: limit 90 and age 120
                                ' require verification, and failing it returns False with nothing
                                ' despatched.
                                Dim nTrackableItemAge As Integer = Val(dtTrackableItemDespatch.Select("TrackableItemID=" & itemDrs(0)("TrackableItemID"))(0)("StockAgeValue") & "")
                                If nTrackableItemAge > nTrackableItemMaxAge Then
                                    If Not frmUserRightsValidate.VerifyUserRight(1101, 2, Calritro.View.Common.cSession.LogedInEmployeeID, True) Then
                                        Return False
                                    End If
                                    bVerifiedUserRights = True
                                End If
                            End If
                        End If
                    End If

                    nProductID = itemDrs(0)("ProductID")
                    nTrackableItemID = itemDrs(0)("TrackableItemID")
                    nLocationID = itemDrs(0)("LocationID")

                    ' Unless connecting after despatch, the item's first matching row in
                    ' dtSaleOrderItemCopy is imported into dtSaleOrderItem before the despatch
                    ' call.
                    If Not bConnectAfterDispatch Then
                        If Not dtSaleOrderItemCopy Is Nothing AndAlso dtSaleOrderItemCopy.Select("TrackableItemID=" & nTrackableItemID).Length > 0 Then
                            dtSaleOrderItem.ImportRow(dtSaleOrderItemCopy.Select("TrackableItemID=" & nTrackableItemID)(0))
                        End If
                    End If

                    ' Inventory and the total change only if DespatchItemTrackable returns True.
                    If frmDespatchNSimple.DespatchItemTrackable(iDespatchID, _
                                          iSaleID, _
                                          nProductID, _
                                          nQty, _
                                          nTrackableItemID, _
                                          dtDespatchDetail, _
                                          dtSaleOrderDetail, _
                                          dtSaleOrderItem, _
                                          dtConnectionComponent, _
                                          dtTrackableItemDespatch, _
                                          dtConnection, _
                                          dtProduct, _
                                          dtProductClass, Nothing, 0, dtTrackableItem, bConnectAfterDispatch, False) Then

                        ' mbExpandBinBulk picks the container-aware call with -1 and the container
                        ' tables; otherwise -99 and Nothing are passed. Both calls pass -1 as the
                        ' second argument at the item's location.
                        If mbExpandBinBulk Then
                            bprocessed = frmDespatchNSimple.UpdateInventory(nLocationID, -1, nProductID, nTrackableItemID, iStockSiteID, iSaleID, _
                                                         dtInventoryNew, _
                                                         dtInventory, _
                                                         dtInventoryAudit, _
                                                         dtInventoryAuditDetail, _
                                                         dtDespatchDetail, _
                                                         -1, dtInventoryContainer, dtInventoryContainerNew)
                        Else
                            bprocessed = frmDespatchNSimple.UpdateInventory(nLocationID, -1, nProductID, nTrackableItemID, iStockSiteID, iSaleID, _
                                                         dtInventoryNew, _
                                                         dtInventory, _
                                                         dtInventoryAudit, _
                                                         dtInventoryAuditDetail, _
                                                         dtDespatchDetail, _
                                                         -99, Nothing, Nothing)
                        End If
                        If bprocessed Then

                            ' The total is recalculated only after a successful inventory update.
                            DespatchTotal = CalculateDespatchTotal(dtDespatchDetail, dtSaleOrderDetail)

                        End If
                    End If

                Else
                    mCommon.MsgBox(frmDespatchNSimple.strProductNotInDespatch, MsgBoxStyle.Information, "salestar connect")
                End If

            ElseIf itemDrs2.Length = 1 Then

                ' "one product found only on the sale order detail list."

                nProductID = itemDrs2(0)("ProductID")
                ' Non-trackable stock has no item or location, so 0 is passed for both.
                nTrackableItemID = 0
                nLocationID = 0

                ' Check whether or not this product is already scanned 
                detailDrs = frmDespatchNSimple.FindDespatchDetail(nProductID, nQty, dtDespatchDetail, 0)
                If detailDrs.Length > 0 Then
                    ' The available quantity at location 0 is passed with 1 to
                    ' DespatchItemNonTrackable, which decides whether the unit can go.
                    nAvailableQty = frmDespatchNSimple.GetAvailableQty(nProductID, nLocationID, dtInventory, 0)
                    If frmDespatchNSimple.DespatchItemNonTrackable(1, nAvailableQty, nProductID, nQty, dtDespatchDetail, dtSaleOrderDetail) Then
                        If mbExpandBinBulk Then
                            bprocessed = frmDespatchNSimple.UpdateInventory(nLocationID, -1, nProductID, nTrackableItemID, iStockSiteID, iSaleID, _
                                                         dtInventoryNew, _
                                                         dtInventory, _
                                                         dtInventoryAudit, _
                                                         dtInventoryAuditDetail, _
                                                         dtDespatchDetail, _
                                                         -1, dtInventoryContainer, dtInventoryContainerNew)
                        Else
                            bprocessed = frmDespatchNSimple.UpdateInventory(nLocationID, -1, nProductID, nTrackableItemID, iStockSiteID, iSaleID, _
                                                         dtInventoryNew, _
                                                         dtInventory, _
                                                         dtInventoryAudit, _
                                                         dtInventoryAuditDetail, _
                                                         dtDespatchDetail, _
                                                         -99, Nothing, Nothing)
                        End If
                        If bprocessed Then

                            DespatchTotal = CalculateDespatchTotal(dtDespatchDetail, dtSaleOrderDetail)

                        End If
                    End If
                Else
                    mCommon.MsgBox(frmDespatchNSimple.strProductNotInDespatch, MsgBoxStyle.Information, "salestar connect")
                End If
            End If
            ' Every path that reaches here returns True, including those that only showed a
            ' message.
            Scan = True

        Catch ex As Exception
            ' After the message, Scan returns the default False.
            mCommon.MsgBox(ex.Message, vbCritical, "salestar connect")
        End Try
    End Function
End Class
