' Collects a supplier and a repair cost and offers two outcome panes whose ticks exclude each
' other. Either Enter in the cost box or the Apply button clears the box's Modified flag and
' raises ctxtCostLeave with the cost box as sender. Each pane's ItemRepair starts disabled and is
' enabled only while its pane is ticked, and the bar is collapsed once both panes are added.
Imports Calritro.View.Common.mCommon

''' <summary>
''' The supplier repair of an item received from the customer: the supplier, the repair cost
''' (passed on with ctxtCostLeave when entered or applied) and the outcome panes, as InhouseRepair
''' has them for a repair done in house.
''' </summary>
Public Class ExternalRepair
    Inherits UserControl

    Public Event ctxtCostLeave As EventHandler
    Public Event chkInclusiveVATCheckedChanged As EventHandler

    Public cmbSupplier As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(112, 6), .Width = 200}
    Public WithEvents ctxtCost As New Calritro.View.Common.CurrencyTextBox With {.Location = New Point(112, 36), .Width = 100}
    Public WithEvents btnApply As New Button With {.Text = TranslateText("Apply", ""), .Location = New Point(218, 34), .Width = 60}
    Public WithEvents chkInclusiveVATExternal As New CheckBox With {.Text = TranslateText("Inclusive VAT", ""), .AutoSize = True, .Location = New Point(290, 38)}
    Public gpbDetails As New BarTender.GroupPaneBar With {.Location = New Point(4, 66), .Size = New Size(786, 180)}
    Public itemRepaired As New ItemRepair
    Public itemNotRepaired As New ItemRepair
    ''' <summary>
    ''' Declared WithEvents so the CheckedChanged handlers bind. Both are Nothing until the
    ''' constructor creates them.
    ''' </summary>
    Public WithEvents itemRepairedGP As BarTender.GroupPane
    Public WithEvents itemNotRepairedGP As BarTender.GroupPane

    Public Sub New()
        Name = "ExternalRepair"
        Size = New Size(800, 250)
        Controls.AddRange(New Control() {New Label With {.Text = TranslateText("Supplier", ""), .AutoSize = True, .Location = New Point(6, 9)}, cmbSupplier,
                                         New Label With {.Text = TranslateText("Repair cost", ""), .AutoSize = True, .Location = New Point(6, 39)}, ctxtCost, btnApply, chkInclusiveVATExternal, gpbDetails})
        itemRepairedGP = gpbDetails.CreateGroupPane(itemRepaired, TranslateText("Item repaired", ""), Nothing)
        itemNotRepairedGP = gpbDetails.CreateGroupPane(itemNotRepaired, TranslateText("Item not repairable", ""), Nothing)
        itemRepairedGP.Name = "itemRepairedExternalGP"
        itemNotRepairedGP.Name = "itemNotRepairedExternalGP"
        gpbDetails.Add(itemRepairedGP)
        gpbDetails.Add(itemNotRepairedGP)
        ' Both outcomes start disabled, matching the unticked panes. The handlers below keep
        ' Enabled equal to the tick.
        itemRepaired.Enabled = False
        itemNotRepaired.Enabled = False
        gpbDetails.CollapseAll()
    End Sub

    Private Sub itemRepairedGP_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles itemRepairedGP.CheckedChanged
        ' Ticking one pane unticks the other. The other pane's handler then disables its own
        ' ItemRepair and leaves this pane alone, since its Checked is already False, so there is
        ' no loop. Unticking never ticks the other pane, so both may end up unticked.
        If itemRepairedGP.Checked Then itemNotRepairedGP.Checked = False
        itemRepaired.Enabled = itemRepairedGP.Checked
    End Sub

    Private Sub itemNotRepairedGP_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles itemNotRepairedGP.CheckedChanged
        If itemNotRepairedGP.Checked Then itemRepairedGP.Checked = False
        itemNotRepaired.Enabled = itemNotRepairedGP.Checked
    End Sub

    Private Sub ctxtCost_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ctxtCost.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Modified is cleared before raising. This path fires on Enter, not on focus loss,
            ' despite the event name.
            ctxtCost.Modified = False
            RaiseEvent ctxtCostLeave(sender, e)
        End If
    End Sub

    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnApply.Click
        ctxtCost.Modified = False
        ' The cost box, not the button, is sent as sender, so handlers get the same sender from
        ' both paths. Here e is a plain EventArgs, while the Enter path passes KeyEventArgs.
        RaiseEvent ctxtCostLeave(ctxtCost, e)
    End Sub

    Private Sub chkInclusiveVATExternal_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkInclusiveVATExternal.CheckedChanged
        RaiseEvent chkInclusiveVATCheckedChanged(sender, e)
    End Sub
End Class
