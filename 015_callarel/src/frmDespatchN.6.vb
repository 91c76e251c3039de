' Loads a despatch and its linked sale order into the form's shared tables, then sets up the
' editing controls. LoadDespatchAndSaleForFirstTime makes one combined web-service load and splits
' the result into dsDespatch and dsSaleLocal, calling the service again only when expected tables
' are absent. It then derives per-line outstanding quantities and, when only despatched items are
' shown, trims sale items and connections. It resolves the stock site, which can abort the load,
' and then calls getDisregardConnectionDetail and updateProductTableWithInactiveProducts; both
' rely on the form-level tables it has just assigned. ShowControls switches the editing controls
' on or off, and Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text
Imports Calritro.View.Common

Partial Public Class frmDespatchN
    Inherits callarel.frmBase

    ''' <summary>
    ''' Returns True only when every step completes. It returns False when the stock site differs
    ''' from the logged-in site. On any exception it shows the message and falls off the end, which
    ''' returns the Boolean default of False.
    ''' </summary>
    Private Function LoadDespatchAndSaleForFirstTime() As Boolean
        Try
            ' This flag is set for new despatches and for edited ones that are Outstanding or
            ' Closed. It decides how QtyOutstandingLine is computed and whether sale items and
            ' connections are filtered down.
            Dim bShowDespatchedItemsOnlyFilter As Boolean = False

            Dim dsLocalLoad As New DataSet

            'get data from db
            Dim dsLoad As DataSet = Common.oWS.DespatchLoadDataNew(iDespatchID, iSaleID, cSession.DealerCode)
            ' The combined result is merged into a local DataSet so that the sale section below
            ' can add a second load to it.
            dsLocalLoad.Merge(dsLoad)
            'get data from db

            dsDespatch = New DataSet
            dsSaleLocal = New DataSet

            'call to get data for despatch
            If iDespatchID = 0 Then 'creating new despatch

                ' The loaded tables are used only when all three are present. Otherwise dsDespatch
                ' is replaced wholesale by a separate DespatchList call.
                If dsLocalLoad.Tables("tblDespatch") IsNot Nothing AndAlso dsLocalLoad.Tables("tblDespatchDetail") IsNot Nothing AndAlso dsLocalLoad.Tables("tblEventAudit") IsNot Nothing Then
                    dsDespatch.Merge(dsLocalLoad.Tables("tblDespatch"))
                    dsDespatch.Merge(dsLocalLoad.Tables("tblDespatchDetail"))
                    dsDespatch.Merge(dsLocalLoad.Tables("tblEventAudit"))
                Else
                    dsDespatch = Common.oWS.DespatchList(-1, -1, enumDespatchType.Despatch, cSession.DealerCode)
                End If
                bShowDespatchedItemsOnlyFilter = True
            Else 'editing despatch

                If dsLocalLoad.Tables("tblDespatch") IsNot Nothing AndAlso dsLocalLoad.Tables("tblDespatchDetail") IsNot Nothing AndAlso dsLocalLoad.Tables("tblEventAudit") IsNot Nothing Then
                    dsDespatch.Merge(dsLocalLoad.Tables("tblDespatch"))
                    dsDespatch.Merge(dsLocalLoad.Tables("tblDespatchDetail"))
                    dsDespatch.Merge(dsLocalLoad.Tables("tblEventAudit"))
                Else
                    dsDespatch = Common.oWS.DespatchList(iDespatchID, 0, enumDespatchType.Despatch, cSession.DealerCode)
                End If

                ' Reads the first despatch row, so an empty tblDespatch throws here and the method
                ' returns False through the Catch.
                If dsDespatch.Tables("tblDespatch").Rows(0)("DespatchStatusID") = enumDespatchStatus.Outstanding Or dsDespatch.Tables("tblDespatch").Rows(0)("DespatchStatusID") = enumDespatchStatus.Closed Then
                    bShowDespatchedItemsOnlyFilter = True
                End If
                ' For a standalone initiation the sale id comes from the despatch itself. It must
                ' be set here, before the sale section reads iSaleID.
                If meInitiationType = enumInitiationType.Standalone Then 'connected with despatch
                    iSaleID = dsDespatch.Tables("tblDespatch").Rows(0)("SaleOrderID")
                End If
            End If

            Dim oCol As DataColumn
            ' The column is added on the client after loading, so it never comes from the server
            ' and can be written freely.
            oCol = New DataColumn("QtyOutstandingLine", System.Type.GetType("System.Int32"))
            oCol.ReadOnly = False
            dsDespatch.Tables("tblDespatchDetail").Columns.Add(oCol)

            ' Example with the filter on: an intangible line with QtyOutstanding 5 and
            ' QtyDesregarded 2 becomes 3 and 3. A tangible line with QtyOutstanding 5, QtyPicked 4
            ' and QtyDesregarded 1 gets QtyOutstanding 4 and QtyOutstandingLine 3. A DBNull in any
            ' of these columns makes the subtraction throw.
            For Each dr As DataRow In dsDespatch.Tables("tblDespatchDetail").Rows
                If bShowDespatchedItemsOnlyFilter = True Then
                    If dr("bIntangible") Then
                        dr("QtyOutstanding") = dr("QtyOutstanding") - dr("QtyDesregarded")
                        dr("QtyOutstandingLine") = dr("QtyOutstanding")
                    Else
                        dr("QtyOutstanding") = dr("QtyOutstanding") - dr("QtyDesregarded")
                        dr("QtyOutstandingLine") = dr("QtyPicked") - dr("QtyDesregarded")
                    End If
                Else
                    dr("QtyOutstandingLine") = dr("QtyOutstanding")
                End If

            Next
            ' Accepting the changes marks the calculated values as unchanged, so they do not show
            ' up as pending edits later.
            dsDespatch.Tables("tblDespatchDetail").AcceptChanges()

            dtDespatch = dsDespatch.Tables("tblDespatch")
            dtDespatchDetail = dsDespatch.Tables("tblDespatchDetail")
            ' The combined load's trackable-number table is preferred. dsDespatch only has one
            ' after the DespatchList fallback. If neither has it, dtDespatchedTrackableNumbers
            ' keeps its previous value.
            If dsLocalLoad.Tables.Contains("tblDespatchedTrackableNumbers") AndAlso dsLocalLoad.Tables("tblDespatchedTrackableNumbers") IsNot Nothing Then
                dtDespatchedTrackableNumbers = dsLocalLoad.Tables("tblDespatchedTrackableNumbers")
            ElseIf dsDespatch.Tables.Contains("tblDespatchedTrackableNumbers") AndAlso dsDespatch.Tables("tblDespatchedTrackableNumbers") IsNot Nothing Then
                dtDespatchedTrackableNumbers = dsDespatch.Tables("tblDespatchedTrackableNumbers")
            End If
            'call to get data for despatch

            'call to get data for sale
            If iSaleID = 0 Then
                ' With no sale, a copy of the session's empty-sale cache is used and no service
                ' call is made.
                dsSaleLocal = cSession.dsSaleEmptyCache.Copy
            Else
                ' All nine sale tables must be present to use the first load. Otherwise
                ' DespatchLoadDataNew is called again and its whole result is merged into both
                ' datasets.
                If dsLocalLoad.Tables("tblSaleOrder") IsNot Nothing AndAlso dsLocalLoad.Tables("tblSaleOrderDetail") IsNot Nothing AndAlso dsLocalLoad.Tables("tblSaleOrderItem") IsNot Nothing AndAlso dsLocalLoad.Tables("tblInvoice") IsNot Nothing AndAlso dsLocalLoad.Tables("tblInvoiceDetail") IsNot Nothing AndAlso dsLocalLoad.Tables("tblInventoryAudit") IsNot Nothing AndAlso dsLocalLoad.Tables("tblInventoryAuditDetail") IsNot Nothing AndAlso dsLocalLoad.Tables("tblConnection") IsNot Nothing AndAlso dsLocalLoad.Tables("tblConnectionComponent") IsNot Nothing Then
                    dsSaleLocal.Merge(dsLocalLoad.Tables("tblSaleOrder"))
                    dsSaleLocal.Merge(dsLocalLoad.Tables("tblSaleOrderDetail"))
                    dsSaleLocal.Merge(dsLocalLoad.Tables("tblSaleOrderItem"))
                    dsSaleLocal.Merge(dsLocalLoad.Tables("tblInvoice"))
                    dsSaleLocal.Merge(dsLocalLoad.Tables("tblInvoiceDetail"))
                    dsSaleLocal.Merge(dsLocalLoad.Tables("tblInventoryAudit"))
                    dsSaleLocal.Merge(dsLocalLoad.Tables("tblInventoryAuditDetail"))
                    dsSaleLocal.Merge(dsLocalLoad.Tables("tblConnection"))
                    dsSaleLocal.Merge(dsLocalLoad.Tables("tblConnectionComponent"))
                Else
                    dsLoad = Common.oWS.DespatchLoadDataNew(iDespatchID, iSaleID, cSession.DealerCode)
                    dsLocalLoad.Merge(dsLoad)
                    dsSaleLocal.Merge(dsLoad)
                End If
            End If

            dtSaleOrder = dsSaleLocal.Tables("tblSaleOrder")
            dtSaleOrderDetail = dsSaleLocal.Tables("tblSaleOrderDetail")
            ' If tblChannel lists the sale's channel with bConnectAfterDispatching=0,
            ' bConnectAfterDispatch is cleared; otherwise it keeps its current value. Reading
            ' dtSaleOrder.Rows(0) throws when the sale order table is empty.
            If dsLocalLoad IsNot Nothing AndAlso dsLocalLoad.Tables.Count > 0 Then
                If dsLocalLoad.Tables("tblChannel") IsNot Nothing Then
                    Dim dr1() = dsLocalLoad.Tables("tblChannel").Select("bConnectAfterDispatching=0 and ChannelID=" & CInt(dtSaleOrder.Rows(0)("ChannelID")))
                    If dr1.Length > 0 Then
                        bConnectAfterDispatch = False
                    End If
                End If

            End If

            If dsSaleLocal.Tables("tblSaleOrderItem").Rows.Count > 0 Then
                If bShowDespatchedItemsOnlyFilter = True Then
                    ' Starting with DespatchDetailID=0 keeps the filter valid when there are no
                    ' detail rows, and it also keeps items not tied to a detail. For example,
                    ' details 7 and 9 give "DespatchDetailID=0 OR DespatchDetailID=7 OR
                    ' DespatchDetailID=9".
                    Dim sDespatchDetailIDFilter As String = "DespatchDetailID=0"
                    If dsDespatch.Tables("tblDespatchDetail").Rows.Count > 0 Then
                        For Each dr As DataRow In dsDespatch.Tables("tblDespatchDetail").Rows
                            sDespatchDetailIDFilter = sDespatchDetailIDFilter & " OR " & "DespatchDetailID=" & dr("DespatchDetailID").ToString
                        Next
                    End If

                    Dim drv As New DataView(dsSaleLocal.Tables("tblSaleOrderItem"), sDespatchDetailIDFilter, "SaleOrderItemID", DataViewRowState.CurrentRows)
                    Dim dt As DataTable = drv.ToTable

                    ' The unfiltered items are kept in dtSaleOrderItemCopy. ToTable keeps the
                    ' source table name, so the filtered table can be found again as
                    ' tblSaleOrderItem.
                    dtSaleOrderItemCopy = dsSaleLocal.Tables("tblSaleOrderItem").Copy()
                    dsSaleLocal.Tables.Remove(dsSaleLocal.Tables("tblSaleOrderItem"))
                    dsSaleLocal.Tables.Add(dt)
                    dsSaleLocal.Tables("tblSaleOrderItem").AcceptChanges()

                End If
            End If
            dtSaleOrderItem = dsSaleLocal.Tables("tblSaleOrderItem")

            If dsSaleLocal.Tables("tblConnection").Rows.Count > 0 Then
                If bShowDespatchedItemsOnlyFilter = True Then
                    If bConnectAfterDispatch = True Then
                        ' Only connections with status 1 or 10 are kept. Components that point to
                        ' a removed connection are deleted, while components with ConnectionID 0
                        ' or a non-numeric value are left alone.
                        Dim sFilter As String = "ConnectionStatusID in (1,10)"
                        Dim dt As DataTable
                        Dim drv As New DataView(dsSaleLocal.Tables("tblConnection"), sFilter, "ConnectionID", DataViewRowState.CurrentRows)
                        dt = drv.ToTable
                        dsSaleLocal.Tables.Remove(dsSaleLocal.Tables("tblConnection"))
                        dsSaleLocal.Tables.Add(dt)
                        dsSaleLocal.Tables("tblConnection").AcceptChanges()
                        For Each dr As DataRow In dsSaleLocal.Tables("tblConnectionComponent").Rows
                            If IsNumeric(dr("ConnectionID")) Then
                                If dr("ConnectionID") = 0 Then
                                    'do nothing
                                Else
                                    Dim drConnection() As DataRow
                                    drConnection = dsSaleLocal.Tables("tblConnection").Select("ConnectionID=" & dr("ConnectionID").ToString)
                                    If drConnection.Length = 0 Then
                                        dr.Delete()
                                    End If
                                End If
                            End If

                        Next
                        ' Deleted component rows stay in the collection while it is being
                        ' enumerated; AcceptChanges removes them here.
                        dsSaleLocal.Tables("tblConnectionComponent").AcceptChanges()
                    End If
                End If
            End If
            dtConnection = dsSaleLocal.Tables("tblConnection")
            dtConnectionComponent = dsSaleLocal.Tables("tblConnectionComponent")
            ' Clone copies only the schema. getDisregardConnectionDetail fills these tables later.
            dtDisregardConnection = dtConnection.Clone
            dtDisregardConnectionComponents = dtConnectionComponent.Clone

            dtInventoryAudit = dsSaleLocal.Tables("tblInventoryAudit")
            dtInventoryAuditDetail = dsSaleLocal.Tables("tblInventoryAuditDetail")
            dtInvoice = dsSaleLocal.Tables("tblInvoice")
            dtInvoiceDetail = dsSaleLocal.Tables("tblInvoiceDetail")

            If dsSaleLocal.Tables("tblSaleOrder").Rows.Count > 0 Then
                iSaleSiteID = dsSaleLocal.Tables("tblSaleOrder").Rows(0)("SiteID")
                iSaleChannelID = dsSaleLocal.Tables("tblSaleOrder").Rows(0)("ChannelID")
                ' Appending "" and applying Val turns a DBNull or blank FulfillmentSiteID into 0,
                ' which means no override.
                iFulfillmentSiteID = CInt(Val(dsSaleLocal.Tables("tblSaleOrder").Rows(0)("FulfillmentSiteID") & ""))
                Dim dsSiteChannel As New DataSet
                If dsLocalLoad.Tables("tblSiteChannel") IsNot Nothing Then
                    dsSiteChannel.Merge(dsLocalLoad.Tables("tblSiteChannel"))
                Else
                    dsSiteChannel = Common.oWS.SiteChannelList(iSaleSiteID, iSaleChannelID, cSession.DealerCode)
                End If
                ' The first active site-channel row for this sale's site and channel supplies the
                ' stock site. With no match the stock site is 0, so the site check below fails
                ' unless the fulfillment site overrides it.
                Dim drSiteChannel() As DataRow = dsSiteChannel.Tables(0).Select("bActive=1 AND ChannelID=" & iSaleChannelID.ToString & " AND SiteID=" & iSaleSiteID.ToString)
                If drSiteChannel.Length > 0 Then
                    iStockSiteID = drSiteChannel(0)("StockSiteID")
                Else
                    iStockSiteID = 0
                End If
                'this code is used to override stock site for selected sale.  
                'In this case the stock should be dispatched form this site only so this site overrides stock site which comes from siteChannel
                If iFulfillmentSiteID > 0 Then
                    iStockSiteID = iFulfillmentSiteID
                End If
                iSaleOrderTypeID = dsSaleLocal.Tables("tblSaleOrder").Rows(0)("SaleOrderTypeID")

                ' A mismatch stops the load before connections are fetched, disregard details are
                ' built or the batch buttons are set.
                If Not Equals(cSession.LogedInSiteID, iStockSiteID) Then
                    MsgBox("Despatch cannot be processed from this site", MsgBoxStyle.Exclamation, "calritro connect")
                    Return False
                End If

                If iSaleOrderTypeID = enumSaleType.Click_Collect OrElse iSaleOrderTypeID = enumSaleType.Internet Then
                    Dim iLastLoadedConnectionID As Integer = 0
                    Dim dsTempConnection As New DataSet
                    ' Components are sorted by ConnectionID so that equal ids are adjacent and
                    ' each connection is fetched once. For example, ids 4, 4, 7 make two calls.
                    ' The shared service's credentials are reset before each call.
                    Dim dr1() As DataRow = dtConnectionComponent.Select("", "ConnectionID", DataViewRowState.CurrentRows)
                    For i As Integer = 0 To dr1.Length - 1
                        Dim dr As DataRow = dr1(i)
                        If iLastLoadedConnectionID <> dr("ConnectionID") Then
                            Dim oAuthUser1 As New ws.cCalritroAuthentication
                            oAuthUser1.UserName = cSession.UserName
                            oAuthUser1.Password = cSession.Password
                            Common.oWS.cCalritroAuthenticationValue = oAuthUser1
                            'THIS IS NOT THE EFFICIENT CODE 
                            dsTempConnection.Merge(Common.oWS.ConnectionListByConnectionID(0, dr("ConnectionID"), cSession.DealerCode))
                            iLastLoadedConnectionID = dr("ConnectionID")
                        End If
                    Next
                    If IsNothing(dsTempConnection) = False AndAlso IsNothing(dsTempConnection.Tables(dtConnection.TableName)) = False AndAlso dsTempConnection.Tables(dtConnection.TableName).Rows.Count > 0 Then
                        ' The fetched connection rows are merged into dtConnection and accepted,
                        ' so they count as loaded rather than edited.
                        dtConnection.Merge(dsTempConnection.Tables(dtConnection.TableName).Copy)
                        dtConnection.AcceptChanges()
                    End If
                End If
            Else
                ' With no sale order row the stock site is the logged-in site, and the site check
                ' is not run.
                iSaleSiteID = 0
                iSaleChannelID = 0
                iStockSiteID = cSession.LogedInSiteID
                iSaleOrderTypeID = enumSaleType.Sale
            End If

            ' This must run after dtConnection, dtConnectionComponent and the two disregard clones
            ' are assigned, because it reads and fills them.
            getDisregardConnectionDetail()

            updateProductTableWithInactiveProducts()
            mdsConnetedConnections = New DataSet
            ' When connecting does not wait for despatch, a merged snapshot of the sale order,
            ' connections and components is kept in mdsConnetedConnections.
            If bConnectAfterDispatch = False Then
                mdsConnetedConnections.Merge(dtSaleOrder)
                mdsConnetedConnections.Merge(dtConnection)
                mdsConnetedConnections.Merge(dtConnectionComponent)

            End If
            ' A DBNull bWithLargeStock counts as False. The batch button shows only for
            ' large-stock companies on non-register sales in the Shelve_Sale channel, and the scan
            ' batch button is hidden in every branch.
            If cSession.CompanyData.Tables("tblCompany") IsNot Nothing AndAlso cSession.CompanyData.Tables("tblCompany").Rows.Count > 0 AndAlso IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")) = True, False, cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")) = True Then
                If dtSaleOrder IsNot Nothing AndAlso dtSaleOrder.Rows.Count > 0 AndAlso dtSaleOrder.Rows(0)("SaleOrderTypeID") <> enumSaleType.Register_Sale AndAlso iSaleChannelID = enumSaleChannel.Shelve_Sale Then
                    'traditional sale 
                    btnBatch.Visible = True
                    btnScanBatch.Visible = False
                Else
                    'register or voucher sale
                    'scan batch is hidden because a customer can buy multiple items of the same batch
                    btnBatch.Visible = False
                    btnScanBatch.Visible = False
                End If
                'traditional sale
            Else
                btnBatch.Visible = False
                btnScanBatch.Visible = False
            End If
            Return True
        Catch ex As Exception
            ' After the message, control falls off the end and the function returns False.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Enables or disables the editing controls together. The despatch date stays disabled whenever
    ''' bEditDespatchDate is False, whatever Show is, and any exception is ignored.
    ''' </summary>
    Private Sub ShowControls(ByVal Show As Boolean)
        Try
            btnIncreaseQty.Enabled = Show
            btnDecreaseQty.Enabled = Show
            btnBatch.Enabled = Show
            btnScanBatch.Enabled = Show
            txtScan.Enabled = Show
            btnProductsSimple.Enabled = Show
            btnProductsAdvanced.Enabled = Show
            btnSave.Enabled = Show
            dtpDespatchDate.Enabled = Show
            If bEditDespatchDate = False Then
                dtpDespatchDate.Enabled = bEditDespatchDate
            End If
            'bEditDespatchDate = sage 50 will not allow to change taxdate for a movement posted so we will make dispatch date 
            'uneditable with tax date=withdrawal date and if user selects sage50 transmit and customer has changed despatch date from one to another then tax date =withdrawal date
            'will be sent to sage50
            cmbCourier.Enabled = Show
            txtTrackingNos.Enabled = Show
            chkStatusCollected.Enabled = Show
            chkStatusDelivered.Enabled = Show
            dtpCollectionDateTime.Enabled = Show
            chkDeliveryReceived.Enabled = Show
            txtSaleInternalNote.Enabled = Show
            txtSaleInstructions.Enabled = Show
            txtDeliveryAddress.Enabled = Show
            txtSaleInvoiceNote.Enabled = Show
            chkDocument.Enabled = Show
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    ''' <summary>
    ''' For each current sale order detail whose ProductID is missing from dtProduct, this calls
    ''' SaleReturnProductList and imports the first matching row, so the line's product can still be
    ''' found. A repeated ProductID triggers only one call, because the first import makes later
    ''' lookups succeed. It does nothing when dtProduct or the detail table is Nothing.
    ''' </summary>
    Private Sub updateProductTableWithInactiveProducts()
        Try
            If dsSaleLocal.Tables("tblSaleOrderDetail") IsNot Nothing AndAlso dtProduct IsNot Nothing Then
                Dim liProductID As Integer
                Dim dsLoadInActiveProducts As DataSet
                For Each dr As DataRow In dsSaleLocal.Tables("tblSaleOrderDetail").Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                    liProductID = dr("ProductID")
                    If dtProduct.Select("ProductID =" & dr("ProductID")).Length <= 0 Then
                        dsLoadInActiveProducts = Common.oWS.SaleReturnProductList(cSession.LogedInCountryID, cSession.LogedInSiteID, dr("ProductID"), False, cSession.DealerCode)
                        If dsLoadInActiveProducts.Tables("tblProduct") IsNot Nothing AndAlso dsLoadInActiveProducts.Tables("tblProduct").Select("ProductID =" & dr("ProductID")).Length > 0 Then
                            Dim drProduct As DataRow
                            drProduct = dsLoadInActiveProducts.Tables("tblProduct").Select("ProductID =" & dr("ProductID"))(0)
                            dtProduct.ImportRow(drProduct)
                        End If
                    End If
                Next
                dtProduct.AcceptChanges()
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' For each connection with status 10, this copies the connection and all of its active
    ''' components into the disregard tables created as clones in LoadDespatchAndSaleForFirstTime.
    ''' </summary>
    Private Sub getDisregardConnectionDetail()
        Try
            For Each dr As DataRow In dtConnection.Select("ConnectionStatusID = 10", Nothing, DataViewRowState.CurrentRows)
                'for items connection

                Dim drs() = dtConnectionComponent.Select("bActive = 1 and isnull(TrackableItemID,0) = 0 and ProductTypeID in (1,5) and ConnectionID = " & dr("ConnectionID"), Nothing, DataViewRowState.CurrentRows)
                dtDisregardConnection.ImportRow(dr)
                For Each drr In dtConnectionComponent.Select("bActive = 1 and ConnectionID = " & dr("ConnectionID"), Nothing, DataViewRowState.CurrentRows)
                    dtDisregardConnectionComponents.ImportRow(drr)
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
End Class
