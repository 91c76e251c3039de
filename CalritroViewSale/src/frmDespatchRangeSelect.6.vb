' Provides the despatch-range form's row lookups and stock bookkeeping over DataTables passed in
' by the caller or held in dsCache and SystemSettings. The Find helpers here build
' DataTable.Select filter strings and return arrays of matching rows, and the larger methods reuse
' them. MergeIntangibleConnected_Despatched walks one connection's components. It counts
' intangible lines as despatched against despatch detail and sale detail rows, and for SIM-only
' orders it copies a pay-as-you-go format value into the connection's phone number.
' UpdateInventory takes a quantity for a tangible product, books it against a site-level reserved
' row, and spreads it over per-location stock rows and, optionally, container rows, mirroring each
' change into the matching "new" tables and audit rows. All changes are made to the passed rows in
' place, and every method rethrows any exception to its caller.
Imports Calritro.View.Common.Common
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common
Imports Calritro.View.Sale.Common.clsTrans
Imports Calritro.View.Sale.Common
Imports Calritro.View.SaleView

Partial Public Class frmDespatchRangeSelect
    Inherits frmBase
    Implements IDespatchRangeSelectView
    ''' <summary>
    ''' Returns a connection's component rows, sorted by ConnectionComponentID so callers see them
    ''' in a stable order. A ProductID of zero or below means no product filter.
    ''' </summary>
    Public Function FindConnectionComponent(ByVal ConnectionID As Integer, ByRef dtConnectionComponent As DataTable, Optional ByVal ProductID As Integer = -1) As DataRow() Implements IDespatchRangeSelectView.FindConnectionComponent
        Try
            ' Worked example: ConnectionID 7 with ProductID 12 gives "ConnectionID=7 AND
            ' ProductID=12". With the default -1 it gives "ConnectionID=7 " and its trailing
            ' space.
            Return dtConnectionComponent.Select("ConnectionID=" + ConnectionID.ToString + IIf(ProductID > 0, " AND ProductID=" + ProductID.ToString, " "), "ConnectionComponentID")

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns every row whose ProductClassID matches. Callers read only element 0, so the class
    ''' must exist in the table they pass.
    ''' </summary>
    Public Function FindProductClass(ByVal ProductClassID As Integer, ByRef dtProductClass As DataTable) As DataRow() Implements IDespatchRangeSelectView.FindProductClass
        Try
            Return dtProductClass.Select("ProductClassID=" + ProductClassID.ToString)

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Decides whether a supplier may provide a product type within a connection definition, using
    ''' the cached tblConnectionDefinitionComponent table.
    ''' </summary>
    Public Function IsProductSupplierValid(ByVal ConnectionDefinitionID As Integer, ByVal ProductTypeID As Integer, ByVal SupplierID As Integer) As Boolean Implements IDespatchRangeSelectView.IsProductSupplierValid
        Dim drConnectionDefinitionComponent() As DataRow
        Dim dtConnectionDefinitionComponent As DataTable
        Try
            dtConnectionDefinitionComponent = dsCache.Tables("tblConnectionDefinitionComponent")
            ' Both IDs are integers turned into text, so the filter string holds only digits and
            ' the keywords.
            drConnectionDefinitionComponent = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" + ConnectionDefinitionID.ToString + " AND ProductTypeID=" + ProductTypeID.ToString)

            ' If no definition component exists for this product type, no supplier is valid.
            If drConnectionDefinitionComponent.Length = 0 Then
                Return False
            End If

            ' Only the first matching row is checked. A null SupplierID on that row accepts any
            ' supplier, for example SupplierID 5 or 9. A set SupplierID of 5 accepts only 5.
            If IsDBNull(drConnectionDefinitionComponent(0).Item("SupplierID")) Then
                Return True
            ElseIf drConnectionDefinitionComponent(0).Item("SupplierID") = SupplierID Then
                Return True
            End If

            Return False
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' A connection counts as fully allocated when each of its tangible components has a despatch
    ''' detail. Intangible components are ignored, and a connection with no components returns True.
    ''' </summary>
    Public Function IsConnectionFullyAllocated(ByVal ConnectionID As Integer, ByRef dtConnectionComponent As DataTable, ByRef dtProduct As DataTable, ByRef dtProductClass As DataTable) As Boolean Implements IDespatchRangeSelectView.IsConnectionFullyAllocated
        Dim drConnectionComponent() As DataRow
        Dim drProductClass() As DataRow
        Dim drProduct As DataRow
        Dim drCurConnectionComponent As DataRow
        Try

            drConnectionComponent = FindConnectionComponent(ConnectionID, dtConnectionComponent)

            For Each drCurConnectionComponent In drConnectionComponent
                ' Rows.Find searches dtProduct's primary key, so each component's ProductID must
                ' be in that table for the class lookup below to work.
                drProduct = dtProduct.Rows.Find(drCurConnectionComponent.Item("ProductID"))
                drProductClass = FindProductClass(drProduct.Item("ProductClassID"), dtProductClass)

                ' Only tangible products must carry a despatch link.
                If Not CBool(drProductClass(0).Item("bIntangible")) Then
                    ' A null DespatchDetailID gives an empty string here. Any stored value,
                    ' including a negative temporary ID, counts as allocated.
                    If drCurConnectionComponent.Item("DespatchDetailID").ToString.Length > 0 Then

                    Else
                        Return False
                    End If
                End If
            Next
            ' Reached only when no tangible component lacked a DespatchDetailID.
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Books the intangible components of one connection as despatched and always returns True.
    ''' bConnectAfterDispatch and bAddNonDespatchedConn narrow which components and connections are
    ''' touched. For SIM-only orders, tangible components can fill in the connection's phone number.
    ''' </summary>
    Public Function MergeIntangibleConnected_Despatched(ByVal ConnectionID As Integer, ByVal DespatchID As Integer, ByVal SaleID As Integer, ByRef dtConnection As DataTable, ByRef dtConnectionComponent As DataTable, ByRef dtProduct As DataTable, ByRef dtProductClass As DataTable, ByRef dtDespatchDetail As DataTable, ByRef dtSaleOrderDetail As DataTable, ByRef dtTrackableItemDespatch As DataTable, Optional ByVal bConnectAfterDispatch As Boolean = True, Optional ByVal bAddNonDespatchedConn As Boolean = False) As Boolean Implements IDespatchRangeSelectView.MergeIntangibleConnected_Despatched
        Dim drNewDespatchDetail As DataRow
        Dim drConnection() As DataRow
        Dim drConnectionComponent() As DataRow
        Dim drCurConnectionComponent As DataRow
        Dim drDespatchDetail() As DataRow
        Dim drProduct As DataRow
        Dim drProductClass() As DataRow
        Dim drSaleDetail() As DataRow
        Dim drCurSaleDetail() As DataRow
        Dim strSerialNo As String = ""
        Dim dsFromWeb As DataSet
        Dim bTrackableItemFormatDefault As Boolean
        Dim drTrackableItemDespatch() As DataRow
        Dim dcCurColumn As DataColumn

        Try
            ' System setting 30 picks which sale detail quantity becomes QtyPicked on newly
            ' created despatch detail rows. A missing table or a missing row means the default of
            ' True.
            If Not SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=30").Length > 0 Then
                ' A null Value also means True. Otherwise the stored value is converted to Boolean
                ' when it is assigned.
                bTrackableItemFormatDefault = IIf(IsDBNull(SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=30")(0).Item("Value")), True, SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=30")(0).Item("Value"))
            Else
                bTrackableItemFormatDefault = True
            End If
            ' If FindConnection returns nothing for this ID, no rows are changed and the method
            ' still returns True.
            drConnection = FindConnection(dtConnection, ConnectionID, 0)

            If drConnection.Length > 0 Then
                drConnectionComponent = FindConnectionComponent(drConnection(0).Item("ConnectionID"), dtConnectionComponent)
                For Each drCurConnectionComponent In drConnectionComponent
                    drProduct = dtProduct.Rows.Find(drCurConnectionComponent.Item("ProductID"))
                    drProductClass = FindProductClass(drProduct.Item("ProductClassID"), dtProductClass)

                    ' Intangible components are counted straight into despatch quantities.
                    ' Tangible ones take the SIM-only branch further down.
                    If drProductClass(0).Item("bIntangible") Then
                        ' The search asks for the despatch detail of this product on the
                        ' component's own sale order line.
                        drDespatchDetail = FindDespatchDetail(drProduct.Item("ProductID"), 0, dtDespatchDetail, drCurConnectionComponent.Item("SaleOrderDetailID"))
                        ' With bConnectAfterDispatch False, only components whose DespatchDetailID
                        ' is null or not above zero go on. A component already linked to a saved
                        ' despatch detail is then skipped entirely.
                        If bConnectAfterDispatch OrElse Not (IIf(IsDBNull(drCurConnectionComponent.Item("DespatchDetailID")), 0, drCurConnectionComponent.Item("DespatchDetailID")) > 0) Then

                            ' With bAddNonDespatchedConn True, despatch quantities change only
                            ' while the connection itself has a null or zero DespatchID. The sale
                            ' detail update below runs either way.
                            If Not bAddNonDespatchedConn OrElse (bAddNonDespatchedConn AndAlso IIf(IsDBNull(drConnection(0).Item("DespatchID")), 0, drConnection(0).Item("DespatchID")) = 0) Then


                                ' When a despatch detail line already exists, one more unit goes
                                ' onto it and both outstanding counts drop by one. The component
                                ' is then linked to that line.
                                If drDespatchDetail.Length > 0 Then
                                    drDespatchDetail(0).Item("QtyDespatched") += 1
                                    drDespatchDetail(0).Item("QtyOutstandingLine") -= 1
                                    drDespatchDetail(0).Item("QtyOutstanding") -= 1
                                    drCurConnectionComponent.Item("DespatchDetailID") = drDespatchDetail(0).Item("DespatchDetailID")
                                Else

                                    ' The code reads element 0 without a length check, so this
                                    ' branch expects the sale order line to be present in
                                    ' dtSaleOrderDetail.
                                    drSaleDetail = FindSaleDetail(drProduct.Item("ProductID"), drCurConnectionComponent.Item("SaleOrderDetailID"), dtSaleOrderDetail)
                                    ' A new despatch line is created only while the ordered
                                    ' quantity, null taken as 0, differs from the dispatched
                                    ' quantity.
                                    If IIf(IsDBNull(drSaleDetail(0).Item("Quantity")), 0, drSaleDetail(0).Item("Quantity")) <> IIf(IsDBNull(drSaleDetail(0).Item("DispatchedQty")), 0, drSaleDetail(0).Item("DispatchedQty")) Then
                                        drNewDespatchDetail = dtDespatchDetail.NewRow
                                        If DespatchID > 0 Then
                                            drNewDespatchDetail.Item("DespatchID") = DespatchID
                                        End If
                                        ' New rows take the current TempDespatchDetailID as both
                                        ' their temporary and real ID, and the counter then drops
                                        ' by one. If it stands at n, two new rows get n and n-1,
                                        ' so their IDs never collide.
                                        drNewDespatchDetail.Item("TempDespatchDetailID") = TempDespatchDetailID
                                        drNewDespatchDetail.Item("DespatchDetailID") = TempDespatchDetailID
                                        TempDespatchDetailID -= 1
                                        drNewDespatchDetail.Item("SaleOrderDetailID") = drSaleDetail(0).Item("SaleOrderDetailID")
                                        drNewDespatchDetail.Item("ProductID") = drSaleDetail(0).Item("ProductID")
                                        drNewDespatchDetail.Item("QtyDespatched") = 1
                                        drNewDespatchDetail.Item("QtyDesregarded") = 0
                                        drNewDespatchDetail.Item("CreatedEmployeeID") = LogedInEmployeeID
                                        drNewDespatchDetail.Item("IsError") = 0
                                        drNewDespatchDetail.Item("ProductCode") = drSaleDetail(0).Item("ProductCode")
                                        drNewDespatchDetail.Item("ProductName") = drSaleDetail(0).Item("ProductName")
                                        drNewDespatchDetail.Item("ProductCategoryName") = drSaleDetail(0).Item("ProductCategoryName")
                                        drNewDespatchDetail.Item("ManufacturerName") = drSaleDetail(0).Item("ManufacturerName")
                                        drNewDespatchDetail.Item("QtyOrdered") = drSaleDetail(0).Item("Quantity")
                                        drNewDespatchDetail.Item("QtyOnBackOrder") = drSaleDetail(0).Item("BackOrderQty")
                                        ' This choice follows system setting 30, read at the top
                                        ' of the method.
                                        If bTrackableItemFormatDefault Then
                                            drNewDespatchDetail.Item("QtyPicked") = drSaleDetail(0).Item("PickListQty")
                                        Else
                                            drNewDespatchDetail.Item("QtyPicked") = drSaleDetail(0).Item("AllocatedQty")
                                        End If
                                        ' Worked example: Quantity 5, DispatchedQty 2, CanceledQty
                                        ' 1, QtyDespatched 1 and QtyDesregarded 0 give 5-2-1-1-0 =
                                        ' 1. DispatchedQty is read here before the increment
                                        ' below.
                                        drNewDespatchDetail.Item("QtyOutstanding") = drSaleDetail(0).Item("Quantity") - IIf(IsDBNull(drSaleDetail(0).Item("DispatchedQty")), 0, drSaleDetail(0).Item("DispatchedQty")) - IIf(IsDBNull(drSaleDetail(0).Item("CanceledQty")), 0, drSaleDetail(0).Item("CanceledQty")) - drNewDespatchDetail.Item("QtyDespatched") - drNewDespatchDetail.Item("QtyDesregarded")
                                        drNewDespatchDetail.Item("bIntangible") = 1
                                        drNewDespatchDetail.Item("bIsConnectable") = drSaleDetail(0).Item("bIsConnectable")
                                        drNewDespatchDetail.Item("QtyOutstandingLine") = drNewDespatchDetail.Item("QtyOutstanding")
                                        dtDespatchDetail.Rows.Add(drNewDespatchDetail)
                                        drCurConnectionComponent.Item("DespatchDetailID") = drNewDespatchDetail.Item("TempDespatchDetailID")
                                    End If
                                End If
                            End If
                            ' Runs for every component that passed the bConnectAfterDispatch test,
                            ' whether or not a despatch line was touched above.
                            drCurSaleDetail = FindSaleDetail(drProduct.Item("ProductID"), drCurConnectionComponent.Item("SaleOrderDetailID"), dtSaleOrderDetail)
                            If drCurSaleDetail.Length > 0 Then
                                ' The increment applies only while DispatchedQty, null taken as 0,
                                ' differs from Quantity. With Quantity 3 and DispatchedQty 2 it
                                ' becomes 3, and a later call leaves it at 3.
                                If IIf(IsDBNull(drCurSaleDetail(0).Item("Quantity")), 0, drCurSaleDetail(0).Item("Quantity")) <> IIf(IsDBNull(drCurSaleDetail(0).Item("DispatchedQty")), 0, drCurSaleDetail(0).Item("DispatchedQty")) Then
                                    drCurSaleDetail(0).Item("DispatchedQty") = IIf(IsDBNull(drCurSaleDetail(0).Item("DispatchedQty")), 0, drCurSaleDetail(0).Item("DispatchedQty")) + 1
                                End If
                            End If
                        End If
                    Else
                        ' For tangible components, only SIM-card-only orders on connections with
                        ' no number to port in get a phone number from the SIM.
                        If SaleOrderTypeID = cConfig.SaleOrderType.SimCardOnly Then
                            If drConnection(0).Item("ExistingPhoneNumberForPort").ToString.Trim.Length = 0 Then
                                ' The local despatch table is searched first. The web service is
                                ' called only when the item is not found there.
                                drTrackableItemDespatch = FindTrackableItemDespatch(drCurConnectionComponent.Item("TrackableItemID"), dtTrackableItemDespatch, True)

                                If drTrackableItemDespatch.Length = 0 Then
                                    ' Whatever the service returns, only its tblTrackableItem
                                    ' table is searched, for the same TrackableItemID.
                                    dsFromWeb = oWS.TrackableItemList(LogedInSiteID, 0, drProduct.Item("ProductID"), 0, SaleID, DealerCode)
                                    drTrackableItemDespatch = FindTrackableItemDespatch(drCurConnectionComponent.Item("TrackableItemID"), dsFromWeb.Tables("tblTrackableItem"), True)
                                End If

                                If drTrackableItemDespatch.Length > 0 Then
                                ' The format columns are taken from dtTrackableItemDespatch even
                                ' when the row came from the web table. That table must therefore
                                ' have columns with the same names.
                                For Each dcCurColumn In dtTrackableItemDespatch.Columns
                                    If dcCurColumn.ColumnName.StartsWith("Format") Then
                                        ' A column counts as the pay-as-you-go format only if its
                                        ' TrackableFormatTypeID extended property equals that enum
                                        ' value.
                                        If Object.Equals(dcCurColumn.ExtendedProperties("TrackableFormatTypeID"), cConfig.TrackableFormatTypeID.PayAsYouGo) Then
                                            strSerialNo = drTrackableItemDespatch(0).Item(dcCurColumn.ColumnName).ToString.Trim
                                            If strSerialNo.Length > 0 Then
                                                If IsDBNull(drConnection(0).Item("PhoneNumber")) OrElse drConnection(0).Item("PhoneNumber") = "" Then
                                                    drConnection(0).Item("PhoneNumber") = strSerialNo
                                                End If
                                                ' The scan stops at the first non-blank
                                                ' pay-as-you-go value, even when the connection
                                                ' already had a phone number and nothing was
                                                ' written.
                                                Exit For
                                            End If
                                        End If
                                    End If
                                Next
                                End If

                            End If

                        End If
                    End If
                Next
            End If

            ' The result is True on every path that does not throw, so callers learn of failures
            ' only through exceptions.
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' LocationID picks the scope. -1 (the default) selects the site-level row, whose LocationID is
    ''' null. 0 selects every row with a location above zero. Any other value selects that one
    ''' location. IsDefault DESC puts default rows first.
    ''' </summary>
    Public Function FindInventoryNew(ByVal ProductID As Integer, ByRef dtInventoryNew As DataTable, Optional ByVal LocationID As Integer = -1) As DataRow() Implements IDespatchRangeSelectView.FindInventoryNew
        Try
            ' UpdateInventory relies on the -1 form for the reserved total and on the explicit
            ' form for each location's change.
            If LocationID = -1 Then
                Return dtInventoryNew.Select("ProductID=" + ProductID.ToString + " AND LocationID IS NULL", "IsDefault DESC")
            ElseIf LocationID = 0 Then
                Return dtInventoryNew.Select("ProductID=" + ProductID.ToString + " AND LocationID > 0", "IsDefault DESC")
            Else
                Return dtInventoryNew.Select("ProductID=" + ProductID.ToString + " AND LocationID = " + LocationID.ToString, "IsDefault DESC")
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Applies a signed stock change for one product and returns True once the change has been
    ''' booked or needs no booking. It returns False when the quantity is zero or the product has no
    ''' despatch line. ContainerID defaults to -99, which skips container handling. Any value of -1
    ''' or higher requires both container tables to be passed.
    ''' </summary>
    Public Function UpdateInventory(ByVal Location As Integer, ByVal Quantity As Integer, ByVal Product As Integer, ByVal TrackableItemID As Integer, ByVal StockSiteID As Integer, ByVal SaleID As Integer, ByRef dtInventoryNew As DataTable, ByRef dtInventory As DataTable, ByRef dtInventoryAudit As DataTable, ByRef dtInventoryAuditDetail As DataTable, ByRef dtDespatchDetail As DataTable, Optional ByVal ContainerID As Integer = -99, Optional ByRef dtInventoryContainer As DataTable = Nothing, Optional dtInventoryContainernew As DataTable = Nothing) As Boolean Implements IDespatchRangeSelectView.UpdateInventory
        Dim drNewInventory As DataRow
        Dim drInventory() As DataRow
        Dim drDespatchDetail() As DataRow
        Dim drInventoryNew() As DataRow
        Dim drCurInventory As DataRow
        Dim drContainer() As DataRow
        Dim intQtyReservedCur As Integer
        Dim intQtyReservedToReserve As Integer
        Dim bFound As Boolean
        Try
            ' A zero quantity changes nothing and reports False.
            If Quantity = 0 Then
                Return False
            End If

            ' The search takes zero for the second argument and zero for the sale order line. Only
            ' element 0 of the result is used to read the intangible flags.
            drDespatchDetail = FindDespatchDetail(Product, 0, dtDespatchDetail, 0)

            If drDespatchDetail.Length = 0 Then
                Return False
            End If

            ' Intangible products, connectable or not, return True before any stock or audit row
            ' is touched.
            If drDespatchDetail(0).Item("bIntangible") AndAlso Not drDespatchDetail(0).Item("bIsConnectable") Then
                Return True
            End If

            If drDespatchDetail(0).Item("bIntangible") AndAlso drDespatchDetail(0).Item("bIsConnectable") Then
                'MOET NIKS ENIGSINS DOEN NIE, WANT ENIGE BESPREKING MOET HULLE VOORRAAD DELETE (VIA CANCEL FLOW) 
                Return True
            Else
                'InventoryNew
                drInventoryNew = FindInventoryNew(Product, dtInventoryNew)

                ' The site-level row (null LocationID) keeps the running QtyReserved. It is
                ' created with the full quantity if missing, or else increased by it. Both
                ' employee stamps are set to the current user.
                If drInventoryNew.Length = 0 Then
                    drNewInventory = dtInventoryNew.NewRow
                    drNewInventory.Item("SiteID") = StockSiteID
                    drNewInventory.Item("ProductID") = Product
                    drNewInventory.Item("QtyReserved") = Quantity
                    drNewInventory.Item("CreatedEmployeeID") = LogedInEmployeeID
                    drNewInventory.Item("UpdatedEmployeeID") = LogedInEmployeeID
                    dtInventoryNew.Rows.Add(drNewInventory)
                Else
                    drInventoryNew(0).Item("QtyReserved") += Quantity
                    drInventoryNew(0).Item("CreatedEmployeeID") = LogedInEmployeeID
                    drInventoryNew(0).Item("UpdatedEmployeeID") = LogedInEmployeeID
                End If
                ' One Allocate audit entry covers the whole quantity at location 0, before it is
                ' spread over locations.
                InventoryAuditAdd(Product, 0, Quantity, cConfig.InventoryTypes.Sale, SaleID, cConfig.InventoryActions.Allocate, cConfig.InventoryActions.Allocate, dtInventoryAudit, dtInventoryAuditDetail, 0, -1)
                drInventory = FindInventory(Product, dtInventory, Location)

                ' intQtyReservedCur holds what is still to be spread. intQtyReservedToReserve
                ' holds the change applied to the current stock row.
                intQtyReservedCur = Quantity

                intQtyReservedToReserve = 0


                ' The rows come from FindInventory for this product and Location and are taken in
                ' the order returned.
                For Each drCurInventory In drInventory
                    ' A negative quantity is drawn from rows with stock above zero. Worked
                    ' example: -5 over rows with stock 3 and 4 takes -3 from the first, leaving 0,
                    ' then -2 from the second, leaving 2. The loop exits on the next row. Any
                    ' remainder still negative after the last row is not applied to any row.
                    If intQtyReservedCur < 0 Then
                        If drCurInventory.Item("QtyInStock") <= 0 Then
                            bFound = False
                        ElseIf drCurInventory.Item("QtyInStock") >= Math.Abs(intQtyReservedCur) Then
                            bFound = True
                            intQtyReservedToReserve = intQtyReservedCur
                            intQtyReservedCur = 0
                        Else
                            bFound = True
                            intQtyReservedToReserve = drCurInventory.Item("QtyInStock") * -1
                            intQtyReservedCur = intQtyReservedCur + drCurInventory.Item("QtyInStock")
                        End If
                    ElseIf intQtyReservedCur > 0 Then
                        bFound = True
                        intQtyReservedToReserve = intQtyReservedCur
                        intQtyReservedCur = 0
                    Else
                        Exit For
                    End If
                    ' bFound is False only for a row skipped for having no stock, so that row's
                    ' tables and audit stay untouched.
                    If bFound Then
                        drCurInventory.Item("QtyInStock") += intQtyReservedToReserve

                        ' Each applied change is mirrored into the dtInventoryNew row for the same
                        ' location. A new row is created with QtyInStock equal to the change when
                        ' none exists.
                        drInventoryNew = FindInventoryNew(Product, dtInventoryNew, drCurInventory.Item("LocationID"))
                        If drInventoryNew.Length = 0 Then
                            drNewInventory = dtInventoryNew.NewRow
                            drNewInventory.Item("SiteID") = StockSiteID
                            drNewInventory.Item("ProductID") = Product
                            drNewInventory.Item("LocationID") = drCurInventory.Item("LocationID")
                            drNewInventory.Item("QtyInStock") = intQtyReservedToReserve
                            drNewInventory.Item("CreatedEmployeeID") = LogedInEmployeeID
                            drNewInventory.Item("UpdatedEmployeeID") = LogedInEmployeeID
                            dtInventoryNew.Rows.Add(drNewInventory)
                        Else
                            drInventoryNew(0).Item("QtyInStock") += intQtyReservedToReserve
                            drInventoryNew(0).Item("CreatedEmployeeID") = LogedInEmployeeID
                            drInventoryNew(0).Item("UpdatedEmployeeID") = LogedInEmployeeID
                        End If

                        ' The two action arguments swap with the sign of the change. A negative
                        ' change passes Available then Reserve, and a positive one passes Reserve
                        ' then Available.
                        InventoryAuditAdd(Product, drCurInventory.Item("LocationID"), intQtyReservedToReserve, cConfig.InventoryTypes.Sale, SaleID, IIf(intQtyReservedToReserve < 0, cConfig.InventoryActions.Available, cConfig.InventoryActions.Reserve), IIf(intQtyReservedToReserve < 0, cConfig.InventoryActions.Reserve, cConfig.InventoryActions.Available), dtInventoryAudit, dtInventoryAuditDetail, TrackableItemID, ContainerID)
                        ' The -99 default skips this block, so the container tables are used only
                        ' when a ContainerID of -1 or higher is given.
                        If ContainerID >= -1 Then
                            Dim drcurInventoryConainer As DataRow
                            Dim Cur_QtyInStock As Integer
                            Dim intQtyReservedToReserve_Container As Integer
                            Dim drInventoryContainerNew() As DataRow
                            Cur_QtyInStock = intQtyReservedToReserve
                            ' This location's change is spread over its container rows by the same
                            ' rules as the location loop above.
                            drContainer = FindInventoryWithContainer(Product, dtInventoryContainer, drCurInventory.Item("LocationID"), ContainerID)
                            If drContainer.Length > 0 Then
                                For Each drcurInventoryConainer In drContainer


                                    ' Worked example: a change of -4 over container stocks of 0, 1
                                    ' and 6 skips the first, takes -1 from the second, and takes
                                    ' -3 from the third.
                                    If Cur_QtyInStock < 0 Then
                                        If drcurInventoryConainer.Item("QtyInStock") <= 0 Then
                                            bFound = False
                                        ElseIf drcurInventoryConainer.Item("QtyInStock") >= Math.Abs(Cur_QtyInStock) Then
                                            bFound = True
                                            intQtyReservedToReserve_Container = Cur_QtyInStock
                                            Cur_QtyInStock = 0
                                        Else
                                            bFound = True
                                            intQtyReservedToReserve_Container = drcurInventoryConainer.Item("QtyInStock") * -1
                                            Cur_QtyInStock = Cur_QtyInStock + drcurInventoryConainer.Item("QtyInStock")
                                        End If
                                    ElseIf Cur_QtyInStock > 0 Then
                                        bFound = True
                                        intQtyReservedToReserve_Container = Cur_QtyInStock
                                        Cur_QtyInStock = 0
                                    Else
                                        Exit For
                                    End If
                                    If bFound Then
                                        drcurInventoryConainer.Item("QtyInStock") += intQtyReservedToReserve_Container

                                        ' A null ContainerID is searched as 0 in
                                        ' dtInventoryContainernew. A new row below still copies
                                        ' the original value, null included.
                                        drInventoryContainerNew = FindInventoryWithContainer(Product, dtInventoryContainernew, drCurInventory.Item("LocationID"), IIf(drcurInventoryConainer.Item("ContainerID") Is DBNull.Value, 0, drcurInventoryConainer.Item("ContainerID")))
                                        If drInventoryContainerNew.Length = 0 Then
                                            Dim dr As DataRow
                                            dr = dtInventoryContainernew.NewRow
                                            dr.Item("SiteID") = StockSiteID
                                            dr.Item("ProductID") = Product
                                            dr.Item("LocationID") = drCurInventory.Item("LocationID")
                                            dr.Item("QtyInStock") = intQtyReservedToReserve_Container
                                            dr.Item("ContainerID") = drcurInventoryConainer.Item("ContainerID")
                                            dr.Item("CreatedEmployeeID") = LogedInEmployeeID
                                            dr.Item("UpdatedEmployeeID") = LogedInEmployeeID
                                            dtInventoryContainernew.Rows.Add(dr)
                                        Else
                                            drInventoryContainerNew(0).Item("QtyInStock") += intQtyReservedToReserve_Container
                                            drInventoryContainerNew(0).Item("CreatedEmployeeID") = LogedInEmployeeID
                                            drInventoryContainerNew(0).Item("UpdatedEmployeeID") = LogedInEmployeeID
                                        End If
                                    End If


                                Next
                            End If
                        End If
                    End If
                Next
            End If
            ' Reached after a tangible product's quantity has been spread, including when no stock
            ' or container rows matched.
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
