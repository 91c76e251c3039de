' Handles the two buttons on the customer replacement panel that choose which stock item replaces
' the current repair order item (CurrentItemNo). Both handlers refresh the shared session cache
' from oWS.TrackableItemListWithTrackable. They then read the chosen product and trackable rows
' from dsCache, fill the CustomerItemReplaced* properties and update the cached trackable row.
' Next they rebuild the order's charge list: for an item tied to a sale order, a Credit charge
' returns the original at its negative selling price, and a Sale charge bills the replacement
' product. Each charge updates an existing one for this item or is appended with a new negative
' ObjectID, after which the list is bound to dgvSummary, stored back into
' RepairOrder.RepairOrderCharges, and CalculateTotal is called. One handler takes the supplier
' replaced item directly; the other runs a product search and adds rights checks and
' confirmations.
Option Strict On
Option Explicit On
Imports Calritro.View.Common
Imports Calritro.View.Common.wsRepairOrderAPI
Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common.Common
Imports Calritro.View.Common.cSession
Imports Calritro.View.RepairView
Imports Calritro.View.Presenter.Repair

Partial Public Class frmRepairOrder
    Inherits frmBase
    Implements IRepairOrderView

#Region "Variables"
#End Region


#Region "Source Item Replaced"
    ''' <summary>
    ''' Uses the supplier replaced item (SupplierItemReplacedProductID and
    ''' SupplierItemReplacedTrackableItemID) as the customer replacement without opening a search.
    ''' Any exception raised in the steps below is shown in a critical message box.
    ''' </summary>
    Private Sub btnSelectSupplierReplacedItem_Click(sender As Object, _
 e As System.EventArgs) Handles customerReplacement.btnSelectSupplierReplacedItemClick
        Try
            ' Once a replacement trackable item is set and the repair order item has been saved
            ' (ObjectID above 0), the choice is locked and the click does nothing.
            If CustomerItemReplacedTrackableItemID > 0 AndAlso RepairOrder.RepairOrderItems(CurrentItemNo).ObjectID > 0 Then
                Exit Sub
            End If
            ' A supplier replaced product with no trackable item ID yet (0 or below) is treated as
            ' newly added, so the order has to be saved before it can be selected here.
            If SupplierItemReplacedProductID > 0 AndAlso SupplierItemReplacedTrackableItemID <= 0 Then
                MessageBox.Show("You need to save the order first, since the selected Supplier replaced item is newly added.",
                            "calritro connect",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Clears any product and trackable item left from an earlier search; this handler
            ' takes its IDs from the supplier replaced item instead.
            SelectedNewTrackableItemID = 0
            SelectedNewProductID = 0

            ' Fetches the trackable item list for the supplier replaced product and trackable
            ' item. The result seeds the shared session cache on first use and is merged into it
            ' afterwards, so the tblProduct and tblTrackableItem lookups below can find those
            ' rows.
            Dim ds As DataSet = oWS.TrackableItemListWithTrackable(LogedInSiteID, 0, SupplierItemReplacedProductID, 2, SupplierItemReplacedTrackableItemID, True, dealercode)

            If cSession.dsCache Is Nothing Then
                cSession.dsCache = ds
            Else
                cSession.dsCache.Merge(ds)
            End If

            ' When the original item came from a sale order with a connection,
            ' CheckExchangeProductClass must accept swapping its product for the supplier replaced
            ' product, or the replacement is refused before any field or charge is touched.
            If obROItems(CurrentItemNo).SaleOrderID > 0 AndAlso obROItems(CurrentItemNo).ConnectionID > 0 Then
                If Not CheckExchangeProductClass(obROItems(CurrentItemNo).ProductID, SupplierItemReplacedProductID, obROItems(CurrentItemNo).SaleOrderID, obROItems(CurrentItemNo).ConnectionID) Then
                    MessageBox.Show("Selected item cannot be replaced with this connection." & vbNewLine & _
                                    "Select another for replacement.",
                       "calritro connect",
                       MessageBoxButtons.OK,
                       MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            Dim newProdid As Integer
            Dim selectedProdClass As Integer
            newProdid = SupplierItemReplacedProductID
            Dim selectedProd() As DataRow
            ' The product row must be in the cache: if Select returns no rows, indexing element 0
            ' throws and the Catch reports the error.
            selectedProd = dsCache.Tables("tblProduct").Select("ProductID=" & newProdid)
            selectedProdClass = CInt(selectedProd(0)("ProductClassID"))

            Dim selectedProdName As String = selectedProd(0)("ProductCode").ToString & " - " & selectedProd(0)("Name").ToString
            Dim selectedTrackableName As String = ""
            Dim selectedTrack() As DataRow = dsCache.Tables("tblTrackableItem").Select("TrackableItemID = " & SupplierItemReplacedTrackableItemID)

            ' The replacement trackable ID is stored even when no cached trackable row matches;
            ' location, product, description and price text are only set when the row is found.
            CustomerItemReplacedTrackableItemID = SupplierItemReplacedTrackableItemID

            If Not selectedTrack Is Nothing AndAlso selectedTrack.Length > 0 Then
                selectedTrackableName = GetTrackableName(selectedTrack)
                ' Sets ItemStatusID to 2 on the cached row itself, so any later read of this
                ' trackable item from dsCache sees the changed status.
                dsCache.Tables("tblTrackableItem").Select("TrackableItemID = " & SupplierItemReplacedTrackableItemID)(0)("ItemStatusID") = 2
                CustomerItemReplacedLocationID = CInt(selectedTrack(0)("LocationID").ToString)
                CustomerItemReplacedProductID = newProdid
                CustomerItemReplacedDescription = selectedProd(0)("ProductCode").ToString & " : " & selectedTrackableName
                ' Price text is the currency symbol followed by the selling price in N2 format,
                ' e.g. 1234.5 becomes 1,234.50 under a culture with comma grouping and a dot
                ' decimal.
                CustomerItemReplacedSellingPriceText = CurrencySymbol & CDec(selectedProd(0)("SellingPrice")).ToString("N2")
                presenter.UpdateProductCache(newProdid)
            End If

            ' Works on a list built from the charge array, or an empty list when there is none, so
            ' charges can be appended; the list is assigned back to RepairOrder.RepairOrderCharges
            ' at the end.
            Dim rOItem As RepairOrderItem = RepairOrder.RepairOrderItems(CurrentItemNo)
            Dim rOCharges As List(Of RepairOrderCharge)

            If RepairOrder.RepairOrderCharges Is Nothing Then
                rOCharges = New List(Of RepairOrderCharge)()
            Else
                rOCharges = RepairOrder.RepairOrderCharges.ToList()
            End If

            Dim isConnectionCharge As Boolean = False

            ' Only an item tied to a sale order gets a Credit charge for returning the original.
            ' The first Credit charge already linked to this repair order item is rewritten, so
            ' repeated selections update that charge instead of adding another.
            If obROItems(CurrentItemNo).SaleOrderID > 0 Then

                For Each rOCharge As RepairOrderCharge In rOCharges
                    If rOCharge.RepairOrderItemID = rOItem.ObjectID AndAlso rOCharge.TypeID = CType(Calritro.View.Common.wsRepairOrderAPI.TypeType.Credit, Long) Then

                        isConnectionCharge = True

                        rOCharge.Product = New Product()
                        rOCharge.Product.ObjectID = obROItems(CurrentItemNo).ProductID
                        rOCharge.Product.ProductCode = obROItems(CurrentItemNo).ProductCode
                        rOCharge.Product.ProductDescription = Calritro.View.Common.mCommon.TranslateText("Returning original for replacement of item", "") & " " & obROItems(CurrentItemNo).ProductDescription & " (" & obROItems(CurrentItemNo).ProductName & ")"
                        ' With chkExcludeVAT checked the credit carries a zero tax rate; otherwise
                        ' it takes the original item's rate.
                        If chkExcludeVAT.Checked Then
                            rOCharge.TaxRate = 0
                        Else
                            rOCharge.TaxRate = obROItems(CurrentItemNo).TaxRate
                        End If
                        rOCharge.TypeID = Calritro.View.Common.wsRepairOrderAPI.TypeType.Credit
                        ' The credit is the negated selling price of the original item, e.g. a
                        ' selling price of 150.00 gives a charge price of -150.00, while the cost
                        ' stays as the original's cost price.
                        rOCharge.Price = -1 * obROItems(CurrentItemNo).SellingPrice
                        rOCharge.Cost = obROItems(CurrentItemNo).CostPrice

                        Exit For
                    End If
                Next

                If Not isConnectionCharge Then
                    Dim rOCharge As New RepairOrderCharge()

                    ' A new unsaved charge gets a negative ObjectID below every ID in the list and
                    ' at most -(count+1). With no charges it is -1; with IDs 10 and 12 it is
                    ' min(-3, 9) = -3; with IDs -1 and -5 it is min(-3, -6) = -6. This keeps it
                    ' distinct from all IDs already in the list.
                    rOCharge.ObjectID = Math.Min(-(rOCharges.Count + 1), rOCharges.Select(Function(c) c.ObjectID).DefaultIfEmpty(0).Min() - 1)
                    rOCharge.RepairOrderID = rOItem.OwnerID
                    rOCharge.RepairOrderItemID = rOItem.ObjectID


                    rOCharge.Product = New Product()
                    rOCharge.Product.ObjectID = obROItems(CurrentItemNo).ProductID
                    rOCharge.Product.ProductCode = obROItems(CurrentItemNo).ProductCode
                    ' Unlike the rewritten credit above, the description of a new credit includes
                    ' the one-based item number, e.g. CurrentItemNo 0 shows as item 1.
                    rOCharge.Product.ProductDescription = Calritro.View.Common.mCommon.TranslateText("Returning original for replacement of item") & " " & CStr(CurrentItemNo + 1) & ": " & obROItems(CurrentItemNo).ProductDescription & " (" & obROItems(CurrentItemNo).ProductName & ")"
                    If chkExcludeVAT.Checked Then
                        rOCharge.TaxRate = 0
                    Else
                        rOCharge.TaxRate = obROItems(CurrentItemNo).TaxRate
                    End If
                    rOCharge.TypeID = Calritro.View.Common.wsRepairOrderAPI.TypeType.Credit
                    rOCharge.Price = -1 * obROItems(CurrentItemNo).SellingPrice
                    rOCharge.Cost = obROItems(CurrentItemNo).CostPrice

                    rOCharges.Add(rOCharge)
                End If
            End If

            ' Reset so the flag now tracks whether a Sale charge for this item was found.
            isConnectionCharge = False

            ' Every replacement, with or without a sale order, gets a Sale charge for the new
            ' product; the first Sale charge already linked to this item is rewritten in place,
            ' otherwise one is appended below.
            For Each rOCharge As RepairOrderCharge In rOCharges
                If rOCharge.RepairOrderItemID = rOItem.ObjectID AndAlso rOCharge.TypeID = CType(Calritro.View.Common.wsRepairOrderAPI.TypeType.Sale, Long) Then

                    isConnectionCharge = True

                    rOCharge.Product = New Product()
                    rOCharge.Product.ObjectID = newProdid
                    rOCharge.Product.ProductCode = selectedProd(0)("ProductCode").ToString
                    ' The description uses CustomerItemReplacedDescription, which was refreshed
                    ' above only if the trackable row was found; otherwise it keeps its earlier
                    ' value.
                    rOCharge.Product.ProductDescription = Calritro.View.Common.mCommon.TranslateText("Replacement of item") & " " & CStr(CurrentItemNo + 1) & ": " & CustomerItemReplacedDescription & " (" & selectedProd(0)("Name").ToString & ")"
                    If chkExcludeVAT.Checked Then
                        rOCharge.TaxRate = 0
                    Else
                        ' Tax rate, selling price and cost come from the replacement product's
                        ' cached row, with tax forced to zero when chkExcludeVAT is checked.
                        rOCharge.TaxRate = CDec(selectedProd(0)("taxrate"))
                    End If
                    rOCharge.TypeID = Calritro.View.Common.wsRepairOrderAPI.TypeType.Sale
                    rOCharge.Price = CDec(selectedProd(0)("SellingPrice").ToString)
                    rOCharge.Cost = CDec(selectedProd(0)("CostPrice").ToString)

                    Exit For
                End If
            Next

            If Not isConnectionCharge Then
                Dim rOCharge As New RepairOrderCharge()

                ' Same ID rule as for the credit; a credit appended just before is counted too, so
                ' on an empty list the credit gets -1 and this sale gets min(-2, -2) = -2.
                rOCharge.ObjectID = Math.Min(-(rOCharges.Count + 1), rOCharges.Select(Function(c) c.ObjectID).DefaultIfEmpty(0).Min() - 1)
                rOCharge.RepairOrderID = rOItem.OwnerID
                rOCharge.RepairOrderItemID = rOItem.ObjectID

                rOCharge.Product = New Product()
                rOCharge.Product.ObjectID = newProdid
                rOCharge.Product.ProductCode = selectedProd(0)("ProductCode").ToString
                rOCharge.Product.ProductDescription = Calritro.View.Common.mCommon.TranslateText("Replacement of item") & " " & CStr(CurrentItemNo + 1) & ": " & CustomerItemReplacedDescription & " (" & selectedProd(0)("Name").ToString & ")"
                If chkExcludeVAT.Checked Then
                    rOCharge.TaxRate = 0
                Else
                    rOCharge.TaxRate = CDec(selectedProd(0)("taxrate"))
                End If
                rOCharge.TypeID = Calritro.View.Common.wsRepairOrderAPI.TypeType.Sale
                rOCharge.Price = CDec(selectedProd(0)("SellingPrice").ToString)
                rOCharge.Cost = CDec(selectedProd(0)("CostPrice").ToString)
                rOCharges.Add(rOCharge)
            End If
            ' The grid is rebound from the working list, then the list is stored back on the order
            ' before CalculateTotal runs.
            dgvSummary.DataSource = GetChargesTable(rOCharges)
            RepairOrder.RepairOrderCharges = rOCharges.ToArray()
            CalculateTotal()

        Catch ex As Exception
            ' Any exception in the steps above, such as a missing cached product row or a
            ' non-numeric price, is reported here and the handler ends.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick the replacement through a product search, passing the supplier replaced
    ''' trackable item to that search, with rights checks and confirmations when the pick departs
    ''' from the supplier replaced item.
    ''' </summary>
    Private Sub btnCustomerReplacementSearchItem_Click(ByVal sender As System.Object,
                    ByVal e As System.EventArgs) Handles customerReplacement.btnSearchItemClick

        ' Same lock as the other handler: a replacement already set on a saved repair order item
        ' cannot be changed.
        If CustomerItemReplacedTrackableItemID > 0 AndAlso RepairOrder.RepairOrderItems(CurrentItemNo).ObjectID > 0 Then
            Exit Sub
        End If
        ' When the supplier replaced item is newly added, a user without right 330 (CanModify) is
        ' told to save first; a user holding it may confirm choosing some other item instead.
        If SupplierItemReplacedProductID > 0 AndAlso SupplierItemReplacedTrackableItemID <= 0 Then
            If Not frmUserRightsValidate.VerifyUserRight(330, clsCommon.enumAccessType.CanModify, LogedInEmployeeID, True) Then
                MessageBox.Show("You need to save the order first, since the selected Supplier replaced item is newly added.",
                                "calritro connect",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Information)
                Exit Sub
            End If
            If MessageBox.Show("To select the Supplier replaced item, you need to save the order. Do you want to continue with selecting a new item other than the Supplier replaced item?",
                            "calritro connect",
                            MessageBoxButtons.YesNo,
                            MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        End If


        ' Cleared before the search so both IDs are positive at the check below only if they were
        ' set during CallProductSearch; if either stays 0, the order is left unchanged.
        SelectedNewTrackableItemID = 0
        SelectedNewProductID = 0
        ' A failed cache refresh is ignored so the search can still open; the lookups below then
        ' rely on whatever the cache already held.
        Try
            Dim ds As DataSet = oWS.TrackableItemListWithTrackable(LogedInSiteID, 0, SupplierItemReplacedProductID, 2, SupplierItemReplacedTrackableItemID, True, dealercode)

            If cSession.dsCache Is Nothing Then
                cSession.dsCache = ds
            Else
                cSession.dsCache.Merge(ds)
            End If

        Catch ex As Exception
        End Try

        CallProductSearch(0, 0, True, SupplierItemReplacedTrackableItemID, False)

        Try
            If SelectedNewTrackableItemID > 0 AndAlso SelectedNewProductID > 0 Then

                ' Picking a trackable item other than the supplier replaced one needs right 330
                ' (CanModify) and an explicit Yes; with no supplier trackable item there is
                ' nothing to compare and no check is made.
                If SupplierItemReplacedProductID > 0 AndAlso SupplierItemReplacedTrackableItemID > 0 AndAlso
                    SupplierItemReplacedTrackableItemID <> SelectedNewTrackableItemID Then
                    If Not frmUserRightsValidate.VerifyUserRight(330, clsCommon.enumAccessType.CanModify, LogedInEmployeeID, True) Then
                        MessageBox.Show("You do not have permission to select a different item than the supplier replaced item.",
                                        "calritro connect",
                                        MessageBoxButtons.OK,
                                        MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    If MessageBox.Show("The selected item is different from the supplier replaced item, Do you want to continue?",
                                    "calritro connect",
                                    MessageBoxButtons.YesNo,
                                    MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
                End If

                ' Same exchange class check as the other handler, but against the product chosen
                ' in the search.
                If obROItems(CurrentItemNo).SaleOrderID > 0 AndAlso obROItems(CurrentItemNo).ConnectionID > 0 Then
                    If Not CheckExchangeProductClass(obROItems(CurrentItemNo).ProductID, SelectedNewProductID, obROItems(CurrentItemNo).SaleOrderID, obROItems(CurrentItemNo).ConnectionID) Then
                        MessageBox.Show("Selected item cannot be replaced with this connection." & vbNewLine & _
                                        "Select another for replacement.",
                           "calritro connect",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If

                Dim newProdid As Integer
                Dim selectedProdClass As Integer
                newProdid = SelectedNewProductID
                Dim selectedProd() As DataRow
                ' From here the steps match the other handler, using SelectedNewProductID and
                ' SelectedNewTrackableItemID in place of the supplier replaced IDs; a product
                ' missing from the cache throws and is reported by the Catch.
                selectedProd = dsCache.Tables("tblProduct").Select("ProductID=" & newProdid)
                selectedProdClass = CInt(selectedProd(0)("ProductClassID"))

                Dim selectedProdName As String = selectedProd(0)("ProductCode").ToString & " - " & selectedProd(0)("Name").ToString
                Dim selectedTrackableName As String = ""
                Dim selectedTrack() As DataRow = dsCache.Tables("tblTrackableItem").Select("TrackableItemID = " & SelectedNewTrackableItemID)

                CustomerItemReplacedTrackableItemID = SelectedNewTrackableItemID

                If Not selectedTrack Is Nothing AndAlso selectedTrack.Length > 0 Then
                    selectedTrackableName = GetTrackableName(selectedTrack)
                    ' Marks the chosen trackable row in the cache with ItemStatusID 2, as the
                    ' other handler does.
                    dsCache.Tables("tblTrackableItem").Select("TrackableItemID = " & SelectedNewTrackableItemID)(0)("ItemStatusID") = 2
                    CustomerItemReplacedLocationID = CInt(selectedTrack(0)("LocationID").ToString)
                    CustomerItemReplacedProductID = newProdid
                    CustomerItemReplacedDescription = selectedProd(0)("ProductCode").ToString & " : " & selectedTrackableName
                    CustomerItemReplacedSellingPriceText = CurrencySymbol & CDec(selectedProd(0)("SellingPrice")).ToString("N2")
                    presenter.UpdateProductCache(newProdid)
                End If

                Dim rOItem As RepairOrderItem = RepairOrder.RepairOrderItems(CurrentItemNo)
                Dim rOCharges As List(Of RepairOrderCharge)

                If RepairOrder.RepairOrderCharges Is Nothing Then
                    rOCharges = New List(Of RepairOrderCharge)()
                Else
                    rOCharges = RepairOrder.RepairOrderCharges.ToList()
                End If

                Dim isConnectionCharge As Boolean = False
                ' Return credit for the original item, rewritten or appended exactly as in the
                ' other handler.
                If obROItems(CurrentItemNo).SaleOrderID > 0 Then
                    For Each rOCharge As RepairOrderCharge In rOCharges
                        If rOCharge.RepairOrderItemID = rOItem.ObjectID AndAlso rOCharge.TypeID = CType(Calritro.View.Common.wsRepairOrderAPI.TypeType.Credit, Long) Then

                            isConnectionCharge = True

                            rOCharge.Product = New Product()
                            rOCharge.Product.ObjectID = obROItems(CurrentItemNo).ProductID
                            rOCharge.Product.ProductCode = obROItems(CurrentItemNo).ProductCode
                            rOCharge.Product.ProductDescription = Calritro.View.Common.mCommon.TranslateText("Returning original for replacement of item", "") & " " & obROItems(CurrentItemNo).ProductDescription & " (" & obROItems(CurrentItemNo).ProductName & ")"
                            If chkExcludeVAT.Checked Then
                                rOCharge.TaxRate = 0
                            Else
                                rOCharge.TaxRate = obROItems(CurrentItemNo).TaxRate
                            End If
                            rOCharge.TypeID = Calritro.View.Common.wsRepairOrderAPI.TypeType.Credit
                            rOCharge.Price = -1 * obROItems(CurrentItemNo).SellingPrice
                            rOCharge.Cost = obROItems(CurrentItemNo).CostPrice

                            Exit For
                        End If
                    Next

                    If Not isConnectionCharge Then
                        Dim rOCharge As New RepairOrderCharge()

                        ' New negative ID below all existing ones, by the same rule as in the
                        ' other handler.
                        rOCharge.ObjectID = Math.Min(-(rOCharges.Count + 1), rOCharges.Select(Function(c) c.ObjectID).DefaultIfEmpty(0).Min() - 1)
                        rOCharge.RepairOrderID = rOItem.OwnerID
                        rOCharge.RepairOrderItemID = rOItem.ObjectID


                        rOCharge.Product = New Product()
                        rOCharge.Product.ObjectID = obROItems(CurrentItemNo).ProductID
                        rOCharge.Product.ProductCode = obROItems(CurrentItemNo).ProductCode
                        rOCharge.Product.ProductDescription = Calritro.View.Common.mCommon.TranslateText("Returning original for replacement of item") & " " & CStr(CurrentItemNo + 1) & ": " & obROItems(CurrentItemNo).ProductDescription & " (" & obROItems(CurrentItemNo).ProductName & ")"
                        If chkExcludeVAT.Checked Then
                            rOCharge.TaxRate = 0
                        Else
                            rOCharge.TaxRate = obROItems(CurrentItemNo).TaxRate
                        End If
                        rOCharge.TypeID = Calritro.View.Common.wsRepairOrderAPI.TypeType.Credit
                        rOCharge.Price = -1 * obROItems(CurrentItemNo).SellingPrice
                        rOCharge.Cost = obROItems(CurrentItemNo).CostPrice

                        rOCharges.Add(rOCharge)
                    End If
                End If

                isConnectionCharge = False

                ' Sale charge for the searched product, updated in place when one exists for this
                ' item, otherwise appended after any credit.
                For Each rOCharge As RepairOrderCharge In rOCharges
                    If rOCharge.RepairOrderItemID = rOItem.ObjectID AndAlso rOCharge.TypeID = CType(Calritro.View.Common.wsRepairOrderAPI.TypeType.Sale, Long) Then

                        isConnectionCharge = True

                        rOCharge.Product = New Product()
                        rOCharge.Product.ObjectID = newProdid
                        rOCharge.Product.ProductCode = selectedProd(0)("ProductCode").ToString
                        rOCharge.Product.ProductDescription = Calritro.View.Common.mCommon.TranslateText("Replacement of item") & " " & CStr(CurrentItemNo + 1) & ": " & CustomerItemReplacedDescription & " (" & selectedProd(0)("Name").ToString & ")"
                        If chkExcludeVAT.Checked Then
                            rOCharge.TaxRate = 0
                        Else
                            rOCharge.TaxRate = CDec(selectedProd(0)("taxrate"))
                        End If
                        rOCharge.TypeID = Calritro.View.Common.wsRepairOrderAPI.TypeType.Sale
                        rOCharge.Price = CDec(selectedProd(0)("SellingPrice").ToString)
                        rOCharge.Cost = CDec(selectedProd(0)("CostPrice").ToString)

                        Exit For
                    End If
                Next

                If Not isConnectionCharge Then
                    Dim rOCharge As New RepairOrderCharge()

                    rOCharge.ObjectID = Math.Min(-(rOCharges.Count + 1), rOCharges.Select(Function(c) c.ObjectID).DefaultIfEmpty(0).Min() - 1)
                    rOCharge.RepairOrderID = rOItem.OwnerID
                    rOCharge.RepairOrderItemID = rOItem.ObjectID

                    rOCharge.Product = New Product()
                    rOCharge.Product.ObjectID = newProdid
                    rOCharge.Product.ProductCode = selectedProd(0)("ProductCode").ToString
                    rOCharge.Product.ProductDescription = Calritro.View.Common.mCommon.TranslateText("Replacement of item") & " " & CStr(CurrentItemNo + 1) & ": " & CustomerItemReplacedDescription & " (" & selectedProd(0)("Name").ToString & ")"
                    If chkExcludeVAT.Checked Then
                        rOCharge.TaxRate = 0
                    Else
                        rOCharge.TaxRate = CDec(selectedProd(0)("taxrate"))
                    End If
                    rOCharge.TypeID = Calritro.View.Common.wsRepairOrderAPI.TypeType.Sale
                    rOCharge.Price = CDec(selectedProd(0)("SellingPrice").ToString)
                    rOCharge.Cost = CDec(selectedProd(0)("CostPrice").ToString)
                    rOCharges.Add(rOCharge)
                End If

                ' Charges are bound, stored and totalled only when the search produced both IDs.
                dgvSummary.DataSource = GetChargesTable(rOCharges)
                RepairOrder.RepairOrderCharges = rOCharges.ToArray()
                CalculateTotal()

            End If

        Catch ex As Exception
            ' Errors after the search are shown here; an error in the earlier cache merge never
            ' reaches this point because it is swallowed above.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub
#End Region

End Class
