' Sets which buttons, panels and grid columns of the retail sale form are usable, and totals the
' sale order lines into the figures shown on screen. What is enabled depends on sale-return mode
' (bSaleReturn), on whether the sale is completed or cancelled, and on user right 1055.
' ChangeButtonState always finishes by calling InitializeControlsAsReturn, so return-mode
' visibility is reapplied after every button change. CalculateTotal sums every current row of
' dtSaleOrderDetail into shared total fields and text boxes, while CalculateGridLineTotal
' recomputes only the grid row that is current.
Option Compare Text
Imports Calritro.View.Common

Partial Public Class frmRetailNew
    Inherits callarel.frmBase

   Private Function GetSellingPrice(ByVal ProductID As Integer) As Decimal
      Dim dDec As Decimal
      Try

         ' Only rows added since the last AcceptChanges, with no SaleOrderDetailID, are searched,
         ' and the first match is used. If nothing matches, the (0) index throws and the catch
         ' returns 0; a null or non-numeric price also gives 0.
         dDec = CDec(dtConnectionComponent.Select("SaleOrderDetailID is null and ProductID=" & ProductID, Nothing, DataViewRowState.Added)(0)("Price"))
         Return Decimal.Round(dDec, 8)
      Catch ex As Exception
         Return 0
      End Try

   End Function

   ''' <summary>
   ''' Every flag defaults to False, so a call with no arguments disables Complete, Cancel and the
   ''' edit and delete connection buttons.
   ''' </summary>
   Private Sub ChangeButtonState(Optional ByVal bEditConnection As Boolean = False, Optional ByVal bPayment As Boolean = False, Optional ByVal bComplete As Boolean = False, Optional ByVal bCancel As Boolean = False)
      Dim bEdit As Boolean

      Try

         If bSaleReturn = True Then
            btnProductBrowse.Enabled = False
            btnReceiveBuyback.Enabled = False
            tsMenuBtnAddConnection.Enabled = False
            txtProductScan.Enabled = False
            txtEditQty.Enabled = False
            btnApplyPrice.Enabled = False
            btnApplyCB.Enabled = False
            btnApplyAvgCost.Enabled = False
            btnLayaway.Enabled = False
            btnRetrieveLayaway.Enabled = False
            btnComplete.Enabled = bComplete
            btnCancel.Enabled = bCancel
         Else
            btnProductBrowse.Enabled = True
            btnReceiveBuyback.Enabled = True
            tsMenuBtnAddConnection.Enabled = True
            txtProductScan.Enabled = True
            btnLayaway.Enabled = True
            btnRetrieveLayaway.Enabled = True
            ' Enabled only when at least one connection row exists and bEditConnection is True;
            ' with a count of 0 it is False whatever the flag.
            tsMenuBtnEditConnection.Enabled = IIf(GetConnectionCount() > 0, bEditConnection, False)
            tsMenuBtnDeleteConnection.Enabled = IIf(GetConnectionCount() > 0, bEditConnection, False)
            btnComplete.Enabled = bComplete
            btnCancel.Enabled = bCancel
         End If
         bEdit = False
         ' This block runs after both branches above, so right 1055 overrides their layaway
         ' settings and can re-enable btnLayaway even in return mode.
         If mCommon.CheckUserRight(1055, bEdit, False) = True Then
            btnLayaway.Enabled = True
            btnRetrieveLayaway.Enabled = True
            btnLayaway1.Enabled = True
            btnReceiveLayaway.Enabled = True
         Else
            btnLayaway.Enabled = False
            btnRetrieveLayaway.Enabled = False
            btnLayaway1.Enabled = False
            btnReceiveLayaway.Enabled = False
         End If

         ' Runs last, so its settings for txtProductScan and the panels override the ones made
         ' above.
         InitializeControlsAsReturn()

      Catch ex As Exception
         Throw ex
      End Try
   End Sub

#Region "Navigation Bar"
   Private Sub InitializeControlsAsReturn()
      Try
         ShowHideQuickLinkPanel(Not bSaleReturn)
         ShowHideDealsPanel(Not bSaleReturn)
         pnlCampaign.Visible = Not bSaleReturn

         nvbndLayaway.Visible = Not bSaleReturn
         tsbtnCustomer.Enabled = Not bSaleReturn
         lnklblCustomer.Enabled = Not bSaleReturn
         txtProductScan.Enabled = Not bSaleReturn
         tsbtnConnection.Enabled = Not bSaleReturn

         If bSaleReturn = True Then
            nbarAdvanced.SetActiveBand(nvbndEditProduct)
         Else
            nbarAdvanced.SetActiveBand(nvbndQuickLinks)
            nbarAdvanced.VisibleLargeButtons = 7
         End If


         ' The restocking fee column is shown only while processing a return.
         dgvProducts.Columns("RestockingFee").Visible = bSaleReturn
      Catch ex As Exception
         Throw ex
      End Try
   End Sub
#End Region

   ''' <summary>
   ''' Returns 0 when dtConnection has not been created. Rows.Count also includes rows marked
   ''' Deleted that have not yet been accepted.
   ''' </summary>
   Private Function GetConnectionCount() As Integer
      If dtConnection Is Nothing Then
         Return 0
      Else
         Dim iCon As Integer
         iCon = dtConnection.Rows.Count
         Return iCon
      End If
   End Function

#Region "Set Controls"
   Private Sub SetDisplaySaleOrderControls()
      Try
         ' Controls stay enabled unless the sale is completed or cancelled.
         Dim bEnable As Boolean = IIf((IsCompletedSaleOreder() Or IsCancelledSale()), False, True)
         EnableDisableMainControls(bEnable)
         EnableDisableEditProductAll(bEnable)
         EnableDisablePrintOptions(bEnable)
      Catch ex As Exception
         Throw ex
      End Try
   End Sub

   Private Sub ShowHideQuickLinkAndDealPanels()
      Try
         ' Does nothing in return mode, where InitializeControlsAsReturn decides which panels are
         ' shown.
         If bSaleReturn = False Then
            Dim bEnable As Boolean = IIf((IsCompletedSaleOreder() Or IsCancelledSale()), False, True)
            ShowHideQuickLinkPanel(bEnable)
            ShowHideDealsPanel(bEnable)
            If bEnable = True Then
               nbarAdvanced.SetActiveBand(nvbndQuickLinks)
               nbarAdvanced.VisibleLargeButtons = 7
            Else
               nbarAdvanced.SetActiveBand(nvbndEditProduct)
            End If
         End If
      Catch ex As Exception
         Throw ex
      End Try
   End Sub
#End Region

#Region "Calculate Total"
   Private Sub DisplaySaleDetails()
      Try
         Dim iQty As Integer
         Dim bIsDisplay As Boolean
         iQty = 0
         bIsDisplay = False


      Catch ex As Exception
         Throw ex
      End Try

   End Sub

   Private Sub CalculateTotal()
      Dim iQty As Integer
      Dim row As DataRow
      Try
         ' Resets every total first, so repeated calls do not accumulate.
         dTotal = 0
         dSubTotal = 0
         dTotalTax = 0
         dTotalDiscount = 0
         dRestockingFee = 0
         dKitfundDiscount = 0

         iQty = 0
         ' CurrentRows leaves out deleted lines.
         For Each row In dtSaleOrderDetail.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
            ' The net unit price is rounded to 2 places before multiplying; for example, 10.005
            ' with no fee becomes 10.01, and times 3 that is 30.03.
            dSubTotal += Math.Round(row("SellingPrice") - row("RestockingFee"), 2, MidpointRounding.AwayFromZero) * row("Quantity")


            dTotalDiscount += (Math.Round(row("DiscountAmount"), 2, MidpointRounding.AwayFromZero) * row("Quantity"))
            ' Tax is skipped only when a customer is set and marked VAT exempt; without a customer
            ' the flag is ignored.
            If iCustomerID <> 0 AndAlso bMarkAsVatExempt = True Then
               dTotalTax = dTotalTax + 0
            Else
               ' Tax is rounded after multiplying by quantity, so 0.333 × 3 gives 1.00, not 0.99.
               dTotalTax = dTotalTax + Math.Round(row("TotalTax") * row("Quantity"), 2, MidpointRounding.AwayFromZero)
            End If

            ' The fee is multiplied by the negated quantity; for example, a fee of 2 with quantity
            ' -1 adds 2.00.
            dRestockingFee += Math.Round(row("RestockingFee") * (row("Quantity") * -1), 2, MidpointRounding.AwayFromZero)
            ' A null quantity counts as 0 here.
            iQty += IIf(IsDBNull(row("Quantity")), 0, Convert.ToInt32(row("Quantity").ToString))
            dKitfundDiscount += Math.Round(IIf(IsDBNull(row("UnitCashBackRedemptionDiscount")), 0, row("UnitCashBackRedemptionDiscount")) * row("Quantity"), 2, MidpointRounding.AwayFromZero)
         Next


         ' Only a positive kit-fund total is added to the discount.
         If dKitfundDiscount > 0 Then
            dTotalDiscount = dTotalDiscount + dKitfundDiscount
         End If
         ' For example, 30.03 - 3.00 + 1.00 = 28.03.
         dTotal = (dSubTotal - dTotalDiscount) + dTotalTax

         strSubTotal = Format(dSubTotal.Round(dSubTotal, 2), "#0.00")
         txtMainDiscount.Text = Format(dTotalDiscount.Round(dTotalDiscount, 2), "#0.00")
         txtMainVAT.Text = Format(dTotalTax.Round(dTotalTax, 2), "#0.00")
         txtMainTotal.Text = Format(dTotal.Round(dTotal, 2), "#0.00")
         txtMainPrice.Text = Format(dSubTotal.Round(dSubTotal, 2), "#0.00")




         txtNoProducts.Text = dgvProducts.Rows.Count.ToString
         txtNoItems.Text = Math.Abs(iQty).ToString
         ' The balance is the total minus mdecAmountPaid, rounded to 2 places.
         dAccountBalance = Format(dTotal.Round((dTotal - mdecAmountPaid), 2), "#0.00")

         If iCustomerID <> 0 Then


            ' For a return by a customer whose AccountBalance is positive, that balance is added
            ' to the remaining amount; for example, 50 plus (-20 - 0) gives 30.00.
            If bSaleReturn = True AndAlso drSaleCustomer("AccountBalance") > 0 Then

               bSettleCreditNoteWithOutstandingCredit = True
               dAccountBalance = Format(dTotal.Round((drSaleCustomer("AccountBalance") + (dTotal - mdecAmountPaid)), 2), "#0.00")
               ' Reads the total control that was set from dTotal above, so a negative total marks
               ' the sale as a credit note.
               If txtMainTotal.Amount < 0 Then
                  bCreditNote = True
               Else
                  bCreditNote = False
               End If
            End If
         End If

      Catch ex As Exception
         Throw ex
      End Try
   End Sub

   Private Sub CalculateGridLineTotal()
      Dim cm As CurrencyManager
      Try
         ' The CurrencyManager for dvSOD gives the row selected in the bound grid; if the list is
         ' empty, Current throws and the error is rethrown.
         cm = BindingContext(dvSOD)
         Dim drow As DataRowView
         drow = cm.Current
         ' Price, discount, cash-back and fee are each rounded to 2 places per unit, tax is not,
         ' and the sum is multiplied by quantity; for example, (10.00 - 1.00 - 0 - 0 + 0.50) × 2 =
         ' 19.00.
         drow("Total") = (Math.Round(drow("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(drow("DiscountAmount"), 2, MidpointRounding.AwayFromZero) - Math.Round(IIf(IsDBNull(drow("UnitCashBackRedemptionDiscount")), 0, drow("UnitCashBackRedemptionDiscount")), 2, MidpointRounding.AwayFromZero) - Math.Round(drow("RestockingFee"), 2, MidpointRounding.AwayFromZero) + drow("TotalTax")) * drow("Quantity")
      Catch ex As Exception
         Throw ex
      End Try
   End Sub


#End Region

End Class
