Public Class frmDespatchNDetailsConnectionMap

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub frmDespatchDetailsConnectionMap_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub tvMap_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvMap.AfterSelect

    End Sub

    Private Sub tvMap_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvMap.MouseClick

    End Sub

    Private Sub tvMap_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvMap.NodeMouseClick
        If e.Node.Level = 0 Then
            'showing tsmiAddSelected and tsmiRemoveOrAddPhoneNo if clicking on a connection (root node)
            'the idea is if it is connection node there is no item detail, selecting a connection node is for adding a selected item to a connection
            For Each tsmi As ToolStripMenuItem In cmsNodeActions.Items
                tsmi.Visible = False
            Next
            cmsNodeActions.Items.Item("tsmiAddSelected").Visible = True
            ' The caption is rebuilt from Tag on each click so node names never pile up. Items are
            ' found by Name, so renaming one breaks this lookup.
            cmsNodeActions.Items.Item("tsmiAddSelected").Text = cmsNodeActions.Items.Item("tsmiAddSelected").Tag.ToString & " " & "[" & e.Node.Text & "]"

            ' Connection text like "3 Contract Tariff 12 Months / 79000111003" splits into two
            ' tokens only when a phone number is attached; a "/" in a tariff name would also count
            ' as one.
            Dim nodeTextTokens = e.Node.Text.Split(Char.Parse("/"))
            If nodeTextTokens.Length > 1 Then
                'showing option to remove existing phone number
                cmsNodeActions.Items.Item("tsmiRemoveOrAddPhoneNo").Text = "Remove Phone No."
            Else
                'showing option to add a phone number
                cmsNodeActions.Items.Item("tsmiRemoveOrAddPhoneNo").Text = "Add Selected 'Unattached Phone No.'"
            End If
            cmsNodeActions.Items.Item("tsmiRemoveOrAddPhoneNo").Visible = True


            cmsNodeActions.Items.Item("tsmiRemoveItem").Text = cmsNodeActions.Items.Item("tsmiRemoveItem").Tag.ToString

        Else
            'hiding all menu items except for tsmiRemoveItem if clicking on an item (first level child node)
            For Each tsmi As ToolStripMenuItem In cmsNodeActions.Items
                tsmi.Visible = False
            Next
            cmsNodeActions.Items.Item("tsmiRemoveItem").Visible = True
            cmsNodeActions.Items.Item("tsmiRemoveItem").Text = cmsNodeActions.Items.Item("tsmiRemoveItem").Tag.ToString & " " & "[" & e.Node.Text & "]"

            cmsNodeActions.Items.Item("tsmiAddSelected").Text = cmsNodeActions.Items.Item("tsmiAddSelected").Tag.ToString
        End If
    End Sub
End Class
