' Backs the product search dialog. Select checks the rows the user picked and applies the
' back-order and supplier-code rules. It then hands the chosen DataRows or product IDs to the form
' that opened the dialog, with the branch picked by that owner's type. Browse checks the input and
' then runs the search and the binding again. Changing the network resets the default service
' provider and reloads the product category lookup shared by two combos. Option Compare Text makes
' the VB string comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.Common

Partial Public Class frmProductSearchForChannels
    Inherits frmBase

    ''' <summary>
    ''' Works on mdsProductDetails.Tables("tblProductSearch"), the grid's view mdvResult and
    ''' CalritroOwner. The selection is carried by a Selected column set to 1. Every early Exit Sub
    ''' leaves the dialog open. The owner branches that end by setting DialogResult or falling
    ''' through reach Me.Close at the bottom.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            ' No search has run yet, so the click is ignored without a message.
            If mdsProductDetails Is Nothing Then
                Exit Sub
            End If
            ' A table that is missing or has no rows is treated as "nothing chosen" and gives the
            ' same warning as an empty selection below.
            If mdsProductDetails.Tables("tblProductSearch") Is Nothing OrElse mdsProductDetails.Tables("tblProductSearch").Rows.Count <= 0 Then
                mCommon.MsgBox(mCommon.GetResourceString("frmProductSearch_ProductSelectValidate"), MsgBoxStyle.Exclamation, "calritro connect")
                Exit Sub
            End If
            Dim cm As CurrencyManager

            ' In single-select mode the user does not tick rows, so the grid's current row is
            ' marked through its CurrencyManager, so that the Select("Selected=1") below finds it.
            If mbWithMultipleSelect = False Then
                cm = CType(Me.BindingContext(mdvResult), CurrencyManager)
                cm.Current("Selected") = 1
            End If
            ' Commits the pending edits, including the one made through the DataRowView above, so
            ' that the Select filter sees the new Selected values.
            mdsProductDetails.AcceptChanges()
            ' Every row flagged Selected=1. Most owner branches below use only dr(0).
            Dim dr() As DataRow = mdsProductDetails.Tables("tblProductSearch").Select("Selected=1")
            If dr.Length = 0 Then
                mCommon.MsgBox(mCommon.GetResourceString("frmProductSearch_ProductSelectValidate"), MsgBoxStyle.Exclamation, "calritro connect")
                Exit Sub
            End If

            ' The back-order rule differs by channel. B2B checks only the first selected row,
            ' blocking a tangible item whose QtyInStock is 0 or less, and clears its flag.
            ' Distribution checks every selected row against its requested quantity. For example,
            ' QtyInStock 3 with SelectedQty 5 is blocked, and a DBNull SelectedQty counts as 0, so
            ' 3 < 0 passes.
            If mbDisallowBackOrderSales = True Then
                If miSaleChannel = mCommon.SaleOrderChannel.B2B Then
                    If (Not CBool(dr(0).Item("bIntangible"))) Then
                        If (dr(0).Item("QtyInStock") <= 0) Then
                            MessageBox.Show("Do not allow back order sales.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            If mbWithMultipleSelect = False Then
                                ' cm was only assigned in single-select mode, so this branch
                                ' matches the mode that set it.
                                cm.Current("Selected") = 0
                            Else
                                dr(0).Item("Selected") = 0
                            End If
                            Exit Sub
                        End If
                    End If
                ElseIf miSaleChannel = mCommon.SaleOrderChannel.Distribution Then
                    Dim drrow As DataRow
                    For Each drrow In mdsProductDetails.Tables("tblProductSearch").Select("Selected=1")
                        If (Not CBool(drrow("bIntangible"))) Then
                            If (drrow("QtyInStock") < IIf(IsDBNull(drrow("SelectedQty")), 0, drrow("SelectedQty"))) Then
                                MessageBox.Show("Do not allow back order sales.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                        End If
                    Next
                End If
            End If

            ' For fulfillments the current row must carry a supplier product code. An empty or
            ' DBNull code first gives AddSupplierProductDetails a chance to supply one. If the
            ' code is still missing afterwards, every selected row is unflagged and the dialog
            ' stays open.
            If mbFulfillments Then
                cm = CType(Me.BindingContext(mdvResult), CurrencyManager)
                If (cm.Current("SupplierProductCode").Equals("") Or cm.Current("SupplierProductCode").Equals(DBNull.Value)) Then
                    AddSupplierProductDetails()
                    If (cm.Current("SupplierProductCode").Equals("") Or cm.Current("SupplierProductCode").Equals(DBNull.Value)) Then
                        For Each drr As DataRow In dr
                            drr("Selected") = 0
                        Next
                        Exit Sub
                    End If
                End If
            End If

            ' Owner types are tested in order and only the first match runs. An owner of none of
            ' these types simply gets the dialog closed.
            If TypeOf CalritroOwner Is frmSaleBase Then
                If dr IsNot Nothing Then
                    ' Joins the selected IDs with commas, e.g. rows 12 and 40 give "12,40", which
                    ' are passed in one inventory refresh.
                    Dim productids As String = String.Empty
                    For Each row As DataRow In dr
                        If productids = String.Empty Then
                            productids = row.Item("ProductID").ToString
                        Else
                            productids = productids + "," + row.Item("ProductID").ToString
                        End If
                    Next
                    ' Inventory is refreshed for the chosen products before their prices are
                    ' updated and the rows are handed over.
                    CType(CalritroOwner, frmSaleBase).RefreshInventoryDetails(False, True, productids)
                    For Each row As DataRow In dr
                        UpdateLocalProductPrice(CInt(row("ProductID")), CDec(row("SellingPrice")))
                    Next
                    ' The rows are handed over through a property that takes arguments (1, 0, 0).
                    CType(CalritroOwner, frmSaleBase).SelectedProducts(1, 0, 0) = dr
                End If
            ElseIf TypeOf CalritroOwner Is frmSaleFulfillment Then
                If dr IsNot Nothing Then
                    For Each row As DataRow In dr
                        UpdateLocalProductPrice(CInt(row("ProductID")), CDec(row("SellingPrice")))
                    Next
                    CType(CalritroOwner, frmSaleFulfillment).SelectedProducts(1, 0, 0) = dr
                End If
            ElseIf TypeOf CalritroOwner Is Calritro.View.Repair.frmRepairOrder Then
                If dr IsNot Nothing Then
                    For Each row As DataRow In dr
                        UpdateLocalProductPrice(CInt(row("ProductID")), CDec(row("SellingPrice")))
                    Next
                    CType(CalritroOwner, Calritro.View.Repair.frmRepairOrder).AddedCharges = dr
                End If
            ElseIf TypeOf CalritroOwner Is frmProductMap Then
                ' Uses the grid's current row directly rather than dr, so only the code shown
                ' there reaches the owner.
                CType(CalritroOwner, frmProductMap).ProductCode = dgvDetails.CurrentRow.Cells("ProductCode").Value.ToString()
            ElseIf TypeOf CalritroOwner Is frmCallCentreFullfillmentConnectionWizard Then
                ' Only the first selected row is passed, wrapped in a one-element array. After the
                ' assignment the wizard's SeachCompleted flag decides the outcome. False keeps
                ' this dialog open for another choice, and True sets DialogResult OK.
                Dim selectedProductIDs As Integer() = {CInt(dr(0).Item("ProductID"))}
                With CType(CalritroOwner, frmCallCentreFullfillmentConnectionWizard)
                    .ProductIDs(-1, -1, -1, CInt(cboServiceProvider.SelectedValue), miProductTypeID, -1, 0, -1, -1, -1, -1, -1) = selectedProductIDs
                    If (.SeachCompleted = False) Then
                        Exit Sub
                    Else
                        DialogResult = Windows.Forms.DialogResult.OK
                    End If
                End With

                ' The handset network is passed on only when miProductTypeID is 1.
                If (miProductTypeID = 1) Then
                    CType(CalritroOwner, frmCallCentreFullfillmentConnectionWizard).HandsetNetworkID = CInt(cmoNetwork.SelectedValue)
                End If
            ElseIf TypeOf CalritroOwner Is frmCallCentreConnectionWizard Then
                ' Same hand-off as the fulfilment wizard above, for the call centre connection
                ' wizard.
                Dim selectedProductIDs As Integer() = {CInt(dr(0).Item("ProductID"))}
                With CType(CalritroOwner, frmCallCentreConnectionWizard)
                    .ProductIDs(-1, -1, -1, CInt(cboServiceProvider.SelectedValue), miProductTypeID, -1, 0, -1, -1, -1, -1, -1) = selectedProductIDs
                    If (.SeachCompleted = False) Then
                        Exit Sub
                    Else
                        DialogResult = Windows.Forms.DialogResult.OK
                    End If
                End With

                If (miProductTypeID = 1) Then
                    CType(CalritroOwner, frmCallCentreConnectionWizard).HandsetNetworkID = CInt(cmoNetwork.SelectedValue)
                End If
            ElseIf TypeOf CalritroOwner Is frmB2BConnectionWizard Then
                With CType(CalritroOwner, frmB2BConnectionWizard)
                    ' Besides the product ID, passes the selected network's ID and its Name, read
                    ' from the combo's current DataRowView.
                    .SelectedProductIDToB2BConnectionWizard(CInt(cmoNetwork.SelectedValue), CStr(CType(cmoNetwork.SelectedItem, DataRowView)("Name")), -1, -1, -1, _
                          CInt(cboServiceProvider.SelectedValue), miProductTypeID, -1, 0, 0, mbIsSharerTariff, -1, -1) = CInt(dr(0).Item("ProductID"))
                    If (.SeachCompleted = False) Then
                        Exit Sub
                    Else
                        DialogResult = Windows.Forms.DialogResult.OK
                    End If
                End With
            ElseIf TypeOf CalritroOwner Is frmDealsDetails Then
                Dim selectedProductIDs As Integer() = {CInt(dr(0).Item("ProductID"))}
                ' A product with ConnectabilityTypeID 2 is refused when the owner's
                ' AllowConnectabilityItems is True. The dialog stays open.
                Dim connectID As Integer = CInt(dr(0).Item("ConnectabilityTypeID"))
                If connectID = 2 Then
                    If CType(CalritroOwner, frmDealsDetails).AllowConnectabilityItems = True Then
                        mCommon.MsgBox("Unable to add connectable items", MsgBoxStyle.Information, "calritro connect")
                        Exit Sub
                    End If
                End If
                If Not selectedProductIDs Is Nothing Then
                    CType(CalritroOwner, frmDealsDetails).SelectedProductFromProduct = selectedProductIDs
                End If
            ElseIf TypeOf CalritroOwner Is frmDealsConnectionWizard Then
                Dim selectedProductIDs As Integer() = {CInt(dr(0).Item("ProductID"))}
                With CType(CalritroOwner, frmDealsConnectionWizard)
                    ' Same pattern as the wizards above, but with a shorter argument list for the
                    ' property.
                    .ProductIDs(-1, -1, -1, CInt(cboServiceProvider.SelectedValue), miProductTypeID, -1, 0, -1, -1) = selectedProductIDs
                    If (.SeachCompleted = False) Then
                        Exit Sub
                    Else
                        DialogResult = Windows.Forms.DialogResult.OK
                    End If
                End With
            ElseIf TypeOf CalritroOwner Is frmDealerConnectionRegistrationManually Then
                ' The product cache must update successfully before the owner reloads its base
                ' info. A failure silently keeps the dialog open.
                If Not mCommon.UpdateProductCache(dr(0).Item("ProductID")) Then Exit Sub
                CType(CalritroOwner, frmDealerConnectionRegistrationManually).GetBaseInfo()
                ' A trackable product takes one of three paths. With a known TrackableItemID above
                ' 0, the dispatched item details are fetched from the web service and passed as a
                ' row. With a typed trackable number, a manual entry dialog opens. Otherwise the
                ' user picks from the dispatched items. On any path a cancel unflags the row and
                ' keeps this dialog open.
                If CBool(dr(0).Item("bTrackable")) = True Then
                    If dr(0).Item("TrackableItemID") > 0 Then
                        Dim ds As DataSet = oWS.DispatchedItemDetails(CInt(dr(0).Item("ProductID")), miDealerID, 4, "", 0, _
                        CInt(dr(0).Item("TrackableItemID")), False, cSession.DealerCode)
                        ' If the service returns no rows, nothing is handed to the owner, and the
                        ' code falls through to the network step and Me.Close.
                        If ds.Tables(0) IsNot Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
                            Dim ProductID As Integer = CInt(ds.Tables(0).Rows(0).Item("ProductID"))
                            Dim productIds As Integer() = {ProductID}
                            With CType(CalritroOwner, frmDealerConnectionRegistrationManually)
                                .SelectedProductID(-1, -1, -1, CInt(cboServiceProvider.SelectedValue), miProductTypeID, -1, ds.Tables(0).Rows(0)) = productIds
                                If (.SeachCompleted = False) Then
                                    dr(0).Item("Selected") = 0
                                    mdsProductDetails.AcceptChanges()
                                    Exit Sub
                                End If
                            End With
                        End If
                    Else
                        If Not msTrackableNumber Is Nothing AndAlso Not msTrackableNumber.Trim = "" Then
                            Dim frmAddTrackableManually As New frmAddTrackableItemsManually(dr(0).Item("ProductID"), dr(0).Item("Name"), msTrackableNumber, miProductTypeID, CInt(cboServiceProvider.SelectedValue))
                            frmAddTrackableManually.CalritroOwner = CalritroOwner
                            frmAddTrackableManually.StartPosition = FormStartPosition.CenterScreen

                            ' Each path disposes the child dialog itself because a form shown with
                            ' ShowDialog is not disposed on close.
                            If frmAddTrackableManually.ShowDialog <> Windows.Forms.DialogResult.OK Then
                                dr(0).Item("Selected") = 0
                                mdsProductDetails.AcceptChanges()
                                frmAddTrackableManually.Dispose()
                                Exit Sub
                            End If
                            frmAddTrackableManually.Dispose()
                        Else
                            Dim frmAddTrackable As New frmSelectingDispachedItems(dr(0).Item("ProductID"), dr(0).Item("Name"), miDealerID, miProductTypeID, CInt(cboServiceProvider.SelectedValue), 0)
                            frmAddTrackable.StartPosition = FormStartPosition.CenterScreen
                            frmAddTrackable.CalritroOwner = CalritroOwner
                            frmAddTrackable.ShowDialog()
                            If frmAddTrackable.SearchCompleted <> True Then
                                dr(0).Item("Selected") = 0
                                mdsProductDetails.AcceptChanges()
                                frmAddTrackable.Dispose()
                                Exit Sub
                            End If
                            frmAddTrackable.Dispose()
                        End If
                    End If
                Else 'Non trackable
                    Dim selectedproductIds() As Integer = {CInt(dr(0).Item("ProductID"))}
                    With CType(CalritroOwner, frmDealerConnectionRegistrationManually)
                        ' A non-trackable product passes Nothing in place of a dispatched item
                        ' row. Additional commission products are bound before the completion flag
                        ' is checked.
                        .SelectedProductID(-1, -1, -1, CInt(cboServiceProvider.SelectedValue), miProductTypeID, -1, Nothing) = selectedproductIds
                        .BindAdditionalCommisionProduct()
                        If (.SeachCompleted = False) Then
                            Exit Sub
                        Else
                            DialogResult = Windows.Forms.DialogResult.OK
                        End If
                    End With
                End If
                ' Reached after every trackable path that did not exit, so the handset network is
                ' also set when miProductTypeID is 1.
                If miProductTypeID = 1 Then
                    CType(CalritroOwner, frmDealerConnectionRegistrationManually).HandsetNetworkID = CInt(cmoNetwork.SelectedValue)
                End If
            ElseIf TypeOf CalritroOwner Is frmDealerConnectionReturnOptions Then
                ' Mirrors the registration branch above, without the cache update or GetBaseInfo.
                ' Here SelectedProductID takes only the dispatched row or Nothing.
                If CBool(dr(0).Item("bTrackable")) = True Then
                    If dr(0).Item("TrackableItemID") > 0 Then
                        Dim ds As DataSet = oWS.DispatchedItemDetails(CInt(dr(0).Item("ProductID")), miDealerID, 4, "", 0, _
                        CInt(dr(0).Item("TrackableItemID")), False, cSession.DealerCode)
                        If ds.Tables(0) IsNot Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
                            Dim ProductID As Integer = CInt(ds.Tables(0).Rows(0).Item("ProductID"))
                            Dim productIds As Integer() = {ProductID}
                            With CType(CalritroOwner, frmDealerConnectionReturnOptions)
                                .SelectedProductID(ds.Tables(0).Rows(0)) = productIds
                                If (.SeachCompleted = False) Then
                                    dr(0).Item("Selected") = 0
                                    mdsProductDetails.AcceptChanges()
                                    Exit Sub
                                End If
                            End With
                        End If
                    Else
                        If Not msTrackableNumber Is Nothing AndAlso Not msTrackableNumber.Trim = "" Then
                            Dim frmAddTrackableManually As New frmAddTrackableItemsManually(dr(0).Item("ProductID"), dr(0).Item("Name"), msTrackableNumber, miProductTypeID, _
                                                                                            CInt(cboServiceProvider.SelectedValue))
                            frmAddTrackableManually.CalritroOwner = CalritroOwner
                            frmAddTrackableManually.StartPosition = FormStartPosition.CenterScreen
                            If frmAddTrackableManually.ShowDialog <> Windows.Forms.DialogResult.OK Then
                                dr(0).Item("Selected") = 0
                                mdsProductDetails.AcceptChanges()
                                frmAddTrackableManually.Dispose()
                                Exit Sub
                            End If
                            frmAddTrackableManually.Dispose()
                        Else
                            Dim frmAddTrackable As New frmSelectingDispachedItems(dr(0).Item("ProductID"), dr(0).Item("Name"), miDealerID, miProductTypeID, CInt(cboServiceProvider.SelectedValue), 0)
                            frmAddTrackable.StartPosition = FormStartPosition.CenterScreen
                            frmAddTrackable.CalritroOwner = CalritroOwner
                            frmAddTrackable.ShowDialog()
                            If frmAddTrackable.SearchCompleted <> True Then
                                dr(0).Item("Selected") = 0
                                mdsProductDetails.AcceptChanges()
                                frmAddTrackable.Dispose()
                                Exit Sub
                            End If
                            frmAddTrackable.Dispose()
                        End If
                    End If
                Else
                    Dim productIds As Integer() = {CInt(dr(0).Item("ProductID"))}
                    With CType(CalritroOwner, frmDealerConnectionReturnOptions)
                        .SelectedProductID(Nothing) = productIds
                        If (.SeachCompleted = False) Then
                            Exit Sub

                        Else
                            DialogResult = Windows.Forms.DialogResult.OK
                        End If
                    End With
                End If
            ElseIf TypeOf CalritroOwner Is frmConsumerReturnOptions Then
                ' Trackable IDs are cleared first so that the exchange carries only the product.
                ' The product property is then read back. If it comes back Nothing, the row is
                ' unflagged and only that row's change is committed.
                CType(CalritroOwner, frmConsumerReturnOptions).SelectedTrackableItemIDsForExchange = Nothing
                Dim productIds As Integer() = {CInt(dr(0).Item("ProductID"))}
                CType(CalritroOwner, frmConsumerReturnOptions).SelectedProductIDsForExchange = productIds
                If CType(CalritroOwner, frmConsumerReturnOptions).SelectedProductIDsForExchange Is Nothing Then
                    dr(0).Item("Selected") = 0
                    dr(0).AcceptChanges()
                    Exit Sub
                Else
                    DialogResult = Windows.Forms.DialogResult.OK
                End If
            ElseIf TypeOf CalritroOwner Is frmTariffChange Then
                ' The tariff change owner takes the first product with no completion check, and
                ' the dialog always closes with OK.
                Dim productIds As Integer() = {CInt(dr(0).Item("ProductID"))}
                CType(CalritroOwner, frmTariffChange).SelectedProductIDsForExchange = productIds
                DialogResult = Windows.Forms.DialogResult.OK
            ElseIf TypeOf CalritroOwner Is frmProductCatalogueImport Then
                If dr IsNot Nothing Then
                    ' The product catalogue import gets the whole array of selected rows, not just
                    ' the first.
                    CType(CalritroOwner, frmProductCatalogueImport).SelectedProductRow = dr
                End If
            End If
            ' Closes the dialog for every owner branch that did not exit early, and also when no
            ' owner type matched.
            Me.Close()
        Catch ex As Exception
            ' Any exception in the selection flow is shown as a critical message, and the dialog
            ' stays open.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Validation gates the search. When ValidateInput fails, no search or bind runs, so the
    ''' previous results stay on screen.
    ''' </summary>
    Private Sub btnPhoneBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPhoneBrowse.Click
        If ValidateInput() = False Then Exit Sub
        SearchedDataSet()
        BindData()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub cmoNetwork_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmoNetwork.SelectedValueChanged
        ' Any exception is swallowed by the empty Catch. Steps that ran before the failure, such
        ' as the service provider change, remain in effect.
        Try
            Dim iServicePovider As Integer = 0

            cboServiceProvider.Enabled = True
            ' Looks up the selected network in dtNetwork. A DBNull DefaultServiceProviderID
            ' becomes 0, so a network with no default sets the provider combo to 0. If no row
            ' matches, indexing (0) throws and the categories are not reloaded.
            iServicePovider = IIf(IsDBNull(dtNetwork.Select("NetworkID =" & cmoNetwork.SelectedValue)(0).Item("DefaultServiceProviderID")), 0, dtNetwork.Select("NetworkID =" & cmoNetwork.SelectedValue)(0).Item("DefaultServiceProviderID"))
            cboServiceProvider.SelectedValue = iServicePovider

            Dim dsProductCategory1 As DataSet
            Dim drProductCategory1 As DataRow
            ' Only network 0 together with product type 0 uses the general category list. That
            ' list comes from a copy of the cached dtProductCategories when the cache exists, or
            ' from the web service otherwise. Any other combination asks the service for the
            ' categories of that network and product type.
            If cmoNetwork.SelectedValue = 0 And miProductTypeID = 0 Then
                If dtProductCategories Is Nothing = False Then
                    dsProductCategory1 = New DataSet()
                    ' Copy keeps the cached table untouched when the "<< All >>" row is inserted
                    ' below.
                    dsProductCategory1.Tables.Add(dtProductCategories.Copy())
                Else
                    dsProductCategory1 = oWS.ProductCategoryList(-1, cSession.DealerCode)
                End If

            Else
                dsProductCategory1 = oWS.ProductCategoryListForSupplier_Network(0, 1, cmoNetwork.SelectedValue, miProductTypeID, cSession.DealerCode)
            End If
            ' An "<< All >>" row with ID 0 is inserted at position 0, so SelectedIndex 0 below
            ' selects it.
            drProductCategory1 = dsProductCategory1.Tables("tblProductCategory").NewRow()
            drProductCategory1.Item("ProductCategoryID") = 0
            drProductCategory1.Item("Name") = mCommon.TranslateText("<< All >>", "")
            dsProductCategory1.Tables("tblProductCategory").Rows.InsertAt(drProductCategory1, 0)

            ' The old categories are cleared before the merge so that none from the previous
            ' network stay in the lookup.
            If Not (mdsLookUps.Tables("tblProductCategory")) Is Nothing Then
                mdsLookUps.Tables("tblProductCategory").Clear()
            End If

            mdsLookUps.Merge(dsProductCategory1)


            dsProductCategory1 = Nothing
            drProductCategory1 = Nothing

            ' Both combos bind the same DataTable through the form's BindingContext, so they share
            ' one CurrencyManager position. Moving one combo also moves the other.
            With cboProductCategory
                .DisplayMember = "Name"
                .ValueMember = "ProductCategoryID"
                .DataSource = mdsLookUps.Tables("tblProductCategory")
                .SelectedIndex = 0
            End With

            With cboHTProductCategory
                .DisplayMember = "Name"
                .ValueMember = "ProductCategoryID"
                .DataSource = mdsLookUps.Tables("tblProductCategory")
                .SelectedIndex = 0
            End With

        Catch ex As Exception
        End Try
    End Sub
End Class
