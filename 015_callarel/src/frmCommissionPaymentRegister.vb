' Records a commission payment against a statement. On load the form fetches payment data from the
' web service in Common.oWS into a form-level DataSet. On Save it checks the entry fields, writes
' them into that DataSet's "tblCommissionpayment" table, sends only the changed rows back and
' replaces the DataSet with the service's reply. After a successful save it reloads with ID -1 and
' clears the amount and note, ready for another payment.
Imports Calritro.View.Common

Public Class frmCommissionPaymentRegister

#Region " variables "
    Private iCommissionStatementID As Integer
    Private sStatementRef As String
    ''' <summary>
    ''' Starts at -1 and is never reassigned here, so the form's Load always requests payment ID -1.
    ''' </summary>
    Private iCommissionPaymentID As Integer = -1
    Private mdsCommissionPayment As DataSet
#End Region


#Region " properties "
    Public Property CommissionStatementID() As Integer
        Get
            Return iCommissionStatementID
        End Get
        Set(ByVal value As Integer)
            iCommissionStatementID = value
        End Set
    End Property

    Public Property StatementRef() As String
        Get
            Return sStatementRef
        End Get
        Set(ByVal value As String)
            sStatementRef = value
            ' Setting the reference also fills the payment reference box, which Validate requires
            ' to be non-empty.
            txtPaymentRef.Text = value
        End Set
    End Property
#End Region


    Private Sub frmCommissionPaymentRegister_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = mCommon.TranslateText("register payment", "")
            LoadPaymentDetails(iCommissionPaymentID)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If SaveChanges() = True Then
                MessageBox.Show("Payment successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                ' Reloading means the next Save works on freshly fetched rows rather than the row
                ' the service just returned. The reference box is kept; only the amount and note
                ' are cleared.
                LoadPaymentDetails(-1)
                ctxtAmount.Amount = 0
                txtNote.Text = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns no value and is called only for its effect of replacing mdsCommissionPayment.
    ''' SetValues relies on the reply containing a "tblCommissionpayment" table.
    ''' </summary>
    Private Function LoadPaymentDetails(ByVal iPaymentID As Integer)
        Try
            mdsCommissionPayment = New DataSet
            mdsCommissionPayment.Merge(Common.oWS.ReconciliationCommissionPaymentList(iPaymentID, cSession.DealerCode))
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function SaveChanges() As Boolean
        Try
            If Validate() = True Then
                SetValues()
                ' GetChanges keeps only added or modified rows, so only the row touched by
                ' SetValues is sent.
                Dim ds As DataSet = mdsCommissionPayment.GetChanges()
                mdsCommissionPayment = New DataSet
                mdsCommissionPayment.Merge(Common.oWS.ReconciliationPaymentSave(ds, cSession.DealerCode))
                ' If Validate fails, the function falls through and returns the Boolean default
                ' False, so the click handler does nothing more.
                Return True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function SetValues()
        Try
            'Set values
            'setup table
            Dim dtb As System.Data.DataTable
            Dim dro As System.Data.DataRow
            dtb = mdsCommissionPayment.Tables("tblCommissionpayment")
            ' An empty table gets a new, still-detached row. Otherwise the first row is
            ' overwritten, so each save edits a single payment row.
            If dtb.Rows.Count = 0 Then
                dro = dtb.NewRow
            Else
                dro = dtb.Rows(0)
            End If
            With dro
                .Item("CommissionStatementID") = CommissionStatementID
                .Item("PaymentDate") = dtpPaymentDate.Value
                .Item("PaymentReference") = txtPaymentRef.Text
                .Item("PaymentAmount") = ctxtAmount.Amount
                .Item("IsUnrecognised") = 1
                .Item("IsResolved") = 0
                .Item("Note") = txtNote.Text
                .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                ' For example, an amount of -50 sets IsClawBack to 1. A positive amount leaves the
                ' column untouched, so a reused row keeps its earlier value.
                If ctxtAmount.Amount < 0 Then
                    .Item("IsClawBack") = 1
                End If
            End With
            'setup state
            If dro.RowState = DataRowState.Detached Then
                ' Only a new row needs adding; a row already in the table is tracked as modified.
                dtb.Rows.Add(dro)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function Validate() As Boolean
        Try
            ' Checks run in order and stop at the first failure, focusing that control. A zero
            ' amount is rejected, while negative amounts pass.
            If txtPaymentRef.Text.Length = 0 Then
                MessageBox.Show("please enter the payment reference.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPaymentRef.Focus()
                Return False
            ElseIf ctxtAmount.Amount = 0 Then
                MessageBox.Show("please enter the payment amount.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ctxtAmount.Focus()
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
