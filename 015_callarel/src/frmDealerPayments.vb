' Shows the dealer payments due up to a cutoff date and lets the user tick dealers in the results
' grid. A reload clears the grid formatting, fetches the payments from oWS for the cutoff date and
' the session's dealer code, and binds them. It then re-ticks any dealer IDs held in
' SelectedDealers. Callers should set SelectedDealers before CutoffDate, because setting
' CutoffDate triggers the reload that reads that list.
Option Compare Text
Imports System.Data.OleDb
Imports Calritro.View.Common
Partial Public Class frmDealerPayments
    Inherits callarel.frmBase

    Protected Friend WithEvents tssPrintList As System.Windows.Forms.ToolStripSplitButton

    Public WriteOnly Property CutoffDate() As Date
        Set(ByVal value As Date)
            dtpCutOffDate.Value = value
            ' Reloads at once through the click handler. The handler does not use sender or e, so
            ' passing Nothing is fine.
            btnPrevDealerPayments_Click(Nothing, Nothing)
        End Set
    End Property

    Private Sub Panel2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Me.Close()
    End Sub

    Private Sub Panel8_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    Private Sub lnkLblShowHide_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Panel2.Visible = False
        Panel1.Visible = True
    End Sub

    Private Sub frmDealerPayments_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetComapnyDetails(strCompanyName, strCompanyAddrss, strRegistration)

        dtpPaymentDate.Value = Today.Date
        ' The cutoff defaults to yesterday while the payment date defaults to today.
        dtpCutOffDate.Value = Today.Date.AddDays(-1)

        chkPrintInCurtomerCurrency.Checked = True

        formatgrids()

    End Sub


    Private Sub Panel13_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel13.Paint

    End Sub

    ''' <summary>
    ''' These are the dealer IDs to tick after each reload. They are read only when the reload runs,
    ''' so changing this list later does not alter ticks already in the grid.
    ''' </summary>
    Public Property SelectedDealers() As ArrayList
        Get
            Return arrSelectedDealers
        End Get
        Set(ByVal value As ArrayList)
            arrSelectedDealers = value
        End Set
    End Property

    Private Sub PrevDealerPayments()
        Me.Cursor = Cursors.WaitCursor
        ' Finally restores the cursor even if the service call throws. The exception still reaches
        ' the click handler's Catch.
        Try
            formatgrids()

            dsSearchDate = oWS.DealersToBePaidPayments((dtpCutOffDate.Value), cSession.DealerCode)
            BindResultsGrid()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub btnPrevDealerPayments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevDealerPayments.Click

        Try
            PrevDealerPayments()
            dtpPaymentDate.Value = Now.Date

            ' When rows were loaded but none is current, this gives the grid focus.
            If dgvResults.CurrentRow Is Nothing AndAlso dgvResults.Rows.Count > 0 Then
                dgvResults.Select()
            End If

            If Not arrSelectedDealers Is Nothing AndAlso arrSelectedDealers.Count > 0 Then
                Dim intDealerID As Integer

                For Each intDealerID In arrSelectedDealers
                    ' IDs of zero or less are skipped.
                    If intDealerID > 0 Then
                        For Each RowFind As DataGridViewRow In dgvResults.Rows
                            ' Only the first row whose DealerID matches is ticked, because Exit
                            ' For ends the row scan.
                            If RowFind.Cells("DealerID").Value = intDealerID Then
                                RowFind.Cells("Selected").Value = True
                                intDealerID = 0
                                Exit For
                            End If
                        Next
                    End If
                Next


            End If
        Catch ex As Exception
            ' Any failure in loading or ticking is reported here, and the form stays open.
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
