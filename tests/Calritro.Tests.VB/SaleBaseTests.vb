' Exercises frmSaleBase's order building. The session's blank sale schema is seeded by hand, a new
' order is started through the private NewSaleOrder, and two picks go in through SelectedProducts.
' setScreenForProducts then turns the picks into order lines. The test reads the form's private
' order tables back by reflection to check merged quantities, line totals and the order total. The
' Finally clears the cached schema, so the other tests in the "Sign-in settings" collection, which
' xUnit runs one after another, do not inherit it.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' callarel's frmSaleBase, the sale order screen the channel sale forms build on: products picked
''' in a product or deal picker (frmProductSearchForChannels, frmDealsandMatrix) land on the order.
''' </summary>
<Collection("Sign-in settings")>
Public Class SaleBaseTests

    ''' <summary>
    ''' Reads a non-public instance field of frmSaleBase by name and casts it to DataTable. A wrong
    ''' name makes GetField return Nothing, and the GetValue call then throws a
    ''' NullReferenceException rather than failing an assertion.
    ''' </summary>
    Private Shared Function OrderTable(ByVal oForm As callarel.frmSaleBase, ByVal sField As String) As DataTable
        Return CType(GetType(callarel.frmSaleBase).GetField(sField, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(oForm), DataTable)
    End Function

    <Fact>
    Public Sub PickedProductsBecomeOrderLinesAndARepeatPickRaisesTheQuantity()
        ' The blank sale schema the session caches at sign-in (the order and its lines).
        cSession.dsSaleEmptyCache = New DataSet
        With cSession.dsSaleEmptyCache.Tables.Add("tblSaleOrder")
            .Columns.Add("SaleOrderID", GetType(Integer))
            .Columns.Add("CustomerID", GetType(Integer))
            .Columns.Add("Total", GetType(Decimal))
        End With
        With cSession.dsSaleEmptyCache.Tables.Add("tblSaleOrderDetail")
            .Columns.Add("SaleOrderDetailID", GetType(Integer))
            .Columns.Add("SaleOrderID", GetType(Integer))
            .Columns.Add("ProductID", GetType(Integer))
            .Columns.Add("DealID", GetType(Integer))
            .Columns.Add("Quantity", GetType(Integer))
            .Columns.Add("SellingPrice", GetType(Decimal))
            .Columns.Add("Total", GetType(Decimal))
        End With
        ' A product table of its own holds the rows handed to the form as picks; only ID and price
        ' are defined.
        Dim dtProduct As New DataTable("tblProduct")
        dtProduct.Columns.Add("ProductID", GetType(Integer))
        dtProduct.Columns.Add("SellingPrice", GetType(Decimal))
        ' Rows.Add returns the new row, so each pick can be handed over as the row itself: product
        ' 7 at 120, product 8 at 15.
        Dim drHandset As DataRow = dtProduct.Rows.Add(7, 120D)
        Dim drCase As DataRow = dtProduct.Rows.Add(8, 15D)
        Try
            Using oForm As New callarel.frmSaleBase
                ' The order is started before any picks are handed over, the way a picker finds
                ' it.
                Dim oNew As Reflection.MethodInfo = GetType(callarel.frmSaleBase).GetMethod("NewSaleOrder", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                oNew.Invoke(oForm, Nothing)

                ' Judged by the expected totals, the first index acts as the quantity. The handset
                ' is picked once alone and then twice with the case, so 1 + 2 = 3 at 120 gives
                ' 360. The case 2 at 15 gives 30, and the order comes to 360 + 30 = 390.
                oForm.SelectedProducts(1, 0, 0) = New DataRow() {drHandset}
                oForm.SelectedProducts(2, 0, 0) = New DataRow() {drCase, drHandset}
                oForm.setScreenForProducts()

                ' Two lines, not three: the repeat pick of product 7 raises the existing line's
                ' quantity instead of adding a row.
                Dim dtLines As DataTable = OrderTable(oForm, "dtSaleOrderDetail")
                Assert.Equal(2, dtLines.Rows.Count)
                Assert.Equal(3, CInt(dtLines.Select("ProductID=7")(0)("Quantity")))
                Assert.Equal(360D, CDec(dtLines.Select("ProductID=7")(0)("Total")))
                Assert.Equal(30D, CDec(dtLines.Select("ProductID=8")(0)("Total")))
                Assert.Equal(390D, CDec(OrderTable(oForm, "dtSaleOrder").Rows(0)("Total")))
                ' New lines carry negative IDs until the server gives them theirs.
                Assert.All(dtLines.Rows.Cast(Of DataRow), Sub(dr) Assert.True(CInt(dr("SaleOrderDetailID")) < 0))
            End Using
        Finally
            ' Runs even when an assertion fails, so the hand-built schema never leaks into later
            ' tests.
            cSession.dsSaleEmptyCache = Nothing
        End Try
    End Sub

End Class
