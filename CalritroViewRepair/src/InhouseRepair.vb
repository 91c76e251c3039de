''' <summary>
''' Lets the user choose between a repaired and a not-repairable outcome and enter a repair cost.
''' Each outcome editor sits in a group pane, and only the checked pane's editor is enabled. The
''' cost is passed outward through the ctxtCostLeave event, which fires on Enter, on leaving the
''' cost box, or on Apply. A user-right check runs when the cost box gets focus and when Apply is
''' clicked. A shared flag guards the focus check against re-entry and stops Apply from raising the
''' cost a second time after Leave has already done so.
''' </summary>
Public Class InhouseRepair
    Public itemRepaired As New ItemRepair
    Public itemNotRepaired As New ItemRepair

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        itemRepairedGP = gpbDetails.CreateGroupPane(itemRepaired, Common.mCommon.TranslateText("Item repaired", ""), Nothing)
        itemNotRepairedGP = gpbDetails.CreateGroupPane(itemNotRepaired, Common.mCommon.TranslateText("Item not repairable", ""), Nothing)
        itemRepairedGP.Name = "itemRepairedInternalGP"
        itemNotRepairedGP.Name = "itemNotRepairedInternalGP"

        gpbDetails.Add(itemRepairedGP)
        gpbDetails.Add(itemNotRepairedGP)

        ' Both editors start disabled and collapsed, so no outcome is active until a pane is
        ' checked.
        itemRepaired.Enabled = False
        itemNotRepaired.Enabled = False
        gpbDetails.CollapseAll()
        ucItemLocation.lblLocation.Text = Common.mCommon.TranslateText("Repair Location", "")

    End Sub

    Public WithEvents itemRepairedGP As BarTender.GroupPane
    Public WithEvents itemNotRepairedGP As BarTender.GroupPane

    Private Sub itemRepairedGP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles itemRepairedGP.CheckedChanged
        ' Unchecking the other pane fires its own handler, which disables that editor, so both
        ' panes can still end up unchecked.
        If itemRepairedGP.Checked Then itemNotRepairedGP.Checked = False
        itemRepaired.Enabled = itemRepairedGP.Checked
    End Sub

    Private Sub itemNotRepairedGP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles itemNotRepairedGP.CheckedChanged
        If itemNotRepairedGP.Checked Then itemRepairedGP.Checked = False
        itemNotRepaired.Enabled = itemNotRepairedGP.Checked
    End Sub

    Public Event ctxtCostLeave As EventHandler
    ''' <summary>
    ''' Handles KeyUp, not Leave. Clearing Modified keeps the later Leave handler from prompting
    ''' again.
    ''' </summary>
    Private Sub ctxtCost_Leave(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ctxtCost.KeyUp
        If e.KeyCode = Keys.Enter Then
            ctxtCost.Modified = False
            RaiseEvent ctxtCostLeave(sender, e)
        End If

    End Sub

    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
        ' When a left-button press moved focus onto Apply, Leave has already raised the cost, so
        ' this click only clears the flag.
        If Not bCkeckingUserRight AndAlso Common.frmUserRightsValidate.VerifyUserRight(UserRight.eRight.ActionRepairCostApply, Common.clsCommon.enumAccessType.CanModify, Common.cSession.LogedInEmployeeID, True) Then
            RaiseEvent ctxtCostLeave(ctxtCost, e)
        Else
            bCkeckingUserRight = False
        End If
    End Sub

    Private Sub ctxtCost_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtCost.Leave

        ' Declining the prompt keeps Modified set, so the user is asked again on the next leave.
        If (Me.ActiveControl Is Nothing OrElse Me.ActiveControl.Name <> btnApply.Name) AndAlso ctxtCost.Modified Then
            If DialogResult.Yes = MessageBox.Show("The modified cost has not been applied. Do you want to apply it now?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then
                ctxtCost.Modified = False
                RaiseEvent ctxtCostLeave(ctxtCost, e)
            End If
        Else
            ' Focus is moving to Apply, so the cost is raised here. On a mouse press the flag makes the
            ' following Click skip its rights check and its own raise; Click then resets the flag.
            If Not Me.ActiveControl Is Nothing AndAlso Me.ActiveControl.Name = btnApply.Name Then
                bCkeckingUserRight = (System.Windows.Forms.Control.MouseButtons = System.Windows.Forms.MouseButtons.Left)
                ctxtCost.Modified = False
                RaiseEvent ctxtCostLeave(ctxtCost, e)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Set while the focus-time check runs, and after a left-press leave onto Apply until the Click
    ''' clears it.
    ''' </summary>
    Dim bCkeckingUserRight As Boolean = False
    Private Sub ctxtCost_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxtCost.GotFocus
        If bCkeckingUserRight Then Exit Sub
        bCkeckingUserRight = True
        If Not Common.frmUserRightsValidate.VerifyUserRight(UserRight.eRight.ActionRepairCostApply, Common.clsCommon.enumAccessType.CanModify, Common.cSession.LogedInEmployeeID, True) Then
            ctxtCost.Modified = False
            ' A user without the right is sent to the repaired pane. Modified is cleared so that
            ' leaving shows no prompt.
            itemRepairedGP.Focus()
        End If

        bCkeckingUserRight = False
    End Sub

    Public Event chkInclusiveVATCheckedChanged As EventHandler
    Private Sub chkInclusiveVAT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInclusiveVATInhouse.CheckedChanged
        RaiseEvent chkInclusiveVATCheckedChanged(sender, e)
    End Sub

End Class
