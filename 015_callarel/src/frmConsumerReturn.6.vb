' Moves a handset from the original sale into the return order data, and opens an item details
' window for a searched trackable number. AutoReturnHandSet reads rows from dsOriginalSaleOrder,
' reloading its sale order tables from the web service when the handset line is missing. It then
' marks that line for return and imports the detail line, a new connection component row and the
' sale order item into dsReturnOrder. It depends on form-level state: dtTrackableItem,
' dtReturnConnectionComponent, dtProduct, bRetailReturn and cSession. LoadSeachData turns either a
' number or an item ID into a number, queries by that number and shows frmTrackableItemDetails.
' Option Compare Text makes the string comparisons below case-insensitive.
Option Compare Text
Imports calritro.View.Common
Partial Public Class frmConsumerReturn
    Inherits frmBase

#Region "Properties"


    
#Region "Auto Return"
    ''' <summary>
    ''' Needs a tblSaleOrder row and a tblConnectionComponent row for this connection and handset in
    ''' dsOriginalSaleOrder. Each empty Select result indexed with (0) raises an exception, which
    ''' goes to the caller.
    ''' </summary>
    Private Function AutoReturnHandSet(ByVal iConnectionID As Integer, ByVal iHandSetID As Integer)
        Try
            
            Dim dr As DataRow
            Dim drOrigionalHandSet() As DataRow
            Dim drConnectionComponent() As DataRow
            Dim drExistingHandSet() As DataRow
            Dim drReturn() As DataRow
            Dim drReturnItem As DataRow

            Dim iSaleOrderID As Integer
            Dim iTrackableItemID As Integer
            Dim iExistingCompoentID As Object
            Dim iReturnLocation As Integer
            iSaleOrderID = dsOriginalSaleOrder.Tables("tblSaleOrder").Rows(0).Item("SaleOrderID")

            ' The Quantity > 0 filter skips lines with zero or negative quantity. If none match,
            ' the sale order tables are reloaded below.
            drOrigionalHandSet = dsOriginalSaleOrder.Tables("tblSaleOrderDetail").Select("SaleOrderID = " & iSaleOrderID & " AND ProductID = " & iHandSetID & " AND Quantity > 0")
            drConnectionComponent = dsOriginalSaleOrder.Tables("tblConnectionComponent").Select("ConnectionID = " & iConnectionID & " AND ProductID = " & iHandSetID & "")

            iTrackableItemID = drConnectionComponent(0).Item("TrackableItemID")

            If drOrigionalHandSet.Length = 0 Then
                Dim dsTempSale As New DataSet
                dsTempSale.Merge(Common.oWS.SaleOrderList(iSaleOrderID, cSession.DealerCode))
                dsTempSale.Merge(Common.oWS.SaleOrderDetailList(iSaleOrderID, cSession.DealerCode))
                ' Copy is needed because a DataTable can belong to only one DataSet, and these
                ' tables still belong to dsTempSale.
                Dim dtSaleOrder As DataTable = dsTempSale.Tables("tblSaleOrder").Copy
                Dim dtSaleOrderDetail As DataTable = dsTempSale.Tables("tblSaleOrderDetail").Copy

                ' The old tables are removed first, since adding a second table with the same name
                ' would throw.
                dsOriginalSaleOrder.Tables.Remove("tblSaleOrder")
                dsOriginalSaleOrder.Tables.Remove("tblSaleOrderDetail")

                dsOriginalSaleOrder.Tables.Add(dtSaleOrder)
                dsOriginalSaleOrder.Tables.Add(dtSaleOrderDetail)

                ' This second lookup drops the Quantity filter, so a freshly loaded line is found
                ' even when its quantity is zero.
                drOrigionalHandSet = dsOriginalSaleOrder.Tables("tblSaleOrderDetail").Select("SaleOrderID = " & iSaleOrderID & " AND ProductID = " & iHandSetID)
            End If
            ' The returned unit's item row is matched on both the component's detail line and its
            ' trackable item.
            drReturnItem = dsOriginalSaleOrder.Tables("tblSaleOrderItem").Select("SaleOrderDetailID = " & drConnectionComponent(0).Item("SaleOrderDetailID") & " AND TrackableItemID = " & iTrackableItemID & "")(0)
            iExistingCompoentID = drConnectionComponent(0).Item("ConnectionComponentID")

            ' A null bWithLargeStock counts as False. When it is set, a missing trackable item is
            ' fetched and merged so that the location lookup below finds a row.
            If IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")), False, cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")) = True Then
                If dtTrackableItem.Select("TrackableItemID = " & drConnectionComponent(0).Item("TrackableItemID")).Length = 0 Then
                    Dim dsTrack As DataSet = Common.oWS.ListWithNumber(drConnectionComponent(0).Item("TrackableItemID"), 0, 0, 0, cSession.DealerCode)
                    dtTrackableItem.Merge(dsTrack.Tables(0))
                End If
            End If
            ' The return location is the item's current location in dtTrackableItem.
            iReturnLocation = dtTrackableItem.Select("TrackableItemID = " & drConnectionComponent(0).Item("TrackableItemID"))(0)("LocationID")

            ' These values are set on the original row before ImportRow copies it, so the imported
            ' return line carries status 1 and quantity 1.
            drOrigionalHandSet(0).Item("ReturnLocationID") = iReturnLocation
            drOrigionalHandSet(0).Item("ReturnStatusID") = 1
            drOrigionalHandSet(0).Item("Quantity") = 1

            
            ' If the line is already in the return order, only its quantity grows. Example: two
            ' handsets from one line give an import with Quantity 1 on the first call, then
            ' Quantity 2 on the second.
            drExistingHandSet = dsReturnOrder.Tables("tblSaleOrderDetail").Select("SaleOrderDetailID = " & drOrigionalHandSet(0).Item("SaleOrderDetailID"))
            If drExistingHandSet.Length = 0 Then
                ' Keeps the original detail ID on the imported copy as the link back to the sold
                ' line.
                drOrigionalHandSet(0).Item("ExistingSaleOrderDetailID") = drOrigionalHandSet(0).Item("SaleOrderDetailID")
                dsReturnOrder.Tables("tblSaleOrderDetail").ImportRow(drOrigionalHandSet(0))
            Else
                drExistingHandSet(0).Item("Quantity") += 1
            End If
            
            If bRetailReturn = True Then
                ' The column is added only once, however many handsets are returned.
                If dtReturnConnectionComponent.Columns.Contains("ExistingComponentID") = False Then
                    Dim dc As New DataColumn("ExistingComponentID", System.Type.GetType("System.Int32"))
                    dtReturnConnectionComponent.Columns.Add(dc)
                End If
            End If

            dr = dsReturnOrder.Tables("tblConnectionComponent").NewRow
            With dr
                .Item("ConnectionID") = drConnectionComponent(0).Item("ConnectionID")
                .Item("ProductID") = drConnectionComponent(0).Item("ProductID")
                .Item("TrackableItemID") = drConnectionComponent(0).Item("TrackableItemID")
                .Item("ExistingComponentID") = iExistingCompoentID
                .Item("CommissionproviderID") = drConnectionComponent(0).Item("CommissionproviderID")
                ' The return component points at the original sale line through its
                ' SaleOrderDetailID.
                .Item("ReturnOrderDetailID") = drConnectionComponent(0).Item("SaleOrderDetailID")


                ' Cash back is handled only when a voucher reference exists; a null reference
                ' counts as empty.
                If IIf(IsDBNull(drConnectionComponent(0).Item("CashBackVoucherRefference")), "", drConnectionComponent(0).Item("CashBackVoucherRefference")) <> "" Then
                    Dim iProductTypeID As Integer
                    ' A null ProductTypeID counts as 0. Types 2 and 3 carry the cash back over
                    ' without asking, and every other type prompts. Example: type 5 gives 1 and
                    ' shows the question; type 3 gives 0 and takes the ElseIf branch.
                    If IIf(IsDBNull(drConnectionComponent(0)("ProductTypeID")), 0, drConnectionComponent(0)("ProductTypeID")) <> 2 AndAlso IIf(IsDBNull(drConnectionComponent(0)("ProductTypeID")), 0, drConnectionComponent(0)("ProductTypeID")) <> 3 Then
                        iProductTypeID = 1
                    Else : iProductTypeID = 0
                    End If

                    If iProductTypeID <> 0 Then
                        If MessageBox.Show("Do you want to remain existing cash back of returned items with new items?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            .Item("ReturnConnectionComponentID") = drConnectionComponent(0).Item("ConnectionComponentID")
                            .Item("bRemainExistingCashBack") = 1
                            .Item("CashBackVoucherRefference") = drConnectionComponent(0).Item("CashBackVoucherRefference")
                            .Item("TotalCashBackDue") = drConnectionComponent(0).Item("TotalCashBackDue")
                            .Item("TotalCashBackPaid") = drConnectionComponent(0).Item("TotalCashBackPaid")

                            ' Clearing the reference on the original component after copying it
                            ' leaves the voucher attached only to the new return row.
                            drConnectionComponent(0).Item("bRemainExistingCashBack") = 1
                            drConnectionComponent(0).Item("CashBackVoucherRefference") = DBNull.Value
                        End If
                    ElseIf IIf(IsDBNull(drConnectionComponent(0).Item("ProductTypeID")), 0, drConnectionComponent(0).Item("ProductTypeID")) = 2 Or IIf(IsDBNull(drConnectionComponent(0).Item("ProductTypeID")), 0, drConnectionComponent(0).Item("ProductTypeID")) = 3 Then
                        .Item("ReturnConnectionComponentID") = drConnectionComponent(0).Item("ConnectionComponentID")
                        .Item("bRemainExistingCashBack") = 1
                        .Item("CashBackVoucherRefference") = drConnectionComponent(0).Item("CashBackVoucherRefference")
                        .Item("TotalCashBackDue") = drConnectionComponent(0).Item("TotalCashBackDue")
                        .Item("TotalCashBackPaid") = drConnectionComponent(0).Item("TotalCashBackPaid")

                        drConnectionComponent(0).Item("bRemainExistingCashBack") = 1
                        drConnectionComponent(0).Item("CashBackVoucherRefference") = DBNull.Value

                    End If
                End If
                .Item("TotalCommissionDueForGP") = drConnectionComponent(0).Item("TotalCommissionDueForGP")
                .Item("TotalNonSaleStaffCommissionForGP") = drConnectionComponent(0).Item("TotalNonSaleStaffCommissionForGP")


                ' Rows.Find needs a primary key on dtProduct. When the product is absent, Cost is
                ' left unset.
                Dim drProduct As DataRow = dtProduct.Rows.Find(drConnectionComponent(0)("ProductID"))
                If drProduct IsNot Nothing AndAlso drProduct.ItemArray.Length > 0 Then
                    .Item("Cost") = drProduct("CostPrice")
                End If


            End With
            dsReturnOrder.Tables("tblConnectionComponent").Rows.Add(dr)

            ' This check imports the line only if it is still missing from the return order.
            drReturn = dsReturnOrder.Tables("tblSaleOrderDetail").Select("SaleOrderDetailID = " & drOrigionalHandSet(0).Item("SaleOrderDetailID"))
            If drReturn.Length = 0 Then
                dsReturnOrder.Tables("tblSaleOrderDetail").ImportRow(drOrigionalHandSet(0))
            End If
           
            ' One sale order item row is imported per call, so each returned handset adds its own
            ' item.
            dsReturnOrder.Tables("tblSaleOrderItem").ImportRow(drReturnItem)

        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

    ''' <summary>
    ''' A non-blank number takes precedence over TrackableItemID. Errors are shown in a message box,
    ''' not raised to the caller.
    ''' </summary>
    Private Sub LoadSeachData(ByVal sTrackableNumber As String, ByVal TrackableItemID As Integer)
        Try

            Dim dsTracking As DataSet
            Dim drTracking As DataRow
            ' Returns without any lookup when neither a number nor an item ID is supplied.
            If sTrackableNumber.Trim = "" And TrackableItemID = 0 Then Exit Sub
            If (sTrackableNumber & "").Trim = "" Then
                ' Resolves the item ID to its firstNo. If the result has no tables, the number
                ' stays blank and the check below exits.
                dsTracking = Common.oWS.TrackableNumberListForTrackableItemID(TrackableItemID, cSession.DealerCode)
                If Not dsTracking Is Nothing AndAlso dsTracking.Tables.Count > 0 Then
                    If dsTracking.Tables(0).Rows.Count > 0 Then
                        sTrackableNumber = dsTracking.Tables(0).Rows(0).Item("firstNo")
                    Else
                        Exit Sub
                    End If
                End If
            End If

            If (sTrackableNumber & "").Trim <> "" Then
                ' Zeros leave the other filters of the number lookup unused.
                dsTracking = Common.oWS.TrackableNumberListForNo(0, 0, 0, 0, sTrackableNumber.Trim, 0, cSession.DealerCode)
            Else
                Exit Sub
            End If

            Dim dvItems As DataView
            ' These flags stay on the table's shared DefaultView even after the local reference is
            ' released.
            dvItems = dsTracking.Tables(0).DefaultView
            dvItems.AllowDelete = False
            dvItems.AllowNew = False
            dvItems.AllowEdit = False
            dvItems = Nothing

            If dsTracking IsNot Nothing Then
                If dsTracking.Tables(0).Rows.Count > 0 Then

                    Dim oItemDetails As frmTrackableItemDetails

                    oItemDetails = New frmTrackableItemDetails
                    ' Only the first matching row is used, even when several rows match the
                    ' number.
                    drTracking = dsTracking.Tables(0).Rows(0)

                    ' Items with ItemStatusID 13 get a message naming the company's trading name,
                    ' and no details window opens.
                    If drTracking("ItemStatusID") = 13 Then

                        Dim dealerName As String = cSession.CompanyData.Tables("tblCompany").Rows(0)("TradingName") & ""

                        Dim msg As String = "Entered Item (" & drTracking("Product") & "-" & vbCrLf & drTracking("TrackableFormat") & " : " & drTracking("TrackableNo") & " " & drTracking("OtherTrackableNo") & ") not despatched by " & dealerName & "."


                        MsgBox(msg, MsgBoxStyle.Information, "calritro connect")
                        Exit Sub
                    End If

                    oItemDetails.TrackableNumber = drTracking("TrackableNo")
                    oItemDetails.TrackableNumberID = drTracking("TrackableNumberID")
                    oItemDetails.TrackableItemID = drTracking("TrackableItemID")
                    oItemDetails.TrackableFormat = drTracking("TrackableFormat")
                    oItemDetails.TrackableFormatID = drTracking("TrackableFormatID")
                    ' Shown as product name and code joined with a dash, for example "Phone -
                    ' P100".
                    oItemDetails.Product = drTracking("Product") & " - " & drTracking("ProductCode")
                    oItemDetails.ProductID = drTracking("ProductID")
                    oItemDetails.CurrentStatus = drTracking("Status")
                    oItemDetails.CurrentLocation = drTracking("Location")
                    oItemDetails.LocationID = drTracking("LocationID")
                    oItemDetails.ProductCategory = drTracking("ProductCategory")
                    oItemDetails.OtherTrackingNumbers = drTracking("OtherTrackableNo")
                    oItemDetails.WithDiscrepancy = drTracking("bWithDiscrepancy")
                    oItemDetails.FromDiscrepancy = False
                    ' Passes this form to the details window, which Show opens without blocking.
                    oItemDetails.CalritroOwner = Me
                    oItemDetails.Show()
                Else
                    MsgBox("No record found.", MsgBoxStyle.Information, "calritro connect")
                End If
            Else
                MsgBox("No record found.", MsgBoxStyle.Information, "calritro connect")
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

End Class
