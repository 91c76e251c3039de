Option Compare Text

''' <summary>
''' The B2B financial detail's use of the payment term dialog (frmB2BFinancialDetailEdit's
''' btnPaymentTerms): every cash back component of the line's connections, with its term.
''' </summary>
Partial Public Class frmCashBackPaymentTerm

    ''' <summary>
    ''' Lists every active component of the given connections that carries cash back, whether or
    ''' not it has a term yet, each showing its term (iPaymentTermID where it has none; 0: none),
    ''' so the terms of the sale line (iProductID, iSaleOrderDetailID, by iEmployeeID) can be set or
    ''' changed; OK writes the chosen terms into the rows.
    ''' </summary>
    Public Sub DisplayAllPaymentTerm(ByVal dtSaleOrderDetail As DataTable, ByVal iProductID As Integer, ByVal iSaleOrderDetailID As Integer, _
                                     ByVal iPaymentTermID As Integer, ByVal iEmployeeID As Integer, ByVal aiConnection() As Integer)
        Dim dtPaymentTerm As DataTable = Common.oWS.PaymentTermList(cSession.LogedInCountryID, 1, cSession.DealerCode).Tables("tblPaymentTerms")
        CType(dgvTerms.Columns("PaymentTermID"), DataGridViewComboBoxColumn).DataSource = dtPaymentTerm
        Dim lstRows As New List(Of DataRow)
        For Each iConnectionID As Integer In aiConnection
            lstRows.AddRange(mdtConnectionComponent.Select("bActive=1 and CashBack > 0 and ConnectionID=" & iConnectionID, Nothing, DataViewRowState.CurrentRows))
        Next
        mdrComponents = lstRows.ToArray()
        dgvTerms.Rows.Clear()
        For Each dr As DataRow In mdrComponents
            Dim sName As String = If(mdtConnectionComponent.Columns.Contains("ProductName"), dr("ProductName") & "", dr("ProductID") & "")
            Dim oTerm As Object = If(Val(dr("PaymentTermID") & "") > 0, dr("PaymentTermID"), If(iPaymentTermID > 0, CObj(iPaymentTermID), Nothing))
            dgvTerms.Rows.Add(sName, Format(dr("CashBack"), cSession.CurrencySymbol & "#0.00"), oTerm)
        Next
    End Sub
End Class
