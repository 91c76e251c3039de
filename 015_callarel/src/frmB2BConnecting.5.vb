' Swaps tracked items between sale order lines, sets the form's starting state and fills the
' network filter list. ChangeItems works on the in-memory tables dtSaleOrderItem, dtProduct,
' dtConnectionComponent and dtConnection and on the tvMap tree. It treats mSelectedChildNoteInfo
' and mnNode as the item currently picked in the tree, so both must be set before it runs.
' IniSettings resets flags and controls and creates mNotSaveConnectedList. LoadNetworks limits the
' network list to networks already referenced by dtConnection. Option Compare Text makes the
' string comparisons here case-insensitive.
Option Compare Text

Imports System.Drawing

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports Calritro.View.Common.Common

Imports calritro.cardtransaction

Imports InforceIMAGELib

Imports Calritro.PDF.Converter
Imports Calritro.View.Common
Imports System.Collections.Generic
Partial Public Class frmB2BConnecting
    Inherits frmBase

#Region "Variables"

#End Region
#Region "Events"

    ''' <summary>
    ''' Does nothing unless ByUsingList is True. Otherwise it lists the other tracked items of the
    ''' same product that could take the selected item's place. After the user picks one in a
    ''' dialog, it swaps the two items' IDs and info across the sale order item rows, the connection
    ''' component rows and the tree nodes.
    ''' </summary>
    Private Sub ChangeItems(ByVal ByUsingList As Boolean)

        Try
            If ByUsingList Then
                Dim dr As DataRow()
                ' Candidates share the selected item's ProductID but have a different
                ' TrackableItemID. The filter is built by concatenation, so both values must be
                ' plain numbers.
                dr = Me.dtSaleOrderItem.Select(" ProductID =" & Me.mSelectedChildNoteInfo.ProductID & " and TrackableItemID <>" & Me.mSelectedChildNoteInfo.TrackableItemID, Nothing, DataViewRowState.CurrentRows)
                If Not (dr Is Nothing OrElse dr.Length <= 0) Then
                    ' Indexing (0) assumes the product exists in dtProduct; if it does not, the
                    ' exception is caught below and its message shown.
                    Dim drrProduct As DataRow = Me.dtProduct.Select(" ProductID =" & Me.mSelectedChildNoteInfo.ProductID)(0)
                    Dim dtChangeableItems As New DataTable
                    ' cols(7) declares eight columns, indices 0 to 7. The ID columns carry the
                    ' keys the swap needs and the three string columns hold readable labels.
                    Dim cols(7) As DataColumn
                    cols(0) = New DataColumn("TrackableItemID", Type.GetType("System.Int64"))
                    cols(1) = New DataColumn("ConnectionID", Type.GetType("System.Int64"))
                    cols(2) = New DataColumn("ConnectionComponentID", Type.GetType("System.Int64"))
                    cols(3) = New DataColumn("SaleOrderDetailID", Type.GetType("System.Int64"))
                    cols(4) = New DataColumn("SaleOrderItemID", Type.GetType("System.Int64"))
                    cols(5) = New DataColumn("TrackableInfo", Type.GetType("System.String"))
                    cols(6) = New DataColumn("Connection", Type.GetType("System.String"))
                    cols(7) = New DataColumn("Product", Type.GetType("System.String"))
                    dtChangeableItems.Columns.Add(cols(0))
                    dtChangeableItems.Columns.Add(cols(1))
                    dtChangeableItems.Columns.Add(cols(2))
                    dtChangeableItems.Columns.Add(cols(3))
                    dtChangeableItems.Columns.Add(cols(4))
                    dtChangeableItems.Columns.Add(cols(5))
                    dtChangeableItems.Columns.Add(cols(6))
                    dtChangeableItems.Columns.Add(cols(7))
                    For Each drItem As DataRow In dr
                        ' First check: the candidate must fit the connection definition of the
                        ' header node that owns the selected child node.
                        If IsValidComponent(drrProduct("ProductTypeID"), drItem("TrackableItemID"), CType(Me.mnNode.Parent.Tag, HeaderNodeInfo).ConnectionDefinitionID) Then


                            Dim flgChangeAble As Boolean = True
                            ' If the candidate already belongs to a connection, the swap works
                            ' both ways, so the selected item must also fit that connection's
                            ' definition; otherwise the candidate is dropped.
                            Dim cdr As DataRow() = dtConnectionComponent.Select(" TrackableItemID =" & drItem("TrackableItemID"), Nothing, DataViewRowState.CurrentRows)
                            If cdr IsNot Nothing AndAlso cdr.Length > 0 Then
                                If Not IsValidComponent(drrProduct("ProductTypeID"), Me.mSelectedChildNoteInfo.TrackableItemID, cdr(0)("ConnectionDefinitionID")) Then
                                    flgChangeAble = False
                                End If
                            End If
                            If flgChangeAble Then
                                Dim dtrw As DataRow = dtChangeableItems.NewRow
                                dtrw("TrackableItemID") = drItem("TrackableItemID")
                                dtrw("TrackableInfo") = drItem("TrackableInfo")
                                dtrw("SaleOrderDetailID") = drItem("SaleOrderDetailID")
                                dtrw("SaleOrderItemID") = drItem("SaleOrderItemID")
                                dtrw("Product") = drrProduct("Name")
                                ' The connection columns stay DBNull for candidates that are not
                                ' yet in any connection.
                                If Not cdr Is Nothing AndAlso cdr.Length > 0 Then
                                    dtrw("ConnectionID") = cdr(0)("ConnectionID")
                                    dtrw("ConnectionComponentID") = cdr(0)("ConnectionComponentID")
                                    Dim cnr As DataRow() = dtConnection.Select(" ConnectionID =" & cdr(0)("ConnectionID"), Nothing, DataViewRowState.CurrentRows)
                                    Dim crr As DataRow = cnr(0)
                                    ' For example, tariff "Basic", phone "555" and user "Ann" give
                                    ' the label "Basic/555/Ann".
                                    dtrw("Connection") = crr("TariffName") & "/" & crr("PhoneNumber") & "/" & crr("UserName")
                                End If
                                dtChangeableItems.Rows.Add(dtrw)
                            End If
                        End If
                    Next
                    If dtChangeableItems IsNot Nothing AndAlso dtChangeableItems.Rows.Count > 0 Then
                        ' The parent node's text is passed along with the candidate table. The
                        ' Finally disposes the dialog whether or not a row was chosen.
                        Dim frmcommon As New frmCommonDisplay(dtChangeableItems, Me.mnNode.Parent.Text)
                        frmcommon.CalritroOwner = Me
                        frmcommon.StartPosition = FormStartPosition.CenterScreen
                        Try
                        If frmcommon.ShowDialog = Windows.Forms.DialogResult.OK Then
                            Dim SelectedChangingID As DataRow = CType(frmcommon.SelectedRow, DataRow)
                            If Not SelectedChangingID Is Nothing Then
                                ' SOItemLater is the selected item's row and SOItemEarly the
                                ' chosen candidate's row. Both are fetched before any ID changes:
                                ' after the first assignment the two rows would share one
                                ' TrackableItemID, and a later lookup could no longer tell them
                                ' apart.
                                Dim SOItemLater As DataRow = dtSaleOrderItem.Select("TrackableItemID =" & mSelectedChildNoteInfo.TrackableItemID, Nothing, DataViewRowState.CurrentRows)(0)
                                Dim SOItemEarly As DataRow = dtSaleOrderItem.Select("TrackableItemID =" & SelectedChangingID("TrackableItemID"), Nothing, DataViewRowState.CurrentRows)(0)
                                SOItemEarly("TrackableItemID") = mSelectedChildNoteInfo.TrackableItemID
                                SOItemEarly("TrackableInfo") = SOItemLater("TrackableInfo")

                                ' The selected item's row now takes the candidate's ID and info,
                                ' which completes the swap of the sale order item rows.
                                SOItemLater("TrackableItemID") = SelectedChangingID("TrackableItemID")
                                SOItemLater("TrackableInfo") = SelectedChangingID("TrackableInfo")
                                ' Both connection component lookups also run before any change,
                                ' for the same reason. SCNLater is indexed directly, so if the
                                ' selected item has no component row the exception is reported by
                                ' the handler below; the candidate may have none.
                                Dim SCNLater As DataRow = dtConnectionComponent.Select("TrackableItemID =" & mSelectedChildNoteInfo.TrackableItemID, Nothing, DataViewRowState.CurrentRows)(0)
                                Dim SCNEraly As DataRow() = dtConnectionComponent.Select("TrackableItemID =" & SelectedChangingID("TrackableItemID"), Nothing, DataViewRowState.CurrentRows)
                                SCNLater("TrackableItemID") = SelectedChangingID("TrackableItemID")
                                ' Only a candidate that was already connected has its component
                                ' take the selected item's ID, and only then does its tree node
                                ' need relabelling.
                                If Not SCNEraly Is Nothing AndAlso SCNEraly.Length > 0 Then
                                    SCNEraly(0)("TrackableItemID") = mSelectedChildNoteInfo.TrackableItemID
                                    ' Searches the level-1 children under each root node for the
                                    ' candidate's node and leaves both loops at the first match.
                                    For Each Node As TreeNode In Me.tvMap.Nodes
                                        Dim Sucess As Boolean = False
                                        For Each childNode As TreeNode In Node.Nodes
                                            If childNode.Level = 1 Then
                                                Dim childNodeInfo As frmB2BConnecting.ChildNodeInfo
                                                childNodeInfo = CType(childNode.Tag, frmB2BConnecting.ChildNodeInfo)
                                                If childNodeInfo.TrackableItemID = SelectedChangingID("TrackableItemID") Then
                                                    childNodeInfo.TrackableItemID = mSelectedChildNoteInfo.TrackableItemID
                                                    ' Writing the changed info back to Tag keeps the
                                                    ' change even if ChildNodeInfo is a value type.
                                                    childNode.Tag = childNodeInfo
                                                    ' The candidate's node takes the selected node's
                                                    ' current label, which must be read here before
                                                    ' mnNode.Text is overwritten below.
                                                    childNode.Text = Me.mnNode.Text
                                                    Sucess = True
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                        If Sucess Then Exit For
                                    Next
                                End If
                                ' Last, the selected node takes the candidate's ID and a label of
                                ' the form "Product - TrackableInfo".
                                mSelectedChildNoteInfo.TrackableItemID = SelectedChangingID("TrackableItemID")
                                Me.mnNode.Tag = mSelectedChildNoteInfo
                                Me.mnNode.Text = SelectedChangingID("Product") & " - " & SelectedChangingID("TrackableInfo")

                            End If
                        End If
                        Finally
                        frmcommon.Dispose()
                        End Try
                    Else
                        ' Reached when candidates exist but none passed both validity checks.
                        Call mCommon.MsgBox("No item found to change.", MsgBoxStyle.Information, "calritro connect")
                    End If
                Else
                    ' Reached when the sale order holds no other item of this product.
                    Call mCommon.MsgBox("No item found to change.", MsgBoxStyle.Information, "calritro connect")
                End If
            End If
        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Sets today's date and ticks the pending connection box. The sale order reference and
    ''' customer name are copied in only when they are not blank. The connect button and menu item
    ''' start disabled and the button hidden.
    ''' </summary>
    Private Sub IniSettings()
        Try
            Me.Text = mCommon.TranslateText(mCommon.GetResourceString("frmB2BConnecting_Text"), "")

            Me.dtpConnectionDate.Value = Now.Date
            Me.chkPendingConnection.Checked = True

            If Me.msSaleOrderRef.Trim = "" Then

            Else
                Me.txtSaleOrderRef.Text = Me.msSaleOrderRef
            End If

            If Me.msCustomerName.Trim = "" Then

            Else
                Me.txtCustomer.Text = Me.msCustomerName
            End If

            Me.mbAcceptChanges = False

            ' Dropping onto tvMap is allowed, and the selected node stays highlighted when the
            ' tree loses focus.
            Me.tvMap.AllowDrop = True
            Me.tvMap.HideSelection = False

            Me.AddImages()

            Me.btnConnect.Enabled = False
            Me.tsConnect.Enabled = False
            Me.btnConnect.Visible = False
            updateProductTableWithInactiveProducts()

            ' Created last, so an exception in any earlier step leaves this list unassigned.
            mNotSaveConnectedList = New List(Of Integer)


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Fills cboNetworks with an "&lt;&lt; All &gt;&gt;" entry with NetworkID 0, followed only by
    ''' those networks returned for the dealer that a row of dtConnection also references.
    ''' </summary>
    Private Sub LoadNetworks()
        Try
            Dim oSet As DataSet = oWS.NetworkSelect(0, True, cSession.DealerCode)
            Dim newRow As DataRow
            Dim kk = Me.dtConnection.Select()
            Dim netIDs As String = ""
            Dim dst As New DataSet
            ' Builds an IN list from every connection's NetworkID; for example, rows with 3, 5 and
            ' 3 give "3,5,3", and a repeated value does no harm inside IN.
            For Each drr As DataRow In kk
                If netIDs.Trim <> "" Then
                    netIDs = netIDs & ","
                End If
                netIDs = netIDs & drr("NetworkID")
            Next
            ' Merging an empty clone creates a "tblNetwork" table in dst with the source
            ' schema; the selected rows are then merged into it.
            dst.Merge(oSet.Tables("tblNetwork").Clone())
            ' With no connections the filter merge is skipped, leaving only the All entry.
            If netIDs.Trim <> "" Then dst.Merge(oSet.Tables("tblNetwork").Select(" NetworkID in (" & netIDs & ")"))
            newRow = dst.Tables("tblNetwork").NewRow
            ' InsertAt puts the All row first, ahead of the merged networks.
            dst.Tables("tblNetwork").Rows.InsertAt(newRow, 0)
            newRow("NetworkID") = 0
            newRow("Name") = mCommon.TranslateText("<< All >>", "")
            ' Binding through DefaultView with ValueMember NetworkID makes SelectedValue 0 when
            ' All is chosen.
            Me.cboNetworks.DataSource = dst.Tables("tblNetwork").DefaultView
            Me.cboNetworks.DisplayMember = "Name"
            Me.cboNetworks.ValueMember = "NetworkID"
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns each ID followed by a comma, so {4, 7} gives "4,7,". A null or empty list, or any
    ''' exception, gives "0".
    ''' </summary>
    Private Function GetIDListCommaSeperated(ByRef list As List(Of Int32)) As String
        Try
            If list Is Nothing OrElse list.Count = 0 Then Return "0"

            Dim sList As String = String.Empty
            list.ForEach(Sub(x) sList &= x & ",")
            If sList.Equals(String.Empty) Then Return "0"
            Return sList
        Catch ex As Exception
            Return "0"
        End Try
    End Function
#End Region
End Class
