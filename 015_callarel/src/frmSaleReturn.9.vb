' Handles exchanging a previously sold item that the user has flagged in the invoice search grid.
' SendForExchange reads the first search row with Select = 1 and picks a path by its ItemType. It
' checks each product with CheckReturnPolicyForExchange, copies the matching sale order detail
' rows, and opens frmSaleReturnOptions as a modal dialog in exchange mode. The rows the dialog
' returns go to AddItemsToReturnOrder, SendConnectedItemsToReturnOrder or
' SendNonConnectedItemsToReturnOrder. For trackable items, CreateExchangeTrackableFormatList must
' run before the dialog is loaded, because it fills dtExchangeTrackableFormatList and
' iSaleOrderItemID, which the dialog then reads. Option Compare Text makes the "=" string
' comparisons below case-insensitive.
Option Compare Text

Imports callarel.Salestar.Business.Product
Imports callarel.Salestar.View
Imports Calritro.View.Common
Imports callarel.Salestar.View.Presenter
Imports callarel.Salestar.Business.Stock
Imports callarel.Salestar.View.Utility
Imports callarel.Salestar.Business.Customer
Imports callarel.Salestar.Business.Product.ProductSystemClass
Imports callarel.Salestar.Business.Peripherals
Imports callarel.Salestar.Business.Employee
Imports callarel.Salestar.Business.Sale
Imports callarel.Salestar.Business.StaffCommission
Imports callarel.Salestar.Business.BusinessEnum
Imports callarel.Salestar.I.I.Business.Security
Imports callarel.Salestar.Business.Belsalin
Imports callarel.Salestar.Business.Contract

Partial Public Class frmSaleReturn
    Inherits frmBase

    '''<summary>
    ''' CHECK WHETHER SELECTED ITEM IS ALLOWED TO RETURN OR EXCHANGE
    ''' </summary>
    ''' <param name="iExchangeItem"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckReturnPolicyForExchange(ByVal iExchangeItem As Integer) As Boolean

        Dim drSearchresult As DataRow
        Dim drCustomerReturnPolicy As DataRow

        Dim iConnectionTypeID As Integer
        Dim iReturnTypeID As Integer
        Dim iExchangeReturnPeriodID As Integer
        Dim sDatex As DateTime

        Try

            ' Only the first invoice search row for this product is used, so when several lines
            ' share a product, that row's sale date and return type decide the result. If there is
            ' no row, indexing (0) throws, and the exception goes back to the caller.
            drSearchresult = mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Select("ProductID =" & iExchangeItem)(0)

            iConnectionTypeID = drSearchresult("ConnectabilityTypeID")
            ' ReturnTypeID is the key for Rows.Find, so CustomerReturnPolicy needs a primary key.
            ' If no policy row matches, Find returns Nothing and the next line throws.
            iReturnTypeID = drSearchresult("ReturnTypeID")
            drCustomerReturnPolicy = mdsSaleReturn.Tables("CustomerReturnPolicy").Rows.Find(iReturnTypeID)

            ' A zero bExchange means the policy does not allow exchange. The sale can still go
            ' ahead if VerifyUserRight grants CanProcessExchangesOutsideReturnPeriod. The empty
            ' Then branch lets an approved user fall through to the period check; otherwise the
            ' result is False.
            If drCustomerReturnPolicy("bExchange") = 0 Then
                If frmUserRightsValidate.VerifyUserRight(RightsIDEnum.CanProcessExchangesOutsideReturnPeriod, userRight.Trigger, cSession.LogedInEmployeeID, True) Then
                Else
                    Return False
                End If

            End If

            ' The day-count check runs only when the policy turns it on. ExchangeReturnPeriod is
            ' added to the sale date as a number of days.
            If CBool(drCustomerReturnPolicy("bExchangeReturnPeriod")) Then
                iExchangeReturnPeriodID = CInt(drCustomerReturnPolicy("ExchangeReturnPeriod"))
                sDatex = CDate(drSearchresult("SaleDate"))

                DateAdd(DateInterval.Day, iExchangeReturnPeriodID, sDatex)
                ' The deadline is sale date plus period. With a sale on day 10 and a 14-day
                ' period, the deadline is day 24. On day 24, DateDiff is 0 and the exchange is
                ' allowed; on day 25 it is -1, so the CanExchangeItemAfterReturnPeriod right is
                ' needed.
                If DateDiff(DateInterval.Day, Today, DateAdd(DateInterval.Day, iExchangeReturnPeriodID, sDatex)) < 0 Then
                    If frmUserRightsValidate.VerifyUserRight(RightsIDEnum.CanExchangeItemAfterReturnPeriod, userRight.Trigger, cSession.LogedInEmployeeID, True) Then
                    Else
                        Return False
                    End If
                Else
                End If

            End If

            ' Reached when both checks pass, or when the user held the needed override right for
            ' each check that failed.
            Return True
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Declared with no return type, so it returns Object. Every early Exit Function leaves the
    ''' return order unchanged.
    ''' </summary>
    Private Function SendForExchange()

        Dim drSelected() As DataRow
        Dim mCurrencyManager As CurrencyManager
        Dim drSearchresult As DataRow
        Dim drCRSelected() As DataRow
        Dim drCurrentRowView As DataRowView
        Dim iLoop As Integer
        Dim frmConfirmedReturn As frmSaleReturnOptions = Nothing
        Dim drProduct As DataRow
        Dim drProductClass() As DataRow
        Dim drCurrentReturnQTy() As DataRow
        Dim bNonTrackable As Boolean
        Dim mndrFormReturnOptions As DataRow()
        Dim iFormatCounter As Integer
        Dim bIntangible As Boolean
        Dim sDataItem As String
        Dim mdsExchangeNonConnectedItem As DataSet
        Dim mndrNonConnectedReturnOption As DataRow()
        Dim mdsExchangeConnectedItem As DataSet
        Dim mndrConnectedReturnOption As DataRow()
        Dim drExchangeNonConnected As DataRow()
        Dim mdsReturnedConnectedItemQTY As DataSet
        Dim mndrReturnedConnectedItemQTY As DataRow()
        Dim iNewSaleOrderItemID As Integer
        Dim iReturnConnectionStatusID As Integer
        Dim drConnectionComponent As DataRow()
        Dim drCheckExchangedNonConnected As DataRow()
        Dim iCheckExchangedNonConnected As Integer
        Dim drExchangeAttempt As DataRow()
        Dim iCheckExchangedConnected As Integer
        Dim dcNewColumn As DataColumn
        Dim mdsExchangeCurrentConnectedItem As DataSet
        Dim drCurrentConnectionItem As DataRow
        Dim drCheckExchangedConnected As DataRow()
        Dim iExchangeReturnedItem As Integer
        Dim dcExchangeReturnPolicy1 As DataColumn
        Dim dcExchangeReturnPolicy2 As DataColumn
        Dim dcExchangeReturnPolicy3 As DataColumn
        Dim dcExchangeReturnPolicy4 As DataColumn
        Dim dcExchangeReturnPolicy5 As DataColumn
        Dim BExchangeReturnedConnectedItem As Boolean
        Dim iReturnStockType As Integer
        Dim iSiteLocation As Integer
        Dim dcExchangeClawBack1 As DataColumn
        Dim dcExchangeClawBack2 As DataColumn
        Dim dcExchangeClawBack3 As DataColumn
        Dim dcExchangeClawBack4 As DataColumn
        Dim dcExchangeClawBack5 As DataColumn
        Try

            ' The dialog is created first so the Finally block can dispose of it on any path. The
            ' tables passed here give it return reasons, policies, search results, locations and
            ' products.
            frmConfirmedReturn = New frmSaleReturnOptions
            frmConfirmedReturn.dtReturnReason = mdsSaleReturn.Tables("tblReturnReason")
            frmConfirmedReturn.dtSupplierReturnReason = mdsSaleReturn.Tables("tblSupplierReturnReason")
            frmConfirmedReturn.dtInvoiceSearchresult = mdsSaleInvoiceSearch.Tables("tblInvoiceSearch")
            frmConfirmedReturn.dtCustomerReturnPolicy = mdsSaleReturn.Tables("CustomerReturnPolicy")
            frmConfirmedReturn.dtSiteLocation = dtSiteLocation
            frmConfirmedReturn.dtProduct = dtProduct
            ' The VAT-exempt flag comes from the first sale order row, and DBNull counts as False.
            ' The flag is skipped when no existing sale order is loaded.
            If (Not (mdsExistingSaleOder Is Nothing)) AndAlso mdsExistingSaleOder.Tables("tblSaleOrder").Rows.Count > 0 Then
                frmConfirmedReturn.ExcludeVat = IIf(IsDBNull(mdsExistingSaleOder.Tables("tblSaleOrder").Rows(0).Item("bMarkAsVatExempt")), False, mdsExistingSaleOder.Tables("tblSaleOrder").Rows(0).Item("bMarkAsVatExempt"))
            End If


            mCurrencyManager = BindingContext(dgSearchresult.DataSource)
            drCurrentRowView = mCurrencyManager.Current
            ' Only the first row flagged Select = 1 is acted on. If no row is flagged,
            ' drCRSelected(0) throws. drSearchresult is the search row that shares that row's
            ' SaleOrderDetailID.
            drCRSelected = mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Select("Select = 1")
            drSearchresult = mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Select("SaleOrderDetailID = " & drCRSelected(0)("SaleOrderDetailID"))(0)


            ' ItemType chooses the lookup. 0 uses sale order detail rows by SaleOrderDetailID, 1
            ' uses connection component rows by ConnectionComponentID, and anything above 1 uses
            ' dtTrackableItem by NonConnectedTrackableItemID.
            If drCRSelected(0)("ItemType") = 0 Then

                Dim drExchag() As DataRow

                ' bNonTrackable is set to True only on this path, and the dialog is told through
                ' frmConfirmedReturn.bNonTrackable.
                bNonTrackable = True
                ' drExchag is sized to the number of detail rows with the selected
                ' SaleOrderDetailID, and each slot is filled from a copy below.
                drSelected = mdsExistingSaleOder.Tables("tblSaleOrderDetail").Select("SaleOrderDetailID =" & drCRSelected(0)("SaleOrderDetailID"))
                ReDim drExchag(drSelected.Length - 1)
                For iLoop = 0 To drSelected.Length - 1
                    Dim ProductID As Object
                    Dim drChangeItem() As DataRow
                    'NEED TO COPY TABLE FOR DO EXCHANGE MULTIPLE TIME
                    ProductID = drSelected(iLoop)("ProductID")
                    drChangeItem = mdsExchangeItem.Tables("tblSaleOrderDetail").Select("ProductID = " & ProductID)

                    ' A ReturnableQTY of zero or less means the whole line quantity has already
                    ' gone back, so the user is told and nothing more happens. This is tested on
                    ' the first selected row in every pass.
                    If Not (drCRSelected(0)("ReturnableQTY") <= 0) Then
                        Dim mdsExistingSaleOderCopy As DataSet
                        ' The row handed to the dialog belongs to this copy, so any changes the
                        ' dialog makes to it land in the copy, not in mdsExistingSaleOder.
                        mdsExistingSaleOderCopy = mdsExistingSaleOder.Copy
                        ' A failed policy check ends the exchange with no message from this
                        ' method.
                        If CheckReturnPolicyForExchange(drSelected(iLoop)("ProductID")) Then
                            ' The match needs both ProductID and the selected SaleOrderDetailID;
                            ' indexing (0) throws if the copy has no such row.
                            drCurrentReturnQTy = mdsExistingSaleOderCopy.Tables("tblSaleOrderDetail").Select("ProductID = " & ProductID & " AND SaleOrderDetailID = " & drCRSelected(0)("SaleOrderDetailID"))
                            drExchag(iLoop) = drCurrentReturnQTy(0)
                        Else
                            Exit Function
                        End If
                    Else
                        MessageBox.Show("Selected item has already been exchanged or returned.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Function
                    End If
                Next



                ' Only the first collected row's product class sets IsIntangible. If the class is
                ' not found, the dialog keeps its own default. Rows.Find needs a primary key on
                ' dtProduct.
                drProduct = dtProduct.Rows.Find(drExchag(0).Item("ProductID"))
                drProductClass = dtProductClass.Select("ProductClassID = " & drProduct("ProductClassID"))

                If drProductClass.Length <> 0 Then
                    bIntangible = CBool(drProductClass(0).Item("bIntangible"))
                    frmConfirmedReturn.IsIntangible = bIntangible
                End If

                frmConfirmedReturn.drReturnItems = drExchag
                frmConfirmedReturn.SalestarOwner = Me
                frmConfirmedReturn.bFormExchange = True
                frmConfirmedReturn.StartPosition = FormStartPosition.CenterScreen
                frmConfirmedReturn.dtTrackableItem = dtTrackableItem
                frmConfirmedReturn.dtProductClassTracking = dtProductClassTracking
                frmConfirmedReturn.bNonTrackable = bNonTrackable
                frmConfirmedReturn.dtProduct = dtProduct
                frmConfirmedReturn.StartPosition = FormStartPosition.CenterParent
                ' Modal call: execution waits here until the dialog closes, then reads its
                ' mdsReturnItems. Nothing there ends the exchange with nothing added.
                frmConfirmedReturn.ShowDialog()

                mdsExchangeNonConnectedItem = frmConfirmedReturn.mdsReturnItems
                frmConfirmedReturn.Dispose()

                If mdsExchangeNonConnectedItem Is Nothing Then
                    Exit Function
                End If
                ' ReDim with Count - 1 gives a zero-length array when the dialog's table is empty,
                ' so the array is never Nothing at the check below.
                ReDim mndrNonConnectedReturnOption(mdsExchangeNonConnectedItem.Tables("tblSaleOrderDetail").Rows.Count - 1)
                For iLoop = 0 To mdsExchangeNonConnectedItem.Tables("tblSaleOrderDetail").Rows.Count - 1
                    mndrNonConnectedReturnOption(iLoop) = mdsExchangeNonConnectedItem.Tables("tblSaleOrderDetail").Rows(iLoop)
                Next

                If Not (mndrNonConnectedReturnOption Is Nothing) Then
                    'Exchange it.
                    AddItemsToReturnOrder(mndrNonConnectedReturnOption, -1, False)
                End If
            ElseIf drCRSelected(0)("ItemType") = 1 Then
                'Exchange Connection Component
                drConnectionComponent = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionComponentID =" & drCRSelected(0)("ConnectionComponentID"))

                ' The status stays 0 when the connection table is missing, the connection is not
                ' found, or its ConnectionStatusID is DBNull.
                iReturnConnectionStatusID = 0
                If (Not (mdsExistingSaleOder.Tables("tblConnection") Is Nothing)) AndAlso mdsExistingSaleOder.Tables("tblConnection").Select("ConnectionID=" & drCRSelected(0)("ConnectionID").ToString).Length > 0 Then
                    If Not IsDBNull(mdsExistingSaleOder.Tables("tblConnection").Select("ConnectionID=" & drCRSelected(0)("ConnectionID"))(0).Item("ConnectionStatusID")) Then
                        iReturnConnectionStatusID = CInt(mdsExistingSaleOder.Tables("tblConnection").Select("ConnectionID=" & drCRSelected(0)("ConnectionID").ToString)(0).Item("ConnectionStatusID"))
                    End If
                End If


                ' The exchange is refused only when all of these hold together: a component row
                ' was found, its ConnectionID and ConnectionComponentID are both above 0 (DBNull
                ' counts as 0), the connection status is 6, and bClawBacked is True (DBNull counts
                ' as False). For example, status 6 with bClawBacked False still goes ahead.
                If Not ((Not (drConnectionComponent Is Nothing) AndAlso drConnectionComponent.Length <> 0 AndAlso IIf(IsDBNull(drConnectionComponent(0).Item("ConnectionID")), 0, drConnectionComponent(0).Item("ConnectionID")) > 0 AndAlso IIf(IsDBNull(drConnectionComponent(0).Item("ConnectionComponentID")), 0, drConnectionComponent(0).Item("ConnectionComponentID")) > 0 AndAlso iReturnConnectionStatusID = 6 AndAlso IIf(IsDBNull(drConnectionComponent(0).Item("bClawBacked")), False, drConnectionComponent(0).Item("bClawBacked")) = True)) Then

                    Dim drExchNotConnected() As DataRow

                    ReDim drExchNotConnected(drConnectionComponent.Length - 1)
                    For iLoop = 0 To drConnectionComponent.Length - 1

                        ' A component already in mdsExchangeItem has been exchanged before, so the
                        ' user is told and the method stops.
                        drCheckExchangedNonConnected = mdsExchangeItem.Tables("tblConnectionComponent").Select("ConnectionComponentID = " & drCRSelected(iLoop)("ConnectionComponentID"))

                        'copy code for search and replace
                        If drCheckExchangedNonConnected.Length = 0 Then

                            ' Each of ReturnItemStatus, ReturnLocationID, ReturnLocationName,
                            ' ReturnStatusID and RANumber is removed if present and added again
                            ' empty, with type Int32 or String. The copies below therefore start
                            ' with these columns blank, however many exchanges came before.
                            ' Removing a column drops its values from every row of the shared
                            ' mdsExistingSaleOder too.
                            If Not (mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns("ReturnItemStatus") Is Nothing) Then
                                mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Remove("ReturnItemStatus")
                            End If

                            dcNewColumn = New DataColumn("ReturnItemStatus", Type.GetType("System.Int32"))
                            mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcNewColumn)


                            If Not (mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns("ReturnLocationID") Is Nothing) Then
                                mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Remove("ReturnLocationID")
                            End If

                            Dim dcLocationID As DataColumn = New DataColumn("ReturnLocationID", Type.GetType("System.Int32"))
                            mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcLocationID)

                            If Not (mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns("ReturnLocationName") Is Nothing) Then
                                mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Remove("ReturnLocationName")
                            End If

                            Dim dcLocationName As DataColumn = New DataColumn("ReturnLocationName", Type.GetType("System.String"))
                            mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcLocationName)

                            If Not (mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns("ReturnStatusID") Is Nothing) Then
                                mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Remove("ReturnStatusID")
                            End If

                            Dim dcStatusID As DataColumn = New DataColumn("ReturnStatusID", Type.GetType("System.Int32"))
                            mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcStatusID)

                            If Not (mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns("RANumber") Is Nothing) Then
                                mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Remove("RANumber")
                            End If

                            Dim dcRANumber As DataColumn = New DataColumn("RANumber", Type.GetType("System.String"))
                            mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcRANumber)


                            Dim mdsExistingSaleOderCopy As DataSet
                            mdsExistingSaleOderCopy = mdsExistingSaleOder.Copy()
                            If CheckReturnPolicyForExchange(drConnectionComponent(iLoop)("ProductID")) Then
                                ' The copy is taken again after the policy check passes, so the
                                ' row handed on comes from this second copy, which already has the
                                ' reset return columns.
                                mdsExistingSaleOderCopy = mdsExistingSaleOder.Copy
                                ' The row must match the component's product and the search row's
                                ' SaleOrderDetailID and have Quantity > 0. Indexing (0) throws if
                                ' no row qualifies.
                                Dim drcr As DataRow = mdsExistingSaleOderCopy.Tables("tblSaleOrderDetail").Select("ProductID =" & drConnectionComponent(iLoop)("ProductID") & " AND SaleOrderDetailID = " & drSearchresult("SaleOrderDetailID") & " AND Quantity > 0")(0)
                                ' IsTrackable is set to 1 on the copied row only when the
                                ' component carries a TrackableItemID.
                                If Not (drConnectionComponent(iLoop)("TrackableItemID") Is DBNull.Value) Then
                                    drcr.Item("IsTrackable") = 1
                                End If
                                drExchNotConnected(iLoop) = drcr
                            Else
                                Exit Function
                            End If
                        Else
                            MessageBox.Show("Selected item has already Exchanged.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Function
                        End If
                    Next

                    drProduct = dtProduct.Rows.Find(drExchNotConnected(0).Item("ProductID"))
                    drProductClass = dtProductClass.Select("ProductClassID = " & drProduct("ProductClassID"))

                    If drProductClass.Length <> 0 Then
                        bIntangible = CBool(drProductClass(0).Item("bIntangible"))
                        frmConfirmedReturn.IsIntangible = bIntangible
                    End If
                    ' Must run before ExchangeTrackableItemData, which reads the format list and
                    ' iSaleOrderItemID this call fills. iFormatCounter is passed ByRef and stays 0
                    ' when the selected row has no trackable item.
                    CreateExchangeTrackableFormatList(drCRSelected, iFormatCounter)
                    frmConfirmedReturn.drReturnItems = drExchNotConnected
                    frmConfirmedReturn.SalestarOwner = Me
                    frmConfirmedReturn.bFormExchange = True
                    frmConfirmedReturn.StartPosition = FormStartPosition.CenterScreen
                    frmConfirmedReturn.dtTrackableItem = dtTrackableItem
                    frmConfirmedReturn.dtProductClassTracking = dtProductClassTracking
                    frmConfirmedReturn.dtProduct = dtProduct
                    frmConfirmedReturn.ExchangeTrackableItemData(dtExchangeTrackableFormatList, iSaleOrderItemID, iFormatCounter)
                    ' Only this path gives the dialog the connection definition and its component
                    ' and product class tables.
                    frmConfirmedReturn.ConnectionDefinition = iConnectionDefinitionID
                    frmConfirmedReturn.ConnectionDefinitionComponent = dtConnectionDefinitionComponent
                    frmConfirmedReturn.ConnectionDefinitionProductClass = dtConnectionDefinitionComponentProductClass
                    frmConfirmedReturn.StartPosition = FormStartPosition.CenterParent
                    frmConfirmedReturn.ShowDialog()

                    mdsExchangeConnectedItem = frmConfirmedReturn.mdsReturnItems
                    frmConfirmedReturn.Dispose()
                    If mdsExchangeConnectedItem Is Nothing Then
                        Exit Function
                    End If

                    ReDim mndrConnectedReturnOption(mdsExchangeConnectedItem.Tables("tblSaleOrderDetail").Rows.Count - 1)
                    For iLoop = 0 To mdsExchangeConnectedItem.Tables("tblSaleOrderDetail").Rows.Count - 1
                        mndrConnectedReturnOption(iLoop) = mdsExchangeConnectedItem.Tables("tblSaleOrderDetail").Rows(iLoop)
                    Next

                    If Not (mndrConnectedReturnOption Is Nothing) Then
                        'Exchange it.
                        SendConnectedItemsToReturnOrder(mndrConnectedReturnOption, drConnectionComponent, -1, True)
                    End If
                Else
                    MessageBox.Show("Disconnected Component(s) cannot be exchanged.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Function
                End If
            ElseIf drCRSelected(0)("ItemType") > 1 Then
                Dim drNonConnectedTrackableItem() As DataRow
                ' The selected row's NonConnectedTrackableItemID picks the trackable item rows to
                ' exchange; drReturnNonConnectedItem gets one slot per match.
                drNonConnectedTrackableItem = dtTrackableItem.Select("TrackableItemID =" & drCRSelected(0)("NonConnectedTrackableItemID"))
                Dim drReturnNonConnectedItem() As DataRow
                ReDim drReturnNonConnectedItem(drNonConnectedTrackableItem.Length - 1)
                For iLoop = 0 To drNonConnectedTrackableItem.Length - 1
                    Dim drNonConnectedExchange() As DataRow
                    ' A trackable item already in mdsExchangeItem's sale order items has been
                    ' exchanged before.
                    drNonConnectedExchange = mdsExchangeItem.Tables("tblSaleOrderItem").Select("TrackableItemID = " & drNonConnectedTrackableItem(iLoop)("TrackableItemID"))
                    If drNonConnectedExchange.Length = 0 Then
                        'Code replaces from DoExchange> GetExchangeTrackableItemColumn
                        If Not (mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns("ReturnItemStatus") Is Nothing) Then
                            mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Remove("ReturnItemStatus")
                        End If

                        dcNewColumn = New DataColumn("ReturnItemStatus", Type.GetType("System.Int32"))
                        mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcNewColumn)

                        Dim mdsNonConschange As DataSet
                        mdsNonConschange = mdsExistingSaleOder.Copy()
                        If CheckReturnPolicyForExchange(drNonConnectedTrackableItem(iLoop)("ProductID")) Then
                            mdsNonConschange = mdsExistingSaleOder.Copy
                            ' The detail row is reached in two steps: first the sale order item
                            ' holding this trackable item gives the SaleOrderDetailID, then that
                            ' ID finds the detail row in the copy. Either (0) throws if nothing
                            ' matches.
                            Dim iSaleOrderDetailID As Integer = mdsExistingSaleOder.Tables("tblSaleOrderItem").Select("TrackableItemID = " & drNonConnectedTrackableItem(iLoop)("TrackableItemID"))(0)("SaleOrderDetailID")
                            Dim drcr As DataRow = mdsNonConschange.Tables("tblSaleOrderDetail").Select("SaleOrderDetailID =" & iSaleOrderDetailID)(0)
                            If Not (drNonConnectedTrackableItem(iLoop)("TrackableItemID") Is DBNull.Value) Then
                                drcr.Item("IsTrackable") = 1
                            End If
                            drReturnNonConnectedItem(iLoop) = drcr
                        Else
                            Exit Function
                        End If
                    Else
                        MessageBox.Show("Selected item has already Exchanged.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Function
                    End If
                Next

                drProduct = dtProduct.Rows.Find(drReturnNonConnectedItem(0)("ProductID"))
                drProductClass = dtProductClass.Select("ProductClassID = " & drProduct("ProductClassID"))
                If Not (drProductClass.Length = 0) Then
                    bIntangible = drProductClass(0)("bIntangible")
                    frmConfirmedReturn.IsIntangible = bIntangible
                End If
                CreateExchangeTrackableFormatList(drCRSelected, iFormatCounter)
                frmConfirmedReturn.drReturnItems = drReturnNonConnectedItem
                frmConfirmedReturn.SalestarOwner = Me
                frmConfirmedReturn.bFormExchange = True
                frmConfirmedReturn.StartPosition = FormStartPosition.CenterScreen
                frmConfirmedReturn.dtTrackableItem = dtTrackableItem
                frmConfirmedReturn.dtProductClassTracking = dtProductClassTracking
                frmConfirmedReturn.dtProduct = dtProduct
                frmConfirmedReturn.ExchangeTrackableItemData(dtExchangeTrackableFormatList, iSaleOrderItemID, iFormatCounter)
                frmConfirmedReturn.StartPosition = FormStartPosition.CenterParent
                frmConfirmedReturn.ShowDialog()

                ' Both of the dialog's outputs are read before it is disposed. drReturnItems
                ' decides whether the call below runs, while the rows sent come from
                ' mdsReturnItems.
                mndrReturnedConnectedItemQTY = frmConfirmedReturn.drReturnItems
                mdsExchangeCurrentConnectedItem = frmConfirmedReturn.mdsReturnItems
                frmConfirmedReturn.Dispose()
                If mdsExchangeCurrentConnectedItem Is Nothing Then
                    Exit Function
                End If

                ReDim mndrFormReturnOptions(mdsExchangeCurrentConnectedItem.Tables("tblSaleOrderDetail").Rows.Count - 1)
                For iLoop = 0 To mdsExchangeCurrentConnectedItem.Tables("tblSaleOrderDetail").Rows.Count - 1
                    mndrFormReturnOptions(iLoop) = mdsExchangeCurrentConnectedItem.Tables("tblSaleOrderDetail").Rows(iLoop)
                Next
                If Not (mndrReturnedConnectedItemQTY Is Nothing) Then
                    'Exchange it.
                    SendNonConnectedItemsToReturnOrder(mndrFormReturnOptions, drNonConnectedTrackableItem)
                End If

            End If
        Catch ex As Exception
            ' Rethrowing passes the exception to the caller, after the Finally block below has
            ' disposed of the dialog.
            Throw ex
        Finally
            ' Disposes the dialog on every path, including early exits and exceptions. Disposing
            ' again after the explicit Dispose calls above does no harm for a Form.
            If Not (frmConfirmedReturn Is Nothing) Then
                frmConfirmedReturn.Dispose()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Creates the Exchaneg tracebale format list
    ''' </summary>
    ''' <param name="drSelected"></param>
    ''' <param name="NumberOfFormats"></param>
    ''' <remarks></remarks>
    Private Function CreateExchangeTrackableFormatList(ByVal drSelected() As DataRow, ByRef NumberOfFormats As Integer)

        ' Each qualifying format value becomes a row appended to dtExchangeTrackableFormatList.
        ' The table is not cleared here, so rows from earlier calls stay in it.
        Try
            Dim iCounter As Integer = 0
            ' When the selected row has no TrackableItemID, nothing is added and the caller's
            ' NumberOfFormats keeps its value.
            If Not IsDBNull(drSelected(0)("TrackableItemID")) Then
                Dim drTrackableItem() As DataRow = dtTrackableItem.Select("TrackableItemID=" & drSelected(0)("TrackableItemID"))
                ' Sets the form-level iSaleOrderItemID from the sale order item that holds this
                ' trackable item; indexing (0) throws if there is none.
                iSaleOrderItemID = mdsExistingSaleOder.Tables("tblSaleOrderItem").Select("TrackableItemID=" & drSelected(0)("TrackableItemID"))(0)("SaleOrderItemID")
                Dim mdc As DataColumn
                ' Every column whose name starts with "Format" is treated as one format slot of
                ' the trackable item.
                For Each mdc In drTrackableItem(0).Table.Columns

                    If mdc.ColumnName.StartsWith("Format") Then
                        Dim sColumn As String = mdc.ColumnName
                        ' DBNull counts as an empty string, so only slots with a value produce a
                        ' row.
                        If Not IIf(IsDBNull(drTrackableItem(0)(sColumn)), "", drTrackableItem(0)(sColumn)) = "" Then
                            Dim drTracebleFormat As DataRow
                            drTracebleFormat = dtExchangeTrackableFormatList.NewRow
                            drTracebleFormat("OldTrackableItemID") = drSelected(0)("TrackableItemID")
                            ' The format ID is the column name with "Format" removed; for example,
                            ' "Format3" gives "3".
                            drTracebleFormat("TrackableFormatID") = sColumn.Replace("Format", "")
                            ' The format type is read from the column's ExtendedProperties, so it
                            ' must have been stored there when dtTrackableItem was built.
                            drTracebleFormat("TrackableFormatTypeID") = dtTrackableItem.Columns(sColumn).ExtendedProperties.Item("TrackableFormatTypeID")
                            drTracebleFormat("OldTrackableItemData") = drTrackableItem(0)(sColumn)
                            drTracebleFormat("SaleOrderItemID") = iSaleOrderItemID
                            dtExchangeTrackableFormatList.Rows.Add(drTracebleFormat)
                            ' With Format1 = "abc", Format2 DBNull and Format3 = "xyz", two rows
                            ' are added and NumberOfFormats becomes 2.
                            iCounter = iCounter + 1

                        End If
                    End If

                Next

                NumberOfFormats = iCounter

                ' For any ProducttypeID other than 1, the count reported to the caller is forced
                ' to 0, but the rows already appended stay in dtExchangeTrackableFormatList.
                If drSelected(0)("ProducttypeID") <> 1 Then
                    NumberOfFormats = 0
                End If

            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Function

End Class
