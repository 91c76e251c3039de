Option Compare Text

Imports System.Reflection

''' <summary>The manager window's incomplete returns (frmManager state 21), opened as the main window opens it.</summary>
Partial Public Class MainTests

    ''' <summary>
    ''' Incomplete returns: Raise opens the sale return screen (frmSaleReturn) on the listed return
    ''' SR42's invoice INV71, which lists the charger sold on it; the charger ticked, Return and the
    ''' return options' Return pressed (its RA number typed), it is listed for return, and the screen
    ''' closes.
    ''' </summary>
    <Fact>
    Public Sub IncompleteReturns_RaiseOpensTheReturnOnItsInvoice()
        Dim sLog As String = Nothing, tblListed As DataTable = Nothing
        Dim lstScreens As New List(Of String), lstShown As New List(Of String)
        Dim lstMessages As List(Of String) = ListOnManagerState(21, "btnCunsumer_IncomplteReturns_Raise", sLog, tblListed, lstScreens,
            Sub(frm As Form)
                If TypeOf frm Is callarel.frmSaleReturnOptions Then
                    Member(Of TextBox)(frm, "txtRANumber").Text = "RA42"
                    Member(Of Button)(frm, "btnReturn").PerformClick()
                ElseIf TypeOf frm Is callarel.frmSaleReturn Then
                    Dim dg As DataGrid = Member(Of DataGrid)(frm, "dgSearchresult")
                    Dim dvFound As DataView = CType(dg.DataSource, DataView)
                    lstShown.Add("listed " & String.Join(",", dvFound.Cast(Of DataRowView).Select(Function(r) r("ProductCode"))))
                    ' The charger's Select cell clicked.
                    dg.CurrentRowIndex = 0
                    Dim rCell As Drawing.Rectangle = dg.GetCellBounds(0, 0)
                    GetType(Control).GetMethod("OnMouseUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dg, {New MouseEventArgs(MouseButtons.Left, 1, rCell.X + 5, rCell.Y + 5, 0)})
                    frm.BindingContext(dvFound).EndCurrentEdit()
                    Member(Of Button)(frm, "btnReturn").PerformClick()
                    Dim dvReturn As DataView = CType(Member(Of DataGrid)(frm, "dgReturn").DataSource, DataView)
                    lstShown.Add("to return " & String.Join(",", dvReturn.Cast(Of DataRowView).Select(Function(r) r("ProductID") & " x" & r("Quantity"))))
                    Member(Of Button)(frm, "btnClose").PerformClick()
                End If
            End Sub)
        Assert.Empty(lstMessages)
        Assert.Equal({"frmSaleReturn", "frmSaleReturnOptions"}, lstScreens)
        Assert.Equal({"listed CHG1", "to return 7 x1"}, lstShown)
        Assert.Contains("RetailSaleReturnSearchByInvoiceRef sInvoiceRef=INV71 ", sLog)
        Assert.Contains("SaleReturnListExistingSaleOrder iSaleOrderID=41 ", sLog)
    End Sub

End Class
