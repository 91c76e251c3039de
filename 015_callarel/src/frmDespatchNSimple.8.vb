' Records one scanned trackable item against a despatch, working only on in-memory DataTables that
' the caller passes by reference and that this code edits in place. DespatchItemTrackable is the
' main routine. It checks for duplicates, stock age and despatch capacity, then binds the item to
' a connection component when the product is connectable, updates the quantity counters, and adds
' a sale order item row. It calls IsConnectionFullyAllocated to decide when a connection is
' complete and can be merged. It also uses the shared fields bConnectAfterDispatch,
' bExitSelectAll, bVerifiedSharedUserRights and iSaleChannelID. Each rejection shows a message box
' and sets bExitSelectAll. Option Compare Text makes the string comparisons in this file
' case-insensitive.
Option Compare Text
Imports System.Globalization
Imports callarel.mCommon
Imports Calritro.View.Common
Partial Public Class frmDespatchNSimple
    Inherits frmBase

#Region "variable declaration"
#Region "Datatable definitions"
#End Region
#End Region
#Region "string Declaration"

#End Region
#Region "Boolean Variables"
#End Region
#Region "Processing Methods"
    ''' <summary>
    ''' Returns True only once the item has been counted on a despatch detail line and a sale order
    ''' item row has been added or imported for it. Every message-box exit, and every caught
    ''' exception, leaves the Boolean default of False. Each table is changed in place, so a False
    ''' result can still leave earlier edits behind, such as deleted rows or a changed ItemStatusID.
    ''' dtSaleOrderItemCopy is read for SaleOrderType 3 and for exchange pairing.
    ''' </summary>
    Public Shared Function DespatchItemTrackable(ByVal DespatchID As Integer, ByVal SaleID As Integer, ByVal ProductID As Integer, ByVal DespatchDetailID As Integer, ByVal TrackableItemID As Integer, ByRef dtDespatchDetail As DataTable, ByRef dtSaleOrderDetail As DataTable, ByRef dtSaleOrderItem As DataTable, ByRef dtConnectionComponent As DataTable, ByRef dtTrackableItemDespatch As DataTable, ByRef dtConnection As DataTable, ByRef dtProduct As DataTable, ByRef dtProductClass As DataTable, Optional ByVal dtSaleOrderItemCopy As DataTable = Nothing, Optional ByVal SaleOrderType As Integer = 0, Optional ByRef dtTrackableItem As DataTable = Nothing, Optional ByVal bConnAfterDispatch As Boolean = True, Optional ByVal bVarifyUser As Boolean = True) As Boolean
        Try
            Dim bResultOK As Boolean = False
            Dim bConnectionFullyAllocated As Boolean = True
            Dim bNotValidSupplier As Boolean = False
            Dim bDeleted As Boolean = False
            ' The parameter is copied into the shared field. Later branches read the field, and
            ' MergeIntangibleConnected_Despatched is also passed the field.
            bConnectAfterDispatch = bConnAfterDispatch
            Dim drNewTrackableItem As DataRow
            Dim drSaleOrderItem() As DataRow = FindSaleItem(TrackableItemID, dtSaleOrderItem)
            ' Clears every existing sale order item row for this item so it can be added again.
            ' The list is queried again after each removal, so duplicates are also cleared. In
            ' connect-after-dispatch mode any existing row is rejected. In the other mode, only
            ' rows whose RowState is Unchanged may be replaced.
            Do While drSaleOrderItem.Length > 0
                If bConnAfterDispatch Then
                    MsgBox(strAlreadyAdded, MsgBoxStyle.Information, "calritro connect")
                    bExitSelectAll = True
                    Return False
                End If
                If drSaleOrderItem(0).RowState <> DataRowState.Unchanged Then
                    MsgBox(strAlreadyAdded, MsgBoxStyle.Information, "calritro connect")
                    bExitSelectAll = True
                    Exit Function
                End If
                ' If a Deleted row for this item already exists, the live row is detached with
                ' Rows.Remove instead of being marked with Delete. This means only one pending
                ' deletion per item is ever recorded.
                Dim drDeletedItems() As DataRow = dtSaleOrderItem.Select("TrackableItemID=" & TrackableItemID, "TrackableItemID DESC", DataViewRowState.Deleted)
                If drDeletedItems.Length > 0 Then
                    Dim dr As DataRow = drSaleOrderItem(0)
                    dtSaleOrderItem.Rows.Remove(dr)
                Else
                    drSaleOrderItem(0).Delete()
                End If
                ' Marks that the item was just replaced, which skips the status check below.
                bDeleted = True
                drSaleOrderItem = FindSaleItem(TrackableItemID, dtSaleOrderItem)
            Loop

            ' Rejects the item when the copy table already lists it as partially despatched. The
            ' lookup is made again to test the length of the result.
            If FindSaleItemForPartiallyDespatch(TrackableItemID, dtSaleOrderItemCopy) IsNot Nothing Then
                If FindSaleItemForPartiallyDespatch(TrackableItemID, dtSaleOrderItemCopy).Length > 0 Then
                    MsgBox(strAlreadyAdded, MsgBoxStyle.Information, "calritro connect")
                    bExitSelectAll = True
                    Exit Function
                End If
            End If
            If Not dtTrackableItemDespatch Is Nothing Then
                ' Rejects an item whose despatch status is 2, but only when nothing was deleted
                ' above and the product has at least one sale detail with bManuallyAllocated = 0.
                If dtTrackableItemDespatch.Select("ItemStatusID = 2 And TrackableItemID = " & TrackableItemID).Length > 0 AndAlso Not bDeleted AndAlso dtSaleOrderDetail.Select("bManuallyAllocated = 0 And ProductID = " & ProductID).Length > 0 Then
                    MsgBox(strAlreadyAdded, MsgBoxStyle.Information, "calritro connect")
                    bExitSelectAll = True
                    Return False
                End If
            End If

            Dim dr1() As DataRow
            ' An ID of 0 lets FindDespatchDetailMostNeeded choose the line; any other ID selects
            ' that specific line. Either way, DespatchDetailID is then overwritten with the ID of
            ' the row that was found.
            If DespatchDetailID = 0 Then
                dr1 = FindDespatchDetailMostNeeded(ProductID, True, dtDespatchDetail)
            Else
                dr1 = FindDespatchDetail(ProductID, DespatchDetailID, dtDespatchDetail, 0)
            End If
            If dr1.Length > 0 Then
                DespatchDetailID = CInt(dr1(0)("DespatchDetailID"))
                Dim PredespatchAddAllocation As Integer
                If IsDBNull(dr1(0)("PreDespatchedQty")) Then
                    PredespatchAddAllocation = 0
                Else
                    PredespatchAddAllocation = CInt(dr1(0)("PreDespatchedQty"))
                End If

                ' Capacity test: QtyDespatched plus QtyDesregarded must stay below
                ' AvailableQtyForDisregard plus PreDespatchedQty, with nulls read as 0. For
                ' example, 2 + 1 < 3 + 1 allows this item, and the next scan gives 3 + 1 < 4,
                ' which is false and shows strDespatchFullForItem.
                If (CInt(dr1(0)("QtyDespatched")) + CInt(dr1(0)("QtyDesregarded"))) < (CInt(IIf(IsDBNull(dr1(0)("AvailableQtyForDisregard")), 0, dr1(0)("AvailableQtyForDisregard"))) + PredespatchAddAllocation) Then
                    Dim dr2() As DataRow = FindSaleDetail(ProductID, CInt(dr1(0)("SaleOrderDetailID")), dtSaleOrderDetail)
                    ' When no sale detail matches, control falls through to the end and the
                    ' function returns False with no message.
                    If dr2.Length > 0 Then
                        ' This row supplies the item's stock age, supplier, actual cost and
                        ' status, and the status is changed here.
                        Dim drTrackableItemDespatch() As DataRow = FindTrackableItemDespatch(TrackableItemID, dtTrackableItemDespatch, False)
                        ' The stock age check runs only when bVarifyUser is set, shared rights
                        ' have not already been verified, and a despatch row exists. The status is
                        ' set to 3 first. If the age is over the setting 98 threshold and
                        ' VerifyUserRight(1101, ...) fails, the status goes back to 1 and the
                        ' function returns False. For example, with a threshold of 90, an age of
                        ' 120 asks for the right, while an age of 60 passes.
                        If bVarifyUser Then
                            If Not bVerifiedSharedUserRights Then
                                If drTrackableItemDespatch.Length > 0 Then
                                    If Not bVerifiedSharedUserRights Then
                                        drTrackableItemDespatch(0)("ItemStatusID") = 3
                                        Dim StockAge As Integer = 0
                                        If Not IsDBNull(drTrackableItemDespatch(0)("StockAgeValue")) Then
                                            StockAge = drTrackableItemDespatch(0)("StockAgeValue")
                                        End If
                                        Dim StockAgeCheckValue As Integer
                                        ' If the settings table, its rows or setting 98 is
                                        ' missing, the age check is skipped entirely. A threshold
                                        ' of 0 or below also disables it.
                                        If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing Then
                                            If cSession.SystemSettings.Tables("tblSystemSetting").Rows.Count > 0 Then
                                                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=98").Length > 0 Then
                                                    If Not cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=98")(0)("Value") = "" Then
                                                        StockAgeCheckValue = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=98")(0)("Value")
                                                    Else
                                                        StockAgeCheckValue = 0
                                                    End If
                                                    If StockAgeCheckValue > 0 Then
                                                        If StockAge > StockAgeCheckValue Then
                                                            If Not frmUserRightsValidate.VerifyUserRight(1101, 2, cSession.LogedInEmployeeID, True) Then
                                                                drTrackableItemDespatch(0)("ItemStatusID") = 1
                                                                Exit Function
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        ' Connectable products must find a connection component slot unless
                        ' iSaleChannelID is 3. Any other product succeeds straight away through
                        ' the Else branch.
                        If CBool(dr1(0)("bIsConnectable")) And iSaleChannelID <> 3 Then 'if the product is connectable
                            Dim dr3() As DataRow
                            ' For order type 1 without connect-after-dispatch, every connection
                            ' row is searched. In all other cases, only the rows from
                            ' FindConnection(dtConnection, 0, 0) are searched.
                            If frmDespatchN.iSaleOrderTypeID = 1 Then
                                If bConnectAfterDispatch Then
                                    dr3 = FindConnection(dtConnection, 0, 0)
                                Else
                                    dr3 = dtConnection.Select()
                                End If
                            Else
                                dr3 = FindConnection(dtConnection, 0, 0)
                            End If

                            Dim connComponentAllocationFailed As Boolean = False
                            If dr3.Length > 0 Then

                                For Each dr4 As DataRow In dr3

                                    ' dr5 holds this product's component in the current
                                    ' connection, if there is one. Only its first row is used.
                                    Dim dr5() As DataRow = FindConnectionComponent(CInt(dr4("ConnectionID")), dtConnectionComponent, ProductID)
                                    ' First pass, used only when not connecting after dispatch. It
                                    ' looks for a component already tagged with this exact item
                                    ' but with no despatch detail. A component holding some other
                                    ' item, or one that already has a despatch detail, flags a
                                    ' failure. That failure is reported only if no later
                                    ' connection succeeds.
                                    If Not bConnectAfterDispatch Then
                                        If dr5.Length > 0 Then
                                            Dim iTrackableItemID As Integer = IIf(IsDBNull(dr5(0)("TrackableItemID")), 0, dr5(0)("TrackableItemID"))
                                            Dim dr9() As DataRow = dtTrackableItemDespatch.Select("TrackableItemID=" & TrackableItemID)
                                            Dim iOriginalItemStatusID As Integer
                                            If dr9.Length > 0 Then
                                                iOriginalItemStatusID = dr9(0)("ItemStatusID")

                                            End If
                                            If IsDBNull(dr5(0)("DespatchDetailID")) AndAlso iTrackableItemID = TrackableItemID Then
                                                Dim drProduct As DataRow = dtProduct.Rows.Find(ProductID)
                                                Dim drProductClass() As DataRow = FindProductClass(drProduct("ProductClassID"), dtProductClass)
                                                ' The supplier is checked against the connection
                                                ' definition and the product class's ProductTypeID,
                                                ' with a null SupplierID read as 0. A rejection sets
                                                ' bNotValidSupplier and the search continues with
                                                ' the next connection.
                                                If Not IsProductSupplierValid(CInt(dr4("ConnectionDefinitionID")), drProductClass(0)("ProductTypeID"), IIf(IsDBNull(drTrackableItemDespatch(0)("SupplierID")), 0, drTrackableItemDespatch(0)("SupplierID"))) Then
                                                    bNotValidSupplier = True
                                                    connComponentAllocationFailed = False
                                                Else
                                                    dr5(0)("TrackableItemID") = TrackableItemID
                                                    dr5(0)("DespatchDetailID") = DespatchDetailID
                                                    bResultOK = True
                                                    connComponentAllocationFailed = False
                                                    ' Once this item is bound, the connection is merged
                                                    ' as soon as every tangible component has a despatch
                                                    ' detail.
                                                    bConnectionFullyAllocated = IsConnectionFullyAllocated(CInt(dr5(0)("ConnectionID")), dtConnectionComponent, dtProduct, dtProductClass)
                                                    If bConnectionFullyAllocated Then
                                                        frmDespatchN.MergeIntangibleConnected_Despatched(CInt(dr4("ConnectionID")), DespatchID, SaleID, dtConnection, dtConnectionComponent, dtProduct, dtProductClass, dtDespatchDetail, dtSaleOrderDetail, dtTrackableItemDespatch, bConnectAfterDispatch, False)
                                                    End If
                                                    Exit For
                                                End If
                                            ElseIf iTrackableItemID <> 0 Then
                                                connComponentAllocationFailed = True
                                            End If
                                        End If
                                    End If

                                    ' Second pass, also reached when the first pass did not exit
                                    ' the loop. A component is taken if its TrackableItemID is
                                    ' empty (DBNull.ToString gives no text), or, for SaleOrderType
                                    ' 3, even if it is already filled.
                                    If dr5.Length > 0 Then
                                        If dr5(0)("TrackableItemID").ToString.Length > 0 And Not SaleOrderType = 3 Then

                                        Else
                                            Dim drProduct As DataRow = dtProduct.Rows.Find(ProductID)
                                            Dim drProductClass() As DataRow = FindProductClass(drProduct("ProductClassID"), dtProductClass)
                                            If Not IsProductSupplierValid(CInt(dr4("ConnectionDefinitionID")), drProductClass(0)("ProductTypeID"), IIf(IsDBNull(drTrackableItemDespatch(0)("SupplierID")), 0, drTrackableItemDespatch(0)("SupplierID"))) Then
                                                bNotValidSupplier = True
                                                connComponentAllocationFailed = False
                                            Else
                                                ' The item may not already sit in a component of a
                                                ' different connection. One that does is skipped
                                                ' without any message.
                                                Dim dr18() As DataRow = dtConnectionComponent.Select("TrackableItemID=" & TrackableItemID & " and ConnectionID<>" & CInt(dr4("ConnectionID")))
                                                If dr18.Length <= 0 Then
                                                    dr5(0)("TrackableItemID") = TrackableItemID
                                                    dr5(0)("DespatchDetailID") = DespatchDetailID
                                                    bResultOK = True
                                                    connComponentAllocationFailed = False
                                                    bConnectionFullyAllocated = IsConnectionFullyAllocated(CInt(dr5(0)("ConnectionID")), dtConnectionComponent, dtProduct, dtProductClass)
                                                    If bConnectionFullyAllocated Then
                                                        frmDespatchN.MergeIntangibleConnected_Despatched(CInt(dr4("ConnectionID")), DespatchID, SaleID, dtConnection, dtConnectionComponent, dtProduct, dtProductClass, dtDespatchDetail, dtSaleOrderDetail, dtTrackableItemDespatch, bConnectAfterDispatch, False)
                                                    End If
                                                    ' The first connection that accepts the item ends
                                                    ' the search.
                                                    Exit For
                                                End If
                                            End If
                                        End If
                                    End If
                                Next

                            End If

                            ' Both messages appear only when no connection accepted the item, and
                            ' both can be shown for the same scan.
                            If bNotValidSupplier And Not bResultOK Then
                                MsgBox(strSupplierRestriction, MsgBoxStyle.Information, "calritro connect")
                                bExitSelectAll = True
                            End If
                            If connComponentAllocationFailed And Not bResultOK Then
                                MsgBox("Item scanned/selected cannot be despatched with this sale. Please scan/select the item associated with the connection.", MsgBoxStyle.Information, "calritro connect")
                                bExitSelectAll = True
                            End If
                        Else
                            bResultOK = True
                        End If

                        ' Success adds one to QtyDespatched on the despatch line and takes one
                        ' from QtyOutstandingLine and QtyOutstanding.
                        If bResultOK Then
                            'update the despatchdetailrow
                            dr1(0)("QtyDespatched") += 1
                            dr1(0)("QtyOutstandingLine") -= 1
                            dr1(0)("QtyOutstanding") -= 1
                            Dim drSaleOrderDetail() As DataRow = FindSaleDetail(CInt(dr1(0)("ProductID")), CInt(dr1(0)("SaleOrderDetailID")), dtSaleOrderDetail)

                            ' Intangible lines, whether connectable or not, only add to
                            ' DispatchedQty. Tangible lines also take one from AllocatedQty and
                            ' may take one from PickListQty.
                            If CBool(dr1(0)("bIntangible")) = True AndAlso CBool(dr1(0)("bIsConnectable")) = False Then
                                If dr1(0)("QtyDespatched") > 0 Then
                                    drSaleOrderDetail(0)("DispatchedQty") += 1
                                End If
                            ElseIf CBool(dr1(0)("bIntangible")) = True AndAlso CBool(dr1(0)("bIsConnectable")) = True Then
                                If dr1(0)("QtyDespatched") > 0 Then
                                    drSaleOrderDetail(0)("DispatchedQty") += 1
                                End If
                            Else
                                If dr1(0)("QtyDespatched") > 0 Then
                                    drSaleOrderDetail(0)("AllocatedQty") -= 1
                                    Dim bIsPickRequired As Boolean
                                    ' Setting 30 decides whether picking is required. A missing
                                    ' table, a missing row or a null value all default to True.
                                    If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing Then
                                        If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=30").Length > 0 Then
                                            bIsPickRequired = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=30")(0)("Value")), True, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=30")(0)("Value"))
                                        Else
                                            bIsPickRequired = True
                                        End If
                                    Else
                                        bIsPickRequired = True
                                    End If

                                    ' PickListQty is reduced whenever picking is required. When
                                    ' picking is not required, it is reduced only if it is at
                                    ' least 1.
                                    If bIsPickRequired Or drSaleOrderDetail(0)("PickListQty") >= 1 Then
                                        drSaleOrderDetail(0)("PickListQty") -= 1
                                    End If
                                    drSaleOrderDetail(0)("DispatchedQty") += 1


                                End If
                            End If
                            ' For SaleOrderType 3, the existing copy row for this sale detail and
                            ' item is updated before ImportRow, so the row added to
                            ' dtSaleOrderItem carries status 3 and the despatch detail ID.
                            If SaleOrderType = 3 Then
                                Dim drCopy As DataRow = dtSaleOrderItemCopy.Select("SaleOrderDetailID = " & dr2(0)("SaleOrderDetailID") & " and TrackableItemID  = " & TrackableItemID)(0)
                                drCopy("ItemStatusID") = 3
                                drCopy("DespatchDetailID") = dr1(0)("DespatchDetailID")
                                dtSaleOrderItem.ImportRow(drCopy)


                            Else
                                ' For all other order types, a new row is built from the sale
                                ' detail's prices, tax and discount, plus the item's own
                                ' Actualcost.
                                drNewTrackableItem = dtSaleOrderItem.NewRow
                                drNewTrackableItem("SaleOrderDetailID") = dr2(0)("SaleOrderDetailID")
                                drNewTrackableItem("DespatchDetailID") = dr1(0)("DespatchDetailID")
                                drNewTrackableItem("TrackableItemID") = TrackableItemID
                                drNewTrackableItem("ItemStatusID") = 3
                                drNewTrackableItem("CostPrice") = dr2(0)("CostPrice")
                                drNewTrackableItem("SellingPrice") = dr2(0)("SellingPrice")
                                drNewTrackableItem("Tax") = dr2(0)("TotalTax")
                                drNewTrackableItem("Discount") = dr2(0)("DiscountAmount")
                                drNewTrackableItem("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                drNewTrackableItem("Actualcost") = drTrackableItemDespatch(0)("Actualcost")
                                If Not dtSaleOrderItemCopy Is Nothing Then
                                    ' For exchanges, rows are taken in SaleOrderItemID order. The
                                    ' first returned item not yet used as a ReturnTrackableItemID
                                    ' in dtSaleOrderItem is linked, so each returned item is
                                    ' paired only once.
                                    Dim drExchangeTrackableItems = dtSaleOrderItemCopy.Select("ExchangeProductID = " & ProductID, "SaleOrderItemID")
                                    For Each draExchangeTrackable In drExchangeTrackableItems
                                        Dim iTrackableItemIDP As Integer = draExchangeTrackable("TrackableItemID")
                                        If dtSaleOrderItem.Select("ReturnTrackableItemID =" & iTrackableItemIDP).Length = 0 Then
                                            drNewTrackableItem("ReturnTrackableItemID") = iTrackableItemIDP
                                            Exit For
                                        End If
                                    Next
                                End If
                                dtSaleOrderItem.Rows.Add(drNewTrackableItem)

                                ' The sale detail's Actualcost is reset to the average cost of its
                                ' items, with a null sum read as 0. For example, existing items
                                ' costing 10 and 14 plus this one at 12 give 36 / 3 = 12. The
                                ' count includes the row just added, so it is at least 1.
                                Dim strSOD As String = CStr(dr2(0)("SaleOrderDetailID"))
                                Dim decTotalCostPrice As Decimal = CDec(IIf(IsDBNull(dtSaleOrderItem.Compute("sum(Actualcost)", "SaleorderDetailID= '" & strSOD & "'")), 0, dtSaleOrderItem.Compute("sum(Actualcost)", "SaleorderDetailID= '" & strSOD & "'")))
                                Dim decTotalTrackableItems As Decimal = CDec(dtSaleOrderItem.Compute("count(SaleorderDetailID)", "SaleorderDetailID= '" & strSOD & "'"))
                                dr2(0)("Actualcost") = decTotalCostPrice / decTotalTrackableItems
                            End If
                            Return True
                        Else
                            ' When no connection slot was bound, the item's status goes back to 1.
                            drTrackableItemDespatch(0)("ItemStatusID") = 1
                            Return False
                        End If
                    End If
                Else
                    ' The line is already full, so the item is refused.
                    MsgBox(strDespatchFullForItem, MsgBoxStyle.Information, "calritro connect")
                    bExitSelectAll = True
                    Exit Function
                End If
            Else
                ' No despatch line exists for this product.
                MsgBox(strProductNotInDespatch, MsgBoxStyle.Information, "calritro connect")
                bExitSelectAll = True
                Exit Function
            End If
        Catch ex As Exception
            ' Any exception is shown to the user, and the function then returns False.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

#End Region

#Region "Validation Methods"
#Region "In controls"
    ''' <summary>
    ''' Accepts text only if every character is in one of five Unicode categories: upper-case
    ''' letter, lower-case letter, decimal digit, dash punctuation or connector punctuation. For
    ''' example, "AB-12_x" passes, while "AB 12" fails at the space and shows a message. Letters
    ''' outside the Latin alphabet also pass. Text with no characters returns True because the loop
    ''' never runs.
    ''' </summary>
    Public Shared Function IsValidScanText(ByVal strScanText As String) As Boolean
        Try
            Dim strText As String = strScanText
            For Each c As Char In strText
                Dim cat = Char.GetUnicodeCategory(c)

                If cat = UnicodeCategory.UppercaseLetter OrElse cat = UnicodeCategory.LowercaseLetter OrElse cat = UnicodeCategory.DashPunctuation OrElse cat = UnicodeCategory.ConnectorPunctuation OrElse cat = UnicodeCategory.DecimalDigitNumber Then

                Else
                    MsgBox("Incorrect value entered in 'Scan Item'", MsgBoxStyle.Information, "calritro connect")
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function

#End Region
#Region "Other validation"

    ''' <summary>
    ''' Returns True when every component of the connection whose product class is tangible has a
    ''' DespatchDetailID. Intangible components are ignored, and a connection with no components
    ''' returns True. It returns False at the first tangible component with no despatch detail, and
    ''' also after an exception.
    ''' </summary>
    Public Shared Function IsConnectionFullyAllocated(ByVal ConnectionID As Integer, ByRef dtConnectionComponent As DataTable, ByRef dtProduct As DataTable, ByRef dtProductClass As DataTable) As Boolean
        Try
            Dim dr3() As DataRow = FindConnectionComponent(ConnectionID, dtConnectionComponent, -1)
            For Each dr4 As DataRow In dr3
                Dim drProduct As DataRow = dtProduct.Rows.Find(dr4("ProductID"))
                Dim drProductClass() As DataRow = FindProductClass(drProduct("ProductClassID"), dtProductClass)
                If Not CBool(drProductClass(0)("bIntangible")) Then
                    ' A DBNull DespatchDetailID turns into empty text, so it counts as not yet
                    ' despatched.
                    If dr4("DespatchDetailID").ToString.Length > 0 Then
                    Else
                        Return False
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Returns True when every component's product class is intangible, including when there are no
    ''' components. It returns False at the first tangible component, and also after an exception.
    ''' </summary>
    Public Shared Function IsConnectionStandalone(ByVal ConnectionID As Integer, ByRef dtConnectionComponent As DataTable, ByRef dtProduct As DataTable, ByRef dtProductClass As DataTable) As Boolean
        Try
            Dim dr3() As DataRow = FindConnectionComponent(ConnectionID, dtConnectionComponent, -1)
            For Each dr4 As DataRow In dr3
                Dim drProduct As DataRow = dtProduct.Rows.Find(dr4("ProductID"))
                Dim drProductClass() As DataRow = FindProductClass(drProduct("ProductClassID"), dtProductClass)
                If Not CBool(drProductClass(0)("bIntangible")) Then
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
#End Region
#End Region

End Class
