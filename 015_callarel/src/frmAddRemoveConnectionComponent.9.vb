' Partial form logic that records trackable items against a sale, fills in the sale order header
' row, totals its detail lines and saves the changes through the web service. GetBaseInfo points
' the form's tables at the session cache; AddTrackableItem then reads dtTrackableItem and writes
' dtSaleOrderItem. SetSaleOrderData calls CalculateTotal first and copies its total fields onto
' the header. UpdateSale moves the item and inventory tables out of the change set into
' dsAutoDespatchSaleData before calling SaleOrderSave.
Option Explicit On
Imports Calritro.View.Common

Partial Public Class frmAddRemoveConnectionComponent
    Inherits frmBase



  ''' <summary>
  ''' For each ID found in dtTrackableItem, sets that row's status to 3 and appends a matching
  ''' dtSaleOrderItem row with status 3. IDs with no row are skipped without notice. After an
  ''' exception it shows the message and returns the Boolean default, False.
  ''' </summary>
  Private Function AddTrackableItem(ByVal iTrackableItemIDs() As Integer, Optional ByVal bReturn As Boolean = False) As Boolean
    Try
      For Each iTrackableItemID As Integer In iTrackableItemIDs

        Dim drTrackableItem As DataRow = Nothing
        ' The filter is run twice: once to test for a match and once to take the first row.
        If dtTrackableItem.Select("TrackableItemID=" & iTrackableItemID).Length > 0 Then
          drTrackableItem = dtTrackableItem.Select("TrackableItemID=" & iTrackableItemID)(0)
        End If
        If Not drTrackableItem Is Nothing Then
          drTrackableItem("ItemStatusID") = 3
          Dim drSaleOrderItem As DataRow = dtSaleOrderItem.NewRow
          With drSaleOrderItem
            .Item("TrackableItemID") = drTrackableItem("TrackableItemID")
            .Item("ProductID") = drTrackableItem("ProductID")
            .Item("ItemStatusID") = 3
          End With
          dtSaleOrderItem.Rows.Add(drSaleOrderItem)
        End If

      Next
      Return True
    Catch Ex As Exception
      MsgBox(Ex.Message)
    End Try


  End Function


  ''' <summary>
  ''' Takes references to the cached tables rather than copies, so edits made through these fields
  ''' change the session cache.
  ''' </summary>
  Public Sub GetBaseInfo()
    Try
      dtProduct = cSession.dsCache.Tables("tblProduct")
      dtProductBarcode = cSession.dsCache.Tables("tblProductBarcode")
      dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
      dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")
      dtInventory = cSession.dsCache.Tables("tblInventory")
    Catch Ex As Exception
      MsgBox(Ex.Message, MsgBoxStyle.Critical, "calritro connect")
    End Try
  End Sub

  ''' <summary>
  ''' Splits dsSaleChanges into two parts: tables moved into dsAutoDespatchSaleData and whatever
  ''' stays behind for SaleOrderSave.
  ''' </summary>
  Private Sub UpdateSale(ByVal dsSaleChanges As DataSet)

    Dim bLayaway As Boolean = False
    Try
      If Not (dsSaleChanges.Tables("tblSaleOrderItem") Is Nothing) Then
        dsAutoDespatchSaleData = New DataSet
        ' Merge copies the table's rows into the new dataset before the table is removed from the
        ' changes.
        dsAutoDespatchSaleData.Merge(dsSaleChanges.Tables("tblSaleOrderItem"))
        If Not bLayaway Then dsSaleChanges.Tables.Remove("tblSaleOrderItem")

        If Not (dsSaleChanges.Tables("tblStockDiscrepancy") Is Nothing) Then
          ' The Contains test keeps Remove from throwing, because the table may already have been
          ' removed above.
          If dsSaleChanges.Tables("tblStockDiscrepancy").Rows.Count > 0 AndAlso dsSaleChanges.Tables.Contains("tblSaleOrderItem") Then
            dsSaleChanges.Tables.Remove("tblSaleOrderItem")
          End If
        End If

        If Not (dsSaleChanges.Tables("tblInventory") Is Nothing) Then
          dsAutoDespatchSaleData.Merge(dsSaleChanges.Tables("tblInventory"))
          If Not bLayaway Then dsSaleChanges.Tables.Remove("tblInventory")
        End If

        If Not (dsSaleChanges.Tables("tblInventoryAudit") Is Nothing) Then
          dsAutoDespatchSaleData.Merge(dsSaleChanges.Tables("tblInventoryAudit"))
          dsSaleChanges.Tables.Remove("tblInventoryAudit")
        End If
        If Not (dsSaleChanges.Tables("tblInventoryAuditDetail") Is Nothing) Then
          dsAutoDespatchSaleData.Merge(dsSaleChanges.Tables("tblInventoryAuditDetail"))
          dsSaleChanges.Tables.Remove("tblInventoryAuditDetail")
        End If

      Else
        ' If the detail table is present but empty, dsAutoDespatchSaleData keeps whatever value it
        ' had before.
        If Not (dsSaleChanges.Tables("tblSaleOrderDetail") Is Nothing) Then
          If dsSaleChanges.Tables("tblSaleOrderDetail").Rows.Count > 0 Then
            dsAutoDespatchSaleData = New DataSet
            If Not (dsSaleChanges.Tables("tblInventory") Is Nothing) Then
              dsAutoDespatchSaleData.Merge(dsSaleChanges.Tables("tblInventory"))
              If Not bLayaway Then dsSaleChanges.Tables.Remove("tblInventory")
            End If

            If Not (dsSaleChanges.Tables("tblInventoryAudit") Is Nothing) Then
              dsAutoDespatchSaleData.Merge(dsSaleChanges.Tables("tblInventoryAudit"))
              dsSaleChanges.Tables.Remove("tblInventoryAudit")
            End If
            If Not (dsSaleChanges.Tables("tblInventoryAuditDetail") Is Nothing) Then
              dsAutoDespatchSaleData.Merge(dsSaleChanges.Tables("tblInventoryAuditDetail"))
              dsSaleChanges.Tables.Remove("tblInventoryAuditDetail")
            End If
          End If
        Else
          dsAutoDespatchSaleData = Nothing
        End If
      End If

      If bLayaway Then
        dsAutoDespatchSaleData = Nothing
      End If

      dsReturn = oWS.SaleOrderSave(dsSaleChanges, cSession.LogedInSiteID, False, cSession.DealerCode)
      ' Replaces the form's detail table with the one the service returns, but only when the reply
      ' contains it.
      If Not (dsReturn.Tables("tblSaleOrderDetail") Is Nothing) Then dtSaleOrderDetail = dsReturn.Tables("tblSaleOrderDetail")

    Catch Ex As Exception
      MsgBox(Ex.Message)
    End Try
  End Sub
  Private Sub SetSaleOrder()
    Dim drSaleOrder As DataRow
    Try


      ' An iSaleOrderID of -1 builds a new header row, which is added only after its fields are
      ' set. Any other value edits the first existing row in place.
      If iSaleOrderID = -1 Then
        drSaleOrder = dtSaleOrder.NewRow
      Else
        drSaleOrder = dtSaleOrder.Rows(0)
      End If
      With drSaleOrder

        ' A new reference is fetched on every call, including when an existing order is edited.
        .Item("SaleOrderRef") = GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, iObjectTypeID).ToString()
        .Item("SaleDate") = dtpEffectiveDate.Value.Date
        .Item("CustomerID") = IIf(iCustomerID = 0, DBNull.Value, iCustomerID)
        .Item("EmployeeID") = cSession.LogedInEmployeeID
        .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
        .Item("SiteID") = cSession.LogedInSiteID
        .Item("SaleOrderStatusID") = 1
        .Item("ChannelID") = iChannelID
        .Item("SaleOrderTypeID") = 1
        .Item("IsRequirmentCompleted") = 1

      End With
      If iSaleOrderID = -1 Then dtSaleOrder.Rows.Add(drSaleOrder)
    Catch Ex As Exception
      MsgBox(Ex.Message)
    End Try
  End Sub
  ''' <summary>
  ''' Finds the first detail line that matches product, price, connection flag and return flag, then
  ''' counts the item rows linked to it. Example: if detail 12 matches and two item rows have
  ''' SaleOrderDetailID 12, it returns 2. It returns 0 when nothing matches, and also after an
  ''' exception, because the Integer default is 0.
  ''' </summary>
  Private Function GetTrackableQty(ByVal ProductID As Integer, ByVal dPrice As Decimal, Optional ByVal bReturn As Boolean = False) As Integer
    Dim dr() As DataRow
    Try
      If Not dtSaleOrderItem Is Nothing Then

        Dim drSaleOrderDetail() As DataRow = dtSaleOrderDetail.Select("ProductID=" & ProductID & " and  SellingPrice=" & dPrice & " and bIsConnectable=" & bIsConnection & " and bIsReturn=" & bReturn)
        If drSaleOrderDetail.Length > 0 Then
          dr = dtSaleOrderItem.Select("SaleOrderDetailID=" & drSaleOrderDetail(0).Item("SaleOrderDetailID"))
        End If
        If dr Is Nothing Then
          Return 0
        Else
          Return dr.Length
        End If
      End If
      Return 0
    Catch Ex As Exception
      MsgBox(Ex.Message)
    End Try
  End Function
  Private Function GetSellingPrice(ByVal ProductID As Integer) As Decimal
    Dim dRet As Decimal
    Dim dSellingPrice As Decimal
    Try
      ' Uses only rows added since the last AcceptChanges that have no detail link yet. If none
      ' match, indexing [0] throws and the catch returns 0.
      dSellingPrice = (CType(dtConnectionComponent.Select("SaleOrderDetailID is null and ProductID=" & ProductID, Nothing, DataViewRowState.Added)(0).Item("Price"), Decimal))
      ' Decimal.Round uses banker's rounding, so 2.345 becomes 2.34.
      dRet = Decimal.Round(dSellingPrice, 2)
    Catch ex As Exception
      dRet = 0
    End Try
    Return dRet
  End Function
  Private Sub CalculateTotal()
    Try
      dTotal = 0
      dSubTotal = 0
      dTotalTax = 0
      dTotalDiscount = 0
      dRestockingFee = 0

      For Each dr As DataRow In dtSaleOrderDetail.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
        ' Rule 1 rounds each line total, while rule 2 rounds unit values before multiplying.
        ' Example: price 0.125 and quantity 2 give 0.25 under rule 1 but 0.13 × 2 = 0.26 under
        ' rule 2. Any other rule adds nothing, so all totals stay 0.
        If Me.TaxRuleID = 1 Then
          Me.dSubTotal = Me.dSubTotal + (Math.Round(dr("SellingPrice") * dr("Quantity"), 2, MidpointRounding.AwayFromZero) - Math.Round(dr("RestockingFee") * dr("Quantity"), 2, MidpointRounding.AwayFromZero))
          Me.dTotalDiscount = Me.dTotalDiscount + Math.Round(dr("DiscountAmount") * dr("Quantity"), 2, MidpointRounding.AwayFromZero)
          Me.dTotalTax = Me.dTotalTax + Math.Round(dr("TotalTax") * dr("Quantity"), 2, MidpointRounding.AwayFromZero)
          ' Multiplying by the negated quantity makes the fee total negative for sold lines and
          ' positive for returned lines.
          Me.dRestockingFee = Me.dRestockingFee + Math.Round(dr("RestockingFee") * (dr("Quantity") * -1), 2, MidpointRounding.AwayFromZero)
        ElseIf Me.TaxRuleID = 2 Then
          Me.dSubTotal = Me.dSubTotal + (Math.Round(dr("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(dr("RestockingFee"), 2, MidpointRounding.AwayFromZero)) * dr("Quantity")
          Me.dTotalDiscount = Me.dTotalDiscount + (Math.Round(dr("DiscountAmount"), 2, MidpointRounding.AwayFromZero) * dr("Quantity"))
          Me.dTotalTax = Me.dTotalTax + (Math.Round(dr("TotalTax"), 2, MidpointRounding.AwayFromZero) * dr("Quantity"))
          Me.dRestockingFee = Me.dRestockingFee + (Math.Round(dr("RestockingFee"), 2, MidpointRounding.AwayFromZero) * (dr("Quantity") * -1))
        End If

      Next

      ' The restocking fee is not added here because it has already been taken out of dSubTotal.
      Me.dTotal = Me.dSubTotal - Me.dTotalDiscount + Me.dTotalTax

    Catch ex As Exception
      MsgBox(ex.Message)
    End Try
  End Sub
  Private Sub SetSaleOrderData(Optional ByVal bLayaway As Boolean = False)
    ' Does nothing for an unsaved order, because only a positive iSaleOrderID has a header row to
    ' update.
    If iSaleOrderID > 0 Then
      CalculateTotal()
      Dim dr As DataRow = dtSaleOrder.Rows(0)
      ' A zero ID means none was chosen, so the column is stored as DBNull instead of 0.
      dr.Item("CustomerID") = IIf(iCustomerID = 0, DBNull.Value, iCustomerID)
      dr.Item("InvoiceAddressID") = IIf(iInvoiceAddressID = 0, DBNull.Value, iInvoiceAddressID)
      dr.Item("DeliveryAddressID") = IIf(iDeliveryAddressID = 0, DBNull.Value, iDeliveryAddressID)
      dr.Item("ChannelID") = iChannelID
      dr.Item("CurrencyID") = 1
      dr.Item("SaleDate") = dtpEffectiveDate.Value.Date
      dr.Item("TotalDiscount") = dTotalDiscount
      dr.Item("TotalTax") = dTotalTax
      dr.Item("TotalAmount") = dTotal
      dr.Item("EmployeeID") = cSession.LogedInEmployeeID
      ' A layaway sale keeps status 1 and sets the flag; any other sale is set to status 7.
      If bLayaway Then
        dr.Item("SaleOrderStatusID") = 1
        dr.Item("bLayaway") = 1
      Else
        dr.Item("SaleOrderStatusID") = 7
        dr.Item("bLayaway") = 0

      End If
      dr.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
    End If
  End Sub

End Class
