Option Compare Text
Imports Calritro.View.Common

' frmDespatchNSimple's scan: the member its scan box and its Excel load call that no piece holds.
Partial Public Class frmDespatchNSimple

    ''' <summary>
    ''' Despatches the item of this screen's product whose trackable number is sText, from its
    ''' location, as ticking it in the item grid does. Returns False when no such item is in stock
    ''' here or the despatch is refused.
    ''' </summary>
    Private Function Scan(ByVal sText As String) As Boolean
        Try
            Dim drItems() As DataRow = FindTrackableItemDespatch(sText, dtTrackableItemDespatch, False)
            Dim drItem As DataRow = Nothing
            For Each dr As DataRow In drItems
                If CInt(dr("ProductID")) = iProductID Then
                    drItem = dr
                    Exit For
                End If
            Next
            If drItem Is Nothing Then
                MsgBox(IIf(drItems.Length = 0, strNoItems, strProductNotInDespatch), MsgBoxStyle.Information, "calritro connect")
                Return False
            End If

            Dim iTrackableItemID As Integer = CInt(drItem("TrackableItemID"))
            Dim iLocationID As Integer = IIf(drItem.Table.Columns.Contains("LocationID") AndAlso Not IsDBNull(drItem("LocationID")), drItem("LocationID"), 0)
            Dim iDespatchTypeID As Integer = dtSaleOrder.Select("SaleOrderID = " & iSaleID)(0).Item("SaleOrderTypeID")
            If Not DespatchItemTrackable(iDespatchID, iSaleID, iProductID, iDespatchDetailID, iTrackableItemID, dtDespatchDetail, dtSaleOrderDetail, _
                                         dtSaleOrderItem, dtConnectionComponent, dtTrackableItemDespatch, dtConnection, _
                                         dtProduct, dtProductClass, mdtSaleOrderItemCopy, iDespatchTypeID, dtTrackableItem, bConnectAfterDispatch, True) Then
                Return False
            End If

            Dim bStatus As Boolean
            If mbExpandBinBulk Then
                Dim iContainerID As Integer = IIf(drItem.Table.Columns.Contains("ContainerID") AndAlso Not IsDBNull(drItem("ContainerID")), drItem("ContainerID"), -1)
                bStatus = UpdateInventory(iLocationID, -1, iProductID, iTrackableItemID, iStockSiteID, iSaleID, dtInventoryNew, dtInventory, dtInventoryAudit, dtInventoryAuditDetail, dtDespatchDetail, iContainerID, dtInventoryContainer, dtInventoryContainerNew)
            Else
                bStatus = UpdateInventory(iLocationID, -1, iProductID, iTrackableItemID, iStockSiteID, iSaleID, dtInventoryNew, dtInventory, dtInventoryAudit, dtInventoryAuditDetail, dtDespatchDetail, -99, Nothing, Nothing)
            End If
            If bStatus Then
                PopulateItemDetails()
                DespatchTotal = frmDespatchN.CalculateDespatchTotal(dtDespatchDetail, dtSaleOrderDetail)
            End If
            Return bStatus
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

End Class
