Option Compare Text

''' <summary>
''' Members of the customer history screen that its pieces use and none holds.
''' </summary>
Partial Public Class frmCustomerHistory

    ''' <summary>Whether the form paints through a buffer (its DoubleBuffered).</summary>
    Private Property IsDoubleBufferEnabled() As Boolean
        Get
            Return Me.DoubleBuffered
        End Get
        Set(ByVal value As Boolean)
            Me.DoubleBuffered = value
        End Set
    End Property

    ''' <summary>
    ''' Plays the recordings of the chosen activity (its history entry and its call) in
    ''' frmAudioPlayView.
    ''' </summary>
    Private Sub ViewListen()
        Dim oRow As DataGridViewRow = dgvSummaryDetail.CurrentRow
        If oRow Is Nothing OrElse oRow.IsNewRow Then Exit Sub
        Dim frm As New frmAudioPlayView
        If IsNumeric(oRow.Cells("ID").Value) Then frm.CustomerHistoryID = CInt(oRow.Cells("ID").Value)
        If IsNumeric(oRow.Cells("CallID").Value) Then frm.CallID = CInt(oRow.Cells("CallID").Value)
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.ShowDialog()
        frm.Dispose()
    End Sub
End Class
