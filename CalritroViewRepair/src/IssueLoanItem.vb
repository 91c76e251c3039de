' Gathers the loan item, the deposit and the loan return, and re-raises their UI events for the
' host. Scan text is passed on only on Enter, and the deposit only when focus leaves its box. The
' return pane wraps a ReturnLoanItem that starts disabled; ticking the pane enables it and then
' raises returnLoanItemCheckedChanged. The deposit-return box inside that nested control is wired
' by AddHandler in the constructor and is passed on as ctxtDepositReturnLeave.
Imports Calritro.View.Common.mCommon

''' <summary>
''' The loan item issued to the customer while the repair runs: the scanned or searched item
''' (Enter passed on as txtScanItemKeyUp), the deposit taken, and the return of the loan item in
''' its own pane.
''' </summary>
Public Class IssueLoanItem
    Inherits UserControl

    Public Event txtScanItemKeyUp As KeyEventHandler
    Public Event btnSearchItemClick As EventHandler
    Public Event btnIssueNewLoanItemClick As EventHandler
    Public Event chkLoanItemNotExpectedCheckedChanged As EventHandler
    Public Event ctxtDepositLeave As EventHandler
    Public Event ctxtDepositReturnLeave As EventHandler
    Public Event returnLoanItemCheckedChanged As EventHandler

    Public WithEvents txtScanItem As New TextBox With {.Location = New Point(120, 6), .Width = 200}
    Public WithEvents btnSearchItem As New Button With {.Text = TranslateText("Search", ""), .Location = New Point(326, 4), .Width = 70}
    Public WithEvents btnIssueNewLoanItem As New Button With {.Text = TranslateText("Issue new loan item", ""), .Location = New Point(402, 4), .Width = 140}
    Public WithEvents chkLoanItemNotExpected As New CheckBox With {.Text = TranslateText("Loan item not expected back", ""), .AutoSize = True, .Location = New Point(120, 92)}
    ''' <summary>
    ''' Starts hidden with only the two labels inside. Nothing in this class shows it or fills them.
    ''' </summary>
    Public pnlSelectedProduct As New Panel With {.Location = New Point(0, 32), .Size = New Size(636, 24), .Visible = False}
    Public lblSelectedProduct As New Label With {.AutoSize = True, .Location = New Point(120, 4)}
    Public lblSellingPrice As New Label With {.AutoSize = True, .Location = New Point(420, 4)}
    Public WithEvents ctxtDeposit As New Calritro.View.Common.CurrencyTextBox With {.Location = New Point(120, 62), .Width = 100}
    ''' <summary>
    ''' Raises no event. Only ctxtDeposit next to it is relayed.
    ''' </summary>
    Public txtDepositText As New TextBox With {.Location = New Point(230, 62), .Width = 390}
    Public gpbDetails As New BarTender.GroupPaneBar With {.Location = New Point(4, 116), .Size = New Size(786, 100)}
    Public WithEvents returnLoanItem As New ReturnLoanItem
    Public WithEvents returnLoanItemGP As BarTender.GroupPane

    Public Sub New()
        Size = New Size(800, 220)
        pnlSelectedProduct.Controls.AddRange(New Control() {lblSelectedProduct, lblSellingPrice})
        Controls.AddRange(New Control() {New Label With {.Text = TranslateText("Scan item", ""), .AutoSize = True, .Location = New Point(6, 9)}, txtScanItem, btnSearchItem, btnIssueNewLoanItem, pnlSelectedProduct,
                                         New Label With {.Text = TranslateText("Deposit", ""), .AutoSize = True, .Location = New Point(6, 65)}, ctxtDeposit, txtDepositText, chkLoanItemNotExpected, gpbDetails})
        ' The returned pane is stored in a WithEvents field so its CheckedChanged reaches
        ' returnLoanItemGP_CheckedChanged.
        returnLoanItemGP = gpbDetails.CreateGroupPane(returnLoanItem, TranslateText("Return loan item", ""), Nothing)
        gpbDetails.Add(returnLoanItemGP)
        returnLoanItem.Enabled = False
        gpbDetails.CollapseAll()
        ' The deposit-return box belongs to the nested ReturnLoanItem, so its Leave is attached
        ' here rather than with Handles. The sender passed on is that inner box.
        AddHandler returnLoanItem.ctxtDepositReturn.Leave, AddressOf ctxtDepositReturn_Leave
    End Sub

    Private Sub txtScanItem_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtScanItem.KeyUp
        If e.KeyCode = Keys.Enter Then RaiseEvent txtScanItemKeyUp(sender, e)
    End Sub

    Private Sub btnSearchItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearchItem.Click
        RaiseEvent btnSearchItemClick(sender, e)
    End Sub

    Private Sub btnIssueNewLoanItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnIssueNewLoanItem.Click
        RaiseEvent btnIssueNewLoanItemClick(sender, e)
    End Sub

    Private Sub chkLoanItemNotExpected_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkLoanItemNotExpected.CheckedChanged
        RaiseEvent chkLoanItemNotExpectedCheckedChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Fires on focus loss only. Enter in this box raises nothing, unlike the cost box in
    ''' ExternalRepair.
    ''' </summary>
    Private Sub ctxtDeposit_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles ctxtDeposit.Leave
        RaiseEvent ctxtDepositLeave(sender, e)
    End Sub

    Private Sub ctxtDepositReturn_Leave(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent ctxtDepositReturnLeave(sender, e)
    End Sub

    Private Sub returnLoanItemGP_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles returnLoanItemGP.CheckedChanged
        ' Enabled is updated before the event, so host handlers already see the nested control
        ' enabled or disabled to match the tick.
        returnLoanItem.Enabled = returnLoanItemGP.Checked
        RaiseEvent returnLoanItemCheckedChanged(sender, e)
    End Sub
End Class
