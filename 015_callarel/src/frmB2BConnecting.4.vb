' Handles the connection map tree view and the toolbar actions of the B2B connecting form:
' exporting, importing connection details, and dragging a handset or SIM card node onto a matching
' node in another connection to swap the two trackable items. A drag starts in tvMap_ItemDrag,
' DragOver selects the node under the cursor as the target, and DragDrop reads that SelectedNode,
' checks it, then swaps the item IDs in dtSaleOrderItem, dtConnectionComponent and the node tags
' and texts. Clicks on root nodes are handled later through BeginInvoke. Option Compare Text makes
' = and Like comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Utility
Imports Calritro.View.Common
Imports Calritro.View.Sale

Partial Public Class frmB2BConnecting
    Inherits frmBase

#Region "TreeView Sub Routines"

    ''' <summary>
    ''' Shows the busy pointer while ExportData(True) runs, reports any exception as a critical
    ''' message, and restores the normal pointer in Finally even when the export fails.
    ''' </summary>
    Private Sub tsExportAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsExportAll.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            ExportData(True)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as tsExportAll_Click, but passes False to ExportData.
    ''' </summary>
    Private Sub tsExportSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsExportSelection.Click
        Try

            Me.Cursor = cSession.BusyMousePointer
            ExportData(False)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try

    End Sub

    ''' <summary>
    ''' Only root nodes (Parent is Nothing) are handled, and the work is posted with BeginInvoke so
    ''' it runs after this handler returns. Exceptions are swallowed.
    ''' </summary>
    Private Sub tvMap_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvMap.MouseUp
        Try

            Dim _TreeView As TreeView
            Dim _MousePosition As Point
            Dim _Node As Object

            _TreeView = sender
            _MousePosition = New Point(e.X, e.Y)
            _Node = _TreeView.GetNodeAt(_MousePosition)

            ' _Node is declared As Object, so Parent is resolved late-bound at run time.
            If _Node IsNot Nothing AndAlso _Node.Parent Is Nothing Then
                Me.BeginInvoke(New MouseEventHandler(AddressOf TreeView_MouseUpAsync), sender, e)
            End If

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Finds the node again at the same client point. Exits first if the form was disposed before
    ''' the posted call ran. A root node is unchecked when its connection has no current row or that
    ''' row's bActive is True. For example, if ConnectionID 7 is active, its header cannot stay
    ''' checked. Errors are swallowed, including a Nothing node when the click fell on empty space.
    ''' </summary>
    Private Sub TreeView_MouseUpAsync(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            If IsDisposed Then Exit Sub

            Dim _TreeView As TreeView
            Dim _MousePosition As Point
            Dim _Node As Object

            _TreeView = sender
            _MousePosition = New Point(e.X, e.Y)
            _Node = _TreeView.GetNodeAt(_MousePosition)

            Dim _HeaderNodeInfo As HeaderNodeInfo = CType(_Node.Tag, HeaderNodeInfo)
            Dim _ConnectionID As Integer = _HeaderNodeInfo.ConnectionID

            Dim _Rows As DataRow() = dtConnection.Select("ConnectionID =" & _ConnectionID, Nothing, DataViewRowState.CurrentRows)

            If _Rows Is Nothing OrElse _Rows.Length = 0 OrElse _Rows(0)("bActive") = True Then
                _Node.Checked = False
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Opens the import dialog modally over ds. On OK it may enable Connect, recalculates
    ''' PacNumberReceivedID on the first sale order row, and reloads the connections for the
    ''' selected network and pending filter. The outer Finally disposes the dialog even if building
    ''' or showing it failed, and resets the cursor.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Dim _Dialog As frmImportFile = Nothing
        Try


            Try
                _Dialog = New frmImportFile()
                _Dialog.Owner = Me
                _Dialog.SalestarOwner = Me
                _Dialog.ImportType = ImportExportTypes.B2BConnection
                ' Merges the connection definitions into ds so that the dialog's Data includes
                ' them along with ds's own tables.
                ds.Merge(dtConnectionDefinition)
                _Dialog.Data = ds
                _Dialog.StartPosition = FormStartPosition.CenterScreen
                If _Dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Me.Cursor = cSession.BusyMousePointer
                    ' Assumes TasksList has at least one entry; if it is empty, the inner Catch
                    ' shows the error. String.Contains is ordinal and case-sensitive, and Option
                    ' Compare Text does not affect it.
                    If _Dialog.TasksList(0).TaskName.Contains("connection detail(s) updated successfully") Then
                        tsConnect.Enabled = True
                        ' This flag keeps setConnectBtn from disabling tsConnect later.
                        bIsConnectionImportedSuccess = True
                    End If
                    ' Requires dtSaleOrder to hold at least one row.
                    Dim _Row As DataRow = dtSaleOrder.Rows(0)
                    _Row("PacNumberReceivedID") = PacNumberStatus()
                    LoadConenction(cboNetworks.SelectedValue, chkPendingConnection.Checked)

                End If
            Catch ex As Exception
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
            End Try
        Finally
            If _Dialog IsNot Nothing Then _Dialog.Dispose()
            Me.Cursor = cSession.NormalMousePointer
        End Try

    End Sub

    ''' <summary>
    ''' Only level-1 nodes, the children of connection headers, whose ChildNodeInfo marks a handset
    ''' or SIM card can start a move drag.
    ''' </summary>
    Public Sub tvMap_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles tvMap.ItemDrag
        If TypeOf (e.Item) Is TreeNode AndAlso CType(e.Item, TreeNode).Level = 1 Then
            Dim _ChildNodeInfo As ChildNodeInfo = CType(CType(e.Item, TreeNode).Tag, ChildNodeInfo)
            If (_ChildNodeInfo.NodeTypeID = NodeType.Handset Or _ChildNodeInfo.NodeTypeID = NodeType.SimCard) Then
                DoDragDrop(e.Item, DragDropEffects.Move)
            End If
        End If
    End Sub

    Public Sub tvMap_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvMap.DragEnter
        ' The True argument lets the check accept data that can be converted to a TreeNode.
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Public Sub tvMap_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvMap.DragOver

        If (Not e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True)) Then Exit Sub

        Dim tvw As TreeView = CType(sender, TreeView)

        ' The drag coordinates are in screen space and must be converted to client space before
        ' GetNodeAt. The node found is selected so that DragDrop can read it as the target.
        Dim mousePos As System.Drawing.Point = CType(sender, TreeView).PointToClient(New System.Drawing.Point(e.X, e.Y))
        Dim node As TreeNode = tvw.GetNodeAt(mousePos)

        If Not (tvw Is node) Then
            tvw.SelectedNode = node

            Dim nodeMoving As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)

            ' Walks from the target up through its parents; if the dragged node is met, the drop
            ' would land on itself or a descendant, so it is refused. Over empty space node is
            ' Nothing, the loop is skipped, and Move is allowed.
            While node IsNot Nothing

                If node Is nodeMoving Then
                    e.Effect = DragDropEffects.None
                    Exit Sub
                End If

                node = node.Parent
            End While
        End If

        e.Effect = DragDropEffects.Move

    End Sub

    Public Sub tvMap_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvMap.DragDrop

        If (Not e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True)) Then Exit Sub

        Dim tvw As TreeView = CType(sender, TreeView)
        Dim nodeMoving As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)

        ' The target is whatever DragOver last selected; only a level-1 target takes part.
        Dim node As TreeNode = tvw.SelectedNode

        If node IsNot Nothing AndAlso node.Level = 1 Then

            Dim _NodeToMove As ChildNodeInfo = CType(nodeMoving.Tag, ChildNodeInfo)
            Dim _NodeToChage As ChildNodeInfo = CType(node.Tag, ChildNodeInfo)
            Dim _NodeToMovehader As HeaderNodeInfo = CType(nodeMoving.Parent.Tag, HeaderNodeInfo)
            Dim _NodeToChagehader As HeaderNodeInfo = CType(node.Parent.Tag, HeaderNodeInfo)

            ' Exits silently when both nodes are in the same connection or the target has no
            ' product or trackable item (ID <= 0).
            If _NodeToMovehader.ConnectionID = _NodeToChagehader.ConnectionID Or _NodeToChage.ProductID <= 0 Or _NodeToChage.TrackableItemID <= 0 Then
                Exit Sub
            End If

            If (Not _NodeToMove.ProductID = _NodeToChage.ProductID) Then
                mCommon.MsgBox("Not a valid Item to change.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            ' Throws if the product is missing from dtProduct; this handler has no Catch.
            Dim _ProductTypeID As Integer = CType(dtProduct.Select("ProductID  =" & _NodeToMove.ProductID)(0)("ProductTypeID"), Integer)


            'Check the Component Validity Replace in the connecton
            If (IsValidComponent(_ProductTypeID, _NodeToChage.TrackableItemID, _NodeToMovehader.ConnectionDefinitionID) And IsValidComponent(_ProductTypeID, _NodeToMove.TrackableItemID, _NodeToChagehader.ConnectionDefinitionID)) Then

                Dim _NodeToMoveNodeText As String = nodeMoving.Text
                Dim _ChangeNodeNodeText As String = node.Text
                Dim _TrackableItemIDFrom As Integer = _NodeToMove.TrackableItemID
                Dim _TrackableItemIDTo As Integer = _NodeToChage.TrackableItemID

                ' Both rows are fetched before any update. Fetching the second after the first
                ' row's ID changed would make two rows match the filter. For example, with item
                ' 101 moving onto 205, the 101 row becomes 205 with the target's TrackableInfo,
                ' and the 205 row becomes 101 with the source's TrackableInfo.
                Dim _SaleOrderItemRowFrom As DataRow = dtSaleOrderItem.Select(" TrackableItemID =" & _TrackableItemIDFrom, Nothing, DataViewRowState.CurrentRows)(0)
                Dim _SaleOrderItemRowTo As DataRow = dtSaleOrderItem.Select(" TrackableItemID =" & _TrackableItemIDTo, Nothing, DataViewRowState.CurrentRows)(0)
                Dim _NodeFromTrackableInfo As String = CType(_SaleOrderItemRowFrom("TrackableInfo"), String)
                Dim _NodeTotrackableInfo As String = CType(_SaleOrderItemRowTo("TrackableInfo"), String)

                _SaleOrderItemRowFrom("TrackableItemID") = _TrackableItemIDTo
                _SaleOrderItemRowFrom("TrackableInfo") = _NodeTotrackableInfo
                _SaleOrderItemRowTo("TrackableItemID") = _TrackableItemIDFrom
                _SaleOrderItemRowTo("TrackableInfo") = _NodeFromTrackableInfo


                ' Same swap for the connection component rows; both are looked up by the original
                ' IDs before either is written.
                Dim _ConnectionComponentRowFrom As DataRow = dtConnectionComponent.Select(" TrackableItemID =" & _TrackableItemIDFrom, Nothing, DataViewRowState.CurrentRows)(0)
                Dim _ConnectionComponentRowTo As DataRow = dtConnectionComponent.Select(" TrackableItemID =" & _TrackableItemIDTo, Nothing, DataViewRowState.CurrentRows)(0)

                _ConnectionComponentRowFrom("TrackableItemID") = _TrackableItemIDTo
                _ConnectionComponentRowTo("TrackableItemID") = _TrackableItemIDFrom

                ' Reassigns each Tag so the new ID sticks even if ChildNodeInfo is a value type.
                ' The texts are swapped so each label follows its item.
                _NodeToMove.TrackableItemID = _TrackableItemIDTo
                nodeMoving.Tag = _NodeToMove
                _NodeToChage.TrackableItemID = _TrackableItemIDFrom
                node.Tag = _NodeToChage
                nodeMoving.Text = _ChangeNodeNodeText
                node.Text = _NodeToMoveNodeText
            Else

                mCommon.MsgBox("Not a valid Item to change.", MsgBoxStyle.Information, "salestar connect")

            End If

        End If

    End Sub

    ''' <summary>
    ''' For each current sale order detail row whose ProductID is missing from dtProduct, fetches
    ''' that product through SaleReturnProductList using the session's country, site and dealer
    ''' code, and imports the matching row. Products the service does not return are skipped.
    ''' </summary>
    Private Sub updateProductTableWithInactiveProducts()
        Try
            If dtSaleOrderDetail IsNot Nothing AndAlso dtProduct IsNot Nothing Then
                Dim _DetailRows As DataRow() = dtSaleOrderDetail.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                For i As Integer = 0 To _DetailRows.Length - 1
                    Dim _DetailRow As DataRow = _DetailRows(i)
                    Dim _ProductID As Integer = _DetailRow("ProductID")
                    Dim _ProductRow As DataRow
                    If (dtProduct.Select("ProductID =" & _DetailRow("ProductID"))).Length <= 0 Then
                        Dim _dsProductds As DataSet = Common.oWS.SaleReturnProductList(cSession.LogedInCountryID, cSession.LogedInSiteID, _DetailRow("ProductID"), False, cSession.DealerCode)
                        If (_dsProductds.Tables("tblProduct") IsNot Nothing AndAlso _dsProductds.Tables("tblProduct").Select("ProductID =" & _DetailRow("ProductID")).Length > 0) Then
                            _ProductRow = _dsProductds.Tables("tblProduct").Select("ProductID =" & _DetailRow("ProductID"))(0)
                            dtProduct.ImportRow(_ProductRow)
                        End If
                    End If
                Next
                ' Marks the imported rows, and any other pending dtProduct changes, as unchanged.
                dtProduct.AcceptChanges()
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Enables Connect when dtConnection has pending changes that include a current row with
    ''' ConnectionStatusID 3. Otherwise it disables Connect, unless a successful import has already
    ''' set bIsConnectionImportedSuccess. GetChanges returns Nothing when nothing has changed.
    ''' </summary>
    Private Sub setConnectBtn()
        Try
            Dim _DtChanges As DataTable = dtConnection.GetChanges()
            If (Not _DtChanges Is Nothing AndAlso _DtChanges.Rows.Count > 0) Then
                Dim _ChangeRows As DataRow() = _DtChanges.Select(" ConnectionStatusID = 3", Nothing, DataViewRowState.CurrentRows)
                If (Not _ChangeRows Is Nothing AndAlso _ChangeRows.Length > 0) Then
                    tsConnect.Enabled = True
                Else
                    If (Not bIsConnectionImportedSuccess) Then tsConnect.Enabled = False
                End If
            Else
                If (Not bIsConnectionImportedSuccess) Then tsConnect.Enabled = False
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Clears the image list first so repeated calls do not add the same keys again, then registers
    ''' each image under its key.
    ''' </summary>
    Private Sub AddImages()
        Try

            imlActionImages.Images.Clear()
            imlActionImages.Images.Add("imgConnection", WinResourceFile.ss_sub_receive_product)
            imlActionImages.Images.Add("imgConnectionDate", WinResourceFile.ss_sub_date_16)
            imlActionImages.Images.Add("imgPhoneNumber", WinResourceFile.ss_sub_phone_number)
            imlActionImages.Images.Add("imgUser", WinResourceFile.ss_sub_user_16)
            imlActionImages.Images.Add("imgPackNumbder", WinResourceFile.ss_sub_pac_number_16)
            imlActionImages.Images.Add("imgTariff", WinResourceFile.ss_sub_tariff_16)
            imlActionImages.Images.Add("imgHandset", WinResourceFile.ss_sub_add_handset_16)
            imlActionImages.Images.Add("imgSimCard", WinResourceFile.ss_sub_sim_card_16)
            imlActionImages.Images.Add("imgAgreementReference", WinResourceFile.ss_sub_copy)
            imlActionImages.Images.Add("imgUpgradeReference", WinResourceFile.ss_sub_credit_note_16)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region


End Class
