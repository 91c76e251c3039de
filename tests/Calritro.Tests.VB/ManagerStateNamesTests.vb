Option Compare Text

''' <summary>
''' Manager states that the code names by a second name (frmManager.CompanyDepartmentFunction's
''' aliases): the state's buttons act as that name's Case arms set them up.
''' </summary>
Partial Public Class MainTests

    ''' <summary>
    ''' Distribution invoices pending (33, which shows its buttons as
    ''' Warehouse_DistributionInvoicePending): Sale order opens the ticked despatch's sale order in
    ''' the sale screen of its channel.
    ''' </summary>
    <Fact>
    Public Sub Manager_DistributionInvoicePending_SaleOrderOpensTheTickedOrder()
        Dim sLog As String = Nothing
        Dim sShown As String = Nothing
        Dim lstMessages As List(Of String) = ClickOnManagerState(33, "btnSaleOrder", sLog, Nothing, "", sShown)
        Assert.DoesNotContain(lstMessages, Function(s) s.Contains("Exception") OrElse s.Contains("Object reference"))
        Assert.Contains("SaleOrderDataList SaleOrderID=41 ", sLog)
        Assert.Contains("frmSale:", sShown)
        Assert.Contains("|SO41|", sShown)
    End Sub

End Class
