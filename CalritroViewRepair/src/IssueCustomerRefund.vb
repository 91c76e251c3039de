' Hosts a refund pane and a credit pane in a group box and lets the user choose at most one of
' them. Checking a pane relabels it, unchecks the other pane and enables its own editor. Both
' editors start disabled and collapsed. Key-up events from either editor's amount field are passed
' on through this control's own event.
Imports Calritro.View.Common.mCommon
Public Class IssueCustomerRefund

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        'Create a list of customer details panes
        customerRefundGP = gpbDetails.CreateGroupPane(customerRefund, TranslateText("Issue refund to customer", ""), Nothing)
        customerCreditGP = gpbDetails.CreateGroupPane(customerCredit, TranslateText("Issue credit to customer", ""), Nothing)
        'Add the detailse panes
        gpbDetails.Add(customerRefundGP)
        gpbDetails.Add(customerCreditGP)
        ' Both editors stay disabled until their pane is checked, and the CheckedChanged handlers
        ' below switch Enabled on and off.
        customerRefund.Enabled = False
        customerCredit.Enabled = False
        gpbDetails.CollapseAll()
    End Sub

    Public WithEvents customerRefund As New CustomerRefund
    Public WithEvents customerCredit As New CustomerCredit

    Private Sub customerRefundGP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles customerRefundGP.CheckedChanged
        If customerRefundGP.Checked Then
            customerRefundGP.Text = TranslateText("Customer refund issued", "")
            ' Unchecking the other pane runs its own handler, which restores that pane's label and
            ' disables its editor.
            customerCreditGP.Checked = False
        Else
            customerRefundGP.Text = TranslateText("Issue refund to customer", "")
        End If
        customerRefund.Enabled = customerRefundGP.Checked
    End Sub
    Private Sub customerCreditGP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles customerCreditGP.CheckedChanged
        If customerCreditGP.Checked Then
            customerCreditGP.Text = TranslateText("Customer credit issued", "")
            customerRefundGP.Checked = False
        Else
            customerCreditGP.Text = TranslateText("Issue credit to customer", "")
        End If
        customerCredit.Enabled = customerCreditGP.Checked
    End Sub

    Public Event ctxtRefundAmountKeyUp As EventHandler
    Private Sub ctxtRefundAmountm_KeyUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles customerRefund.ctxtRefundAmountKeyUp, customerCredit.ctxtRefundAmountKeyUp
        ' The original sender is passed on unchanged, so listeners still see which editor raised
        ' the event.
        RaiseEvent ctxtRefundAmountKeyUp(sender, e)
    End Sub

End Class
