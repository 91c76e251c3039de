Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' The sale screen of a fulfilment sale: the fulfilment deal screen (frmSaleFulFillmentDealsandMatrix)
''' opens it with a new order of its channel (NewSale) and adds the deal's products to it
''' (SelectedProducts); the product search, the Cv2/Avs check, the customer payment and the
''' supplier product dialog hand their results back to it. The order itself is frmSaleBase's.
''' </summary>
Public Class frmSaleFulfillment
    Inherits frmSaleBase

    ''' <param name="Channel">The channel's name ("RETAIL" or "CALLCENTRE"); NewSale sets the channel of the order.</param>
    Public Sub New(ByVal Channel As String)
        MyBase.New()
        Me.Name = "frmSaleFulfillment"
        Select Case If(Channel, "").Replace(" ", "").ToUpper
            Case "RETAIL"
                miSaleOrderChannel = mCommon.SaleOrderChannel.Retail
            Case "CALLCENTRE"
                miSaleOrderChannel = mCommon.SaleOrderChannel.CallCentre
            Case Else
                miSaleOrderChannel = mCommon.SaleOrderChannel.FulFillment
        End Select
        Me.Text = Calritro.View.Common.mCommon.TranslateText("sale - Fulfilment", "")
    End Sub

    ''' <summary>The supplier product code the supplier product dialog gives the current line.</summary>
    Public WriteOnly Property NewSupplierProductCode() As String
        Set(ByVal value As String)
            Try
                If dgvSaleOrderDetail.CurrentRow Is Nothing OrElse Not dgvSaleOrderDetail.Columns.Contains("SupplierProductCode") Then Exit Property
                dgvSaleOrderDetail.CurrentRow.Cells("SupplierProductCode").Value = value
            Catch ex As Exception
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            End Try
        End Set
    End Property

    Private Sub frmSaleFulfillment_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            If IsValidUser(miSaleOrderChannel, cSession.LogedInEmployeeID) = False Then
                Me.Close()
                Exit Sub
            End If
            If IsDefaultLocationExist() = False Then
                mCommon.MsgBox(mCommon.GetResourceString("frmSale_DefaultLocationValidate"), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "calritro connect")
                Me.Close()
                Exit Sub
            End If
            DeliveryMethodList()
            If miSaleOrderID > 0 Then
                OpenSaleOrder()
                SetStatusCheckBoxes(True, False)
                SetActionButton(-1)
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

End Class
