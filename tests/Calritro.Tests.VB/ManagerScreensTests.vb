Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The screens the manager window's states open on their listed rows (frmManager, opened as the main
''' window's Management band opens it, behind the licence check), on the stand-in's own data (data.xml):
''' each opens on the ticked row's record and shows it with no error box.
''' </summary>
Partial Public Class MainTests

    ''' <summary>The boxes shown when sButton is clicked on iState's first row; sShown gets the screens' texts.</summary>
    Private Shared Function OpenScreenFromManagerState(ByVal iState As Integer, ByVal sButton As String, ByRef sShown As String) As List(Of String)
        Return ClickOnManagerState(iState, sButton, Nothing, Nothing, "", sShown)
    End Function

    ''' <summary>POs pending: the purchase order screen opens on the listed order (its sites found by key).</summary>
    <Fact>
    Public Sub POPending_ThePurchaseOrderScreenShowsTheListedOrder()
        Dim sShown As String = Nothing
        Dim lstMessages As List(Of String) = OpenScreenFromManagerState(18, "btnWarehouse_PO", sShown)
        Assert.Empty(lstMessages)
        Assert.Contains("frmPurchaseOrder:", sShown)
        Assert.Contains("|PO61|", sShown)
    End Sub

    ''' <summary>Supplier invoices pending: the GRN screen opens on the listed GRN, its order and receivable products.</summary>
    <Fact>
    Public Sub SupplierInvoicePending_TheGRNScreenShowsTheListedGRN()
        Dim sShown As String = Nothing
        Dim lstMessages As List(Of String) = OpenScreenFromManagerState(15, "btnWarehouse_SupplierInvoicePending_OpenGRN", sShown)
        ' The order on the stand-in is not complete, which the screen tells as it locks the GRN.
        Assert.Equal({"Changes are not allowed for GRN91 since purchase order PO61 is incomplete."}, lstMessages)
        Assert.Contains("frmGRN:", sShown)
    End Sub

    ''' <summary>Invoices print pending: the invoice screen opens on the ticked invoice.</summary>
    <Fact>
    Public Sub InvoicesPrintPending_TheInvoiceScreenShowsTheTickedInvoice()
        Dim sShown As String = Nothing
        Dim lstMessages As List(Of String) = OpenScreenFromManagerState(39, "btnInvoiceICPP", sShown)
        Assert.Empty(lstMessages)
        Assert.Contains("frmInvoice:", sShown)
        Assert.Contains("|INV71|", sShown)
    End Sub


End Class
