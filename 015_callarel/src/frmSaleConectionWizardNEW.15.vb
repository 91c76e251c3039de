' Rebuilds the connection-component rows of a sale connection from the wizard's current
' selections, with string comparisons in this file case-insensitive. SetConnectionComponentData
' first unwinds rows that no longer match the form: it lowers the linked order-detail quantities,
' releases trackable stock through UpdateInventory and deletes the component and insurance rows.
' It then adds rows for the selected handset, tariff, SIM, checked options, checked services and
' chosen insurance. The handset step also rebuilds insurance data. The form's DataTables are
' shared state, changed in place and only in memory.
Option Compare Text

Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase


#Region "Implementation of view class member variables"


#Region "ConnectionInfo"

#End Region

#Region "RecentConnectionInfo"

    
#End Region

    ''' <summary>
    ''' Order-detail rows, matched by SaleorderDetailID and bIsConnectable=True. Each removed
    ''' component lowers the matching row's Quantity by one, and the row is deleted once Quantity
    ''' falls below 1.
    ''' </summary>
    Private dtSaleOrderDetail As DataTable
    ''' <summary>
    ''' Order-item rows, one per TrackableItemID. When its component is removed, the row is deleted
    ''' after its trackable item is set back to status 1.
    ''' </summary>
    Private dtSaleOrderItem As DataTable
    ''' <summary>
    ''' Insurance rows keyed by ConnectionID. During an edit, every row of the edited connection is
    ''' deleted before insurance is rebuilt from the handset component.
    ''' </summary>
    Private dtInsurance As DataTable
    ''' <summary>
    ''' When True, every product added by SetConnectionComponentData gets pDealItemID = 1 before its
    ''' component row is built.
    ''' </summary>
    Private mbDealItem As Boolean
    ''' <summary>
    ''' Product IDs, emptied at the start of SetConnectionComponentData.
    ''' </summary>
    Private iProductIDs() As Integer

#End Region             '****************************************End of Region Implementation of view class member variables.


#Region "Implementation of class Member fuctions"

    ''' <summary>
    ''' Works in two phases on the form's tables. First, an edit removes stale component rows and
    ''' all insurance rows for iConnectionID. Then it adds a component row for each current
    ''' selection. Errors are passed on to the caller.
    ''' </summary>
    Public Function SetConnectionComponentData() As Boolean
        Try
            Dim iProductType As Integer
            Dim oProduct As Product

            'Clear all hidden variable
            ReDim iProductIDs(-1)
            ' ReDim with an upper bound of -1 leaves each array with zero elements, not Nothing.
            ReDim iTrackableItemIDs(-1)


            Dim dr As DataRow
            ' This branch handles an edited connection that has no saved ID yet (ID below 1).
            ' Every one of its components is unwound here, and the add phase below then recreates
            ' them all from the form.
            If bIsEditConnection And iConnectionID < 1 Then
                Dim drConnectionComponent() As DataRow = _
                    Me.dtConnectionComponent.Select("ConnectionID=" & iConnectionID)

                For Each dr In drConnectionComponent

                    ' Only a detail row flagged bIsConnectable is adjusted. If none matches, the
                    ' component is still deleted and no quantity changes.
                    Dim drOrderDetail() As DataRow = _
                                    Me.dtSaleOrderDetail.Select("SaleorderDetailID=" & dr("SaleorderDetailID") & " and bIsConnectable=True")
                    'Update Inventory
                    If Not IsDBNull(dr("TrackableItemID")) Then
                        Dim drOrderItem() As DataRow = Me.dtSaleOrderItem.Select("TrackableItemID=" & dr("TrackableItemID"))
                        ' The removed unit's trackable item goes back to status 1 in
                        ' dtTrackableItem before its order-item row is dropped.
                        UpdateInventory(drOrderItem(0)("ProductID"), dr("TrackableItemID"), 1)
                        drOrderItem(0).Delete()
                    End If
                    If drOrderDetail.Length > 0 Then
                        ' For example, a Quantity of 2 becomes 1 and the detail row stays; a
                        ' Quantity of 1 becomes 0, which is below 1, so the row is deleted.
                        drOrderDetail(0)("Quantity") = drOrderDetail(0)("Quantity") - 1
                        If drOrderDetail(0)("Quantity") < 1 Then
                            drOrderDetail(0).Delete()
                        End If
                    End If
                    ' Deleting a row that was added and never accepted removes it from the table
                    ' outright. A row loaded from the store is instead marked Deleted and kept as
                    ' a pending change.
                    dr.Delete()
                Next


                Dim drInsuranceData As DataRow
                ' Insurance for this connection is cleared. It comes back only through
                ' SetConnectionInsuranceData in the handset step of the add phase.
                Dim drInsuranceDataRows() As DataRow = _
                    dtInsurance.Select("ConnectionID=" & iConnectionID, Nothing, DataViewRowState.CurrentRows)

                    For Each drInsuranceData In drInsuranceDataRows

                        drInsuranceData.Delete()
                    Next

            ElseIf bIsEditConnection And iConnectionID > 0 Then

                ' This branch handles a saved connection. Filtering on CurrentRows skips
                ' components already marked Deleted, so the same row is never unwound twice.
                Dim drConnectionComponent() As DataRow = _
                    Me.dtConnectionComponent.Select("ConnectionID=" & iConnectionID, Nothing, DataViewRowState.CurrentRows)

                Dim drConnectionComp As DataRow
                Dim drOrderDetail As DataRow
                Dim drOrderDetails() As DataRow
                Dim iIsDeleted As Boolean
                Dim iProductID As Integer
                Dim iComponentProductType As Integer

                ' Each component is compared with what the form now holds. A component whose
                ' product still matches is left alone. A component whose product was replaced or
                ' deselected is unwound the same way as above.
                For Each drConnectionComp In drConnectionComponent
                    ' This holds the component's ProductType, with DBNull read
                    ' as 0.
                    iComponentProductType = IIf(IsDBNull(drConnectionComp.Item("ProductType")), 0, drConnectionComp.Item("ProductType"))
                    ' A DBNull ProductID is read as 0 for the comparisons below.
                    iProductID = IIf(IsDBNull(drConnectionComp.Item("ProductID")), 0, drConnectionComp.Item("ProductID"))
                    iIsDeleted = False
                    Select Case iComponentProductType
                        Case Constants.ProductTypes.Handset
                            ' If no handset is selected (Tag is Nothing), the existing handset
                            ' component is kept unchanged. The same rule applies to the tariff and
                            ' SIM cases.
                            If Not cmbPhoneSearch.Tag Is Nothing Then
                                oProduct = CType(cmbPhoneSearch.Tag, Product)
                                If Not iProductID = oProduct.pProductID Then

                                    drOrderDetails = _
                                     Me.dtSaleOrderDetail.Select("SaleorderDetailID=" & drConnectionComp.Item("SaleorderDetailID") & " and bIsConnectable=True", Nothing, DataViewRowState.CurrentRows)
                                    'Update Inventory
                                    If Not IsDBNull(drConnectionComp.Item("TrackableItemID")) Then
                                        drOrderDetail = _
                                        Me.dtSaleOrderItem.Select("TrackableItemID=" & drConnectionComp.Item("TrackableItemID"))(0)
                                        UpdateInventory(drOrderDetail.Item("ProductID"), drConnectionComp.Item("TrackableItemID"), 1)
                                        drOrderDetail.Delete()
                                    End If
                                    If drOrderDetails.Length > 0 Then
                                        drOrderDetails(0).Item("Quantity") = drOrderDetails(0).Item("Quantity") - 1
                                        If drOrderDetails(0).Item("Quantity") < 1 Then
                                            drOrderDetails(0).Delete()
                                        End If
                                    End If
                                    drConnectionComp.Delete()
                                End If
                            End If
                        ' Tariff components have no trackable item, so only the quantity and the
                        ' component row are touched.
                        Case Constants.ProductTypes.SIMOnlyTariff, Constants.ProductTypes.NewTariff
                            If Not cmbTariffSearch.Tag Is Nothing Then
                                oProduct = CType(cmbTariffSearch.Tag, Product)
                                If Not iProductID = oProduct.pProductID Then

                                    drOrderDetails = _
                                     Me.dtSaleOrderDetail.Select("SaleorderDetailID=" & drConnectionComp.Item("SaleorderDetailID") & " and bIsConnectable=True", Nothing, DataViewRowState.CurrentRows)
                                    If drOrderDetails.Length > 0 Then
                                        drOrderDetails(0).Item("Quantity") = drOrderDetails(0).Item("Quantity") - 1
                                        If drOrderDetails(0).Item("Quantity") < 1 Then
                                            drOrderDetails(0).Delete()
                                        End If
                                    End If
                                    drConnectionComp.Delete()
                                End If
                            End If

                        Case Constants.ProductTypes.Option
                            iIsDeleted = False
                            ' The flag is set True when the component's product is still among the
                            ' checked options, and True means the component is kept. For example,
                            ' if options with IDs 5 and 9 are checked, a component with ProductID
                            ' 7 is removed and one with ProductID 9 stays.
                            For Each i As Integer In chkTariffOptions.CheckedIndices
                                oProduct = CType(CType(chkTariffOptions.Items(i), cListItems).ItemData, Product)
                                If iProductID = oProduct.pProductID Then
                                    iIsDeleted = True
                                End If
                            Next
                            If Not iIsDeleted Then

                                drOrderDetails = _
                                  Me.dtSaleOrderDetail.Select("SaleorderDetailID=" & drConnectionComp.Item("SaleorderDetailID") & " and bIsConnectable=True", Nothing, DataViewRowState.CurrentRows)
                                If drOrderDetails.Length > 0 Then
                                    drOrderDetails(0).Item("Quantity") = drOrderDetails(0).Item("Quantity") - 1
                                    If drOrderDetails(0).Item("Quantity") < 1 Then
                                        drOrderDetails(0).Delete()
                                    End If
                                End If
                                drConnectionComp.Delete()
                            End If
                        Case Constants.ProductTypes.SIM
                            ' The SIM is handled like the handset: its trackable item is released
                            ' to status 1 and its order item is deleted before the quantity is
                            ' lowered.
                            If Not txtSelectedSIM.Tag Is Nothing Then
                                oProduct = CType(txtSelectedSIM.Tag, Product)
                                If Not iProductID = oProduct.pProductID Then
                                    drOrderDetails = _
                                  Me.dtSaleOrderDetail.Select("SaleorderDetailID=" & drConnectionComp.Item("SaleorderDetailID") & " and bIsConnectable=True", Nothing, DataViewRowState.CurrentRows)
                                    'Update Inventory
                                    If Not IsDBNull(drConnectionComp.Item("TrackableItemID")) Then
                                        drOrderDetail = _
                                        Me.dtSaleOrderItem.Select("TrackableItemID=" & drConnectionComp.Item("TrackableItemID"))(0)
                                        UpdateInventory(drOrderDetail.Item("ProductID"), drConnectionComp.Item("TrackableItemID"), 1)
                                        drOrderDetail.Delete()
                                    End If
                                    If drOrderDetails.Length > 0 Then
                                        drOrderDetails(0).Item("Quantity") = drOrderDetails(0).Item("Quantity") - 1
                                        If drOrderDetails(0).Item("Quantity") < 1 Then
                                            drOrderDetails(0).Delete()
                                        End If
                                    End If


                                    drConnectionComp.Delete()
                                End If
                            End If
                        Case Constants.ProductTypes.AddOn
                            iIsDeleted = False
                            ' Add-on services follow the option rule, checked against chkServices
                            ' instead of chkTariffOptions.
                            For Each i As Integer In chkServices.CheckedIndices
                                oProduct = CType(CType(chkServices.Items(i), cListItems).ItemData, Product)
                                If iProductID = oProduct.pProductID Then
                                    iIsDeleted = True
                                End If
                            Next
                            If Not iIsDeleted Then

                                drOrderDetails = _
                                  Me.dtSaleOrderDetail.Select("SaleorderDetailID=" & drConnectionComp.Item("SaleorderDetailID") & " and bIsConnectable=True", Nothing, DataViewRowState.CurrentRows)
                                If drOrderDetails.Length > 0 Then
                                    drOrderDetails(0).Item("Quantity") = drOrderDetails(0).Item("Quantity") - 1
                                    If drOrderDetails(0).Item("Quantity") < 1 Then
                                        drOrderDetails(0).Delete()
                                    End If
                                End If
                                drConnectionComp.Delete()
                            End If
                        Case Constants.ProductTypes.Insurance
                            ' Selected index 0 is treated as no insurance choice, so the existing
                            ' insurance component is kept.
                            If Not cmbInsurance.SelectedIndex = 0 Then
                                Dim index As Integer = cmbInsurance.SelectedIndex

                                oProduct = CType(CType(cmbInsurance.Items(index), cListItems).ItemData, Product)
                                If Not iProductID = oProduct.pProductID Then

                                    drOrderDetails = _
                                   Me.dtSaleOrderDetail.Select("SaleorderDetailID=" & drConnectionComp.Item("SaleorderDetailID") & " and bIsConnectable=True", Nothing, DataViewRowState.CurrentRows)
                                    If drOrderDetails.Length > 0 Then
                                        drOrderDetails(0).Item("Quantity") = drOrderDetails(0).Item("Quantity") - 1
                                        If drOrderDetails(0).Item("Quantity") < 1 Then
                                            drOrderDetails(0).Delete()
                                        End If
                                    End If
                                    drConnectionComp.Delete()
                                End If
                            End If
                    End Select
                Next

                'delete insurance details
                Dim drInsurance As DataRow
                ' Every insurance row for the connection is dropped here. New rows come from
                ' SetConnectionInsuranceData for the handset component below, whether added or kept.
                Dim drInsuranceRows() As DataRow = _
                    dtInsurance.Select("ConnectionID=" & iConnectionID, Nothing, DataViewRowState.CurrentRows)

                ' All insurance rows for the saved connection are deleted, whether or not the
                ' handset changed. The handset step below recreates them.
                For Each drInsurance In drInsuranceRows

                    drInsurance.Delete()
                Next

            End If


            ' The add phase starts here. For a saved connection, each selection adds a row only
            ' when no current component of that connection already has the same ProductID, so
            ' components kept above are not duplicated.
            If Not cmbPhoneSearch.Tag Is Nothing Then
                oProduct = CType(cmbPhoneSearch.Tag, Product)

                ' The Product object held by the control's Tag is changed in place, so the deal
                ' flag stays on it after this call.
                If mbDealItem = True Then oProduct.pDealItemID = 1

                If iConnectionID > 0 Then
                    ' The filter string joins the ID and "And" with no space between them. For
                    ' example, IDs 12 and 40 give "ConnectionID=12And ProductID=40".
                    Dim drExistingHandset() As DataRow = Me.dtConnectionComponent.Select("ConnectionID=" & iConnectionID & "And ProductID=" & oProduct.pProductID, Nothing, DataViewRowState.CurrentRows)
                    If drExistingHandset.Length = 0 Then

                        Dim drAddNew As DataRow = AddConnectionCommponentRow(oProduct)
                        Me.dtConnectionComponent.Rows.Add(drAddNew)
                        ' The new handset row is added to the table before its
                        ' ConnectionComponentID is read and passed on for insurance.
                        SetConnectionInsuranceData(drAddNew("ConnectionComponentID"))
                    Else
                        ' A kept handset still gets its insurance rebuilt against its existing
                        ' component ID, because all insurance rows were deleted above.
                        SetConnectionInsuranceData(drExistingHandset(0)("ConnectionComponentID"))
                    End If
                Else
                    ' Without a saved ID there is no duplicate check. Rows are always added here,
                    ' which for an edit relies on the full unwind done in the first branch.
                    Dim drAddNew As DataRow = AddConnectionCommponentRow(oProduct)
                    Me.dtConnectionComponent.Rows.Add(drAddNew)
                    SetConnectionInsuranceData(drAddNew("ConnectionComponentID"))
                End If

            End If

            ' Only one tariff is read, from cmbTariffSearch.Tag. A missing tariff selection adds
            ' nothing.
            If Not cmbTariffSearch.Tag Is Nothing Then
                oProduct = CType(cmbTariffSearch.Tag, Product)

                If mbDealItem = True Then oProduct.pDealItemID = 1

                If iConnectionID > 0 Then
                    If Me.dtConnectionComponent.Select("ConnectionID=" & iConnectionID & "And ProductID=" & oProduct.pProductID, Nothing, DataViewRowState.CurrentRows).Count = 0 Then
                        Me.dtConnectionComponent.Rows.Add(AddConnectionCommponentRow(oProduct))
                    End If
                Else
                    Me.dtConnectionComponent.Rows.Add(AddConnectionCommponentRow(oProduct))
                End If

            End If

            ' A SIM is added only when txtSelectedSIM carries a Product in its Tag.
            If Not txtSelectedSIM.Tag Is Nothing Then
                oProduct = CType(txtSelectedSIM.Tag, Product)

                If mbDealItem = True Then oProduct.pDealItemID = 1

                If iConnectionID > 0 Then
                    If Me.dtConnectionComponent.Select("ConnectionID=" & iConnectionID & "And ProductID=" & oProduct.pProductID, Nothing, DataViewRowState.CurrentRows).Count = 0 Then
                        Me.dtConnectionComponent.Rows.Add(AddConnectionCommponentRow(oProduct))
                    End If
                Else
                    Me.dtConnectionComponent.Rows.Add(AddConnectionCommponentRow(oProduct))
                End If
            End If

            ' Every checked tariff option becomes its own component row, subject to the same
            ' per-product duplicate check for saved connections.
            For Each iIndex As Integer In chkTariffOptions.CheckedIndices

                oProduct = CType(CType(chkTariffOptions.Items(iIndex), cListItems).ItemData, Product)

                If mbDealItem = True Then oProduct.pDealItemID = 1

                If iConnectionID > 0 Then
                    If Me.dtConnectionComponent.Select("ConnectionID=" & iConnectionID & "And ProductID=" & oProduct.pProductID, Nothing, DataViewRowState.CurrentRows).Count = 0 Then
                        Me.dtConnectionComponent.Rows.Add(AddConnectionCommponentRow(oProduct))
                    End If
                Else
                    Me.dtConnectionComponent.Rows.Add(AddConnectionCommponentRow(oProduct))
                End If

            Next

            ' Checked services are added the same way as tariff options.
            For Each iIndex As Integer In chkServices.CheckedIndices

                oProduct = CType(CType(chkServices.Items(iIndex), cListItems).ItemData, Product)

                If mbDealItem = True Then oProduct.pDealItemID = 1

                If iConnectionID > 0 Then
                    If Me.dtConnectionComponent.Select("ConnectionID=" & iConnectionID & "And ProductID=" & oProduct.pProductID, Nothing, DataViewRowState.CurrentRows).Count = 0 Then
                        Me.dtConnectionComponent.Rows.Add(AddConnectionCommponentRow(oProduct))
                    End If
                Else
                    Me.dtConnectionComponent.Rows.Add(AddConnectionCommponentRow(oProduct))
                End If
            Next


            ' An insurance component is added only for a selection past index 0. This matches the
            ' removal rule above.
            If Not cmbInsurance.SelectedIndex = 0 Then
                Dim index As Integer = cmbInsurance.SelectedIndex

                oProduct = CType(CType(cmbInsurance.Items(index), cListItems).ItemData, Product)

                If mbDealItem = True Then oProduct.pDealItemID = 1

                If iConnectionID > 0 Then
                    If Me.dtConnectionComponent.Select("ConnectionID=" & iConnectionID & "And ProductID=" & oProduct.pProductID, Nothing, DataViewRowState.CurrentRows).Count = 0 Then
                        Me.dtConnectionComponent.Rows.Add(AddConnectionCommponentRow(oProduct))
                    End If
                Else
                    Me.dtConnectionComponent.Rows.Add(AddConnectionCommponentRow(oProduct))
                End If
            End If
        Catch ex As Exception
            ' Any failure in either phase goes to the caller, so changes already made to the
            ' tables in this call are not reversed here.
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Sets the status of one trackable item in dtTrackableItem. The status defaults to 3 when not
    ''' given, and SetConnectionComponentData passes 1 to release stock.
    ''' </summary>
    Private Sub UpdateInventory(ByVal ProductID As Integer, Optional ByVal TrackableItemID As Integer = 0, Optional ByVal ItemStatusID As Integer = 3)

        Try
            Dim drTemp() As DataRow
            drTemp = Me.dtProduct.Select("ProductID=" & ProductID)
            If drTemp.Length > 0 Then
            End If

            ' A TrackableItemID of 0 means there is no trackable item, so no status is written. If
            ' no row has the ID, nothing changes.
            If Not TrackableItemID = 0 Then
                drTemp = Me.dtTrackableItem.Select("TrackableItemID=" & TrackableItemID)
                If drTemp.Length > 0 Then
                    drTemp(0).Item("ItemStatusID") = ItemStatusID
                End If
            End If
        Catch ex As Exception
            ' Errors are shown in a message box rather than raised, so a failed status update does
            ' not stop SetConnectionComponentData from deleting the order item.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the handset-change flow for a prepay sale.
    ''' </summary>
    Private Function HandsetChangeprocess(ByVal prePay As Boolean) As Boolean
        Try
            If prePay Then

                ' For prepay, the result is whatever ChangehandsetType returns for the BuyOnPrepay
                ' pay type.
                If ChangehandsetType(Constants.ChangePhonePayTypes.BuyOnPrepay) Then

                    Return True
                Else
                    Return False
                End If
            End If


        Catch ex As Exception
            ' Any exception from the change flow is turned into a False result instead of being
            ' passed on.
            Return False
        End Try

    End Function

#End Region                 '************************************End of Region Implementation of class Member fuctions.

End Class
