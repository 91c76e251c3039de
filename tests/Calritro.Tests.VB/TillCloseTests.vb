Option Compare Text

Imports System.Reflection

''' <summary>
''' The till that the manager's incomplete returns hand a return to (frmSale, the retail screen),
''' closed as the user closes it.
''' </summary>
Partial Public Class MainTests

    ''' <summary>
    ''' Incomplete returns: the return's till (the charger as a line of -1, as Complete opens it) is
    ''' closed with its Close button; Yes to its close question (no text: the .resx holds no strings)
    ''' lets it close with no error box.
    ''' </summary>
    <Fact>
    Public Sub IncompleteReturns_TheReturnsTillClosesWithNoErrorBox()
        Dim sLog As String = Nothing, tblListed As DataTable = Nothing
        Dim oTill As Form = Nothing
        Dim oRights As Timer = WithRights({79, 80, 1009, 1046, 1055, 1172})
        Dim lstMessages As List(Of String)
        Try
            lstMessages = ListOnManagerState(21, "btnCunsumer_IncomplteReturns_Raise", sLog, tblListed, Nothing,
                Sub(frm As Form)
                    If TypeOf frm Is callarel.frmSaleReturnOptions Then
                        Member(Of TextBox)(frm, "txtRANumber").Text = "RA42"
                        Member(Of Button)(frm, "btnReturn").PerformClick()
                    ElseIf TypeOf frm Is callarel.frmSaleReturn Then
                        Dim dg As DataGrid = Member(Of DataGrid)(frm, "dgSearchresult")
                        dg.CurrentRowIndex = 0
                        Dim rCell As Drawing.Rectangle = dg.GetCellBounds(0, 0)
                        GetType(Control).GetMethod("OnMouseUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dg, {New MouseEventArgs(MouseButtons.Left, 1, rCell.X + 5, rCell.Y + 5, 0)})
                        frm.BindingContext(dg.DataSource).EndCurrentEdit()
                        Member(Of Button)(frm, "btnReturn").PerformClick()
                        Member(Of Button)(frm, "btnComplete").PerformClick()
                    ElseIf TypeOf frm Is callarel.frmSale Then
                        oTill = frm
                        Member(Of Button)(frm, "btnClose").PerformClick()
                    End If
                End Sub)
        Finally
            oRights.Dispose()
        End Try
        Assert.True(oTill.IsDisposed)
        Assert.Equal({""}, lstMessages)
    End Sub

End Class
