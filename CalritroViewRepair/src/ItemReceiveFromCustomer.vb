' Hosts four outcome panes in one pane bar, each starting disabled and collapsed. Ticking a pane
' enables its control, and the external, credit and replacement panes then raise their own event
' to the host. Unlike ExternalRepair's outcome panes, these ticks do not exclude each other, so
' several may be ticked at once. Cost and VAT events from the in-house and external repair
' controls are merged into one event each, and the replacement control's two buttons are relayed
' by lambdas.
Imports Calritro.View.Common.mCommon

''' <summary>
''' The item received from the customer: where it is put, whether all its box items came, and the
''' four ways it goes on (in-house repair, supplier repair, supplier credit, supplier replacement)
''' in their panes; their costs, ticks and buttons are passed on to the repair order.
''' </summary>
Public Class ItemReceiveFromCustomer
    Inherits UserControl

    Public Event ctxtCostLeave As EventHandler
    Public Event chkInclusiveVATCheckedChanged As EventHandler
    Public Event externalRepairGPCheckedChanged As EventHandler
    Public Event supplierCreditGPCheckedChanged As EventHandler
    Public Event supplierReplacementGPCheckedChanged As EventHandler
    Public Event supplierReplacementSearchItemClick As EventHandler
    Public Event supplierReplacementAddItemClick As EventHandler

    Public WithEvents ucItemLocation As New ItemLocation With {.Location = New Point(2, 3), .Size = New Size(636, 30)}
    Public chkAllBoxItemsReceived As New CheckBox With {.Text = TranslateText("All box items received", ""), .AutoSize = True, .Location = New Point(6, 36)}
    Public gpbDetails As New BarTender.GroupPaneBar With {.Location = New Point(4, 60), .Size = New Size(800, 300)}
    Public WithEvents inhouseRepair As New InhouseRepair
    Public WithEvents externalRepair As New ExternalRepair
    Public WithEvents supplierCredit As New SupplierCredit
    Public WithEvents supplierReplacement As New SupplierReplacement
    Public WithEvents inhouseRepairGP As BarTender.GroupPane
    Public WithEvents externalRepairGP As BarTender.GroupPane
    Public WithEvents supplierCreditGP As BarTender.GroupPane
    Public WithEvents supplierReplacementGP As BarTender.GroupPane

    Public Sub New()
        Size = New Size(810, 370)
        Controls.AddRange(New Control() {ucItemLocation, chkAllBoxItemsReceived, gpbDetails})
        ' Each CreateGroupPane result is kept in a WithEvents field so its CheckedChanged reaches
        ' the handlers below.
        inhouseRepairGP = gpbDetails.CreateGroupPane(inhouseRepair, TranslateText("In-house repair", ""), Nothing)
        externalRepairGP = gpbDetails.CreateGroupPane(externalRepair, TranslateText("Send to supplier for repair", ""), Nothing)
        supplierCreditGP = gpbDetails.CreateGroupPane(supplierCredit, TranslateText("Supplier credit", ""), Nothing)
        supplierReplacementGP = gpbDetails.CreateGroupPane(supplierReplacement, TranslateText("Supplier replacement", ""), Nothing)
        For Each oPane As BarTender.GroupPane In {inhouseRepairGP, externalRepairGP, supplierCreditGP, supplierReplacementGP}
            gpbDetails.Add(oPane)
        Next
        ' Every pane's content is disabled until its tick is set, matching the handlers below.
        inhouseRepair.Enabled = False
        externalRepair.Enabled = False
        supplierCredit.Enabled = False
        supplierReplacement.Enabled = False
        gpbDetails.CollapseAll()
        ' The buttons belong to the nested SupplierReplacement, so they are relayed here with the
        ' inner button as sender.
        AddHandler supplierReplacement.btnSearchItem.Click, Sub(sender, e) RaiseEvent supplierReplacementSearchItemClick(sender, e)
        AddHandler supplierReplacement.btnAddItem.Click, Sub(sender, e) RaiseEvent supplierReplacementAddItemClick(sender, e)
    End Sub

    Private Sub inhouseRepairGP_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles inhouseRepairGP.CheckedChanged
        ' Only this pane raises nothing to the host. The other three re-raise their tick change
        ' after enabling their control.
        inhouseRepair.Enabled = inhouseRepairGP.Checked
    End Sub

    Private Sub externalRepairGP_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles externalRepairGP.CheckedChanged
        externalRepair.Enabled = externalRepairGP.Checked
        RaiseEvent externalRepairGPCheckedChanged(sender, e)
    End Sub

    Private Sub supplierCreditGP_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles supplierCreditGP.CheckedChanged
        supplierCredit.Enabled = supplierCreditGP.Checked
        RaiseEvent supplierCreditGPCheckedChanged(sender, e)
    End Sub

    Private Sub supplierReplacementGP_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles supplierReplacementGP.CheckedChanged
        supplierReplacement.Enabled = supplierReplacementGP.Checked
        RaiseEvent supplierReplacementGPCheckedChanged(sender, e)
    End Sub

    ''' <summary>
    ''' One handler serves both repair controls and passes on their sender unchanged. From
    ''' ExternalRepair that sender is its ctxtCost, so the host can tell the source apart by the
    ''' sender.
    ''' </summary>
    Private Sub repair_ctxtCostLeave(ByVal sender As Object, ByVal e As EventArgs) Handles inhouseRepair.ctxtCostLeave, externalRepair.ctxtCostLeave
        RaiseEvent ctxtCostLeave(sender, e)
    End Sub

    ''' <summary>
    ''' Same merge for the VAT ticks. ExternalRepair passes its chkInclusiveVATExternal as sender.
    ''' </summary>
    Private Sub repair_chkInclusiveVATCheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles inhouseRepair.chkInclusiveVATCheckedChanged, externalRepair.chkInclusiveVATCheckedChanged
        RaiseEvent chkInclusiveVATCheckedChanged(sender, e)
    End Sub
End Class
