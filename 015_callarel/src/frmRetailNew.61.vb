' Finds the promotion that gives a product its lowest price, and either reports that discount to
' the caller or applies it to a sale order line. Both pricing methods start from the session's
' promotion item table, which is copied once from the cache table tblPromotionItems. They keep the
' items for the product whose PromotionID is among the ObjectID values of the rows bound to the
' promotion and loyalty promotion grids, which MergeApplicablePromotions combines. Each item left
' gets a PromotionPrice from its discount type, and the first item at the minimum price wins.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.UserControls
Imports System.Data
Imports Salestar.PDFGenarator
Imports Salestar.Reports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports callarel.mCommon
Imports Calritro.View.Utility

Partial Public Class frmRetailNew
    Inherits callarel.frmBase


    ''' <summary>
    ''' Price is the unit price the discount is taken from. Discount and PromotionID are written
    ''' only when an applicable promotion is found; otherwise they keep the values the caller passed
    ''' in.
    ''' </summary>
    Private Sub GetPromotionDiscount(ByVal ProductID As Integer, ByVal Price As Decimal, ByRef Discount As Decimal, ByRef PromotionID As Integer)

        Dim dtCombinedPromotions As New DataTable
        Dim dtPromotions As New DataTable
        Dim dtLoyaltyPromotions As New DataTable
        Dim dtApplicablePromotions As New DataTable

        Dim dtApplicablePromotionItems As New DataTable
        Dim stPromotionIDs As String = ""


        ' The copy is made once and reused on later calls, so changes to the cache table made
        ' after that copy are not seen here.
        If cSession.dtPromotionItems Is Nothing Then
            If cSession.dsCache.Tables.Contains("tblPromotionItems") Then
                cSession.dtPromotionItems = cSession.dsCache.Tables("tblPromotionItems").Copy
            End If
        End If

        ' The filter runs once to test for matches before copying, because CopyToDataTable throws
        ' on an empty row array.
        If cSession.dtPromotionItems.Select("ProductID =" & ProductID).Length > 0 Then
            dtApplicablePromotionItems = cSession.dtPromotionItems.Select("ProductID =" & ProductID).CopyToDataTable
        End If

        If dtApplicablePromotionItems.Rows.Count > 0 Then
            ' A grid with no data source leaves its table empty, and an empty table merges as
            ' nothing.
            If Not dgvPromotions.DataSource Is Nothing Then dtPromotions = CType(dgvPromotions.DataSource, DataTable)
            If Not dgvLoyaltyPromotions.DataSource Is Nothing Then dtLoyaltyPromotions = CType(dgvLoyaltyPromotions.DataSource, DataTable)

            ' The combined table starts with no columns, so the first merge gives it its schema.
            ' Rows from both grids are appended, so an ID shown in both grids appears twice in the
            ' list.
            MergeApplicablePromotions(dtCombinedPromotions, dtPromotions)
            MergeApplicablePromotions(dtCombinedPromotions, dtLoyaltyPromotions)

            For Each drPromotion As DataRow In dtCombinedPromotions.Rows

                ' Or evaluates both sides, but this does not throw because DBNull's ToString
                ' returns an empty string.
                If IsDBNull(drPromotion("ObjectID")) Or drPromotion("ObjectID").ToString = "" Then
                    Continue For
                End If
                stPromotionIDs = stPromotionIDs & "'" & drPromotion("ObjectID").ToString & "',"
            Next

            If stPromotionIDs.Length > 0 Then
                ' Drops the trailing comma, so '4','7', becomes '4','7'.
                stPromotionIDs = stPromotionIDs.Remove(stPromotionIDs.Length - 1)
            End If

            If stPromotionIDs.Length > 0 Then
                ' Items whose promotion is not bound to either grid are discarded here.
                If dtApplicablePromotionItems.Select("PromotionID in (" & stPromotionIDs & ")").Count > 0 Then
                    dtApplicablePromotions = dtApplicablePromotionItems.Select("PromotionID in (" & stPromotionIDs & ")").CopyToDataTable
                End If
                If dtApplicablePromotions.Rows.Count > 0 Then
                    ' PromotionPrice is added to the copied table, not to the session table, so
                    ' the session table keeps its schema.
                    dtApplicablePromotions.Columns.Add("PromotionPrice", Type.GetType("System.Decimal"))

                    For Each drResult As DataRow In dtApplicablePromotions.Rows
                        Select Case drResult("DiscountTypeID")
                            Case 1 '% Discount
                                ' For example, a price of 20 with a DiscountValue of 10 gives 20 *
                                ' 90 / 100 = 18.
                                drResult("PromotionPrice") = Price * ((100 - drResult("DiscountValue")) / 100)
                            Case 2 ' Direct value
                                ' The price never goes below zero: 20 less 25 gives 0, and 20 less
                                ' 5 gives 15.
                                drResult("PromotionPrice") = IIf(Price - drResult("DiscountValue") > 0, Price - drResult("DiscountValue"), 0)
                            Case 3 ' Fixed Price
                                ' Fixed price: the promotion price is the fixed value, but a
                                ' selling price below that value is kept, so it gives no
                                ' discount. For example, with a fixed value of 15, a price of 20
                                ' gives 15 and a price of 10 gives 10.
                                drResult("PromotionPrice") = IIf(Price < drResult("DiscountValue"), Price, drResult("DiscountValue"))
                            ' Other discount types leave PromotionPrice as DBNull.
                            Case Else 'No discount
                        End Select

                    Next

                    ' With the example prices 18, 15 and 15, the minimum is 15.
                    Dim Mindiscount = dtApplicablePromotions.Compute("min(PromotionPrice)", String.Empty)

                    ' This is the saving per unit, here 20 - 15 = 5.
                    Discount = Price - Mindiscount

                    ' When several items share the minimum, the first one in row order supplies
                    ' the PromotionID.
                    Dim drSelected As DataRow() = dtApplicablePromotions.Select("PromotionPrice=" & Mindiscount)
                    If drSelected.Length > 0 Then
                        PromotionID = drSelected(0)("PromotionID") : Exit Sub
                    End If
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Prices each item from the line's SellingPrice and passes the winning item, with the override
    ''' flag, to ApplyPromotionForTheSaleOrder. If the product has promotion items but none of them
    ''' is active in the grids, an override clears the line's promotion and recomputes its tax and
    ''' total. A product with no promotion items at all leaves the line untouched.
    ''' </summary>
    Private Sub ApplyPromotions(ByVal drResult As DataRow, ByVal OverRidePriviousPromotions As Boolean)

        Dim dtCombinedPromotions As New DataTable
        Dim dtPromotions As New DataTable
        Dim dtLoyaltyPromotions As New DataTable
        Dim dtApplicablePromotions As New DataTable
        Dim dtApplicablePromotionItems As New DataTable
        Dim stPromotionIDs As String = ""
        ' drResult is the sale order line; the code below reads and writes its price, discount,
        ' tax, quantity and total columns.
        Dim nProductID As Integer = drResult("ProductID")

        If cSession.dtPromotionItems Is Nothing Then
            If cSession.dsCache.Tables.Contains("tblPromotionItems") Then
                cSession.dtPromotionItems = cSession.dsCache.Tables("tblPromotionItems").Copy
            End If
        End If

        If cSession.dtPromotionItems.Select("ProductID =" & nProductID).Length > 0 Then
            dtApplicablePromotionItems = cSession.dtPromotionItems.Select("ProductID =" & nProductID).CopyToDataTable
        End If

        If dtApplicablePromotionItems.Rows.Count > 0 Then
            If Not dgvPromotions.DataSource Is Nothing Then dtPromotions = CType(dgvPromotions.DataSource, DataTable)
            If Not dgvLoyaltyPromotions.DataSource Is Nothing Then dtLoyaltyPromotions = CType(dgvLoyaltyPromotions.DataSource, DataTable)
            MergeApplicablePromotions(dtCombinedPromotions, dtPromotions)
            MergeApplicablePromotions(dtCombinedPromotions, dtLoyaltyPromotions)

            For Each drPromotion As DataRow In dtCombinedPromotions.Rows
                If IsDBNull(drPromotion("ObjectID")) Or drPromotion("ObjectID").ToString = "" Then
                    Continue For
                End If
                stPromotionIDs = stPromotionIDs & "'" & drPromotion("ObjectID").ToString & "',"
            Next
            If stPromotionIDs.Length > 0 Then
                stPromotionIDs = stPromotionIDs.Remove(stPromotionIDs.Length - 1)
            End If

            If stPromotionIDs.Length > 0 Then
                If dtApplicablePromotionItems.Select("PromotionID in (" & stPromotionIDs & ")").Count > 0 Then
                    dtApplicablePromotions = dtApplicablePromotionItems.Select("PromotionID in (" & stPromotionIDs & ")").CopyToDataTable
                End If
            End If
            ' This test sits outside the ID-list check, so an empty ID list also reaches the reset
            ' branch.
            If dtApplicablePromotions.Rows.Count > 0 Then
                dtApplicablePromotions.Columns.Add("PromotionPrice", Type.GetType("System.Decimal"))
                For Each drResult2 As DataRow In dtApplicablePromotions.Rows
                    Select Case drResult2("DiscountTypeID")
                        Case 1 '% Discount
                            drResult2("PromotionPrice") = drResult("SellingPrice") * ((100 - drResult2("DiscountValue")) / 100)
                        Case 2 ' Direct value
                            drResult2("PromotionPrice") = IIf(drResult("SellingPrice") - drResult2("DiscountValue") > 0, drResult("SellingPrice") - drResult2("DiscountValue"), 0)
                        Case 3 ' Fixed Price
                            drResult2("PromotionPrice") = IIf(drResult("SellingPrice") < drResult2("DiscountValue"), drResult("SellingPrice"), drResult2("DiscountValue"))
                        Case Else 'No discount
                    End Select
                Next

                Dim Mindiscount = dtApplicablePromotions.Compute("min(PromotionPrice)", String.Empty)
                Dim drSelected As DataRow()
                drSelected = dtApplicablePromotions.Select("PromotionPrice=" & Mindiscount)
                If drSelected.Length > 0 Then
                    ' If no row matches the minimum, nothing is applied and the line stays as it
                    ' was.
                    ApplyPromotionForTheSaleOrder(drResult, drSelected(0), OverRidePriviousPromotions) : Exit Sub
                End If
            Else
                ' A null quantity counts as zero, so the reset runs only when overriding a line
                ' with a positive quantity.
                If OverRidePriviousPromotions And IIf(IsDBNull(drResult("Quantity")), 0, drResult("Quantity")) > 0 Then
                    drResult("DiscountAmount") = 0
                    drResult("PromotionID") = 0
                    drResult("PromotionDiscount") = 0
                    ' A nonzero iCustomerID with bMarkAsVatExempt set means the line carries no
                    ' tax.
                    If iCustomerID <> 0 AndAlso bMarkAsVatExempt Then
                        drResult("TotalTax") = 0
                    Else
                        ' DiscountAmount was just set to zero, so the tax base is SellingPrice
                        ' less any cash back redemption discount.
                        drResult("TotalTax") = GetUnitVAT(drResult("SellingPrice") - (drResult("DiscountAmount") + IIf(IsDBNull(drResult("UnitCashBackRedemptionDiscount")), 0, drResult("UnitCashBackRedemptionDiscount"))), drResult("TaxRate"), 0, 0)
                    End If
                    ' Each price part is rounded to two places, halves away from zero, before the
                    ' unrounded tax is added and the sum is multiplied by Quantity. For example,
                    ' selling 10.005, cash back 1, restocking 0, tax 1.8 and quantity 2 give
                    ' (10.01 - 1 + 1.8) * 2 = 21.62.
                    drResult("Total") = (Math.Round(drResult("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(drResult("DiscountAmount"), 2, MidpointRounding.AwayFromZero) - Math.Round(IIf(IsDBNull(drResult("UnitCashBackRedemptionDiscount")), 0, drResult("UnitCashBackRedemptionDiscount")), 2, MidpointRounding.AwayFromZero) - Math.Round(drResult("RestockingFee"), 2, MidpointRounding.AwayFromZero) + drResult("TotalTax")) * drResult("Quantity")
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends the rows of CopyFrom to CopyTo and adds any columns CopyTo lacks, since Merge adds
    ''' missing schema by default. A Nothing source is skipped.
    ''' </summary>
    Private Sub MergeApplicablePromotions(ByVal CopyTo As DataTable, ByVal CopyFrom As DataTable)
        If CopyFrom IsNot Nothing Then
            If CopyTo Is Nothing Then
                CopyTo = CopyFrom.Clone()
            End If
            CopyTo.Merge(CopyFrom)
        End If
    End Sub

End Class
