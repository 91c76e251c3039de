' Works out, for a sale being returned or exchanged, what else on the same connection must go back
' with an item and which price or supplier applies, and lets the user pick the sale to return.
' Every check resolves a product to its ProductTypeID through dtProduct and then dtProductClass,
' and reads connections and their components from mdsExistingSaleOder. CheckConnectionExchange
' walks the rows of mdsExchangeItem and CheckConnectedHandSetReturn walks those of mdsSaleReturn.
' Both use GetReleventTariffID and GetBusinessType, call the auto-return routines and write
' bReturnManuallyAddedTariff as they go. Option Compare Text makes string comparisons in this file
' case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmSaleReturn
    Inherits frmBase


#Region "Salestar Phone Validation"

    Private Function CheckExchangeproductClass(ByVal iOriginalProductID As Int32, _
                                               ByVal iExchangedProductID As Int32) As Boolean
        Try

        Catch ex As Exception
            Throw ex
        End Try

    End Function
#End Region


#Region "Consignment"

    ''' <summary>
    ''' Returns True only when the connection's definition gives the product's type a MultiplicityID
    ''' of 4 or 5. For any other value no Return runs, so the Boolean default False comes back. The
    ''' connection, the product, its class and a matching definition component must all exist.
    ''' Otherwise Rows.Find yields Nothing or the (0) index fails on an empty Select result, and the
    ''' rethrown exception reaches the caller.
    ''' </summary>
    Private Function CheckConnectionDefinitionForReturn(ByVal iConnectionID As Int32, _
                                           ByVal iProductID As Int32, _
                                           Optional ByVal bValidateOnly As Boolean = False) As Boolean

        Dim iConnectionDefinitionID As Int32
        Dim iConnectionMulticplicityID As Int32
        Dim iProductClassID As Int32

        Dim iProductTypeID As Int32

        Try

            ' The ConnectionDefinitionID comes from the existing sale order's tblConnection row
            ' for this connection, and the (0) index requires that row to exist.
            iConnectionDefinitionID = mdsExistingSaleOder.Tables("tblConnection").Select("ConnectionID = " & iConnectionID)(0)("ConnectionDefinitionID")

            iProductClassID = dtProduct.Rows.Find(iProductID)("ProductClassID")
            iProductTypeID = dtProductClass.Rows.Find(iProductClassID)("ProductTypeID")


            ' The definition component is matched on both definition and product type. If a
            ' definition lists the type more than once, the row Select returns first is used.
            iConnectionMulticplicityID = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID = " & iConnectionDefinitionID & " And ProductTypeID = " & iProductTypeID)(0)("MultiplicityID")

            If bValidateOnly Then
                If iConnectionMulticplicityID = 4 Or iConnectionMulticplicityID = 5 Then
                    Return True
                End If
            End If
            ' Example: MultiplicityID 5 returns True, while MultiplicityID 2 reaches End Function
            ' and returns False.
            If iConnectionMulticplicityID = 4 Or iConnectionMulticplicityID = 5 Then
                Return True
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Looks up the combination price for the connection of drCurrentRow, which must be supplied
    ''' because its ConnectionComponentID is read at once. Returns 0 when that component's product
    ''' is not type 1. Returns the HandSetTariffPrice from the web service when one is found.
    ''' Returns -9999 when the connection has no type-2 component, the service returns no row or the
    ''' price is DBNull.
    ''' </summary>
    Private Function GetPriceForCombination(Optional ByVal iExchangedProductID As Int32 = 0, _
                                            Optional ByVal drCurrentRow As DataRow = Nothing) As Decimal

        Dim drExistingComponent As DataRow
        Dim iServiceProviderID As Int32

        Dim iExchangeHandsetProductID As Int32
        Dim iHandSetID As Int32
        Dim iProductClassID As Int32
        Dim iProductTypeID As Int32
        Dim iConnectionID As Int32
        Dim iConnectionDefinitionID As Int32
        Dim dsPrice As New DataSet
        Dim drCurrentComponent As DataRow
        Dim drConnectedComponents() As DataRow
        Dim drConnectedComponent As DataRow
        Dim iComponentProductID As Int32

        Try

            ' The component row is taken from mdsExistingSaleOder rather than from drCurrentRow,
            ' so its ProductID and ConnectionID are the values stored in the existing sale order.
            drCurrentComponent = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionComponentID = " & drCurrentRow("ConnectionComponentID"))(0)

            iHandSetID = drCurrentComponent("ProductID")

            iProductClassID = dtProduct.Rows.Find(iHandSetID)("ProductClassID")
            iProductTypeID = dtProductClass.Rows.Find(iProductClassID)("ProductTypeID")

            iConnectionID = drCurrentComponent("ConnectionID")
            iConnectionDefinitionID = mdsExistingSaleOder.Tables("tblConnection").Select("ConnectionID = " & iConnectionID)(0)("ConnectionDefinitionID")


            ' ServiceProviderID is read from the connection's definition through Rows.Find, so
            ' dtConnectionDefinition needs a primary key and a row for this definition.
            iServiceProviderID = dtConnectionDefinition.Rows.Find(iConnectionDefinitionID)("ServiceProviderID")

            If iProductTypeID = 1 Then
                'Get the tariff 
                drConnectedComponents = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionID = " & iConnectionID)

                ' Scans every component on the connection, the current one included, and keeps the
                ' first type-2 ProductID. The current row is type 1, so it never matches.
                ' iProductClassID and iProductTypeID are reused here, so after the loop they
                ' describe the last component checked.
                For Each drConnectedComponent In drConnectedComponents
                    iComponentProductID = drConnectedComponent("ProductID")
                    iProductClassID = dtProduct.Rows.Find(iComponentProductID)("ProductClassID")
                    iProductTypeID = dtProductClass.Rows.Find(iProductClassID)("ProductTypeID")
                    If iProductTypeID = 2 Then

                        iExchangeHandsetProductID = iComponentProductID
                        Exit For
                    End If
                Next

                ' iExchangeHandsetProductID stays at its initial 0 when no type-2 component was
                ' found, and that case returns -9999.
                If iExchangeHandsetProductID <> 0 Then

                    'Get the price the original tariff was sold for, Should bring only one tariff as this is a combination price
                    If iExchangedProductID = 0 Then
                        ' When no exchanged product is given, the original type-1 product is
                        ' priced. Otherwise iExchangedProductID takes its place and the type-2
                        ' product stays the same. Example: type-1 product 10, type-2 product 20
                        ' and iExchangedProductID 15 price the pair 15 and 20 for the connection's
                        ' service provider, the logged-in site and the dealer code.
                        dsPrice.Merge(Common.oWS.HandsetTariffPriceCommissionCashBackList(cSession.LogedInSiteID, iHandSetID, iExchangeHandsetProductID, iServiceProviderID, cSession.DealerCode))
                    Else
                        dsPrice.Merge(Common.oWS.HandsetTariffPriceCommissionCashBackList(cSession.LogedInSiteID, iExchangedProductID, iExchangeHandsetProductID, iServiceProviderID, cSession.DealerCode))
                    End If


                    ' Only the first returned row is read. An empty table returns the same -9999
                    ' marker as a connection with no type-2 component.
                    If dsPrice.Tables("tblHandsetTariffPriceCommissionCashBack").Rows.Count = 0 Then
                        Return -9999
                    End If
                    If dsPrice.Tables("tblHandsetTariffPriceCommissionCashBack").Rows(0)("HandSetTariffPrice") IsNot DBNull.Value Then
                        Return dsPrice.Tables("tblHandsetTariffPriceCommissionCashBack").Rows(0)("HandSetTariffPrice")
                    Else
                        Return -9999
                    End If

                Else

                    Return -9999

                End If
            Else
                ' Components that are not type 1 have no combination price here and get 0.
                Return 0.0
            End If
        Catch EX As Exception
            Throw EX
        End Try
    End Function

#End Region


#Region "Get Sale Order for Return"

    ''' <summary>
    ''' Shows frmSaleSearch modally, centred on screen, with _bReturnableSalesOnly passed as
    ''' mbOnlyReturnable and this form as SalestarOwner, then disposes it. No value is assigned to
    ''' the function result, so it returns Nothing, and any exception is discarded.
    ''' </summary>
    Private Function SaleOrderSearch() As String
        Try


            Dim oForm As New frmSaleSearch()
            oForm.StartPosition = FormStartPosition.CenterScreen
            oForm.mbOnlyReturnable = _bReturnableSalesOnly
            oForm.SalestarOwner = Me
            ' ShowDialog blocks until the search form closes, so Dispose runs only after the user
            ' has finished with it.
            oForm.ShowDialog()
            oForm.Dispose()
        Catch ex As Exception
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Chooses the service provider or supplier ID for a returned component. drCurrentItem must be
    ''' supplied, because its ConnectionComponentID selects the component in mdsExistingSaleOder.
    ''' Types 1, 2 and 4 take the connection definition's ServiceProviderID. Any other type reads
    ''' the definition component for that type and falls back from the service provider to its
    ''' SupplierID, then to the supplier of iTrackableItemID, then to asking the user. If the
    ''' definition has no component of that type, no Return runs and 0 comes back.
    ''' </summary>
    Private Function GetServiceProviderForConnectedItems(ByVal iTrackableItemID As Int32, Optional ByVal drCurrentItem As DataRow = Nothing) As Int32
        Try

            Dim drCurrentComponent As DataRow
            Dim dCommission As Decimal
            Dim bTrackableItem As Boolean

            drCurrentComponent = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionComponentID =" & drCurrentItem("ConnectionComponentID"))(0)

            'check to see if this is a handset only sale or a handdset and tariff sale

            Dim iProductID As Int32

            Dim iProductClassID As Int32

            Dim iProductTypeID As Int32

            Dim iConnectionID As Int32

            Dim iManualServiceProviderID As Int32

            iProductID = drCurrentComponent("ProductID")

            iProductClassID = dtProduct.Rows.Find(iProductID)("ProductClassID")
            iProductTypeID = dtProductClass.Rows.Find(iProductClassID)("ProductTypeID")

            iConnectionID = drCurrentComponent("ConnectionID")

            Dim iConnectionDefinitionID As Int32

            iConnectionDefinitionID = mdsExistingSaleOder.Tables("tblConnection").Select("ConnectionID = " & iConnectionID)(0)("ConnectionDefinitionID")

            iManualServiceProviderID = dtConnectionDefinition.Rows.Find(iConnectionDefinitionID)("ServiceProviderID")

            'Get corresponding Connection Definition 
            Dim drConnectionDefinition As DataRow
            drConnectionDefinition = dtConnectionDefinition.Rows.Find(iConnectionDefinitionID)

            'Get all the Connection Definition Components for the current connection definition
            Dim drConnectionComponent() As DataRow

            drConnectionComponent = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID = " & iConnectionDefinitionID)

            ' bTrackableItem only records whether the component has a TrackableItemID. The
            ' supplier lookup further down uses the iTrackableItemID argument, not that column.
            If drCurrentComponent("TrackableItemID") Is DBNull.Value Then

                bTrackableItem = False

            Else
                bTrackableItem = True
            End If

            ' Example: a type-4 component returns the connection definition's ServiceProviderID
            ' directly, while a type-5 component goes through the Case Else chain.
            Select Case iProductTypeID

                Case 2

                    Return iManualServiceProviderID

                Case 1
                    Return iManualServiceProviderID

                Case 4
                    Return iManualServiceProviderID
                Case Else

                    'Else if part of a combiantion
                    'return service provider of the combination commission

                    Dim drConnectionComponents() As DataRow
                    drConnectionComponents = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID = " & iConnectionDefinitionID & " AND ProductTypeID = " & iProductTypeID)

                    If drConnectionComponents.Length <> 0 Then
                        ' bCommissionPaidByServiceProvider is converted with CBool, so a DBNull in
                        ' that column throws and the exception is rethrown to the caller.
                        If CBool(drConnectionComponents(0)("bCommissionPaidByServiceProvider")) Then
                            Return iManualServiceProviderID
                        Else
                            If Not drConnectionComponents(0)("SupplierID") Is DBNull.Value Then
                                Return drConnectionComponents(0)("SupplierID")
                            Else
                                '.. Do a find on trackable Item ID to find suplier
                                If bTrackableItem Then
                                    ' Rows.Find needs dtTrackableItem to have a primary key and a
                                    ' row for iTrackableItemID, because indexing a Nothing result
                                    ' throws.
                                    Dim iSupplierID As Int32 = dtTrackableItem.Rows.Find(iTrackableItemID)("SupplierID")
                                    Return iSupplierID
                                Else

                                ' ShowProductSupplierScreen may open a dialog, and it returns 0
                                ' when no supplier is listed or the user cancels.
                                Return ShowProductSupplierScreen(drCurrentComponent("ProductID"))

                                End If
                            End If
                        End If

                    End If

            End Select

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Finds the supplier of iProductID from the web service's tblProductCommission list, filtered
    ''' by iSupplierID and the dealer code, and passes that row's commission back through ByRef
    ''' dCommission. No rows gives 0. More than one row opens frmSaleHandsetTariffServiceProviders
    ''' and returns the chosen SupplierID, or 0 if the dialog is not closed with OK. The web service
    ''' call sits outside the Try, so its failures reach the caller. Errors inside the Try are shown
    ''' in a message box, and the function then returns 0.
    ''' </summary>
    Private Function ShowProductSupplierScreen(ByVal iProductID As Int32, Optional ByVal iSupplierID As Int32 = 0, Optional ByRef dCommission As Decimal = 0) As Int32


        Dim dsProductSuppliers As DataSet
        Dim dtProductSuppliers As DataTable

        dsProductSuppliers = Common.oWS.ProductCommissionBySupplierList(iSupplierID, iProductID, cSession.DealerCode)

        'Check and create new form to show collection of service providers
        dtProductSuppliers = dsProductSuppliers.Tables("tblProductCommission")
        Try

            ' A missing table and an empty one are treated alike, and dCommission keeps the
            ' caller's value in both cases.
            If dtProductSuppliers Is Nothing OrElse dtProductSuppliers.Rows.Count = 0 Then
                Return 0
            End If
            Dim drProductSupplier As DataRow

            ' Exactly one supplier is taken without asking.
            If dtProductSuppliers.Rows.Count = 1 Then

                ' CountryCommission wins, then CategoryCommission, then 0. Example:
                ' CountryCommission DBNull and CategoryCommission 2.5 give 2.5, and
                ' CountryCommission 3 gives 3 whatever CategoryCommission holds. IIf evaluates
                ' every argument, so all column reads run whichever value is chosen.
                drProductSupplier = dtProductSuppliers.Rows(0)
                'Commission

                'Use Category Commission if country commission is null
                dCommission = IIf(IsDBNull(drProductSupplier("CountryCommission")), _
                                       IIf(IsDBNull(drProductSupplier("CategoryCommission")), 0, drProductSupplier("CategoryCommission")), _
                                       drProductSupplier("CountryCommission"))

                Return dtProductSuppliers.Rows(0)("SupplierID")

            Else

                Dim sHandsetTarrifServiceProvider As New frmSaleHandsetTariffServiceProviders(dtProductSuppliers)
                ' SalestarOwner is set to this form before ShowDialog, and CenterParent places the
                ' dialog over it.
                sHandsetTarrifServiceProvider.SalestarOwner = Me

                sHandsetTarrifServiceProvider.StartPosition = FormStartPosition.CenterParent

                If (sHandsetTarrifServiceProvider.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    ' The chosen SupplierID is looked up again in dtProductSuppliers to read that
                    ' row's commission, in the same Country, Category, zero order as the
                    ' single-row case. The (0) index needs the chosen ID to be in the list.
                    drProductSupplier = dtProductSuppliers.Select("SupplierID=" & sHandsetTarrifServiceProvider.SupplierID)(0)
                    'Commission
                    dCommission = IIf(IsDBNull(drProductSupplier("CountryCommission")), _
                                           IIf(IsDBNull(drProductSupplier("CategoryCommission")), 0, drProductSupplier("CategoryCommission")), _
                                           drProductSupplier("CountryCommission"))
                    Return sHandsetTarrifServiceProvider.SupplierID

                End If

                Return 0

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try

    End Function


    ''' <summary>
    ''' Runs over a copy of mdsExchangeItem's tblConnectionComponent, so changes made to the live
    ''' table during the loop do not alter which rows are visited. A type-1 row whose product
    ''' differs from the existing sale order detail it replaces triggers an automatic return of the
    ''' connection's active type-2 or type-3 product. That return is skipped when the exchange
    ''' already holds the product on the same connection. A type-2 or type-3 row sends the
    ''' connection's active type-1 product through AutoReturnHandSet, unless the exchange holds it
    ''' on the same connection.
    ''' </summary>
    Private Function CheckConnectionExchange()

        Dim dtConnectionComponent As DataTable
        Dim drConnectionComponent As DataRow
        Dim drExchangeConnectionComponent() As DataRow
        Dim drExistingConnectionComponent() As DataRow
        Try

            dtConnectionComponent = mdsExchangeItem.Tables("tblConnectionComponent").Copy

            For Each drConnectionComponent In dtConnectionComponent.Rows

                Dim idtProductType As Int32
                ' GetProductType throws if the product or its class is missing from dtProduct or
                ' dtProductClass, and the rethrow ends the whole check.
                idtProductType = GetProductType(drConnectionComponent("ProductID"))

                Dim drNewSaleOrderDetail() As DataRow
                Dim drOldSaleOrderDetail() As DataRow

                'check 
                If idtProductType = 1 Then
                    'Check if tariff is being exchanged
                    drNewSaleOrderDetail = mdsExchangeItem.Tables("tblSaleOrderDetail").Select("ProductID = " & drConnectionComponent("ProductID"))

                    ' The new detail is matched by ProductID, and its ExistingSaleOrderDetailID
                    ' links back to the existing sale order detail. Only the first match of each
                    ' Select is used.
                    If drNewSaleOrderDetail.Length <> 0 Then
                        drOldSaleOrderDetail = mdsExistingSaleOder.Tables("tblSaleOrderDetail").Select("SaleOrderDetailID = " & drNewSaleOrderDetail(0)("ExistingSaleOrderDetailID"))

                        'Check if item has been changed
                        If drOldSaleOrderDetail.Length <> 0 Then
                            ' Only a changed product leads on to the tariff check. Example:
                            ' existing detail ProductID 10 and exchange component ProductID 12
                            ' mean the connection's type-2 or type-3 product is considered for
                            ' automatic return.
                            If drConnectionComponent("ProductID") <> drOldSaleOrderDetail(0)("ProductID") Then
                                Dim iCurrentSaleOrderDetailID As Int32
                                Dim dtExchangeMode As DataTable
                                Dim drConnectionComponentToBeReturned As DataRow

                                ' With bTariff True, the lookup returns the first active type-2 or
                                ' type-3 ProductID on the connection and fills
                                ' drConnectionComponentToBeReturned with its row.
                                Dim iConnectionProductID As Int32 = GetReleventTariffID(drConnectionComponent("ConnectionID"), True, drConnectionComponentToBeReturned)

                                Dim iConnectionBusinessType As Int32 = -1

                                ' When the connection has no active product of type 2 or 3,
                                ' iConnectionProductID is 0 and there is no tariff to return, so
                                ' this component is skipped and the check goes on.
                                If iConnectionProductID <> 0 Then iConnectionBusinessType = GetBusinessType(iConnectionProductID)

                                ' Automatic return applies to business type 1, or to every
                                ' business type while
                                ' bUseCombinationCommissionsforCorporateConnections is True.
                                If iConnectionProductID <> 0 AndAlso (iConnectionBusinessType = 1 Or bUseCombinationCommissionsforCorporateConnections) Then

                                    Dim drOldExchangeItem() As DataRow
                                    ' The exchange is searched for the same product across all
                                    ' connections. The ConnectionID test below separates a copy on
                                    ' this connection from one on another.
                                    drOldExchangeItem = mdsExchangeItem.Tables("tblConnectionComponent").Select("ProductID = " & iConnectionProductID)

                                    If drOldExchangeItem.Length = 0 Then
                                        'Need to automattically return the tariff
                                        If Not drConnectionComponentToBeReturned Is Nothing AndAlso IsDBNull(drConnectionComponentToBeReturned("SaleOrderDetailID")) AndAlso IIf(IsDBNull(drConnectionComponentToBeReturned("bManuallyAdded")), False, drConnectionComponentToBeReturned("bManuallyAdded")) Then
                                            ' The manually added routine is used only when the row
                                            ' exists, has no SaleOrderDetailID and has
                                            ' bManuallyAdded True, with DBNull read as False.
                                            ' Every other case, a missing row included, goes to
                                            ' AutoReturnTariff.
                                            AutoReturnTariffForManuallyAddedTariff(drConnectionComponent("ConnectionID"), iConnectionProductID, drConnectionComponentToBeReturned)
                                            ' bReturnManuallyAddedTariff records which of the two
                                            ' routines ran last.
                                            bReturnManuallyAddedTariff = True
                                        Else
                                            AutoReturnTariff(drConnectionComponent("ConnectionID"), iConnectionProductID, drConnectionComponentToBeReturned)
                                            bReturnManuallyAddedTariff = False
                                        End If
                                    Else
                                        'If any returned connectioncomponents have same tariff exist in dtsaleorder
                                        'Then return it except for the tariff in the current connection
                                        'check if tariff is belongs to the same connection as the handset in the exchage item list, if so dont automatically return
                                        If drOldExchangeItem(0)("ConnectionID") <> drConnectionComponent("ConnectionID") Then
                                            ' When the first exchange row with the product belongs
                                            ' to this same connection, nothing is returned
                                            ' automatically.
                                            If Not drConnectionComponentToBeReturned Is Nothing AndAlso IsDBNull(drConnectionComponentToBeReturned("SaleOrderDetailID")) AndAlso IIf(IsDBNull(drConnectionComponentToBeReturned("bManuallyAdded")), False, drConnectionComponentToBeReturned("bManuallyAdded")) Then
                                                AutoReturnTariffForManuallyAddedTariff(drConnectionComponent("ConnectionID"), iConnectionProductID, drConnectionComponentToBeReturned)
                                                bReturnManuallyAddedTariff = True
                                            Else
                                                AutoReturnTariff(drConnectionComponent("ConnectionID"), iConnectionProductID, drConnectionComponentToBeReturned)
                                                bReturnManuallyAddedTariff = False
                                            End If
                                        End If

                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                ' A type-1 row never enters this branch, so each component triggers at most one of
                ' the two checks.
                If idtProductType = 2 Or idtProductType = 3 Then

                    Dim drTariffCCToBeReturned As DataRow = Nothing
                    ' With bTariff False, the lookup returns the connection's first active type-1
                    ' ProductID, held in iTariffProductID, and leaves drTariffCCToBeReturned as
                    ' Nothing.
                    Dim iTariffProductID As Int32 = GetReleventTariffID(drConnectionComponent("ConnectionID"), False, drTariffCCToBeReturned)
                    drExchangeConnectionComponent = mdsExchangeItem.Tables("tblConnectionComponent").Select("ProductID = " & iTariffProductID)


                    ' Example: connection 7 has active type-1 product 30. If no exchange row
                    ' carries product 30, or the first one is on connection 8, AutoReturnHandSet
                    ' is called for connection 7 and product 30.
                    If drExchangeConnectionComponent.Length = 0 Then
                        'need to automatically make sure to return the handset if the connection has a tariff.
                        AutoReturnHandSet(drConnectionComponent("ConnectionID"), iTariffProductID)
                    Else
                        'check if tariff belongs to current connection, if conn det bleong to different connection then automaticallky delete
                        If drExchangeConnectionComponent(0)("ConnectionID") <> drConnectionComponent("ConnectionID") Then
                            'need to automatically make sure to return the handset if the connection has a tariff.
                            AutoReturnHandSet(drConnectionComponent("ConnectionID"), iTariffProductID)
                        End If
                    End If

                End If
            Next

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Walks a copy of mdsSaleReturn's tblConnectionComponent and looks for type-1 rows that meet
    ''' two conditions. Their connection definition must not give them MultiplicityID 4 or 5, and no
    ''' exchange row may replace them through ExistingComponentID. For each such row, the
    ''' connection's active type-2 or type-3 product is returned automatically when the
    ''' business-type rule allows it. A row is skipped when its DisconnectMsgResult is 1, when the
    ''' connection has no such product, or when the matching existing component is inactive.
    ''' </summary>
    Private Function CheckConnectedHandSetReturn()
        Dim dtNewConnectionComponent As DataTable
        Dim drNewConnectionComponent As DataRow

        Try

            Dim idtProductType As Int32

            dtNewConnectionComponent = mdsSaleReturn.Tables("tblConnectionComponent").Copy

            For Each drNewConnectionComponent In dtNewConnectionComponent.Rows

                Dim drExchangeComponent() As DataRow
                Dim drNewSaleOrderDetail() As DataRow
                Dim drExistingComponent() As DataRow

                Dim iProductID As Int32 = drNewConnectionComponent("ProductID")
                idtProductType = GetProductType(iProductID)

                Dim iConnectionID As Int32 = drNewConnectionComponent("ConnectionID")

                Dim iConnectionComponentMultiplicty As Int32

                Dim iCurrentServiceProviderID As Int32

                If idtProductType = 1 Then

                    ' CheckConnectionDefinitionForReturn needs a definition component for this
                    ' product type. Without one its (0) index throws, and the exception ends this
                    ' loop.
                    If Not CheckConnectionDefinitionForReturn(iConnectionID, iProductID, True) Then

                        Dim iConnectionComponentID As Int32 = drNewConnectionComponent("ConnectionComponentID")
                        ' A matching exchange row stops the check for this component.
                        drExchangeComponent = mdsExchangeItem.Tables("tblConnectionComponent").Select("ExistingComponentID = " & iConnectionComponentID)

                        If drExchangeComponent.Length = 0 Then

                            Dim drExistingComponents() As DataRow
                            drExistingComponents = mdsSaleReturn.Tables("tblConnectionComponent").Select("ConnectionComponentID = " & iConnectionComponentID)

                            Dim drConnectionComponentToBeReturned As DataRow
                            Dim iTariffProductID As Int32 = GetReleventTariffID(iConnectionID, True, drConnectionComponentToBeReturned)

                            ' The flag is set from the tariff row before the skip tests below, so
                            ' it changes even for components that are then skipped.
                            If Not drConnectionComponentToBeReturned Is Nothing AndAlso IsDBNull(drConnectionComponentToBeReturned("SaleOrderDetailID")) AndAlso IIf(IsDBNull(drConnectionComponentToBeReturned("bManuallyAdded")), False, drConnectionComponentToBeReturned("bManuallyAdded")) Then
                                bReturnManuallyAddedTariff = True
                            Else
                                bReturnManuallyAddedTariff = False
                            End If

                            If drExistingComponents.Length <> 0 Then
                                ' The column test lets the check run on return tables that have no
                                ' DisconnectMsgResult column.
                                If Not mdsSaleReturn.Tables("tblConnectionComponent").Columns("DisconnectMsgResult") Is Nothing Then
                                    If drExistingComponents(0)("DisconnectMsgResult") IsNot DBNull.Value Then
                                        If drExistingComponents(0)("DisconnectMsgResult") = 1 Then
                                            ' A disconnect answer of 1 skips only this
                                            ' component; later returned components are still
                                            ' checked.
                                            Continue For
                                        End If
                                    End If
                                End If
                            End If

                            Dim drExistingConnectionComponents() As DataRow

                            ' The existing sale order is queried for the tariff on this connection
                            ' to read its bActive value. When the query matches nothing, the
                            ' tariff is treated as active and the check goes on.
                            drExistingConnectionComponents = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionID = " & iConnectionID & " AND ProductID = " & iTariffProductID)

                            ' No active tariff on the connection, or an inactive one, skips only
                            ' this component; later rows are still checked.
                            If iTariffProductID = 0 Then
                                Continue For
                            ElseIf drExistingConnectionComponents.Length <> 0 Then
                                If Not drExistingConnectionComponents(0)("bActive") Then
                                    Continue For
                                End If
                            End If


                            Dim iConnectionBusinessType As Int32 = -1

                            ' GetBusinessType runs only for a nonzero tariff ID, because the zero
                            ' case has already moved on to the next row.
                            iConnectionBusinessType = GetBusinessType(iTariffProductID)

                            ' This is the same business-type rule as in CheckConnectionExchange:
                            ' type 1, or any type while
                            ' bUseCombinationCommissionsforCorporateConnections is True.
                            If iConnectionBusinessType = 1 Or bUseCombinationCommissionsforCorporateConnections Then

                                If Not drConnectionComponentToBeReturned Is Nothing AndAlso IsDBNull(drConnectionComponentToBeReturned("SaleOrderDetailID")) AndAlso IIf(IsDBNull(drConnectionComponentToBeReturned("bManuallyAdded")), False, drConnectionComponentToBeReturned("bManuallyAdded")) Then
                                    AutoReturnTariffForManuallyAddedTariff(iConnectionID, iTariffProductID, drConnectionComponentToBeReturned)
                                    bReturnManuallyAddedTariff = True
                                Else
                                    AutoReturnTariff(iConnectionID, iTariffProductID, drConnectionComponentToBeReturned)
                                    bReturnManuallyAddedTariff = False
                                End If

                            End If
                        End If
                    End If

                End If
            Next

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Maps a product to its ProductTypeID through its ProductClassID. Both tables need primary
    ''' keys. A missing product or class makes Rows.Find return Nothing and the indexer throw, and
    ''' the exception is rethrown.
    ''' </summary>
    Private Function GetProductType(ByVal iProductID As Int32) As Int32
        Try

            Dim iProductClassID As Int32
            Dim iProductTypeID As Int32

            iProductClassID = dtProduct.Rows.Find(iProductID)("ProductClassID")
            iProductTypeID = dtProductClass.Rows.Find(iProductClassID)("ProductTypeID")

            Return iProductTypeID
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Uses the same two-step lookup as GetProductType but returns the class's BusinessTypeID,
    ''' which the return checks compare with 1.
    ''' </summary>
    Private Function GetBusinessType(ByVal iProductID As Int32) As Int32
        Try
            Dim iProductClassID As Int32
            Dim iBusinessTypeID As Int32

            iProductClassID = dtProduct.Rows.Find(iProductID)("ProductClassID")
            iBusinessTypeID = dtProductClass.Rows.Find(iProductClassID)("BusinessTypeID")

            Return iBusinessTypeID
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Scans the active components of a connection in mdsExistingSaleOder. When bTariff is True, it
    ''' returns the first ProductID of type 2 or 3 and stores that row in drTariffCCToBeReturned.
    ''' When bTariff is False, it returns the first type-1 ProductID and leaves the row untouched.
    ''' First means first in the order Select returns the rows. No match returns 0, and any
    ''' exception is discarded and 0 returned as well.
    ''' </summary>
    Private Function GetReleventTariffID(ByVal iConnectionID As Int32, ByVal bTariff As Boolean, Optional ByRef drTariffCCToBeReturned As DataRow = Nothing) As Int32
        Try


            Dim drConnectionComponents() As DataRow
            Dim drConnectionComponent As DataRow
            Dim iProductID As Int32
            Dim iProductClassID As Int32
            Dim iProductTypeID As Int32
            ' "bActive" alone in the filter selects rows whose Boolean bActive column is True, so
            ' inactive components are never candidates.
            drConnectionComponents = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionID = " & iConnectionID & " And bActive")

            For Each drConnectionComponent In drConnectionComponents

                iProductID = drConnectionComponent("ProductID")

                iProductClassID = dtProduct.Rows.Find(iProductID)("ProductClassID")
                iProductTypeID = dtProductClass.Rows.Find(iProductClassID)("ProductTypeID")
                If bTariff Then
                    If iProductTypeID = 2 Then
                        Dim iTariffID As Int32 = iProductID
                        drTariffCCToBeReturned = drConnectionComponent
                        Return iTariffID
                    ElseIf iProductTypeID = 3 Then
                        Dim iTariffID As Int32 = iProductID
                        drTariffCCToBeReturned = drConnectionComponent
                        Return iTariffID
                    End If
                Else
                    If iProductTypeID = 1 Then

                        Dim iHandSetID As Int32 = iProductID
                        Return iHandSetID


                    End If
                End If
            Next

        Catch EX As Exception
        End Try

    End Function
End Class
