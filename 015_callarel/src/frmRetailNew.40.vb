' Handles raising the quantity of the sale line currently selected in the detail grid. The code
' finds the matching detail row by product and buyback flag, then takes one of several paths:
' buyback lines, VoucherMe lines, trackable items, or plain stock items. Plain lines over stock
' need a confirmation and a user right. Most paths then reallocate any kit fund discount and
' recalculate the order totals, gross profit and average cost.
Option Compare Text
Option Explicit On

#Region " Imports "

Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports System.Data.SqlClient
Imports Calritro.View.Utility
Imports Calritro.Reports
Imports calritro.cardtransaction
Imports System.Linq
Imports Spire.Pdf
Imports CrystalDecisions.Shared

#End Region

Partial Public Class frmRetailNew
    Inherits frmBase


#Region " Member Variables "
#End Region

#Region " Warranty Related Code "
    ''' <summary>
    ''' Increase Quantity
    ''' </summary>
    Private Sub OnIncreaseQty(ByVal newQty As Integer)
        Try
            Dim dt As DataTable = cSession.dsCache.Tables("tblInventoryAudit")
            Dim cm As CurrencyManager = Me.BindingContext(dvSOD)
            Dim productID As Integer
            ' The product comes from whatever row the CurrencyManager for dvSOD currently points
            ' at, so the grid selection decides which line is changed.
            productID = CInt(DirectCast(cm.Current, DataRowView)("ProductID"))

            Dim bBuyBack As Boolean
            ' A null buyback flag counts as False, so the filter below always gets a literal True
            ' or False.
            If IsDBNull(DirectCast(cm.Current, DataRowView)("bBuyback")) Then
                bBuyBack = False
            Else
                bBuyBack = CBool(DirectCast(cm.Current, DataRowView)("bBuyback"))
            End If

            ' For product 12 the filter reads "ProductID=12 and bBuyback  = False". dr(0) is the
            ' first matching row, which is not necessarily the selected one.
            Dim dr() As DataRow = dtSaleOrderDetail.Select("ProductID=" & productID & " and bBuyback " & " = " & bBuyBack)
            Dim drProduct() As DataRow = dtProduct.Select("ProductID=" & productID)
            Dim producttypeID As Integer = drProduct(0)("ProductTypeID")

            Dim SaleOrderDetailID As Integer = DirectCast(cm.Current, DataRowView)("SaleOrderDetailID")
            ' If no detail row matches, nothing changes and no totals are recalculated.
            If dr.Length > 0 Then
                If CBool(dr(0)("bBuyback")) Then
                    If CBool(dr(0)("IsTrackable")) Then
                        Dim sProdDesc As String = dr(0)("ProductCode") & " - " & dr(0)("ProductName")
                        Dim iProductClassID As Integer = dtProduct.Select("ProductID=" & productID)(0)("ProductClassID")
                        Dim ftrack As New frmTrackableItemAdd(productID, "", 0)

                        ' Narrows the tracking definitions view to this product's class before it
                        ' is handed to the dialog.
                        dtProductClassTracking.DefaultView.RowFilter = "ProductClassID=" & iProductClassID
                        ftrack.SetTrackableData(sProdDesc, dtTrackableItem, dtProductClassTracking)
                        ftrack(CDec(dr(0)("CostPrice"))) = True
                        ftrack.CalritroOwner = Me
                        ftrack.ShowDialog()
                        ftrack.Dispose()
                        ftrack.Dispose()
                        ' The trackable buyback path returns straight after the dialog, with no
                        ' total recalculation here.
                        Exit Sub
                    Else
                        ' On a buyback line the quantity drops by newQty instead of rising.
                        dr(0)("Quantity") = dr(0)("Quantity") - newQty
                        ' Each price part is rounded away from zero to 2 places, but tax is added
                        ' unrounded. Price 10.005 gives 10.01, less discount 1.00, plus tax 0.50,
                        ' times quantity 2 = 19.02.
                        dr(0)("Total") = (Math.Round(dr(0)("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(dr(0)("DiscountAmount"), 2, MidpointRounding.AwayFromZero) - Math.Round(dr(0)("RestockingFee"), 2, MidpointRounding.AwayFromZero) + dr(0)("TotalTax")) * dr(0)("Quantity")
                        txtEditTotal.Text = Format(dr(0)("Total"), "#0.00")
                        Exit Sub
                    End If
                End If

                ' VoucherMe products skip the stock check entirely.
                If (IsVoucherMeAllowed AndAlso producttypeID = ENUM_CATEGORIES.CATEGORY_VOUCHEME) Then

                ElseIf ((dr(0)("Quantity") + newQty > GetQtyInStock(productID)) And (Not Convert.ToBoolean(IIf(IsDBNull(dr(0)("bIsIntangible")), 0, dr(0)("bIsIntangible"))))) Then
                    If mCommon.MsgBox(GetResourceString("frmSale_QtyInStockValidate"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = DialogResult.No Then
                        Exit Sub
                    Else
                        ' The right is checked for the sales person, or for the logged-in employee
                        ' when no sales person is set.
                        If Not frmUserRightsValidate.VerifyUserRight(enumUserRights.CompanyParameters.Selling_Beyond_QtyInStock, enumUserRightType.CompanyParameters, IIf(iSalePersonID = 0, cSession.LogedInEmployeeID, iSalePersonID), True) Then
                            Exit Sub
                        End If
                    End If
                End If


                If (IsVoucherMeAllowed AndAlso producttypeID = ENUM_CATEGORIES.CATEGORY_VOUCHEME) Then
                    Dim iVoucherSaleOrderDetailID As Integer = DirectCast(cm.Current, DataRowView)("saleorderdetailid")
                    ' Unlike dr, this filter includes the selected SaleOrderDetailID, so only that
                    ' exact voucher line is changed.
                    Dim drskr() As DataRow = dtSaleOrderDetail.Select("ProductID=" & productID & " and bBuyback " & " = " & bBuyBack & " and saleorderdetailid=" & iVoucherSaleOrderDetailID)
                    ' An empty voucher trackable entry is added before the quantity is
                    ' incremented.
                    Dim AddVal As Integer = AddEmptySaleOrderTrackableItemVoucherMe(productID, SaleOrderDetailID)
                    drskr(0)("Quantity") = (drskr(0)("Quantity")) + newQty
                    drskr(0)("Total") = (Math.Round(drskr(0)("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(drskr(0)("DiscountAmount"), 2, MidpointRounding.AwayFromZero) - Math.Round(drskr(0)("RestockingFee"), 2, MidpointRounding.AwayFromZero) + drskr(0)("TotalTax")) * drskr(0)("Quantity")
                    txtEditTotal.Text = Format(drskr(0)("Total"), "#0.00")
                    CalculateTotal()
                    CalculateGP()
                    InitializeAverageCost()
                    Exit Sub
                End If

                ' Trackable lines leave quantity changes to ShowTrackableItemScreen. If it returns
                ' False, the method exits without recalculating.
                If CBool(dr(0)("IsTrackable")) Then
                    Dim sProdDesc As String = dr(0)("ProductCode") & " - " & dr(0)("ProductName")
                    Dim iProductClassID As Integer = dtProduct.Select("ProductID=" & productID)(0)("ProductClassID")

                    If (IsVoucherMeAllowed AndAlso producttypeID = ENUM_CATEGORIES.CATEGORY_VOUCHEME) Then

                    Else
                        If Not ShowTrackableItemScreen(productID, iProductClassID, sProdDesc) Then
                            Exit Sub
                        End If
                    End If
                Else
                    dr(0)("Quantity") = dr(0)("Quantity") + newQty
                    dr(0)("Total") = (Math.Round(dr(0)("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(dr(0)("DiscountAmount"), 2, MidpointRounding.AwayFromZero) - Math.Round(dr(0)("RestockingFee"), 2, MidpointRounding.AwayFromZero) + dr(0)("TotalTax")) * dr(0)("Quantity")
                    txtEditTotal.Text = Format(dr(0)("Total"), "#0.00")
                End If

                ' Kit fund discount is spread again across the lines before totals are recomputed.
                If dDecKitFundDiscountAmount <> 0 Then
                    AllocateLineDiscountFromTotalKitFund(dDecKitFundDiscountAmount, False)
                End If
                ' Totals are computed first, then gross profit and average cost.
                CalculateTotal()
                CalculateGP()
                InitializeAverageCost()
            End If
        Catch ex As Exception

            ' Any exception goes back to the caller.
            Throw ex
        End Try

    End Sub

#End Region

End Class
