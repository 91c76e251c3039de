Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The heading, detail and action buttons of the channel sale screens. Each opens the dialog that
''' hands its result back to a frmSaleBase owner: the dealer search and the dealer screen set
''' SaleCustomer, the product search and the deals set SelectedProducts, the sale search sets
''' SaleOrderID, the customer payment sets drPayments; the screen then shows the order again.
''' </summary>
Partial Public Class frmSaleBase

#Region "Customer"
    ''' <summary>The customer of the order from the dealer search (frmDealerSearch sets SaleCustomer); an empty screen starts a new order.</summary>
    Private Sub btnCustomerSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomerSearch.Click
        Try
            If dtSaleOrder Is Nothing OrElse dtSaleOrder.Rows.Count = 0 Then NewSaleOrder()
            Using frm As New frmDealerSearch
                frm.CheckCreditTerms = miCheckCreditTerms <> 0
                frm.SalestarOwner = Me
                frm.StartPosition = FormStartPosition.CenterParent
                frm.ShowDialog()
            End Using
            SetSingleInvoiceSetting()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>The order's dealer in the dealer screen; saved, it comes back as SaleCustomer.</summary>
    Private Sub lnkCustomer_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCustomer.LinkClicked
        Try
            If iCustomerID <= 0 Then Exit Sub
            Dim bAlter As Boolean = True
            Dim frm As New frmDealer(iCustomerID, bAlter)
            If bAlter Then
                frm.DealerID = iCustomerID
                frm.SalestarOwner = Me
                frm.StartPosition = FormStartPosition.CenterParent
                frm.ShowDialog()
            End If
            frm.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub lnklblCustomerHistory_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnklblCustomerHistory.LinkClicked
        Try
            If iCustomerID > 0 Then
                Dim f As New frmCustomerHistory
                f.CustomerID = iCustomerID
                f.SalestarOwner = Me
                f.StartPosition = FormStartPosition.CenterScreen
                f.Show()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

#Region "Order"
    ''' <summary>A new, empty order of the channel.</summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            iCustomerID = 0
            SaleCustomer = Nothing
            NewSaleOrder()
            SetStatusCheckBoxes()
            SetActionButton(0)
            ChangeButtonState(False, False, False, True)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' An order of the channel from the sale search, which hands its ID back (SaleOrderID; -1 when
    ''' the search is cancelled, and the open order stays).
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Dim iOpenOrderID As Integer = miSaleOrderID
        Try
            Dim frm As New frmSaleSearchForChannels(CType(miSaleOrderChannel, mCommon.SaleOrderChannel))
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ShowDialog()
            frm.Dispose()
            If miSaleOrderID <= 0 OrElse miSaleOrderID = iOpenOrderID Then
                miSaleOrderID = iOpenOrderID
                Exit Sub
            End If
            mbLoadingOnly = False
            OpenSaleOrder()
            If iCustomerID > 0 Then
                Dim dsCustomer As DataSet = Common.oWS.CustomerList(iCustomerID, cSession.DealerCode)
                If dsCustomer IsNot Nothing AndAlso dsCustomer.Tables.Count > 0 AndAlso dsCustomer.Tables(0).Rows.Count > 0 Then SaleCustomer(False, False, False) = dsCustomer.Tables(0).Rows(0)
            End If
            SetStatusCheckBoxes(True)
            SetActionButton(-1)
            ChangeButtonState(True, True, miSaleStatusID <= mCommon.SaleOrderStatus.IncompleteOrder, True)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Cancels the order after the user confirms: a saved one through the service (the user needs
    ''' the cancel right, and the order must be one the server may cancel), an unsaved one is
    ''' cleared for a new sale.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            If mCommon.MsgBox(mCommon.GetResourceString("frmSale_CancelConfirm"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "calritro connect") <> Windows.Forms.DialogResult.Yes Then Exit Sub
            Me.Cursor = cSession.BusyMousePointer
            If miSaleOrderID > 0 Then
                If Not frmUserRightsValidate.VerifyUserRight(mCommon.enumFunctionTask.perSaleOrdersCancel, , cSession.LogedInEmployeeID, True) Then Exit Sub
                If Not Common.oWS.SaleOrderCancelValidate(miSaleOrderID, cSession.DealerCode) Then
                    mCommon.MsgBox("This sale order cannot be cancelled.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
                If Not Common.oWS.SaleOrderCancel(miSaleOrderID, Now, cSession.LogedInEmployeeID, cSession.DealerCode) Then
                    mCommon.MsgBox("Sale order could not be cancelled.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
                mCommon.MsgBox("Sale order cancelled.", MsgBoxStyle.Information, "calritro connect")
                mbLoadingOnly = False
                OpenSaleOrder()
                SetActionButton(mCommon.SaleOrderStatus.Cancelled)
                ChangeButtonState(False, False, False, False, True)
            Else
                btnNew.PerformClick()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The order's payment in the customer payment screen, for the order's total (the call centre
    ''' takes it as the cash amount); its payments come back in drPayments.
    ''' </summary>
    Private Sub btnPayment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayment.Click
        Try
            If iCustomerID <= 0 Then
                mCommon.MsgBox(mCommon.GetResourceString("Unavailable_Customer_Msg"), MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            CalculateTotal()
            Dim dTotal As Decimal = 0
            If dtSaleOrder IsNot Nothing AndAlso dtSaleOrder.Rows.Count > 0 AndAlso dtSaleOrder.Columns.Contains("Total") AndAlso Not IsDBNull(dtSaleOrder.Rows(0)("Total")) Then dTotal = CDec(dtSaleOrder.Rows(0)("Total"))
            Dim frm As New frmCustomerPayment(CType(miSaleOrderChannel, mCommon.SaleOrderChannel), mCommon.DocumentType.CustomerPayments, Nothing, iCustomerID, Math.Round(dTotal * mdExchangeRate, 2), CStr(miSaleOrderID))
            ' As the till hands it its sale: the order's payments (the screen adds to a copy of them) and the order they are for.
            frm.Payment = ds.Tables("tblPayment")
            frm.PaymentCard = ds.Tables("tblPaymentCard")
            frm.TotalAmount = Math.Round(dTotal * mdExchangeRate, 2)
            frm.SaleOrderID = miSaleOrderID
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

#Region "Products"
    ''' <summary>Products of the channel at the stock site from the product search (it sets SelectedProducts).</summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Try
            If dtSaleOrder Is Nothing OrElse dtSaleOrder.Rows.Count = 0 Then NewSaleOrder()
            Dim frm As New frmProductSearchForChannels(CType(miSaleOrderChannel, mCommon.SaleOrderChannel), 0, 0, miStcockSiteID, True)
            frm.SaleCustomer = drSaleCustomer
            frm.SaleDate = dtpSaleDate.Value
            frm.TPointSupplierID = TPointSupplierID
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ShowDialog()
            frm.Dispose()
            setScreenForProducts()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' The products of a deal (frmDealsandMatrix sets SelectedProducts with the deal), or the connection
    ''' wizard it opens for a connection deal on this screen's order tables.
    ''' </summary>
    Private Sub btnDeal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeal.Click
        Try
            If dtSaleOrder Is Nothing OrElse dtSaleOrder.Rows.Count = 0 Then NewSaleOrder()
            Dim frm As New frmDealsandMatrix(CType(miSaleOrderChannel, mCommon.SaleOrderChannel), miStcockSiteID, dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, _
                                             dtConnectionComponentCommission, dtConnectionComponentCashBack, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, dsCustomerDetail, _
                                             dtCreditCheck, dtSaleOrderDetailsTemp, iCustomerID, False, mbConnectionProofMandatory, iSalePersonID)
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>A scanned barcode or typed product code (Enter) adds one of the product, as the till's scan finds it.</summary>
    Private Sub txtScanItem_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScanItem.KeyUp
        If e.KeyCode <> Keys.Enter OrElse txtScanItem.Text.Trim.Length = 0 Then Exit Sub
        Try
            Dim sScanItem As String = Replace(txtScanItem.Text.Trim, "'", "''")
            Dim drProduct() As DataRow = New DataRow() {}
            If dtProduct IsNot Nothing Then drProduct = dtProduct.Select("ProductCode='" & sScanItem & "'")
            If drProduct.Length = 0 AndAlso dtProductBarcode IsNot Nothing AndAlso dtProduct IsNot Nothing Then
                Dim drBarcode() As DataRow = dtProductBarcode.Select("Barcode='" & sScanItem & "'")
                If drBarcode.Length > 0 Then drProduct = dtProduct.Select("ProductID=" & CInt(drBarcode(0)("ProductID")))
            End If
            If drProduct.Length = 0 Then
                mCommon.MsgBox("The product " & txtScanItem.Text.Trim & " is not found.", MsgBoxStyle.Exclamation, "calritro connect")
                txtScanItem.SelectAll()
                Exit Sub
            End If
            If dtSaleOrder Is Nothing OrElse dtSaleOrder.Rows.Count = 0 Then NewSaleOrder()
            SelectedProducts(1, 0, 0) = New DataRow() {drProduct(0)}
            setScreenForProducts()
            txtScanItem.Text = ""
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnIncreaseQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncreaseQty.Click
        ChangeQuantity(1)
    End Sub

    Private Sub btnDecreaseQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDecreaseQty.Click
        ChangeQuantity(-1)
    End Sub

    ''' <summary>The quantity of the line current in the grid, by one up or down (not below one); the totals follow.</summary>
    Private Sub ChangeQuantity(ByVal iBy As Integer)
        Try
            If dvSOD Is Nothing OrElse dvSOD.Count = 0 Then Exit Sub
            Dim drvLine As DataRowView = TryCast(CType(Me.BindingContext(dvSOD), CurrencyManager).Current, DataRowView)
            If drvLine Is Nothing Then Exit Sub
            Dim iQuantity As Integer = CInt(NumberOf(drvLine.Row, "Quantity")) + iBy
            If iQuantity < 1 Then Exit Sub
            drvLine.Row("Quantity") = iQuantity
            SetLineTotal(drvLine.Row)
            setScreenForProducts()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

End Class
