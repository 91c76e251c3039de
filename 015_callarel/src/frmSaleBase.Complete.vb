Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The Complete button of the channel sale screens (ChangeButtonState, SetActionButton and the
''' B2B financial detail edit enable it): the open order is checked with the screen's own helpers,
''' given the status the checks call for, saved through the web service with its lines and
''' connections (SaleOrderSave, as the Cv2/Avs check and the customer payment save the order) and
''' shown again as the server holds it.
''' </summary>
Partial Public Class frmSaleBase

    Private Sub btnCompleteOrder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCompleteOrder.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            CompleteOrder()
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' Completes the open order. It needs a customer and a line, every line's product in stock at
    ''' the stock site (ValidateAllUnavailableProducts) and no trackable item twice
    ''' (ValidateDuplicate). An order over the channel's sale limit or below its minimum margin waits
    ''' for authorisation (UnapprovedOrder) unless the user holds the channel's approval right
    ''' (miApprovalForSaleOrderID); one whose mandatory Cv2/Avs check is not done waits for it
    ''' (Cv2AvsCheckPending); any other is completed. True when the order was saved.
    ''' </summary>
    Protected Friend Function CompleteOrder() As Boolean
        If dtSaleOrder Is Nothing OrElse dtSaleOrder.Rows.Count = 0 Then Return False
        Dim drOrder As DataRow = dtSaleOrder.Rows(0)
        Dim oOldStatus As Object = drOrder("SaleOrderStatusID")
        Try
            If iCustomerID <= 0 Then
                mCommon.MsgBox(mCommon.GetResourceString("Unavailable_Customer_Msg"), MsgBoxStyle.Information, "calritro connect")
                btnCustomerSearch.Focus()
                Return False
            End If
            If dvSOD Is Nothing OrElse dvSOD.Count = 0 Then
                mCommon.MsgBox(WinResourceFile.frmSaleBase_NoProducts_Msg, MsgBoxStyle.Exclamation, "calritro connect")
                Return False
            End If
            If Not ValidateAllUnavailableProducts(True, False) OrElse Not ValidateDuplicate() Then Return False

            Dim iStatusID As Integer = mCommon.SaleOrderStatus.CompletedOrder
            If NeedsApproval() AndAlso Not mCommon.EmployeeAccessPermited(miApprovalForSaleOrderID, False) Then
                iStatusID = mCommon.SaleOrderStatus.UnapprovedOrder
            ElseIf mbIsCv2AvsMandetory AndAlso Not chkCv2Avs.Checked Then
                mCommon.MsgBox(WinResourceFile.frmSaleBase_Cv2AvsCheckIncompleted_Msg, MsgBoxStyle.Information, "calritro connect")
                iStatusID = mCommon.SaleOrderStatus.Cv2AvsCheckPending
            End If

            drOrder("SaleOrderStatusID") = iStatusID
            SetIfColumn(drOrder, "CustomerID", iCustomerID)
            SetIfColumn(drOrder, "OrderRef", txtOrderRef.Text.Trim)
            If cmbDeliveryMethod.DataSource IsNot Nothing AndAlso IsNumeric(cmbDeliveryMethod.SelectedValue) AndAlso CInt(cmbDeliveryMethod.SelectedValue) > 0 Then SetIfColumn(drOrder, "DeliveryMethodID", cmbDeliveryMethod.SelectedValue)
            SetIfColumn(drOrder, "UpdatedEmployeeID", cSession.LogedInEmployeeID)

            ' The order row goes whole, the other tables with their changes (as frmB2BConnecting saves).
            Dim dsSave As New DataSet
            dsSave.Merge(dtSaleOrder)
            For Each dt As DataTable In New DataTable() {dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, dtConnectionComponentCommission, dtConnectionComponentCashBack, _
                                                         dtInsurance, dtProof, dtProofConnection, dtProofCustomer, dtCreditCheck, dtInventoryAudit, dtInventoryAuditDetail}
                If dt IsNot Nothing AndAlso dt.GetChanges() IsNot Nothing Then dsSave.Merge(dt.GetChanges())
            Next
            frmSaleConnectionWizardEE.RemoveWorkingColumns(dsSave)
            Dim dsSaved As DataSet = Common.oWS.SaleOrderSave(dsSave, cSession.LogedInSiteID, False, cSession.DealerCode)
            If dsSaved IsNot Nothing AndAlso dsSaved.Tables("tblSaleOrder") IsNot Nothing AndAlso dsSaved.Tables("tblSaleOrder").Rows.Count > 0 Then
                miSaleOrderID = CInt(dsSaved.Tables("tblSaleOrder").Rows(0)("SaleOrderID"))
            End If

            ' The order as the server now holds it: its number in the heading, its status in the buttons.
            mbLoadingOnly = False
            OpenSaleOrder()
            SetStatusCheckBoxes()
            SetActionButton(-1)
            mCommon.MsgBox("Sale order " & lblSaleNo.Text & If(iStatusID = mCommon.SaleOrderStatus.CompletedOrder, " is completed.", " is saved and waits for " & _
                           If(iStatusID = mCommon.SaleOrderStatus.UnapprovedOrder, "authorisation.", "its Cv2/Avs check.")), MsgBoxStyle.Information, "calritro connect")
            Return True
        Catch ex As Exception
            drOrder("SaleOrderStatusID") = oOldStatus
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The order is over the channel's sale limit (CalculateGP tells the user) or below its minimum
    ''' margin: the order's GP under the minimum, or a line whose minimum GP is above the GP it
    ''' achieves (the lines the B2B screen colours).
    ''' </summary>
    Private Function NeedsApproval() As Boolean
        CalculateGP(True)
        Dim bBelowMargin As Boolean = dGrossProfit < Math.Round((dTotalPrice + dTotalCommission) * mdMinimumMargin / 100, 2)
        If dtSaleOrderDetail.Columns.Contains("MinimumGP") AndAlso dtSaleOrderDetail.Columns.Contains("AchievedGP") Then
            For Each dr As DataRow In dtSaleOrderDetail.Select("MinimumGP is not null and AchievedGP is not null", Nothing, DataViewRowState.CurrentRows)
                If Math.Round(CDec(dr("MinimumGP")), 0) > Math.Round(CDec(dr("AchievedGP")), 0) Then bBelowMargin = True
            Next
        End If
        Return bBelowMargin OrElse (mdSaleLimit > 0 AndAlso dTotalPrice > mdSaleLimit)
    End Function

End Class
