' Event handlers for the repair order form: choosing a supplier replacement item by product
' search, by scanning or by adding a new stock item, adding extra charges, deleting charge rows,
' function-key shortcuts, and a check on whether an exchanged product fits a connection
' definition. The replacement handlers share one sequence: reset SelectedNewTrackableItemID (and
' sometimes SelectedNewProductID) to 0, call a search, scan or picker, then read those IDs back,
' so zero means nothing was chosen. On a match they mark the trackable row in the session cache as
' Reserved and fill the SupplierItemReplaced* properties. They then ask the presenter to refresh
' that product's cache entry. Charges are kept in RepairOrder.RepairOrderCharges as an array; each
' change rebuilds a list, writes it back and recalculates totals.
Imports Calritro.View.Presenter
Imports Calritro.View.Presenter.Repair
Imports System.Windows.Forms
Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports Calritro.View.Common.wsRepairOrderAPI
Imports Calritro.View.RepairView
Imports System.Collections.Generic
Imports System.Linq


Partial Public Class frmRepairOrder
    Inherits Calritro.View.Common.frmBase
    Implements IRepairOrderView

#Region "Variables"

#End Region

#Region "Properties"

#End Region

#Region "Event Handlers"

    Private Sub btnSupplierReplacementSearchItem_Click(sender As Object, e As EventArgs) Handles itemReceiveFromCustomer.supplierReplacementSearchItemClick
        ' A replacement is treated as already attached only when both a replacement trackable ID
        ' is set and the current repair order item has a saved ObjectID; then the handler changes
        ' nothing.
        If SupplierItemReplacedTrackableItemID > 0 AndAlso RepairOrder.RepairOrderItems(CurrentItemNo).ObjectID > 0 Then
            'An item is already attched
            Exit Sub
        End If

        ' The IDs are cleared before the search so that a choice left from an earlier search is
        ' not taken as a new one.
        SelectedNewTrackableItemID = 0
        SelectedNewProductID = 0
        Dim iSupplierID As Integer = 0
        ' The supplier passed to the search is ExternalRepairSupplierID when it is positive,
        ' otherwise the current item's supplier; e.g. 0 and an item SupplierID of 14 gives 14.
        If ExternalRepairSupplierID <= 0 Then
            iSupplierID = obROItems(CurrentItemNo).SupplierID
        Else
            iSupplierID = ExternalRepairSupplierID
        End If

        CallProductSearch(0, iSupplierID, False, 0, False)
        Try
            ' Both a trackable item and a product must have been chosen by the search; otherwise
            ' nothing is assigned.
            If SelectedNewTrackableItemID > 0 AndAlso SelectedNewProductID > 0 Then
                Dim iProductID As Integer = SelectedNewProductID
                Dim drProduct As DataRow() = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & iProductID)
                Dim iProductClassID As Integer = CInt(drProduct(0)("ProductClassID"))
                Dim strProductDesc As String = drProduct(0)("ProductCode").ToString() & " - " & drProduct(0)("Name").ToString
                Dim strTrackableNo As String = ""
                Dim dr As DataRow() = cSession.dsCache.Tables("tblTrackableItem").Select("TrackableItemID = " & SelectedNewTrackableItemID)

                ' The replaced trackable ID is stored before the cache row is checked, so it is
                ' kept even when tblTrackableItem has no row for it.
                SupplierItemReplacedTrackableItemID = SelectedNewTrackableItemID

                If Not dr Is Nothing AndAlso dr.Length > 0 Then
                    strTrackableNo = GetTrackableName(dr)

                    '> Update item status
                    cSession.dsCache.Tables("tblTrackableItem").Select("TrackableItemID = " & SelectedNewTrackableItemID)(0)("ItemStatusID") = cCommon.ItemStatusEnum.Reserved

                    ' Supplier and location are taken from the chosen trackable row, so later
                    ' searches on this item use that row's supplier.
                    ExternalRepairSupplierID = CInt(dr(0)("SupplierID").ToString)
                    SupplierItemReplacedLocationID = CInt(dr(0)("LocationID").ToString)

                    'Set the selected item value
                    SupplierItemReplacedProductID = iProductID
                    ' For product code "AB1" and trackable numbers "123, 456" the description
                    ' becomes "AB1 : 123, 456".
                    SupplierItemReplacedDescription = drProduct(0)("ProductCode").ToString() & " : " & strTrackableNo
                    ' The price is the session currency symbol followed by the selling price with
                    ' two decimals and group separators, e.g. 1234.5 shows as 1,234.50 after the
                    ' symbol in an English culture.
                    SupplierItemReplacedSellingPriceText = cSession.CurrencySymbol & CDec(drProduct(0)("SellingPrice")).ToString("N2")
                    presenter.UpdateProductCache(iProductID)
                End If
            End If
        Catch ex As Exception
            ' Errors are shown to the user instead of leaving the handler.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Runs on each key release; an empty box returns at once, and the same already-attached guard
    ''' as the search button applies.
    ''' </summary>
    Private Sub txtSupplierReplacementScanItem_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If DirectCast(sender, TextBox).Text.Length = 0 Then
            Exit Sub
        End If
        If SupplierItemReplacedTrackableItemID > 0 AndAlso RepairOrder.RepairOrderItems(CurrentItemNo).ObjectID > 0 Then
            'An item is already attched
            Exit Sub
        End If

        SelectedNewTrackableItemID = 0
        Dim iSupplierID As Integer = 0

        If ExternalRepairSupplierID <= 0 Then
            iSupplierID = obROItems(CurrentItemNo).SupplierID
        Else
            iSupplierID = ExternalRepairSupplierID
        End If

        Dim dr As DataRow
        ' ScanItem returns the product row for the scanned text, or Nothing when no product is
        ' found; the supplier chosen above is passed to it.
        dr = ScanItem(DirectCast(sender, TextBox).Text, False, 0, 0, iSupplierID, False)
        Try
            If Not dr Is Nothing Then
                Dim iProductID As Integer = CInt(dr("ProductID"))
                Dim iProductClassID As Integer = CInt(dr("ProductClassID"))
                Dim strProductDesc As String = dr("ProductCode").ToString() & " - " & dr("Name").ToString
                ' The trackable picker opens only when the scan did not already choose a trackable
                ' item; a False result from the picker ends the handler with nothing assigned.
                If SelectedNewTrackableItemID <= 0 AndAlso Not ShowTrackableItemScreen(iProductID, iProductClassID, strProductDesc, 0, iSupplierID, False, 0) Then
                    Exit Sub
                End If
                ' Get the selected trackable item no
                Dim strTrackableNo As String = ""

                ' SelectedNewTrackableItemID now holds whichever item the scan or the picker
                ' chose.
                Dim drTrackableItems As DataRow() = cSession.dsCache.Tables("tblTrackableItem").Select("TrackableItemID = " & SelectedNewTrackableItemID)

                SupplierItemReplacedTrackableItemID = SelectedNewTrackableItemID

                If Not drTrackableItems Is Nothing AndAlso drTrackableItems.Length > 0 Then
                    strTrackableNo = GetTrackableName(drTrackableItems)

                    '> Update item status
                    cSession.dsCache.Tables("tblTrackableItem").Select("TrackableItemID = " & SelectedNewTrackableItemID)(0)("ItemStatusID") = cCommon.ItemStatusEnum.Reserved

                    ExternalRepairSupplierID = CInt(drTrackableItems(0)("SupplierID").ToString)
                    SupplierItemReplacedLocationID = CInt(drTrackableItems(0)("LocationID").ToString)

                    'Set the selected item value
                    SupplierItemReplacedProductID = iProductID
                    SupplierItemReplacedDescription = dr("ProductCode").ToString() & " : " & strTrackableNo
                    SupplierItemReplacedSellingPriceText = cSession.CurrencySymbol & CDec(dr("SellingPrice")).ToString("N2")
                    presenter.UpdateProductCache(iProductID)
                    ' The text is cleared only after a successful selection, so a scan that
                    ' matches nothing stays in the box.
                    DirectCast(sender, TextBox).Text = ""
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Takes one of two paths: if the scan box text matches an existing product, an existing
    ''' trackable item is selected as in the scan handler; otherwise a new stock item is created for
    ''' the replacement and the order is saved.
    ''' </summary>
    Private Sub btnsupplierReplacementAddItem_Click(sender As Object, e As EventArgs) Handles itemReceiveFromCustomer.supplierReplacementAddItemClick
        Try
            If Not String.IsNullOrEmpty(itemReceiveFromCustomer.supplierReplacement.txtScanItem.Text.Trim()) Then
                SelectedNewTrackableItemID = 0
                Dim dr As DataRow
                ' Unlike the key handler, the scan here passes supplier 0 instead of the item's or
                ' external repair supplier.
                dr = ScanItem(itemReceiveFromCustomer.supplierReplacement.txtScanItem.Text.Trim(), False, 0, 0, 0, False)
                If Not dr Is Nothing Then
                    Dim iProductID As Integer = CInt(dr("ProductID"))
                    Dim iProductClassID As Integer = CInt(dr("ProductClassID"))
                    Dim strProductDesc As String = dr("ProductCode").ToString() & " - " & dr("Name").ToString
                    If SelectedNewTrackableItemID <= 0 AndAlso Not ShowTrackableItemScreen(iProductID, iProductClassID, strProductDesc, 0, 0, False, 0) Then
                        Exit Sub
                    End If
                    ' Get the selected trackable item no
                    Dim strTrackableNo As String = ""

                    Dim drTrackableItems As DataRow() = cSession.dsCache.Tables("tblTrackableItem").Select("TrackableItemID = " & SelectedNewTrackableItemID)

                    SupplierItemReplacedTrackableItemID = SelectedNewTrackableItemID

                    If Not drTrackableItems Is Nothing AndAlso drTrackableItems.Length > 0 Then
                        strTrackableNo = GetTrackableName(drTrackableItems)

                        '> Update item status
                        cSession.dsCache.Tables("tblTrackableItem").Select("TrackableItemID = " & SelectedNewTrackableItemID)(0)("ItemStatusID") = cCommon.ItemStatusEnum.Reserved

                        ExternalRepairSupplierID = CInt(drTrackableItems(0)("SupplierID").ToString)
                        SupplierItemReplacedLocationID = CInt(drTrackableItems(0)("LocationID").ToString)
                        ' For an existing item the moved location starts equal to its current
                        ' location.
                        SupplierItemReplacedMovedLocationID = SupplierItemReplacedLocationID

                        'Set the selected item value
                        SupplierItemReplacedProductID = iProductID
                        SupplierItemReplacedDescription = dr("ProductCode").ToString() & " : " & strTrackableNo
                        SupplierItemReplacedSellingPriceText = cSession.CurrencySymbol & CDec(dr("SellingPrice")).ToString("N2")
                        itemReceiveFromCustomer.supplierReplacement.txtScanItem.Text = ""
                        presenter.UpdateProductCache(iProductID)
                    End If

                    ' Once the scan finds a product row the handler ends here, whether or not a
                    ' trackable row was found, so no new item is created.
                    Exit Sub
                End If
            End If

            ' Reached only when the box is empty or the scan found no product.
            Dim iSupplierID As Integer = 0

            If ExternalRepairSupplierID <= 0 Then
                iSupplierID = obROItems(CurrentItemNo).SupplierID
            Else
                iSupplierID = ExternalRepairSupplierID
            End If

            ' AddProductItem is given the text, supplier and the customer-received location; its
            ' result is read from AddedTrackableItem, and Nothing means no item was added.
            AddProductItem(itemReceiveFromCustomer.supplierReplacement.txtScanItem.Text.Trim(), iSupplierID, 0, True, CustomerItemReceivedLocationID, True)
            If Not AddedTrackableItem Is Nothing Then
                ExternalRepairSupplierID = AddedTrackableItem.SupplierID
                SupplierItemReplacedProductID = AddedTrackableItem.ProductID

                SupplierItemReplacedDescription = AddedTrackableItem.ProductCode & " : " & AddedTrackableItem.TrackableNo
                SupplierItemReplacedSellingPriceText = cSession.CurrencySymbol & AddedTrackableItem.SellingPrice.ToString("N2")
                SupplierItemReplacedTrackableItemID = AddedTrackableItem.TrackableItemID
                ' The cost price of the new item is kept as the replacement product price, while
                ' the displayed price uses the selling price.
                SupplierItemReplacedProductPrice = AddedTrackableItem.CostPrice

                ' The location comes from the added item's ChannelID, and the moved location is
                ' set to match.
                SupplierItemReplacedLocationID = AddedTrackableItem.ChannelID
                SupplierItemReplacedMovedLocationID = SupplierItemReplacedLocationID
                ' The added numbers array is copied only when the list exists; otherwise the
                ' previous value of SupplierItemReplacedAddedTrackableNumbers is left as it is.
                If Not AddedTrackableItem.AddedTrackableItemNumbers Is Nothing Then
                    SupplierItemReplacedAddedTrackableNumbers = AddedTrackableItem.AddedTrackableItemNumbers.ToArray()
                End If

                itemReceiveFromCustomer.supplierReplacement.txtScanItem.Text = ""
                ' Cleared so that a later call cannot reuse this result.
                AddedTrackableItem = Nothing
                ' Print token is switched off only for the save started here, with btnContinueToSO
                ' as the sender, and the user's setting is restored afterwards.
                Dim bChkprintToken As Boolean = chkPrintToken.Checked
                chkPrintToken.Checked = False
                btnSave_Click(btnContinueToSO, New EventArgs())
                chkPrintToken.Checked = bChkprintToken
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnClose_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnAddMoreCharges_Click(sender As Object, e As EventArgs) Handles btnAddMoreCharges.Click
        ' User right 331 with modify access is required; without it no charge search opens.
        If frmUserRightsValidate.VerifyUserRight(331, clsCommon.enumAccessType.CanModify, cSession.LogedInEmployeeID, True) = False Then
            Exit Sub
        End If
        ' AddedCharges is cleared first so that only rows chosen in this charge search are added.
        AddedCharges = Nothing
        CallRepairChargeProductSearch()

        If Not AddedCharges Is Nothing Then
            Dim lstROCharges As List(Of RepairOrderCharge)
            If RepairOrder.RepairOrderCharges Is Nothing Then
                lstROCharges = New List(Of RepairOrderCharge)
            Else
                lstROCharges = RepairOrder.RepairOrderCharges.ToList()
            End If
            For Each ac As DataRow In AddedCharges
                Dim roCharge As New RepairOrderCharge()
                ' New charges get temporary negative IDs, starting at minus the list count minus
                ' one and going lower while taken; e.g. existing IDs 7 and -3 give a start of -3,
                ' which is taken, so -4 is used.
                Dim iNextChargeID As Integer = -(lstROCharges.Count + 1)
                While lstROCharges.Exists(Function(c) c.ObjectID = iNextChargeID)
                    iNextChargeID -= 1
                End While
                roCharge.ObjectID = iNextChargeID
                roCharge.RepairOrderID = RepairOrder.ObjectID
                ' Charges added here are not tied to a repair order item, so the item ID is 0.
                roCharge.RepairOrderItemID = 0
                roCharge.Product = New Product()
                roCharge.Product.ObjectID = CInt(ac("ProductID"))
                roCharge.Product.ProductCode = ac("ProductCode").ToString()
                roCharge.Product.ProductDescription = ac("Name").ToString()

                ' With Exclude VAT ticked the charge carries no tax; otherwise it takes the
                ' product's TotalTax value.
                If chkExcludeVAT.Checked Then
                    roCharge.TaxRate = 0D
                Else
                    roCharge.TaxRate = CDec(ac("TotalTax"))
                End If
                roCharge.TypeID = Enums.RepairChargeType.Charges
                roCharge.Price = CDec(ac("SellingPrice"))
                roCharge.Cost = CDec(ac("CostPrice"))

                lstROCharges.Add(roCharge)
            Next
            ' The grid is rebuilt from the whole list, old and new charges, before the array on
            ' the order is replaced.
            dgvSummary.DataSource = GetChargesTable(lstROCharges)

            RepairOrder.RepairOrderCharges = lstROCharges.ToArray()
            CalculateTotal()
        End If
    End Sub

    Private Sub lnklblNoOfRepairedTimesEarlier_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnklblNoOfRepairedTimesEarlier.LinkClicked
        ' History is shown only when items exist and a current item is selected.
        If Not obROItems Is Nothing AndAlso obROItems.Count > 0 AndAlso CurrentItemNo >= 0 Then
            ShowItemHistoryScreen(obROItems(CurrentItemNo).TrackableNo)
        End If
    End Sub

    ''' <summary>
    ''' Each function key acts only while its button is enabled (F9 also needs the button visible);
    ''' F4 to F7 go through the toolbar click handler and the rest call the button handlers directly
    ''' with no sender.
    ''' </summary>
    Private Sub frmRepairOrder_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.F4
                    If tsbtnNew.Enabled Then
                        tsMenu_ItemClicked(tsMenu, New ToolStripItemClickedEventArgs(tsbtnNew))
                    End If
                Case Keys.F5
                    If tsbtnOpen.Enabled Then
                        tsMenu_ItemClicked(tsMenu, New ToolStripItemClickedEventArgs(tsbtnOpen))
                    End If
                Case Keys.F6
                    If tsbtnCustomer.Enabled Then
                        tsMenu_ItemClicked(tsMenu, New ToolStripItemClickedEventArgs(tsbtnCustomer))
                    End If
                Case Keys.F7
                    If tsbtnUser.Enabled Then
                        tsMenu_ItemClicked(tsMenu, New ToolStripItemClickedEventArgs(tsbtnUser))
                    End If
                Case Keys.F8
                    If btnSearchItem.Enabled Then
                        btnSearchItem_Click(Nothing, Nothing)
                    End If
                Case Keys.F9
                    If btnAddItem.Enabled AndAlso btnAddItem.Visible Then
                        btnAddItem_Click(Nothing, Nothing)
                    End If
                Case Keys.F10
                    If btnSave.Enabled Then
                        btnSave_Click(Nothing, Nothing)
                    End If
                Case Keys.F11
                    If btnContinueToSO.Enabled Then
                        btnContinueToSO_Click(Nothing, Nothing)
                    End If
                Case Keys.F12
                    If btnCheckout.Enabled Then
                        btnCheckout_Click(Nothing, Nothing)
                    End If
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub dgvSummary_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles dgvSummary.UserDeletingRow
        Try
            ' Rows linked to a sale order detail are never deleted; the deletion is cancelled
            ' without a message.
            If Not e.Row.Cells("SaleOrderDetailID").Value Is Nothing AndAlso Long.Parse(e.Row.Cells("SaleOrderDetailID").Value.ToString()) > 0 Then
                e.Cancel = True
                Exit Sub
            End If
            ' Answering No cancels the grid deletion and leaves the charges unchanged.
            If MessageBox.Show("Are you sure you want to delete this record?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
                Exit Sub
            End If
            ' -1 stays as the ID to remove when no charge matches the row's RepairOrderChargesID.
            Dim lngRepairOrderChargesID As Long = -1
            ' The charge array is changed only when the order has items, a current item is
            ' selected and charges exist; totals are recalculated in every case.
            If Not RepairOrder Is Nothing AndAlso Not RepairOrder.RepairOrderItems Is Nothing AndAlso RepairOrder.RepairOrderItems.Length > 0 AndAlso CurrentItemNo >= 0 AndAlso Not RepairOrder.RepairOrderCharges Is Nothing AndAlso RepairOrder.RepairOrderCharges.Length > 0 Then
                For Each roCharge As RepairOrderCharge In RepairOrder.RepairOrderCharges
                    If roCharge.ObjectID = Long.Parse(e.Row.Cells("RepairOrderChargesID").Value.ToString()) Then
                        lngRepairOrderChargesID = roCharge.ObjectID
                        Exit For
                    End If
                Next

                ' remove the charge
                Dim lstChargesID As List(Of RepairOrderCharge) = obRepairOrder.RepairOrderCharges.ToList()
                ' Every charge with the matched ID is removed from obRepairOrder's charges, and
                ' the shorter array is written back.
                lstChargesID.RemoveAll(Function(lst) lst.ObjectID = lngRepairOrderChargesID)
                obRepairOrder.RepairOrderCharges = lstChargesID.ToArray()
            End If
            CalculateTotal()
            CalculateGP()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub lnklblWarrantyDetails_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnklblWarrantyDetails.LinkClicked
        ' The link's Tag holds the warranty address; Process.Start opens it with the shell's
        ' default handler.
        If Not String.IsNullOrEmpty(lnklblWarrantyDetails.Tag.ToString().Trim()) Then
            System.Diagnostics.Process.Start(lnklblWarrantyDetails.Tag.ToString())
        Else
            MessageBox.Show("No link for warranty details for this supplier.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Returns whether the exchanged product may replace the original under the connection's
    ''' definition. It first loads any product missing from the session cache, then looks up the
    ''' connection definition: with none, the answer is True. Otherwise it looks for a definition
    ''' component for the exchanged product's type that allows its product class. On a match,
    ''' connection and double-connection products must have the same type on both sides, and other
    ''' original types are accepted.
    ''' </summary>
    Private Function CheckExchangeProductClass(iOriginalProductID As Integer, iExchangedProductID As Integer, iSaleOrderID As Integer, iConnectionID As Integer) As Boolean
        Try
            Dim dr As DataRow

            ' Rows.Find looks up by the table's primary key, so tblProduct is searched by product
            ' ID.
            If cSession.dsCache IsNot Nothing Then dr = cSession.dsCache.Tables("tblProduct").Rows.Find(iOriginalProductID)
            If dr Is Nothing Then
                ' A missing product is fetched from the web service as a compressed byte list and
                ' decompressed into a DataSet.
                Dim [byte]() As Byte = oWS.SaleProductDataByteList(iOriginalProductID, cSession.LogedInCountryID, cSession.LogedInSiteID, cSession.DealerCode)
                Dim iUncompressedLenght As Integer
                If cSession.dsCache Is Nothing Then
                    ' The fetched set becomes the cache when none exists; otherwise it is merged
                    ' into the cache.
                    cSession.dsCache = DecompressDataSet([byte], iUncompressedLenght)
                Else
                    cSession.dsCache.Merge(DecompressDataSet([byte], iUncompressedLenght))
                End If
            End If

            dr = cSession.dsCache.Tables("tblProduct").Rows.Find(iExchangedProductID)
            If dr Is Nothing Then
                Dim [byte]() As Byte = oWS.SaleProductDataByteList(iExchangedProductID, cSession.LogedInCountryID, cSession.LogedInSiteID, cSession.DealerCode)
                Dim iUncompressedLenght As Integer
                If cSession.dsCache Is Nothing Then
                    cSession.dsCache = DecompressDataSet([byte], iUncompressedLenght)
                Else
                    cSession.dsCache.Merge(DecompressDataSet([byte], iUncompressedLenght))
                End If
            End If


            ' Both products are looked up again after any fetch, so each must be in the cache by
            ' now.
            Dim iOriginalProductClassID As Integer = cSession.dsCache.Tables("tblProduct").Rows.Find(iOriginalProductID)("ProductClassID")
            Dim iExchangedProductClassID As Integer = cSession.dsCache.Tables("tblProduct").Rows.Find(iExchangedProductID)("ProductClassID")

            Dim iOriProductTypeID As Integer = cSession.dsCache.Tables("tblProduct").Rows.Find(iOriginalProductID)("ProductTypeID")
            Dim iExProductTypeID As Integer = cSession.dsCache.Tables("tblProduct").Rows.Find(iExchangedProductID)("ProductTypeID")

            ' The connection is looked up by sale order and connection ID; the first row's
            ' definition ID is used.
            Dim dsConnection As DataSet = oWS.ConnectionListByConnectionID(iSaleOrderID, iConnectionID, cSession.DealerCode)

            Dim iConnectionDefinitionID As Integer

            If Not dsConnection Is Nothing AndAlso dsConnection.Tables.Count > 0 AndAlso dsConnection.Tables(0).Rows.Count > 0 Then
                iConnectionDefinitionID = CInt(dsConnection.Tables(0).Rows(0)("ConnectionDefinitionID"))
            End If


            ' With no definition found the ID stays 0 and the exchange is allowed.
            If iConnectionDefinitionID > 0 Then
                ' Only components of the definition whose product type equals the exchanged
                ' product's type are checked.
                Dim drConnectionDefComps As DataRow() = cSession.dsCache.Tables("tblConnectionDefinitionComponent").Select("ConnectionDefinitionID =" & iConnectionDefinitionID & "And ProductTypeID=" & iExProductTypeID)
                For Each drConnectionDefComp As DataRow In drConnectionDefComps

                    Dim drConnectionCompProductClasses As DataRow() = cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass").Select("ConnectionDefinitionComponentID=" & drConnectionDefComp("ConnectionDefinitionComponentID").ToString)

                    For Each drConnectionDefCompProdClass As DataRow In drConnectionCompProductClasses
                        If iExchangedProductClassID = CInt(drConnectionDefCompProdClass("ProductClassID")) Then
                            'if connection defn's product class = trackable product class
                            If iOriProductTypeID = Enums.ProductType.ConnectionProduct AndAlso iOriProductTypeID = iExProductTypeID Then
                                ' E.g. an original and an exchanged product that are both
                                ' connection products, with the exchanged class listed for the
                                ' component, return True.
                                Return True
                            End If
                            If iOriProductTypeID = Enums.ProductType.DoubleConnectionProduct AndAlso iOriProductTypeID = iExProductTypeID Then
                                Return True
                            End If
                            ' An original that is neither kind of connection product needs only
                            ' the class match; a connection original exchanged for a product of
                            ' another type does not match here.
                            If iOriProductTypeID <> Enums.ProductType.ConnectionProduct AndAlso iOriProductTypeID <> Enums.ProductType.DoubleConnectionProduct Then
                                Return True
                            End If

                        End If
                    Next

                Next


                ' No component allowed the exchanged product's class for its type, so the exchange
                ' is refused.
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            ' Errors go to the caller instead of being shown here.
            Throw ex
        End Try
    End Function

    Private Sub lblShowHideHeader_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblShowHideHeader.LinkClicked
        ' Toggles the header panel, switching the link text and arrow to offer the opposite
        ' action.
        If pnlHeader.Visible = True Then
            pnlHeader.Visible = False
            lblShowHideHeader.Text = mCommon.TranslateText("Show Header Details", "")
            lblShowHideHeader.Image = My.Resources.ss_sub_fast_down_arrow
        Else
            pnlHeader.Visible = True
            lblShowHideHeader.Text = mCommon.TranslateText("Hide Header Details", "")
            lblShowHideHeader.Image = My.Resources.ss_sub_fast_up_arrow
        End If
    End Sub

    ''' <summary>
    ''' Builds a display name from at most two trackable numbers in the first row. It reads the
    ''' Format&lt;ID&gt; columns in the order of tblTrackableFormat rows and joins the non-blank
    ''' ones with ", ". E.g. formats 1, 2 and 3 with Format1 blank, Format2 "X12" and Format3 "Y9"
    ''' give "X12, Y9"; a null or empty array gives "".
    ''' </summary>
    Private Function GetTrackableName(ByVal drTrackableItem As DataRow()) As String
        Dim strTrackableNo As String = ""
        Dim iCount As Integer = 0
        If Not drTrackableItem Is Nothing AndAlso drTrackableItem.Length > 0 Then
            For i As Integer = 0 To cSession.dsCache.Tables("tblTrackableFormat").Rows.Count - 1
                ' Stops after two numbers have been added, so any further formats are ignored.
                If iCount >= 2 Then
                    Exit For
                End If
                Dim strCol As String = "Format" & cSession.dsCache.Tables("tblTrackableFormat").Rows(i)("TrackableFormatID").ToString()
                ' A format without a matching column in tblTrackableItem is skipped.
                If cSession.dsCache.Tables("tblTrackableItem").Columns.Contains(strCol) Then
                    If Not String.IsNullOrEmpty(drTrackableItem(0)(strCol).ToString.Trim) Then
                        If Not String.IsNullOrEmpty(strTrackableNo.Trim) Then
                            strTrackableNo = strTrackableNo & ", "
                        End If
                        strTrackableNo &= drTrackableItem(0)(strCol).ToString
                        iCount += 1
                    End If
                End If
            Next
        End If
        Return strTrackableNo
    End Function

#End Region

End Class
