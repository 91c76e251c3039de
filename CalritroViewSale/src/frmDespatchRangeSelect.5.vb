' Matches one scanned or selected trackable item against the despatch lines of a sale, all held in
' in-memory DataTables that the caller passes by reference and that are changed in place.
' DespatchItemTrackable picks a despatch line with room left and syncs the item's row into
' mdtTrackableItemDespatch. For a connectable line it places the item in a free connection
' component, then raises the despatch and sale order detail counts and adds or imports a sale
' order item row. The Find helpers build DataTable.Select filter strings from whichever keys are
' set and return the matching rows. Every message path sets mIsExitSelectAll, and
' IsConnectAfterDispatch stays set on the form after each call.
Imports Calritro.View.Common

Partial Public Class frmDespatchRangeSelect
    Inherits frmBase
    Implements Calritro.View.SaleView.IDespatchRangeSelectView



#Region "Variables"

#End Region

#Region "Find Functions"


#Region "DespatchItemTrackable"
    ''' <summary>
    ''' Returns True only after the item is counted against a despatch line and a sale order item
    ''' row is written. It returns False when a line was found but nothing was allocated. When the
    ''' product has no despatch line, or the line is already full, it shows a message, sets
    ''' mIsExitSelectAll and ends without a Return, so the result is the Boolean default, False. It
    ''' also returns False silently when the line's sale order detail is not found.
    ''' </summary>
    Public Function DespatchItemTrackable(ByVal DespatchID As Integer, ByVal SaleID As Integer, ByVal ProductID As Integer, _
                                     ByVal DespatchDetailID As Integer, _
                                      ByVal TrackableItemID As Integer, ByRef dtDespatchDetail As DataTable, ByRef dtSaleOrderDetail As DataTable, _
                                      ByRef dtSaleOrderItem As DataTable, ByRef dtConnectionComponent As DataTable, _
                                      ByRef dtTrackableItemDespatch As DataTable, ByRef dtConnection As DataTable, _
                                      ByRef dtProduct As DataTable, ByRef dtProductClass As DataTable, _
                                      Optional ByVal dtSaleOrderItemCopy As DataTable = Nothing, Optional ByVal SaleOrderType As Integer = 0, _
                                      Optional ByRef dtTrackableItem As DataTable = Nothing, _
                                      Optional ByVal bConnAfterDispatch As Boolean = True, Optional ByVal bVarifyUser As Boolean = True, _
                                      Optional ByRef dtTrackableItemSearched As DataTable = Nothing, _
                                      Optional ByVal drsFoundTI As DataRow = Nothing) As Boolean

        Dim drNew As DataRow
        Dim drsDespatchDetail As DataRow()
        Dim drsSaleOrderDetail As DataRow()
        Dim drsSaleOrderDetailDespatched As DataRow()
        Dim drsConnectionComponent As DataRow()
        Dim drsConnection As DataRow()
        Dim drProduct As DataRow
        Dim drsProductClass As DataRow()
        Dim drsTrackableItemDespatch As DataRow()
        Dim bAllocated As Boolean
        Dim bConnectionFullyAllocated As Boolean
        Dim bSupplierInValid As Boolean
        Dim bDespatched As Boolean

        Try


            ' bConnectionFullyAllocated starts True and bAllocated starts False, so a line that
            ' never reaches allocation keeps bAllocated False and ends in the status-reset path.
            bAllocated = False
            bConnectionFullyAllocated = True
            bSupplierInValid = False
            bDespatched = False
            IsConnectAfterDispatch = bConnAfterDispatch
            ' A DespatchDetailID of 0 means no particular line was chosen, so
            ' FindDespatchDetailMostNeeded picks one for the product; otherwise the exact product
            ' and line pair is filtered.
            If DespatchDetailID = 0 Then
                drsDespatchDetail = FindDespatchDetailMostNeeded(ProductID, True, dtDespatchDetail)
            Else

                drsDespatchDetail = FindDespatchDetail(ProductID, DespatchDetailID, dtDespatchDetail)
            End If


            'Find the product of the trackable item in sales
            If drsDespatchDetail.Length > 0 Then

                ' The ByVal argument is overwritten with the chosen line's ID, so the connection
                ' component and the new sale order item carry the line actually used.
                DespatchDetailID = drsDespatchDetail(0)("DespatchDetailID")

                ' A null PreDespatchedQty counts as 0 in the capacity check below.
                Dim intPreDespatch As Integer
                If IsDBNull(drsDespatchDetail(0)("PreDespatchedQty")) Then
                    intPreDespatch = 0
                Else
                    intPreDespatch = drsDespatchDetail(0)("PreDespatchedQty")
                End If

                ' Room check: despatched plus disregarded must stay below the available quantity
                ' (null read as 0) plus the pre-despatched quantity. Example: QtyDespatched 2,
                ' QtyDesregarded 1, AvailableQtyForDisregard 4, PreDespatchedQty 0 gives 3 < 4, so
                ' one more item may go. At 4 < 4 the line counts as full and
                ' strDespatchFullForItem is shown. CInt means QtyDespatched and QtyDesregarded
                ' must not be null here.
                If (CInt(drsDespatchDetail(0)("QtyDespatched")) + _
                    CInt(drsDespatchDetail(0)("QtyDesregarded"))) < _
                CType(IIf(IsDBNull(drsDespatchDetail(0)("AvailableQtyForDisregard")), 0, drsDespatchDetail(0)("AvailableQtyForDisregard")), Integer) + intPreDespatch Then

                    ' The sale order detail is matched on both product and the line's
                    ' SaleOrderDetailID; if none is found the function falls through and returns
                    ' False with no message.
                    drsSaleOrderDetail = FindSaleDetail(ProductID, drsDespatchDetail(0)("SaleOrderDetailID"), dtSaleOrderDetail)


                    If drsSaleOrderDetail.Length > 0 Then

                        ' The passed item row is set to status 3 in place before any allocation is
                        ' attempted; the final reset below sets it back to 1 if nothing is
                        ' allocated.
                        If Not drsFoundTI Is Nothing Then
                            drsFoundTI("ItemStatusID") = 3
                            ' bWithLargeStock is read from the first company row, and a null value
                            ' is treated as False.
                            Dim bDeductItemImmediately As Boolean = IIf(IsDBNull(Common.cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")), False, Common.cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock"))

                            If bDeductItemImmediately Then
                                Try
                                    ' ImportRow adds a copy to mdtTrackableItemDespatch; if the
                                    ' import throws, the existing row for the same TrackableItemID
                                    ' is looked up instead and set to status 3.
                                    mdtTrackableItemDespatch.ImportRow(drsFoundTI)
                                Catch ex As Exception

                                    Dim drsTrackableItemDeapatched() As DataRow = FindTrackableItemDespatch(drsFoundTI("TrackableItemID"), mdtTrackableItemDespatch, True)
                                    If Not drsTrackableItemDeapatched Is Nothing AndAlso drsTrackableItemDeapatched.Length > 0 Then
                                        drsTrackableItemDeapatched(0)("ItemStatusID") = 3
                                    End If
                                End Try

                            Else
                                ' Without the large-stock flag the lookup comes first, with sold
                                ' items included so a status-3 row is also found, and the row is
                                ' imported only when no row exists for this ID.
                                Dim drsTrackableItemDeapatched() As DataRow = FindTrackableItemDespatch(drsFoundTI("TrackableItemID"), mdtTrackableItemDespatch, True)
                                If Not drsTrackableItemDeapatched Is Nothing AndAlso drsTrackableItemDeapatched.Length > 0 Then
                                    drsTrackableItemDeapatched(0)("ItemStatusID") = 3
                                Else
                                    mdtTrackableItemDespatch.ImportRow(drsFoundTI)
                                End If
                            End If
                        End If


                        ' Connectable lines need the item placed in a connection component before
                        ' they count; non-connectable lines are treated as allocated at once.
                        If drsDespatchDetail(0)("bIsConnectable") Then

                            'If Connection should not be created after despatch then find 
                            'only alloacte and despatch connection
                            If SaleOrderTypeID = cConfig.SaleOrderType.SimCardOnly Then
                                If IsConnectAfterDispatch Then
                                    drsConnection = FindConnection(dtConnection)
                                Else
                                    drsConnection = dtConnection.Select()
                                End If
                            Else
                                drsConnection = FindConnection(dtConnection)
                            End If

                            bDespatched = False

                            'chk for trackable item and if really the orderdetail has connection
                            If drsConnection.Length > 0 Then
                                ' Connections are tried in order, and the loop stops at the first
                                ' one that takes the item.
                                For Each dr As DataRow In drsConnection
                                    drsConnectionComponent = FindConnectionComponent(dr("ConnectionID"), dtConnectionComponent, ProductID)
                                    ' With connect-after-despatch off, the first component for
                                    ' this product must already name this exact item and have no
                                    ' DespatchDetailID; only then is it stamped with the line.
                                    If IsConnectAfterDispatch = False Then
                                        If drsConnectionComponent.Length > 0 Then
                                            'Find whether the trackable item is having its productId in connectioncomponent
                                            Dim iTrackableItemiNDB As Integer = CType(IIf(IsDBNull(drsConnectionComponent(0)("TrackableItemID")), 0, drsConnectionComponent(0)("TrackableItemID")), Integer)
                                            Dim iItemStatusID As Integer
                                            Dim drsTrackableItem() As DataRow = dtTrackableItemDespatch.Select("TrackableItemID=" & TrackableItemID)
                                            If drsTrackableItem.Length > 0 Then
                                                iItemStatusID = drsTrackableItem(0)("ItemStatusID")
                                            End If

                                            If IsDBNull(drsConnectionComponent(0)("DespatchDetailID")) AndAlso iTrackableItemiNDB = TrackableItemID Then
                                                Dim drProduct1 As DataRow = dtProduct.Rows.Find(ProductID)
                                                Dim drsProductClass1() As DataRow = FindProductClass(drProduct1("ProductClassID"), dtProductClass)

                                                ' The supplier check uses the connection definition,
                                                ' the product type from the product's class, and the
                                                ' found item's supplier. A failure sets
                                                ' bSupplierInValid and moves on to the next
                                                ' connection.
                                                If IsProductSupplierValid(dr("ConnectionDefinitionID"), drsProductClass1(0)("ProductTypeID"), drsFoundTI("SupplierID")) = False Then
                                                    bSupplierInValid = True
                                                    bDespatched = False
                                                Else
                                                    drsConnectionComponent(0)("TrackableItemID") = TrackableItemID
                                                    drsConnectionComponent(0)("DespatchDetailID") = DespatchDetailID

                                                    bAllocated = True
                                                    bDespatched = False
                                                    ' After each allocation the whole connection is
                                                    ' checked. Only a fully allocated connection is
                                                    ' merged, with connect-after-despatch passed through
                                                    ' and the last argument False.
                                                    bConnectionFullyAllocated = IsConnectionFullyAllocated(drsConnectionComponent(0)("ConnectionID"), dtConnectionComponent, dtProduct, dtProductClass)
                                                    If bConnectionFullyAllocated Then
                                                        MergeIntangibleConnected_Despatched(dr("ConnectionID"), DespatchID, SaleID, dtConnection, dtConnectionComponent, dtProduct, dtProductClass, dtDespatchDetail, dtSaleOrderDetail, dtTrackableItemDespatch, IsConnectAfterDispatch, False)
                                                    End If
                                                    Exit For
                                                End If
                                            Else
                                                ' The component holds a different item, so this one
                                                ' belongs elsewhere. The flag drives the message
                                                ' below unless a later connection still allocates
                                                ' the item.
                                                If iTrackableItemiNDB <> 0 Then
                                                    'Third Party despatch - trackbale item is alredy allocated
                                                    bDespatched = True
                                                End If
                                            End If
                                        End If
                                    End If
                                    ' This second pass runs for every connection, whatever the
                                    ' connect-after-despatch setting. It fills a component whose
                                    ' TrackableItemID is empty (DBNull gives an empty string);
                                    ' when SaleOrderType is 3 it also overwrites a component that
                                    ' is already filled.
                                    If drsConnectionComponent.Length > 0 Then
                                        'If Not Trackable Item was scanned then need to search for the next free trackable item in connection component
                                        If drsConnectionComponent(0)("TrackableItemID").ToString.Length > 0 And SaleOrderType <> 3 Then
                                        Else


                                            Dim drProduct1 As DataRow = dtProduct.Rows.Find(ProductID)
                                            Dim drsProductClass1() As DataRow = FindProductClass(drProduct1("ProductClassID"), dtProductClass)

                                            If IsProductSupplierValid(dr("ConnectionDefinitionID"), CType(drsProductClass1(0)("ProductTypeID"), Integer), _
                                            CType(drsFoundTI("SupplierID"), Integer)) = False Then
                                                bSupplierInValid = True
                                                bDespatched = False
                                            Else
                                                ' The item must not already sit in another
                                                ' connection's component. Example: item 55 is in
                                                ' connection 7 and connection 9 is being tried, so
                                                ' "TrackableItemID=55 and ConnectionID<>9" finds
                                                ' that row and connection 9 is skipped without
                                                ' setting any flag.
                                                Dim drsNewConnectionComponent() As DataRow = dtConnectionComponent.Select("TrackableItemID=" & TrackableItemID & " and ConnectionID<>" & CInt(dr("ConnectionID")))
                                                If drsNewConnectionComponent.Length <= 0 Then
                                                    drsConnectionComponent(0)("TrackableItemID") = TrackableItemID
                                                    drsConnectionComponent(0)("DespatchDetailID") = DespatchDetailID
                                                    bAllocated = True
                                                    bDespatched = False
                                                    bConnectionFullyAllocated = IsConnectionFullyAllocated(drsConnectionComponent(0)("ConnectionID"), dtConnectionComponent, dtProduct, dtProductClass)
                                                    If bConnectionFullyAllocated Then
                                                        MergeIntangibleConnected_Despatched(dr("ConnectionID"), DespatchID, SaleID, dtConnection, dtConnectionComponent, dtProduct, dtProductClass, dtDespatchDetail, dtSaleOrderDetail, dtTrackableItemDespatch, IsConnectAfterDispatch, False)
                                                    End If
                                                    Exit For
                                                End If
                                            End If

                                        End If
                                    End If
                                Next
                            End If
                            ' These messages appear only when no connection took the item; an
                            ' allocation on a later connection suppresses them.
                            If bSupplierInValid And Not bAllocated Then
                                MsgBox(strSupplierRestriction, MsgBoxStyle.Information, "calritro connect")
                                mIsExitSelectAll = True
                            End If
                            If bDespatched And Not bAllocated Then
                                MsgBox(mCommon.TranslateText("Item scanned/selected cannot be despatched with this sale. Please scan/select the item associated with the connection.", ""), MsgBoxStyle.Information, "calritro connect")
                                mIsExitSelectAll = True
                            End If
                        Else
                            bAllocated = True
                        End If
                        If bAllocated Then
                            ' Each despatched item moves one unit, e.g. QtyDespatched 2 becomes 3
                            ' while QtyOutstandingLine and QtyOutstanding each drop by 1.
                            drsDespatchDetail(0)("QtyDespatched") += 1
                            drsDespatchDetail(0)("QtyOutstandingLine") -= 1
                            drsDespatchDetail(0)("QtyOutstanding") -= 1
                            ' The sale detail is fetched again by the line's own ProductID and
                            ' SaleOrderDetailID so the quantity changes below land on the line's
                            ' detail.
                            drsSaleOrderDetailDespatched = FindSaleDetail(drsDespatchDetail(0)("ProductID"), drsDespatchDetail(0)("SaleOrderDetailID"), dtSaleOrderDetail)

                            ' Both intangible branches only raise DispatchedQty; tangible lines
                            ' also release one allocated unit and may reduce the pick list
                            ' quantity.
                            If drsDespatchDetail(0)("bIntangible") AndAlso CBool(drsDespatchDetail(0)("bIsConnectable")) = False Then
                                If drsDespatchDetail(0)("QtyDespatched") > 0 Then

                                    drsSaleOrderDetailDespatched(0)("DispatchedQty") += 1
                                End If

                            ElseIf drsDespatchDetail(0)("bIntangible") AndAlso drsDespatchDetail(0)("bIsConnectable") Then
                                If drsDespatchDetail(0)("QtyDespatched") > 0 Then
                                    drsSaleOrderDetailDespatched(0)("DispatchedQty") += 1
                                End If
                            Else
                                If drsDespatchDetail(0)("QtyDespatched") > 0 Then
                                    drsSaleOrderDetailDespatched(0)("AllocatedQty") -= 1

                                    Dim bDispatchTrack As Boolean
                                    ' The dispatch-tracking flag comes from the system setting row
                                    ' with SystemSettingID 30; a missing table, a missing row or a
                                    ' null value all give True.
                                    If Not Common.cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing Then

                                        If Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=30").Length > 0 Then
                                            bDispatchTrack = IIf(IsDBNull(Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=30")(0)("Value")), True, Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=30")(0)("Value"))
                                        Else
                                            bDispatchTrack = True
                                        End If
                                    Else
                                        bDispatchTrack = True
                                    End If

                                    ' With the flag True, PickListQty is reduced even from 0 (0
                                    ' becomes -1); with it False, it is reduced only when at least
                                    ' 1, so 0 stays 0.
                                    If bDispatchTrack Or drsSaleOrderDetailDespatched(0)("PickListQty") >= 1 Then
                                        drsSaleOrderDetailDespatched(0)("PickListQty") -= 1
                                    End If

                                    drsSaleOrderDetailDespatched(0)("DispatchedQty") += 1

                                End If

                            End If

                            ' For SaleOrderType 3, dtSaleOrderItemCopy must be passed and must
                            ' hold a row for this detail and item, because element (0) is taken
                            ' without a length check. That row is updated and imported rather than
                            ' a new one being built.
                            If SaleOrderType = 3 Then
                                Dim drsCopy As DataRow = dtSaleOrderItemCopy.Select("SaleOrderDetailID = " & drsSaleOrderDetail(0)("SaleOrderDetailID") & " and TrackableItemID  = " & TrackableItemID)(0)
                                drsCopy("ItemStatusID") = 3
                                drsCopy("DespatchDetailID") = drsDespatchDetail(0)("DespatchDetailID")
                                dtSaleOrderItem.ImportRow(drsCopy)

                            Else
                                ' The new item row copies prices from the sale detail, with Tax
                                ' from TotalTax and Discount from DiscountAmount, and records the
                                ' logged-in employee.
                                drNew = dtSaleOrderItem.NewRow
                                drNew("SaleOrderDetailID") = drsSaleOrderDetail(0)("SaleOrderDetailID")
                                drNew("DespatchDetailID") = drsDespatchDetail(0)("DespatchDetailID")
                                drNew("TrackableItemID") = TrackableItemID
                                drNew("ItemStatusID") = 3
                                drNew("CostPrice") = drsSaleOrderDetail(0)("CostPrice")
                                drNew("SellingPrice") = drsSaleOrderDetail(0)("SellingPrice")
                                drNew("Tax") = drsSaleOrderDetail(0)("TotalTax")
                                drNew("Discount") = drsSaleOrderDetail(0)("DiscountAmount")
                                drNew("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                If Not drsFoundTI Is Nothing Then
                                    drNew("Actualcost") = drsFoundTI("Actualcost")
                                End If
                                ' Return pairing: among copy rows whose ExchangeProductID is this
                                ' product, ordered by SaleOrderItemID, the first whose
                                ' TrackableItemID is not yet a ReturnTrackableItemID in
                                ' dtSaleOrderItem is linked. Example: copies for items 11 and 12,
                                ' with 11 already linked, gives 12.
                                If Not dtSaleOrderItemCopy Is Nothing Then
                                    Dim drsItemToReturn() As DataRow = dtSaleOrderItemCopy.Select("ExchangeProductID = " & ProductID, "SaleOrderItemID")
                                    For i As Integer = 0 To drsItemToReturn.Length - 1
                                        Dim drItemToReturn As DataRow = drsItemToReturn(i)
                                        Dim iReturnTrackableItem As Integer = CType(drItemToReturn("TrackableItemID"), Integer)
                                        Dim drsTemp() As DataRow = dtSaleOrderItem.Select("ReturnTrackableItemID =" & iReturnTrackableItem)
                                        If drsTemp.Length = 0 Then
                                            drNew("ReturnTrackableItemID") = iReturnTrackableItem
                                            Exit For
                                        End If
                                    Next
                                End If
                                dtSaleOrderItem.Rows.Add(drNew)
                            End If

                            Return True
                        End If
                        ' Reached when a connectable line found no component for the item. The
                        ' passed row and its copy in mdtTrackableItemDespatch go back to status 1.
                        drsFoundTI("ItemStatusID") = 1
                        ' Sold items are included in the lookup, because the copy was set to
                        ' status 3 above and would otherwise be filtered out.
                        Dim drsTIReset() As DataRow = FindTrackableItemDespatch(CInt(drsFoundTI("TrackableItemID")), mdtTrackableItemDespatch, True)
                        If Not drsTIReset Is Nothing AndAlso drsTIReset.Length > 0 Then
                            drsTIReset(0)("ItemStatusID") = 1
                        End If
                        Return False
                    End If
                Else

                    ' Reached when despatched plus disregarded already equals or exceeds the
                    ' line's capacity.
                    MsgBox(strDespatchFullForItem, MsgBoxStyle.Information, "calritro connect")
                    mIsExitSelectAll = True
                End If
            Else
                ' Reached when no despatch line matches the product, or the given line ID does not
                ' belong to it.
                MsgBox(strProductNotInDespatch, MsgBoxStyle.Information, "calritro connect")
                mIsExitSelectAll = True
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function


#End Region

#Region "FindSaleItem"
    ''' <summary>
    ''' Returns every sale order item for the ID, whatever its status; no rows gives an empty array.
    ''' </summary>
    Public Function FindSaleItem(ByVal TrackableItemID As Integer, ByRef dtSaleOrderItem As DataTable) As DataRow()
        Try
            Return dtSaleOrderItem.Select("TrackableItemID=" & TrackableItemID.ToString)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "FindSaleItem"
    ''' <summary>
    ''' Only status-3 rows are returned. When the table is Nothing or empty, the result is Nothing
    ''' rather than an empty array, so callers must check for Nothing.
    ''' </summary>
    Public Function FindSaleItemForPartiallyDespatch(ByVal TrackableItemID As Integer, ByRef dtSaleOrderItem As DataTable) As DataRow()
        Try
            Dim drs() As DataRow = Nothing
            If Not dtSaleOrderItem Is Nothing AndAlso dtSaleOrderItem.Rows.Count > 0 Then
                drs = dtSaleOrderItem.Select(" ItemStatusID = 3 and TrackableItemID=" & TrackableItemID.ToString)

            End If
            Return drs
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "FindSaleDetail"
    ''' <summary>
    ''' Only positive keys join the filter, e.g. ProductID 5 and detail 0 gives "ProductID=5"; with
    ''' neither key set the empty filter makes Select return every row.
    ''' </summary>
    Public Function FindSaleDetail(ByVal ProductID As Integer, ByVal SaleOrderDetailID As Integer, ByRef dtSaleOrderDetail As DataTable) As DataRow()
        Dim sFilter As String

        Try
            If ProductID > 0 And SaleOrderDetailID > 0 Then
                sFilter = "ProductID=" & ProductID.ToString & " AND SaleOrderDetailID=" & SaleOrderDetailID.ToString
            ElseIf ProductID > 0 Then
                sFilter = "ProductID=" & ProductID.ToString
            ElseIf SaleOrderDetailID > 0 Then
                sFilter = "SaleOrderDetailID=" & SaleOrderDetailID.ToString
            Else
                sFilter = ""
            End If
            Return dtSaleOrderDetail.Select(sFilter)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "FindDespatchDetail"
    ''' <summary>
    ''' Product and despatch keys are used when non-zero, so negative IDs still filter, while
    ''' SaleOrderDetailID is added with AND only when positive. With no key set the filter is empty
    ''' and all rows are returned.
    ''' </summary>
    Public Function FindDespatchDetail(ByVal ProductID As Integer, ByVal DespatchDetailID As Integer, ByRef dtDespatchDetail As DataTable, Optional ByVal SaleOrderDetailID As Integer = 0) As DataRow()
        Dim sFilter As String

        Try
            If ProductID <> 0 And DespatchDetailID <> 0 Then
                sFilter = "ProductID=" & ProductID.ToString & " AND DespatchDetailID=" & DespatchDetailID.ToString
            ElseIf ProductID <> 0 Then
                sFilter = "ProductID=" & ProductID.ToString
            ElseIf DespatchDetailID <> 0 Then
                sFilter = "DespatchDetailID=" & DespatchDetailID.ToString
            Else
                sFilter = ""
            End If
            If SaleOrderDetailID > 0 Then

                If sFilter.Length > 0 Then
                    sFilter = sFilter & " AND SaleOrderDetailID=" & SaleOrderDetailID.ToString
                Else
                    sFilter = "SaleOrderDetailID=" & SaleOrderDetailID.ToString
                End If


            End If
            Return dtDespatchDetail.Select(sFilter)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "FindTrackableItemDespatch"
    ''' <summary>
    ''' Builds an OR over every column whose name starts with Format. AND binds tighter than OR, so
    ''' each term carries its own status check, e.g. "Format1='A1' and ItemStatusID in (1,2) OR
    ''' Format2='A1' and ItemStatusID in (1,2)". A table with no Format column gives an empty filter
    ''' and every row.
    ''' </summary>
    Public Function FindTrackableItemDespatch(ByVal strTrackableNo As String, ByRef dtTrackableItemDespatch As DataTable, Optional ByVal bIncludeSoldItems As Boolean = False) As DataRow()
        Dim strFilter As String
        Dim strColName As String
        Dim dc As DataColumn

        Try
            strFilter = ""
            ' Doubling apostrophes keeps a scanned number that contains a quote inside the string
            ' literal of the filter.
            strTrackableNo = Replace(strTrackableNo, "'", "''")
            For Each dc In dtTrackableItemDespatch.Columns
                strColName = dc.ColumnName
                ' Check only for the Format Coloumns
                If strColName.StartsWith("Format") Then
                    If strFilter.Length = 0 Then
                        If bIncludeSoldItems Then
                            strFilter = strColName & "='" & strTrackableNo & "'"
                        Else
                            strFilter = strColName & "='" & strTrackableNo & "' and ItemStatusID in (1,2)"
                        End If
                    Else
                        If bIncludeSoldItems Then
                            strFilter = strFilter & " OR " & strColName & "='" & strTrackableNo & "'"
                        Else
                            strFilter = strFilter & " OR " & strColName & "='" & strTrackableNo & "' and ItemStatusID in (1,2)"
                        End If
                    End If
                End If
            Next
            Return dtTrackableItemDespatch.Select(strFilter)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' By ID, rows outside statuses 1 and 2 are hidden unless bIncludeSoldItems is True, which is
    ''' how DespatchItemTrackable finds rows it has already set to status 3.
    ''' </summary>
    Public Function FindTrackableItemDespatch(ByVal iTrackableItemID As Integer, ByRef dtTrackableItemDespatch As DataTable, Optional ByVal bIncludeSoldItems As Boolean = False) As DataRow()
        Try
            If bIncludeSoldItems Then
                Return dtTrackableItemDespatch.Select("TrackableItemID=" & iTrackableItemID.ToString)
            Else
                Return dtTrackableItemDespatch.Select("ItemStatusID in (1,2) and " & _
                "TrackableItemID=" & iTrackableItemID.ToString)
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "FindConnection"
    ''' <summary>
    ''' Only positive keys join the filter, and results are always sorted by ConnectionID; with both
    ''' keys 0 every connection is returned in that order.
    ''' </summary>
    Public Function FindConnection(ByRef dtConnection As DataTable, Optional ByVal ConnectionID As Integer = 0, Optional ByVal ConnectionStatusID As Integer = 0) As DataRow()
        Dim sFilter As String

        Try
            sFilter = ""
            If ConnectionID > 0 And ConnectionStatusID > 0 Then
                sFilter = "ConnectionID=" & ConnectionID.ToString & " AND ConnectionStatusID=" & ConnectionStatusID.ToString
            ElseIf ConnectionID > 0 Then
                sFilter = "ConnectionID=" & ConnectionID.ToString
            ElseIf ConnectionStatusID > 0 Then
                sFilter = "ConnectionStatusID=" & ConnectionStatusID.ToString
            Else
                sFilter = ""
            End If

            Return dtConnection.Select(sFilter, "ConnectionID")
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region


#End Region

End Class
