' Handles barcode scans and range selection for the despatch note form, adding trackable serial
' items and non-trackable products to the despatch and lowering the matching inventory. A scan is
' first matched against local product barcodes; only when nothing matches does it ask the web
' service for trackable items under that code, and those rows are merged into the shared
' trackable-item table. The resolved line goes through the shared frmDespatchNSimple helpers: find
' the despatch detail, despatch the item, update inventory and audit tables, then recompute
' DespatchTotal. Products that need more care are handed to the modal frmDespatchNSimple or
' frmDespatchRangeSelect dialogs, which work on the same datasets this form holds.
Imports System.Math
Imports System.Linq
Imports System.Printing
Imports Microsoft.Office.Interop
Imports Calritro.View.Common
Imports Calritro.Model.Classes
Imports calritro.cardtransaction
Imports Calritro.Reports.Reporting
Imports Calritro.Reports.ReportType
Imports System.Windows.Forms.ComboBox
Imports Calritro.View.Common.Printing
Imports Calritro.Reports.ReportDatasets.dsDispatchNote
Imports Calritro.Model.Classes.Despatch

Partial Public Class frmDespatchN
    Inherits frmBase

#Region "Property Variables"
    '================================================================================
    ' Property Variables
    '================================================================================
#End Region

#Region "Declarations"
    '================================================================================
    ' Declarations
    '================================================================================
    Private Enum enumInitiationType As Short
        ''' <summary>
        ''' Standalone is 0, ExternalNew 1 and ExternalOpen 2. Normal and Aborted are aliases
        ''' carrying the values 1 and 2, so code comparing against them cannot tell an alias from
        ''' the member it names.
        ''' </summary>
        Standalone
        ExternalNew
        ExternalOpen
        ' The names the load (frmDespatchN.3) gives a new despatch for a sale and an opened one.
        Normal = ExternalNew
        Aborted = ExternalOpen
    End Enum

    '''''''''''''''''''''''''''''''''''''''''
    ' Tables
    '''''''''''''''''''''''''''''''''''''''''

    '''''''''''''''''''''''''''''''''''''''''
    ' Variables
#End Region

#Region "Properties"
    '================================================================================
    ' Properties
    '================================================================================
#End Region

#Region "Methods Handle Trackable And Binned Stock For Scanning"
    '================================================================================
    ' Methods Handle Trackable And Binned Stock For Scanning
    '================================================================================
    ' Stock in bin or trackable
    ' 1. look at scan for existing trackable item. less than or equal one
    ' 2. if more than one then look for bins. less than or equal one
    ' 3. if more than one then if one is also trackable them show error multiple matches
    '   else show error not trackable located in multiple bins
    ' 4. else ok.

    ' standalone

    Private Function ScanLargeStock() As Boolean

        ' Returns False when the stock-age right is refused, when an exception is caught, or when
        ' several products share the barcode but none is on the despatch (Exit Function leaves the
        ' default False). Every other path returns True, including scans that matched nothing and
        ' only showed a message.
        Try
            ' Nothing in this method sets bResult to False, so the question prompt is the branch
            ' taken each time.
            Dim bResult As Boolean = True
            ' Stays 0 throughout, so each FindDespatchDetail and despatch call here receives sale
            ' order detail 0.
            Dim iSaleOrderDetailID As Integer = 0
            ' Stays Nothing unless the web service lookup runs; the unique-item block further down
            ' checks it for exactly one row.
            Dim drTrackableItems() As DataRow = Nothing

            ' Trackable Stock
            Dim dr() As DataRow = frmDespatchNSimple.FindProduct(txtScan.Text, dtProductBarcode, dtProduct)
            ' The count decides the route: 0 means a trackable or serial lookup, more than 1 means
            ' an ambiguous product, and 1 means a single product whose class is checked next.
            Dim iBarcodeCount As Integer = dr.Length
            ' the barcode could be for a whole item (unique). 
            ' id not then look for the trackable item under the barcode
            If iBarcodeCount = 0 Then
                ' do DB lookup
                Dim dsLargeTrackable As DataSet = oWS.TrackableItemListLargeStock(iStockSiteID, 0, 0, 1, IIf(iSaleID = 0, 0, iSaleID), 0, txtScan.Text, cSession.DealerCode)
                ' The service rows are merged into dtTrackableItemDespatch so the stock-age check
                ' below can read StockAgeValue by TrackableItemID.
                dtTrackableItemDespatch.Merge(dsLargeTrackable.Tables(0))

                ' An empty filter and sort return every current row. For example, if two trackable
                ' items come back under one code, the count is 2, the later block needing exactly
                ' one row is skipped, and dr is empty, so nothing is despatched and the method
                ' returns True.
                drTrackableItems = dsLargeTrackable.Tables("tblTrackableItem").Select("", "", DataViewRowState.CurrentRows)
                iBarcodeCount = drTrackableItems.Length
                ' With no rows, only this message is shown; both later blocks are skipped and the
                ' method returns True.
                If iBarcodeCount = 0 Then
                    MsgBox("No product or item available to despatch.", MsgBoxStyle.Information, "calritro connect")
                End If
            ElseIf iBarcodeCount > 1 Then
                If dr.Length > 0 Then
                    ' Only the first product already on the despatch is used. The user is asked
                    ' whether to add more, and the method returns True straight after, whatever
                    ' the answer.
                    For Each r As DataRow In dr
                        ' if the Item Ex is in despatch then ask if they want to add more
                        Dim drItem() As DataRow = frmDespatchNSimple.FindDespatchDetail(r("ProductID"), iSaleOrderDetailID, dtDespatchDetail, 0)
                        If drItem.Length > 0 Then
                            If bResult = True Then
                                If MsgBox(frmDespatchNSimple.strManyItemsQuestion, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "calritro connect") = DialogResult.Yes Then
                                    Dim iProductID As Integer = r("ProductID")
                                    Dim iiMode As Integer = 2 ' call add 

                                    ' Mode 2 opens the simple despatch dialog on the same
                                    ' datasets, so anything it adds shows up in this form's tables
                                    ' once it closes.
                                    Dim newfrmDespatchNSimple As New frmDespatchNSimple(dsDespatch, dsSaleLocal, dsInventory, dsNewInventory, dsTrackableItemDespatch, iDespatchID, iSaleID, iStockSiteID, iProductID, iiMode, iSaleOrderDetailID, Nothing, bConnectAfterDispatch)
                                    newfrmDespatchNSimple.CalritroOwner = Me
                                    newfrmDespatchNSimple.StartPosition = FormStartPosition.CenterScreen
                                    newfrmDespatchNSimple.ShowDialog()
                                    newfrmDespatchNSimple.Dispose()
                                End If
                            Else
                                MsgBox(frmDespatchNSimple.strManyItems, MsgBoxStyle.Information, "calritro connect")
                            End If
                            Return True
                        End If
                    Next
                End If
                ' Reached only when none of the matched products is on the despatch.
                MsgBox(frmDespatchNSimple.strProductNotInDespatch, MsgBoxStyle.Information, "calritro connect")
                Exit Function
            ElseIf iBarcodeCount = 1 Then
                ' Guards dr(0) below, since a count of 1 here can only come from the local barcode
                ' match.
                If dr.Length = 1 Then
                    ' A non-trackable class skips this whole block and continues to the
                    ' non-trackable branch at the end of the method.
                    Dim drProductClass() As DataRow = frmDespatchNSimple.FindProductClass(dr(0)("ProductClassID"), dtProductClass)
                    ' if the Item Ex is in despatch then ask if they want to add more

                    If drProductClass.Length > 0 AndAlso CBool(drProductClass(0)("bTrackable")) Then
                        ' A trackable product scanned by its product barcode is not despatched
                        ' from here; the user either adds it through the dialog or gets a message.
                        ' A specific unit is despatched only by scanning its own item code.
                        Dim drItem() As DataRow = frmDespatchNSimple.FindDespatchDetail(dr(0)("ProductID"), iSaleOrderDetailID, dtDespatchDetail, 0)
                        If drItem.Length > 0 Then
                            If bResult = True Then
                                If MsgBox(frmDespatchNSimple.strManyItemsQuestion, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "calritro connect") = DialogResult.Yes Then
                                    Dim iProductID As Integer = dr(0)("ProductID")
                                    Dim iiMode As Integer = 2 ' call add 

                                    Dim newfrmDespatchNSimple As New frmDespatchNSimple(dsDespatch, dsSaleLocal, dsInventory, dsNewInventory, dsTrackableItemDespatch, iDespatchID, iSaleID, iStockSiteID, iProductID, iiMode, iSaleOrderDetailID, Nothing, bConnectAfterDispatch)
                                    newfrmDespatchNSimple.CalritroOwner = Me
                                    newfrmDespatchNSimple.StartPosition = FormStartPosition.CenterScreen
                                    newfrmDespatchNSimple.ShowDialog()
                                    newfrmDespatchNSimple.Dispose()
                                End If
                            Else
                                MsgBox(frmDespatchNSimple.strManyItems, MsgBoxStyle.Information, "calritro connect")
                            End If
                            Return True
                        Else
                            ' Returns True even though nothing was despatched, because the message
                            ' has already told the user.
                            MsgBox(frmDespatchNSimple.strProductNotInDespatch, MsgBoxStyle.Information, "calritro connect")
                            Return True
                        End If
                    End If
                End If
            End If

            ' do not check for unique stock if they need to add items.
            Dim bDespatchDetailAdded As Boolean = False
            ' Exactly one trackable item must come back from the service before a specific unit is
            ' despatched.
            If Not drTrackableItems Is Nothing AndAlso drTrackableItems.Length = 1 Then
                ' check the despatch to ensure they have not already despatched all of it
                ' notice only uses the sale order but not the despatch to load to the sale order

                Dim iProductID As Integer = drTrackableItems(0)("ProductID")
                Dim iLocationID As Integer

                ' The item's product must already have a line on the despatch; otherwise the
                ' message at the end of this block is shown.
                Dim drItem() As DataRow = frmDespatchNSimple.FindDespatchDetail(iProductID, iSaleOrderDetailID, dtDespatchDetail, 0)

                If drItem.Length > 0 Then

                    ' Once one over-age despatch has been approved, bVerifiedUserRights skips the
                    ' check for later scans on this form.
                    If bVerifiedUserRights = False Then

                        If Not dtDespatchDetail Is Nothing Then
                            If dtDespatchDetail.Rows.Count > 0 Then
                                If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Rows.Count > 0 Then
                                    If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=98").Length > 0 Then
                                        ' System setting 98 holds the stock age limit; a value of
                                        ' 0 or less turns the check off.
                                        Dim iDespatchStockAge As Integer = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=98")(0)("Value"))
                                        If iDespatchStockAge > 0 Then
                                            If dtTrackableItemDespatch.Select("TrackableItemID=" & drTrackableItems(0)("TrackableItemID")).Length > 0 Then
                                                Dim iStockAgeValue As Integer = dtTrackableItemDespatch.Select("TrackableItemID=" & drTrackableItems(0)("TrackableItemID"))(0)("StockAgeValue")
                                                ' For example, with a limit of 90 an item with
                                                ' StockAgeValue 120 needs the right, while one at
                                                ' exactly 90 does not, because the test is strictly
                                                ' greater.
                                                If iStockAgeValue > iDespatchStockAge Then


                                                    ' A refused right returns False before any despatch
                                                    ' or inventory table has been changed.
                                                    If Not (frmUserRightsValidate.VerifyUserRight(ActionTypeEnum.despatchProductAboveStockAge, AccessRightEnum.Decide, cSession.LogedInEmployeeID, True)) Then
                                                        Return False
                                                    Else
                                                        bVerifiedUserRights = True
                                                    End If

                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If

                    End If

                    iProductID = drTrackableItems(0)("ProductID")
                    Dim iTrackableItemID As Integer = drTrackableItems(0)("TrackableItemID")
                    iLocationID = drTrackableItems(0)("LocationID")

                    ' Unless connecting happens after despatch, the item's sale order row is
                    ' copied from dtSaleOrderItemCopy into dtSaleOrderItem before the item is
                    ' despatched.
                    If bConnectAfterDispatch = False Then
                        If Not (dtSaleOrderItemCopy Is Nothing) Then
                            'Import data for sale order (dtSaleOrderItemCopy) table which is named dsSaleLocal
                            If dtSaleOrderItemCopy.Select("TrackableItemID=" & iTrackableItemID).Length > 0 Then
                                ' Only the first copy row with this TrackableItemID is imported.
                                dtSaleOrderItem.ImportRow(dtSaleOrderItemCopy.Select("TrackableItemID=" & iTrackableItemID)(0))
                            End If
                        End If
                    End If

                    ' Inventory is reduced only when this call returns True, so a refused despatch
                    ' leaves the stock tables unchanged.
                    If frmDespatchNSimple.DespatchItemTrackable(iDespatchID, iSaleID, iProductID, iSaleOrderDetailID, iTrackableItemID, _
                                              dtDespatchDetail, dtSaleOrderDetail, dtSaleOrderItem, _
                                              dtConnectionComponent, dtTrackableItemDespatch, dtConnection, dtProduct, _
                                              dtProductClass, Nothing, 0, dtTrackableItem, bConnectAfterDispatch, False) = True Then

                        ' The two calls differ only in the argument after dtDespatchDetail (-1 or
                        ' -99) and in the container tables. The container tables are passed only
                        ' when mbExpandBinBulk is set.
                        If mbExpandBinBulk = True Then
                            bDespatchDetailAdded = frmDespatchNSimple.UpdateInventory(iLocationID, -1, iProductID, iTrackableItemID, _
                                                                   iStockSiteID, iSaleID, _
                                                                   dtInventoryNew, dtInventory, _
                                                                   dtInventoryAudit, dtInventoryAuditDetail, _
                                                                   dtDespatchDetail, _
                                                                   -1, dtInventoryContainer, dtInventoryContainerNew)
                        Else
                            bDespatchDetailAdded = frmDespatchNSimple.UpdateInventory(iLocationID, -1, iProductID, iTrackableItemID, _
                                                                   iStockSiteID, iSaleID, _
                                                                   dtInventoryNew, dtInventory, _
                                                                   dtInventoryAudit, dtInventoryAuditDetail, _
                                                                   dtDespatchDetail, _
                                                                   -99, Nothing, Nothing)

                        End If

                        If bDespatchDetailAdded Then
                            ' The total is recalculated only when the inventory update reports
                            ' that the despatch detail was added.
                            DespatchTotal = CalculateDespatchTotal(dtDespatchDetail, dtSaleOrderDetail)
                        End If

                    End If
                Else
                    ' The service found a unique item, but its product has no line on this
                    ' despatch.
                    MsgBox(frmDespatchNSimple.strProductNotInDespatch, MsgBoxStyle.Information, "calritro connect")
                End If
            ElseIf dr.Length = 1 Then
                ' non trackable but how much is sold
                Dim iProductID As Integer = dr(0)("ProductID")
                ' The barcode ID passed to UpdateInventory is 0, standing where the trackable
                ' branch passes the item ID.
                Dim iBarcodeID As Integer = 0
                ' Location 0 is passed to both GetAvailableQty and UpdateInventory, as no bin is
                ' resolved for a non-trackable scan.
                Dim iLocationID As Integer = 0
                Dim drItem() As DataRow = frmDespatchNSimple.FindDespatchDetail(iProductID, iSaleOrderDetailID, dtDespatchDetail, 0)
                If drItem.Length > 0 Then
                    ' The available quantity is passed into DespatchItemNonTrackable together with
                    ' a quantity of 1 for this scan, and the despatch proceeds only if that call
                    ' returns True.
                    Dim iAvailableQty As Integer = frmDespatchNSimple.GetAvailableQty(iProductID, iLocationID, dtInventory, 0)
                    'Return with available quantity.
                    If frmDespatchNSimple.DespatchItemNonTrackable(1, iAvailableQty, iProductID, iSaleOrderDetailID, dtDespatchDetail, dtSaleOrderDetail) Then
                        ' Picks the same -1 or -99 argument and container tables as the trackable
                        ' branch, based on mbExpandBinBulk.
                        If mbExpandBinBulk = True Then
                            bDespatchDetailAdded = frmDespatchNSimple.UpdateInventory(iLocationID, -1, iProductID, iBarcodeID, _
                                                                    iStockSiteID, iSaleID, _
                                                                    dtInventoryNew, dtInventory, _
                                                                    dtInventoryAudit, dtInventoryAuditDetail, _
                                                                    dtDespatchDetail, _
                                                                    -1, dtInventoryContainer, dtInventoryContainerNew)
                        Else
                            bDespatchDetailAdded = frmDespatchNSimple.UpdateInventory(iLocationID, -1, iProductID, iBarcodeID, _
                                                                    iStockSiteID, iSaleID, _
                                                                    dtInventoryNew, dtInventory, _
                                                                    dtInventoryAudit, dtInventoryAuditDetail, _
                                                                    dtDespatchDetail, _
                                                                    -99, Nothing, Nothing)

                        End If

                        ' Recalculated only once the detail line has been added, so DespatchTotal
                        ' follows dtDespatchDetail.
                        If bDespatchDetailAdded Then
                            DespatchTotal = CalculateDespatchTotal(dtDespatchDetail, dtSaleOrderDetail)

                        End If

                    End If
                Else
                    MsgBox(frmDespatchNSimple.strProductNotInDespatch, MsgBoxStyle.Information, "calritro connect")
                End If

            End If
            ' Also reached after a scan with no match, after several service items, or after a
            ' non-trackable scan was turned down, since none of those paths returns earlier.
            Return True
        Catch ex As Exception
            ' The exception is only shown, and the function then returns its default of False.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Opens the range selector so several serial-tracked units of the selected grid product can be
    ''' added at once; products that are not trackable are ignored.
    ''' </summary>
    Private Sub btnTrackableRangeSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrackableRangeSelect.Click

        Dim drPosition As DataRow
        Dim iDespatchDetailID As Integer

        Try
            ' The DespatchDetailID is kept so the same grid row can be selected again after the
            ' grid is rebuilt.
            drPosition = GetSelectedProduct(Me.BindingContext, dgvDetails)
            If IsNothing(drPosition) Then Exit Sub
            iDespatchDetailID = drPosition("DespatchDetailID")

            Dim drProductClass() As DataRow
            ' Rows.Find needs a primary key on dtProduct; a ProductID that is not found leaves
            ' drProduct Nothing and nothing happens.
            Dim drProduct As DataRow = dtProduct.Rows.Find(drPosition("ProductID"))
            If Not IsNothing(drPosition) AndAlso Not IsNothing(drProduct) Then
                drProductClass = frmDespatchNSimple.FindProductClass(drProduct("ProductClassID"), dtProductClass)

                If drProductClass.Length > 0 AndAlso CBool(drProductClass(0)("bTrackable")) Then

                    ' Each click copies every row of dtSaleOrderItemCopy into the local sale's
                    ' tblSaleOrderItem before the dialog opens.
                    If bConnectAfterDispatch = False Then
                        If Not (dtSaleOrderItemCopy Is Nothing) Then
                            If dtSaleOrderItemCopy.Select.Length > 0 Then
                                For Each row As DataRow In dtSaleOrderItemCopy.Rows
                                    dsSaleLocal.Tables("tblSaleOrderItem").ImportRow(row)
                                Next
                            End If
                        End If
                    End If

                    'Since its an item with serials, we need to add a range of available stock to the Despatch Note.
                    'This operation will be handled in frmDespatchRangeSelect.
                    Dim drange As New Calritro.View.Sale.frmDespatchRangeSelect
                    drange.SiteID = iStockSiteID
                    ' A DBNull ProductID falls back to 0.
                    drange.ProductID = IIf(drProduct("ProductID") IsNot DBNull.Value, Integer.Parse(drProduct("ProductID").ToString), 0)
                    drange.dsDespatch = dsDespatch
                    drange.dsSale = dsSaleLocal
                    drange.dsTrackableItemDespatch = dsTrackableItemDespatch
                    drange.dtSaleOrderItemCopy = dtSaleOrderItemCopy
                    drange.SaleOrderID = iSaleID
                    drange.DespatchID = iDespatchID
                    drange.IsConnectAfterDispatch = bConnectAfterDispatch
                    drange.SaleOrderTypeID = iSaleOrderTypeID
                    ' The dialog receives miTempDespatchDetailID, the value used for despatch
                    ' detail lines it creates.
                    drange.TempDespatchDetailID = miTempDespatchDetailID
                    drange.dsInventory = dsInventory
                    drange.dsInventoryNew = dsNewInventory
                    drange.DespatchTotal = DespatchTotal
                    drange.CalritroOwner = Me
                    drange.StartPosition = FormStartPosition.CenterScreen
                    ' Shown modally; the dialog works directly on the same despatch, sale,
                    ' trackable and inventory datasets.
                    drange.ShowDialog()
                    ' The dialog's running total is copied back, so the total on this form
                    ' reflects any lines it added.
                    If drange.DespatchTotal <> DespatchTotal Then
                        DespatchTotal = drange.DespatchTotal
                    End If
                    drange.Dispose()
                    ' The grid is rebuilt from the updated tables, then the previously selected
                    ' line is selected again by its DespatchDetailID.
                    PopulateDespatchDetails()
                    SetSelectedProduct(iDespatchDetailID, Me.BindingContext, dgvDetails)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try


    End Sub
#End Region

End Class
