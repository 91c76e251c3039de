' Adjusts received quantities on a dealer return receive grid and reloads cached trackable items.
' Both button handlers take the current grid row from the binding context's CurrencyManager, check
' the cached product's ProductTypeID against 15, and change the row's Quantity. Outside NewMode
' each change is copied to the matching tblSaleOrderDetailMerge row. Each handler then refreshes
' the grid and calls SetReceivedProductQty, and neither does anything once bCompleted is set.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmDealerReturnReceive
  Inherits frmBase


  Private Sub btnIncreaseQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncreaseQty.Click
    If (Not bCompleted) Then

      ' The table depends on NewMode. If the lookup below finds no row for the product, indexing
      ' the empty Select result throws, and the Catch shows the message.
      Dim TableName As String

      If NewMode Then
        TableName = "tblDealerReturnDetail"
      Else
        TableName = "tblSaleOrderDetail"
      End If

      Try
        Dim bs As CurrencyManager = CType(BindingContext(dgvDealerReturnReceive.DataSource), CurrencyManager)

        Dim drv As DataRowView = bs.Current
        Dim ProductID As Integer = drv("ProductID")
        Dim bIsSerializedProduct As Boolean

        bIsSerializedProduct = IIf(cSession.dsCache.Tables("tblProduct").Select("ProductID=" & ProductID)(0).Item("ProductTypeID") = 15, True, False)

        Dim dr As DataRow = dsDealerReturnReceive.Tables(TableName).Select("ProductID = " & ProductID)(0)

        ' A row with a non-empty TrackableDetail is capped at one. A quantity of 0 becomes 1,
        ' while an absolute quantity of 1 or more only shows the message.
        If Not (IIf(IsDBNull(drv("TrackableDetail")), "", drv("TrackableDetail")) = "") Then
          If Math.Abs(CInt(IIf(IsDBNull(drv("Quantity")), 0, drv("Quantity")))) >= 1 Then
            mCommon.MsgBox("Received quantity cannot exceed the return quantity specified.", MsgBoxStyle.Information, "salestar connect")
          Else
            ' Math.Abs is applied before adding, so a stored -2 becomes 3 rather than -1.
            drv("Quantity") = Math.Abs(CInt(IIf(IsDBNull(drv("Quantity")), 0, drv("Quantity")))) + 1
            If Not (NewMode) Then
              dsDealerReturnReceive.Tables("tblSaleOrderDetailMerge").Select("ProductID=" & ProductID)(0)("Quantity") = drv("Quantity")
            End If
          End If

        Else


          ' Other rows are capped at GRAQuantity. With Quantity 2 and GRAQuantity 3 the else
          ' branch gives 3. With Quantity 3 and GRAQuantity 3 the message shows, and the quantity
          ' is set to 3, or left as it is for a type-15 product.
          If Math.Abs(CInt(IIf(IsDBNull(drv("Quantity")), 0, drv("Quantity")))) >= CInt(IIf(IsDBNull(drv("GRAQuantity")), 0, drv("GRAQuantity"))) Then
            mCommon.MsgBox("Quantity received cant exceed quantity expected, quantity received will be set to quantity expected.  ", MsgBoxStyle.Information, "salestar connect")
            drv("Quantity") = IIf(bIsSerializedProduct, drv("Quantity"), Math.Abs(drv("GRAQuantity")))
            If Not (NewMode) Then
              dsDealerReturnReceive.Tables("tblSaleOrderDetailMerge").Select("ProductID=" & ProductID)(0)("Quantity") = drv("Quantity")
            End If
          Else
            drv("Quantity") = Math.Abs(CInt(IIf(IsDBNull(drv("Quantity")), 0, drv("Quantity")))) + 1
            If Not (NewMode) Then
              dsDealerReturnReceive.Tables("tblSaleOrderDetailMerge").Select("ProductID=" & ProductID)(0)("Quantity") = drv("Quantity")
            End If
          End If
        End If

        ' The grid and the received-quantity total are updated only after every path has finished
        ' changing the row.
        dgvDealerReturnReceive.Refresh()
        SetReceivedProductQty()
      Catch ex As Exception
        mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
      End Try

    End If

  End Sub

  Private Sub btnDecreaseQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDecreaseQty.Click
    If (Not bCompleted) Then

      Dim TableName As String

      If NewMode Then
        TableName = "tblDealerReturnDetail"
      Else
        TableName = "tblSaleOrderDetail"
      End If

      Try
        Dim bs As CurrencyManager = CType(BindingContext(dgvDealerReturnReceive.DataSource), CurrencyManager)
        Dim drv As DataRowView = bs.Current

        Dim dt As DataTable = cSession.dsCache.Tables("tblProduct")

        Dim ProductID As Integer = drv("ProductID")
        Dim bIsSerializedProduct As Boolean

        bIsSerializedProduct = IIf(dt.Select("ProductID=" & ProductID)(0).Item("ProductTypeID") = 15, True, False)
        Dim dr As DataRow = dsDealerReturnReceive.Tables(TableName).Select("ProductID = " & ProductID)(0)

        ' A trackable row is decremented only from 1 or more, so it stops at 0 and is never
        ' deleted here.
        If Not (IIf(IsDBNull(drv("TrackableDetail")), "", drv("TrackableDetail")) = "") Then
          If Math.Abs(CInt(IIf(IsDBNull(drv("Quantity")), 0, drv("Quantity")))) >= 1 Then
            drv("Quantity") = Math.Abs(CInt(IIf(IsDBNull(drv("Quantity")), 0, drv("Quantity")))) - 1
            If Not (NewMode) Then
              dsDealerReturnReceive.Tables("tblSaleOrderDetailMerge").Select("ProductID=" & ProductID)(0)("Quantity") = drv("Quantity")
            End If
          End If
        Else
          ' At zero or below, a type-15 row is removed from the grid and from the merge table, and
          ' the delivery cost label is reset. Any other row is left unchanged.
          If Math.Abs(CInt(IIf(IsDBNull(drv("Quantity")), 0, drv("Quantity")))) <= 0 Then
            If bIsSerializedProduct Then
              drv.Delete()
              lblDelivaryCost.Text = 0
              If Not (NewMode) Then
                dsDealerReturnReceive.Tables("tblSaleOrderDetailMerge").Select("ProductID=" & ProductID)(0).Delete()
              End If
            End If
          Else
            ' The merge row is updated before any delete. The delete below looks up the same merge
            ' row by ProductID, so a type-15 row goes away on one click at any quantity.
            drv("Quantity") = Math.Abs(CInt(IIf(IsDBNull(drv("Quantity")), 0, drv("Quantity")))) - 1
            If Not (NewMode) Then
              dsDealerReturnReceive.Tables("tblSaleOrderDetailMerge").Select("ProductID=" & ProductID)(0)("Quantity") = drv("Quantity")
            End If

            If bIsSerializedProduct Then
              drv.Delete()
              lblDelivaryCost.Text = 0
              If Not (NewMode) Then
                dsDealerReturnReceive.Tables("tblSaleOrderDetailMerge").Select("ProductID=" & ProductID)(0).Delete()
              End If
            End If
          End If
        End If
        dgvDealerReturnReceive.Refresh()
        SetReceivedProductQty()
      Catch ex As Exception
        mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
      End Try

    End If

  End Sub

  ''' <summary>
  ''' Runs only when cSession.bRefreshDataAfterSale is set and the company's bWithLargeStock is
  ''' false, with DBNull counted as false. Reset clears the cached tblTrackableItem's rows and
  ''' columns, so the Merge rebuilds it from the list returned for the logged-in site and dealer
  ''' code.
  ''' </summary>
  Private Sub RefreshData()

    If cSession.bRefreshDataAfterSale Then

      If IIf(IsDBNull(cSession.CompanyData.Tables(0).Rows(0)("bWithLargeStock")), False, cSession.CompanyData.Tables(0).Rows(0)("bWithLargeStock")) = False Then
        If Not cSession.dsCache.Tables("tblTrackableItem") Is Nothing Then
          cSession.dsCache.Tables("tblTrackableItem").Reset()
          cSession.dsCache.Tables("tblTrackableItem").Clear()
        End If


        cSession.dsCache.Merge(oWS.TrackableItemList(cSession.LogedInSiteID, 0, 0, 1, cSession.DealerCode).Tables("tblTrackableItem"))


      End If

    End If

  End Sub

End Class
