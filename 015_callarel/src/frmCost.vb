Option Compare Text

''' <summary>
''' Sets the cost of each component of one connection of the sale (frmSaleConnections, edit
''' type 3): frmCashBack's dialog on the components' Cost.
''' </summary>
Public Class frmCost
    Inherits frmCashBack

    Private miSaleChannel As Integer

    Public Sub New(ByVal ConnectionTable As DataTable, ByVal ConnectionComponentTable As DataTable, ByVal SaleOrderDetailTable As DataTable, ByVal SaleOrderItemTable As DataTable, _
                   ByVal ProductID As Integer, ByVal SaleOrderDetailID As Integer, ByVal ConnectionID As Integer, ByVal EditPersonID As Integer, ByVal SaleChannel As mCommon.SaleOrderChannel)
        MyBase.New(ConnectionTable, ConnectionComponentTable, SaleOrderDetailTable, SaleOrderItemTable, ProductID, SaleOrderDetailID, ConnectionID, EditPersonID)
        miSaleChannel = SaleChannel
        msValueColumn = "Cost"
        Me.Name = "frmCost"
        Me.Text = Calritro.View.Common.mCommon.TranslateText("Cost", "")
    End Sub

End Class
