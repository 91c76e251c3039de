' Loads one despatch and its related sale data into the form's shared tables, then sets the
' despatch's site, tax and button state. A single server call supplies most tables, and separate
' service calls run only for those it did not return. Despatch rows get a working outstanding
' quantity. For despatches in edit mode, sale order items are narrowed to this despatch, and
' connections and their components are filtered and topped up from the server. Other routines then
' run on the loaded tables. Option Compare Text makes string comparisons in this file
' case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmDespatchN
    Inherits frmBase


    'For connection naigation

    Private Function LoadDespatchAndSale() As Boolean
        ' Stays False unless every step completes, so an early return or any caught exception
        ' makes the caller see False.
        Dim bRetVal As Boolean
        ' True for a new despatch or one that is in progress or complete. Only then are quantities
        ' adjusted and items and connections narrowed.
        Dim mbEditStatus As Boolean
        Dim mdsDespatchNew As DataSet
        Try

            mbEditStatus = False

            'Get multiple informations in one go from server.
            Dim dsTemp1 As New DataSet
            ' One combined request for despatch, sale, connection, channel and site data. Each
            ' later block first looks in dsTemp1 and calls a narrower service method only if its
            ' tables are absent.
            mdsDespatchNew = oWS.DespatchLoadDataNew(iDespatchID, iSaleID, cSession.DealerCode)
            dsTemp1.Merge(mdsDespatchNew)


            ' Get despatch details for load
            dsDespatch = New DataSet
            dsSaleLocal = New DataSet
            ' Get new despatch
            If iDespatchID = 0 Then
                ' All three tables must be present to use the combined result. If any is missing,
                ' the whole despatch set comes from DespatchList instead.
                If Not dsTemp1.Tables("tblDespatch") Is Nothing AndAlso Not dsTemp1.Tables("tblDespatchDetail") Is Nothing AndAlso Not dsTemp1.Tables("tblEventAudit") Is Nothing Then
                    dsDespatch.Merge(dsTemp1.Tables("tblDespatch"))
                    dsDespatch.Merge(dsTemp1.Tables("tblDespatchDetail"))
                    dsDespatch.Merge(dsTemp1.Tables("tblEventAudit"))
                Else
                    dsDespatch = oWS.DespatchList(-1, -1, enumObjectStatus.ActiveOnly, cSession.DealerCode)
                End If
                ' A new despatch is always editable.
                mbEditStatus = True
            Else
                ' Get existing despatch
                If Not dsTemp1.Tables("tblDespatch") Is Nothing AndAlso Not dsTemp1.Tables("tblDespatchDetail") Is Nothing AndAlso Not dsTemp1.Tables("tblEventAudit") Is Nothing Then
                    dsDespatch.Merge(dsTemp1.Tables("tblDespatch"))
                    dsDespatch.Merge(dsTemp1.Tables("tblDespatchDetail"))
                    dsDespatch.Merge(dsTemp1.Tables("tblEventAudit"))
                Else
                    dsDespatch = oWS.DespatchList(iDespatchID, enumObjectStatus.All, enumObjectStatus.ActiveOnly, cSession.DealerCode)
                End If
                ' Get status flag
                If dsDespatch.Tables("tblDespatch").Rows(0)("DespatchStatusID") = enumDespatchStatus.in_Progress Or dsDespatch.Tables("tblDespatch").Rows(0)("DespatchStatusID") = enumDespatchStatus.Complete Then
                    mbEditStatus = True
                End If
                If meInitiationType = enumInitiationType.Standalone Then
                    ' A standalone despatch gets its sale from the despatch row, overwriting
                    ' whatever iSaleID held before.
                    iSaleID = dsDespatch.Tables("tblDespatch").Rows(0)("SaleOrderID")
                End If
            End If

            ' Add quantity outstanding field to rows - used for back ordering mechanism
            Dim dcQtyOutstandingLine As New DataColumn("QtyOutstandingLine", System.Type.GetType("System.Int32"))
            dcQtyOutstandingLine.ReadOnly = False
            dsDespatch.Tables("tblDespatchDetail").Columns.Add(dcQtyOutstandingLine)

            ' Need to set quantity outstanding to be qty outstanding less current despatch
            For Each dr As DataRow In dsDespatch.Tables("tblDespatchDetail").Rows
                If mbEditStatus Then
                    If CBool(dr("bIntangible")) = True Then
                        dr("QtyOutstanding") = dr("QtyOutstanding") - dr("QtyDesregarded")
                        dr("QtyOutstandingLine") = dr("QtyOutstanding")
                    Else
                        dr("QtyOutstanding") = dr("QtyOutstanding") - dr("QtyDesregarded")
                        dr("QtyOutstandingLine") = dr("QtyPicked") - dr("QtyDesregarded")
                    End If
                Else
                    ' Populate qty outstanding line field with the qty outstanding
                    dr("QtyOutstandingLine") = dr("QtyOutstanding")
                End If
            Next
            ' Marks the computed values as unchanged, so they do not show up as pending row edits.
            dsDespatch.Tables("tblDespatchDetail").AcceptChanges()

            ' As everything is loading correctly all the time just set everything up once
            dtDespatch = dsDespatch.Tables("tblDespatch")
            dtDespatchDetail = dsDespatch.Tables("tblDespatchDetail")

            ' Fix for crash when despatch done without inventory created
            dtDespatchDetailInitaiallyLoaded = dtDespatchDetail.Copy


            'Following code will only get trackable number if server version of calritro supports this collection
            If dsTemp1.Tables.Contains("tblDespatchedTrackableNumbers") AndAlso Not dsTemp1.Tables("tblDespatchedTrackableNumbers") Is Nothing Then
                dtDespatchedTrackableNumbers = dsTemp1.Tables("tblDespatchedTrackableNumbers")
            ElseIf dsDespatch.Tables.Contains("tblDespatchedTrackableNumbers") AndAlso Not dsDespatch.Tables("tblDespatchedTrackableNumbers") Is Nothing Then
                dtDespatchedTrackableNumbers = dsDespatch.Tables("tblDespatchedTrackableNumbers")
            End If

            ' With no sale, an empty cached sale set is copied in, so later lookups by table name
            ' still find the tables, which simply have no rows.
            If iSaleID = 0 Then
                dsSaleLocal = cSession.dsSaleEmptyCache.Copy

                'Get multiple informations in one go from server.
            ElseIf Not dsTemp1.Tables("tblSaleOrder") Is Nothing AndAlso Not dsTemp1.Tables("tblSaleOrderDetail") Is Nothing AndAlso Not dsTemp1.Tables("tblSaleOrderItem") Is Nothing AndAlso Not dsTemp1.Tables("tblInvoice") Is Nothing AndAlso Not dsTemp1.Tables("tblInvoiceDetail") Is Nothing AndAlso Not dsTemp1.Tables("tblInventoryAudit") Is Nothing AndAlso Not dsTemp1.Tables("tblInventoryAuditDetail") Is Nothing AndAlso Not dsTemp1.Tables("tblConnection") Is Nothing AndAlso Not dsTemp1.Tables("tblConnectionComponent") Is Nothing Then
                dsSaleLocal.Merge(dsTemp1.Tables("tblSaleOrder"))
                dsSaleLocal.Merge(dsTemp1.Tables("tblSaleOrderDetail"))
                dsSaleLocal.Merge(dsTemp1.Tables("tblSaleOrderItem"))
                dsSaleLocal.Merge(dsTemp1.Tables("tblInvoice"))
                dsSaleLocal.Merge(dsTemp1.Tables("tblInvoiceDetail"))
                dsSaleLocal.Merge(dsTemp1.Tables("tblInventoryAudit"))
                dsSaleLocal.Merge(dsTemp1.Tables("tblInventoryAuditDetail"))
                dsSaleLocal.Merge(dsTemp1.Tables("tblConnection"))

                dsSaleLocal.Merge(dsTemp1.Tables("tblConnectionComponent"))

            Else
                mdsDespatchNew = oWS.DespatchLoadDataNew(iDespatchID, iSaleID, cSession.DealerCode)
                dsTemp1.Merge(mdsDespatchNew)
                dsSaleLocal.Merge(mdsDespatchNew)
            End If

            dtSaleOrder = dsSaleLocal.Tables("tblSaleOrder")
            dtSaleOrderDetail = dsSaleLocal.Tables("tblSaleOrderDetail")

            'Getting the bConnectAfterDispatching flag Value From Tblchannel
            If (Not dsTemp1 Is Nothing AndAlso dsTemp1.Tables.Count > 0) Then
                ' Only a matching row with bConnectAfterDispatching=0 changes the flag. A missing
                ' table or row, or an empty tblSaleOrder, leaves it as it is.
                If (Not dsTemp1.Tables("tblChannel") Is Nothing) AndAlso dtSaleOrder.Rows.Count > 0 Then
                    ' Only a matching row with bConnectAfterDispatching=0 changes the flag. A
                    ' missing table or row, or an empty tblSaleOrder, leaves it as it is.
                    If dsTemp1.Tables("tblChannel").Select("bConnectAfterDispatching=0 and ChannelID=" & CInt(dtSaleOrder.Rows(0)("ChannelID"))).Length > 0 Then
                        bConnectAfterDispatch = False
                    End If
                End If
            End If

            If dsSaleLocal.Tables("tblSaleOrderItem").Rows.Count > 0 Then

                'Grab only thoes saleOrderIem
                '    that is releated to the 
                '    despatch(as more than one despatch possible)
                If mbEditStatus Then
                    ' Builds a filter such as "DespatchDetailID=0 OR DespatchDetailID=12 OR
                    ' DespatchDetailID=13". The leading term keeps the expression valid when there
                    ' are no detail rows and keeps items whose DespatchDetailID is 0.
                    Dim DespatchDetailIDSet As String = "DespatchDetailID=0"
                    ' At least something to despatch
                    If dsDespatch.Tables("tblDespatchDetail").Rows.Count > 0 Then
                        For Each itm As DataRow In dsDespatch.Tables("tblDespatchDetail").Rows
                            DespatchDetailIDSet = DespatchDetailIDSet & " OR DespatchDetailID=" & itm("DespatchDetailID").ToString

                        Next
                    End If
                    Dim bOnlyRelatedSaleOrderItems As DataTable
                    ' ToTable with no name keeps the source table's name, so the filtered table
                    ' can replace tblSaleOrderItem under the same name. Its rows are ordered by
                    ' SaleOrderItemID.
                    bOnlyRelatedSaleOrderItems = New DataView(dsSaleLocal.Tables("tblSaleOrderItem"), DespatchDetailIDSet, "SaleOrderItemID", DataViewRowState.CurrentRows).ToTable()


                    ' Keeps every sale order item, including those for other despatches, before
                    ' the set's table is replaced.
                    dtSaleOrderItemCopy = dsSaleLocal.Tables("tblSaleOrderItem").Copy

                    ' The old table must be removed first, because two tables in one DataSet
                    ' cannot share the name tblSaleOrderItem.
                    dsSaleLocal.Tables.Remove(dsSaleLocal.Tables("tblSaleOrderItem"))
                    dsSaleLocal.Tables.Add(bOnlyRelatedSaleOrderItems)
                    dsSaleLocal.Tables("tblSaleOrderItem").AcceptChanges()

                End If
            End If
            dtSaleOrderItem = dsSaleLocal.Tables("tblSaleOrderItem")

            If dsSaleLocal.Tables("tblSaleOrder").Rows.Count > 0 Then iSaleOrderTypeID = dsSaleLocal.Tables("tblSaleOrder").Rows(0)("SaleOrderTypeID")


            If dsSaleLocal.Tables("tblConnectionComponent").Rows.Count > 0 Then
                If mbEditStatus Then
                    If bConnectAfterDispatch Then
                        ' Need to grab connections
                        Dim ConnectionSet As String = "ConnectionStatusID in (1,10)"
                        Dim bOnlyConnections As DataTable
                        bOnlyConnections = New DataView(dsSaleLocal.Tables("tblConnection"), _
                                                        ConnectionSet, _
                                                        "ConnectionID", _
                                                        DataViewRowState.CurrentRows).ToTable()
                        dsSaleLocal.Tables.Remove(dsSaleLocal.Tables("tblConnection"))
                        dsSaleLocal.Tables.Add(bOnlyConnections)
                        dsSaleLocal.Tables("tblConnection").AcceptChanges()

                        ' For these two sale types, the connections that components point to are
                        ' also fetched one by one and merged into the filtered table.
                        If iSaleOrderTypeID = SaleOrderType.PhysicalSale OrElse iSaleOrderTypeID = SaleOrderType.LargeStockSale Then
                            Dim PreviousConnectionID As Integer = 0
                            Dim genericConnCompdataset As New DataSet
                            ' Rows come sorted by ConnectionID, so comparing with the previous ID
                            ' makes exactly one server call per distinct connection. Credentials
                            ' are set on the service before each call.
                            For Each CheckRow As DataRow In dsSaleLocal.Tables("tblConnectionComponent").Select("", "ConnectionID", DataViewRowState.CurrentRows)
                                If PreviousConnectionID <> CheckRow("ConnectionID") Then
                                    Dim authen As New ws.cCalritroAuthentication
                                    authen.UserName = cSession.UserName
                                    authen.Password = cSession.Password

                                    oWS.cCalritroAuthenticationValue = authen
                                    genericConnCompdataset.Merge(oWS.ConnectionListByConnectionID(0, CheckRow("ConnectionID"), cSession.DealerCode))
                                    PreviousConnectionID = CheckRow("ConnectionID")

                                End If

                            Next
                            ' The merge happens only if the fetched set has a table named like
                            ' tblConnection that has rows. Otherwise the filtered table stays as
                            ' it is.
                            If Not IsNothing(genericConnCompdataset) AndAlso Not IsNothing(genericConnCompdataset.Tables(dsSaleLocal.Tables("tblConnection").TableName)) AndAlso genericConnCompdataset.Tables(dsSaleLocal.Tables("tblConnection").TableName).Rows.Count > 0 Then
                                dsSaleLocal.Tables("tblConnection").Merge(genericConnCompdataset.Tables(dsSaleLocal.Tables("tblConnection").TableName).Copy())
                                dsSaleLocal.Tables("tblConnection").AcceptChanges()
                            End If
                        End If

                        ' Components with ConnectionID 0 are kept. A component whose connection is
                        ' not in tblConnection is deleted. Delete only marks the row, so the loop
                        ' keeps going, and the AcceptChanges below removes the marked rows for
                        ' good.
                        For Each drCheck As DataRow In dsSaleLocal.Tables("tblConnectionComponent").Rows
                            If IsNumeric(drCheck("ConnectionID")) Then
                                If drCheck("ConnectionID") = 0 Then
                                    ' This is component without allocated connection
                                    ' Do nothing
                                Else
                                    Dim drConnection() As DataRow
                                    drConnection = dsSaleLocal.Tables("tblConnection").Select("ConnectionID=" & drCheck("ConnectionID").ToString)
                                    If drConnection.Length = 0 Then
                                        ' Mark for deletion
                                        drCheck.Delete()
                                    End If
                                End If

                            End If
                        Next drCheck

                        dsSaleLocal.Tables("tblConnectionComponent").AcceptChanges()
                    End If
                End If
            End If

            dtConnection = dsSaleLocal.Tables("tblConnection")
            dtConnectionComponent = dsSaleLocal.Tables("tblConnectionComponent")

            ' Clone copies the columns but no rows, giving empty tables of the same shape for
            ' disregarded connections and components.
            dtDisregardConnection = dtConnection.Clone
            dtDisregardConnectionComponents = dtConnectionComponent.Clone

            dtInventoryAudit = dsSaleLocal.Tables("tblInventoryAudit")
            dtInventoryAuditDetail = dsSaleLocal.Tables("tblInventoryAuditDetail")

            dtInvoice = dsSaleLocal.Tables("tblInvoice")
            dtInvoiceDetail = dsSaleLocal.Tables("tblInvoiceDetail")

            If dsSaleLocal.Tables("tblSaleOrder").Rows.Count > 0 Then
                ' N.B Can find fullfillment site
                iSaleSiteID = dsSaleLocal.Tables("tblSaleOrder").Rows(0)("SiteID")
                iSaleChannelID = dsSaleLocal.Tables("tblSaleOrder").Rows(0)("ChannelID")
                ' Appending "" turns a DBNull into an empty string, which Val reads as 0, meaning
                ' no fulfilment site.
                iFulfillmentSiteID = Val(dsSaleLocal.Tables("tblSaleOrder").Rows(0)("FulfillmentSiteID") & "")
                Dim dsSiteChannel As New DataSet
                ' Site channel data comes from the combined result when present. Otherwise it is
                ' fetched for the sale's site and channel.
                If Not dsTemp1.Tables("tblSiteChannel") Is Nothing Then
                    dsSiteChannel.Merge(dsTemp1.Tables("tblSiteChannel"))
                Else
                    dsSiteChannel = oWS.SiteChannelList(iSaleSiteID, iSaleChannelID, cSession.DealerCode)
                End If

                ' Find Stock Site


                Dim drSiteChannel() As DataRow = dsSiteChannel.Tables(0).Select("bActive=1 AND ChannelID=" & iSaleChannelID.ToString & " AND SiteID=" & iSaleSiteID.ToString)
                If drSiteChannel.Length > 0 Then
                    iStockSiteID = drSiteChannel(0)("StockSiteID")
                Else
                    iStockSiteID = 0
                End If

                '<Usage: Connect sale from non-stock site>
                If iFulfillmentSiteID > 0 Then
                    iStockSiteID = iFulfillmentSiteID
                End If

                '<Usage: Connect sale from non-stock site End>

                iSaleOrderTypeID = dsSaleLocal.Tables("tblSaleOrder").Rows(0)("SaleOrderTypeID")

                ' Stops the load with False when the user is logged in at a different site.
                ' Members set after this point, such as the tax rule, are then left as they were.
                If iStockSiteID > 0 AndAlso Not Equals(cSession.LogedInSiteID, iStockSiteID) Then
                    MsgBox("Despatch cannot be processed from this site", MsgBoxStyle.Exclamation, "calritro connect")
                    Return False
                End If

                '<Usage: Connect Sale/sale use Tax Rule corresponding to Channel Start>
                Dim drChannel As DataRow()
                drChannel = cSession.ChannelList.Tables("tblChannel").Select("ChannelID = " & iSaleChannelID)
                If (drChannel.Length > 0) Then
                    ' A channel without a TaxRuleID gets 2. A channel missing from the session
                    ' list leaves TaxRuleID unchanged.
                    TaxRuleID = IIf(IsDBNull(drChannel(0)("TaxRuleID")), 2, drChannel(0)("TaxRuleID"))
                End If
                '<Usage: Connect Sale use Tax Rule corresponding to Channel End>
            Else
                ' With no sale order row, the stock site is the logged-in site, so the site check
                ' never applies.
                iSaleSiteID = 0
                iSaleChannelID = 0
                iStockSiteID = cSession.LogedInSiteID
                iSaleOrderTypeID = 1

            End If

            ' Load dataview for disregard
            getDisregardConnectionDetail()
            updateProductTableWithInactiveProducts()

            mdsConnetedConnections = New DataSet
            ' When connecting after despatch is off, the sale order, connections and components
            ' are gathered into one set.
            If Not bConnectAfterDispatch Then
                mdsConnetedConnections.Merge(dtSaleOrder)
                mdsConnetedConnections.Merge(dtConnection)
                mdsConnetedConnections.Merge(dtConnectionComponent)
            End If


            ' The batch button appears only when the company has bWithLargeStock, a sale order
            ' exists that is not a large stock sale, and its channel is 4. A null bWithLargeStock
            ' counts as False.
            If cSession.CompanyData.Tables("tblCompany") IsNot Nothing AndAlso cSession.CompanyData.Tables("tblCompany").Rows.Count > 0 AndAlso IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")), False, cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")) = True AndAlso dtSaleOrder IsNot Nothing AndAlso dtSaleOrder.Rows.Count > 0 AndAlso dtSaleOrder.Rows(0)("SaleOrderTypeID") <> SaleOrderType.LargeStockSale AndAlso iSaleChannelID = 4 Then

                btnBatch.Visible = True
                btnScanBatch.Visible = False


            Else
                btnBatch.Visible = False




                btnScanBatch.Visible = False

            End If
            bRetVal = True


        Catch ex As Exception
            ' Any failure, including a missing table or row above, is shown to the user and the
            ' function returns False.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
        Return bRetVal

    End Function

End Class
