' Shows a sale order's connections in the tvMap tree and lets the user mark each connection to be
' connected or not, and edit its phone number, user, PAC and similar fields through the
' cmsNodeActions context menu. Sale order and connection tables come either from a web service
' call keyed by sale order ID or from tables the caller passes in, while product and
' connection-definition lookups always come from cSession.dsCache. Load populates the networks and
' connections under the mbLoading flag. Right-clicking a node chooses the menu items and stores
' the node in mnNode, and each menu handler then works on mnNode. Closing the form discards all
' pending edits unless the user may approve from a sale form. Option Compare Text makes every
' string comparison here case-insensitive, including the Select Case on menu item names.
Option Compare Text

Imports System.Collections.Generic
Imports System.Windows.Forms
Imports Calritro.View.Presenter
Imports Calritro.View.Common

Partial Public Class frmB2BConnecting
    Inherits frmBase

    ''' <summary>
    ''' Only builds the designer controls; none of the data tables or the sale order reference
    ''' fields are assigned by this constructor.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Fetches the sale order's data set from the web service for the given ID and the session's
    ''' dealer code. mbLoading is raised before InitializeComponent, so it is already true while the
    ''' designer code runs.
    ''' </summary>
    Public Sub New(ByVal SaleOrderID As Integer, Optional ByVal SaleOrderRef As String = "", Optional ByVal CustomerName As String = "")

        ' This call is required by the Windows Form Designer.
        mbLoading = True
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ds = Common.oWS.SaleOrderDataListForB2BConnecting(SaleOrderID, True, cSession.DealerCode)
        ' Tables are looked up by name in the returned data set; a name that is not present gives
        ' Nothing rather than an error.
        dtSaleOrder = ds.Tables("tblSaleOrder")
        dtSaleOrderDetail = ds.Tables("tblSaleOrderDetail")
        dtSaleOrderItem = ds.Tables("tblSaleOrderItem")
        dtConnection = ds.Tables("tblConnection")
        dtConnection1 = ds.Tables("tblConnection1")
        dtConnectionComponent = ds.Tables("tblConnectionComponent")
        dtConnectionComponentCommission = ds.Tables("tblConnectionComponentCommission")
        ' Lookup tables come from the session cache, not from the sale order data set.
        dtProduct = cSession.dsCache.Tables("tblProduct")
        dtProductClass = cSession.dsCache.Tables("tblProductClass")
        dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
        dtConnectionDefinitionComponentProductClass = cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
        dtConnectionDefinitionComponent = cSession.dsCache.Tables("tblConnectionDefinitionComponent")
        ' Despatch, invoice and dtConnection1 tables are assigned only by this constructor, not by
        ' the one that takes tables.
        dtDespatch = ds.Tables("tblDespatch")
        dtDespatchDetail = ds.Tables("tblDespatchDetail")
        dtInvoice = ds.Tables("tblInvoice")
        dtInvoiceDetail = ds.Tables("tblInvoiceDetail")
        msSaleOrderRef = SaleOrderRef
        msCustomerName = CustomerName
    End Sub

    ''' <summary>
    ''' DataTable and DataSet are reference types, so this form edits the caller's own table objects
    ''' and the caller sees every change. ByRef would only matter if these parameters were
    ''' reassigned, which they are not.
    ''' </summary>
    Public Sub New(ByRef SaleOrderTable As System.Data.DataTable, ByRef SaleOrderDetailTable As System.Data.DataTable, ByRef SaleOrderItemTable As System.Data.DataTable, ByRef ConnectionTable As System.Data.DataTable, ByRef ConnectionComponentTable As System.Data.DataTable, ByRef ConnectionComponentCommissionTable As System.Data.DataTable, ByRef dsData As System.Data.DataSet, Optional ByVal SaleOrderRef As String = "", Optional ByVal CustomerName As String = "")
        mbLoading = True
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        ds = dsData
        dtSaleOrder = SaleOrderTable
        dtSaleOrderDetail = SaleOrderDetailTable
        dtSaleOrderItem = SaleOrderItemTable
        dtConnection = ConnectionTable
        dtConnectionComponent = ConnectionComponentTable
        dtConnectionComponentCommission = ConnectionComponentCommissionTable
        dtProduct = cSession.dsCache.Tables("tblProduct")
        dtProductClass = cSession.dsCache.Tables("tblProductClass")
        dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
        dtConnectionDefinitionComponentProductClass = cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
        dtConnectionDefinitionComponent = cSession.dsCache.Tables("tblConnectionDefinitionComponent")
        msSaleOrderRef = SaleOrderRef
        msCustomerName = CustomerName
    End Sub
    ''' <summary>
    ''' Initial load runs with mbLoading true. The service URL is switched to the retail API before
    ''' anything is loaded.
    ''' </summary>
    Private Sub frmB2BConnecting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            mbLoading = True
            Common.SetAPIServiceURL(APIServices.Retail)
            Me.IniSettings()
            Me.LoadNetworks()
            ' Connections are loaded for the network picked by LoadNetworks and filtered by the
            ' pending-connection checkbox.
            Me.LoadConenction(cboNetworks.SelectedValue, chkPendingConnection.Checked)
            mbLoading = False
            ' The first Select guards the second, so indexing row (0) only happens when system
            ' setting 112 exists. When its Value is True, the label is relabelled as a contract
            ' end date.
            If (cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=112").Length > 0) AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=112")(0)("Value") = True Then
                label.Text = "Contract end date:"
            End If
        Catch exp As Exception
            mCommon.MsgBox(exp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Pending edits are kept only when the employee holds permission 1069 and the owning form is a
    ''' frmSaleBase. Otherwise RejectChanges returns each row of the six tables to its last accepted
    ''' values, and rows added since then are removed.
    ''' </summary>
    Private Sub frmB2BConnecting_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            Dim IsApproveMode As Boolean = False
            IsApproveMode = mCommon.EmployeeAccessPermited(1069, False)
            ' Any other owner type forces the reject path even for permitted employees.
            If TypeOf CalritroOwner IsNot frmSaleBase Then IsApproveMode = False

            If Not IsApproveMode Then
                dtSaleOrder.RejectChanges()
                dtSaleOrderDetail.RejectChanges()
                dtSaleOrderItem.RejectChanges()
                dtConnection.RejectChanges()
                dtConnectionComponent.RejectChanges()
                dtConnectionComponentCommission.RejectChanges()
            End If
        Catch exp As Exception
            mCommon.MsgBox(exp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#Region " tvMap Events"
    ''' <summary>
    ''' Builds the context menu for the clicked node. Level 0 nodes are connection headers, level 1
    ''' nodes are their detail lines, and deeper levels get no menu.
    ''' </summary>
    Private Sub tvMap_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvMap.NodeMouseClick
        Try

            ' Every item is hidden first, so only the items re-shown below appear for this node.
            For Each oItem As ToolStripItem In cmsNodeActions.Items
                oItem.Visible = False
            Next

            ' Cleared so that any early exit leaves the menu handlers with no node to act on.
            mnNode = Nothing
            If e.Node.Level = 0 Then
                ' A header's status and editability are read from its first child's ChildNodeInfo.
                ' Without that tag the header gets no menu.
                If e.Node.Nodes(0).Tag Is Nothing Then Exit Sub

                Dim ChildNodeInfo As ChildNodeInfo = _
                            CType(e.Node.Nodes(0).Tag, ChildNodeInfo)

                If Not ChildNodeInfo.IsEditable Then Exit Sub

                For Each ltsmItem As ToolStripItem In cmsNodeActions.Items
                    Select Case ltsmItem.Name
                        Case "tsmiHeaderToConnect"
                            Dim ChildInfo As ChildNodeInfo = _
                            CType(e.Node.Nodes(0).Tag, ChildNodeInfo)

                            ' The connect and do-not-connect items are mutually exclusive: a child
                            ' status of 1 offers connect, and any other status offers
                            ' do-not-connect.
                            If ChildInfo.Status = 1 Then
                                ltsmItem.Visible = True
                                ltsmItem.Enabled = True
                            Else
                                ltsmItem.Visible = False
                            End If

                        Case "tsmiHeaderDonotConnect"
                            Dim ChildInfo As ChildNodeInfo = _
                            CType(e.Node.Nodes(0).Tag, ChildNodeInfo)

                            If ChildInfo.Status = 1 Then
                                ltsmItem.Visible = False
                            Else
                                ltsmItem.Visible = True
                                ltsmItem.Enabled = True
                            End If
                        ' These header edit items are always made visible, but their Enabled state
                        ' is left as it was.
                        Case "tsmiHeaderPac", "tsmiHeaderPhoneNO", "tsmiHeaderUser", "tsmiHeaderHandset", "tsmiHeaderAgreementReference", "tsmiHeaderUpgradeReference"




                            ltsmItem.Visible = True
                        Case "tsmiHeaderSim"
                            ' The SIM item is offered only when the header has exactly 9 child
                            ' lines.
                            If e.Node.Nodes.Count = 9 Then
                                ltsmItem.Visible = True
                                ltsmItem.Enabled = True
                            Else
                                ltsmItem.Visible = False
                            End If
                    End Select


                Next
                ' The header is remembered for the menu click handlers and shown as selected.
                mnNode = e.Node
                tvMap.SelectedNode = mnNode
            ElseIf e.Node.Level = 1 Then
                If Not e.Node.Tag Is Nothing Then
                    ' Kept in a field so the menu handlers can read and update the clicked line's
                    ' status.
                    mSelectedChildNoteInfo = CType(e.Node.Tag, ChildNodeInfo)
                    If Not mSelectedChildNoteInfo.IsEditable Then Exit Sub
                    ' The line's NodeTypeID chooses exactly one menu item to show. Every other
                    ' item stays hidden.
                    Select Case mSelectedChildNoteInfo.NodeTypeID
                        Case 1
                            For Each ltsmItem As ToolStripItem In cmsNodeActions.Items
                                If mSelectedChildNoteInfo.Status = 1 Then
                                    If ltsmItem.Name = "tsmiTobeConnected" Then
                                        ltsmItem.Visible = True
                                        ltsmItem.Enabled = True
                                    Else
                                        ltsmItem.Visible = False
                                    End If
                                Else
                                    If ltsmItem.Name = "tsmiNotToBeConnected" Then
                                        ltsmItem.Visible = True
                                        ltsmItem.Enabled = True
                                    Else
                                        ltsmItem.Visible = False
                                    End If
                                End If
                            Next

                        Case 2
                            For Each ltsmItem As ToolStripItem In cmsNodeActions.Items


                                If ltsmItem.Name = "tsmiEditPhoneNo" Then
                                    ltsmItem.Visible = True
                                    ltsmItem.Enabled = True
                                Else
                                    ltsmItem.Visible = False
                                End If
                            Next
                        Case 3
                            For Each ltsmItem As ToolStripItem In cmsNodeActions.Items


                                If ltsmItem.Name = "tsmiEditUser" Then
                                    ltsmItem.Visible = True
                                    ltsmItem.Enabled = True
                                Else
                                    ltsmItem.Visible = False
                                End If
                            Next
                        Case 4
                            For Each ltsmItem As ToolStripItem In cmsNodeActions.Items


                                If ltsmItem.Name = "tsmiEditPacNo" Then
                                    ltsmItem.Visible = True
                                    ltsmItem.Enabled = True
                                Else
                                    ltsmItem.Visible = False
                                End If
                            Next
                        Case 8 'MDN - Agreement Id

                            For Each ltsmItem As ToolStripItem In cmsNodeActions.Items


                                If ltsmItem.Name = "tsmiAgreementReference" Then
                                    ltsmItem.Visible = True
                                    ltsmItem.Enabled = True
                                Else
                                    ltsmItem.Visible = False
                                End If
                            Next
                        Case 9 'MDN - Upgrade Reference

                            For Each ltsmItem As ToolStripItem In cmsNodeActions.Items


                                If ltsmItem.Name = "tsmiUpgradeReference" Then
                                    ltsmItem.Visible = True
                                    ltsmItem.Enabled = True
                                Else
                                    ltsmItem.Visible = False
                                End If
                            Next
                        ' Type 5 shows no item; Select Case does not fall through into Case 6.
                        Case 5
                        Case 6
                            For Each ltsmItem As ToolStripItem In cmsNodeActions.Items


                                If ltsmItem.Name = "tsmiChangeHandset" Then
                                    ltsmItem.Visible = True
                                    ltsmItem.Enabled = True
                                Else
                                    ltsmItem.Visible = False
                                End If
                            Next
                        Case 7
                            For Each ltsmItem As ToolStripItem In cmsNodeActions.Items


                                If ltsmItem.Name = "tsmiChangeSimCard" Then
                                    ltsmItem.Visible = True
                                    ltsmItem.Enabled = True
                                Else
                                    ltsmItem.Visible = False
                                End If
                            Next
                    End Select
                    ' The node is stored even when its type matched no case, so the menu handlers
                    ' still get a node.
                    mnNode = e.Node
                    tvMap.SelectedNode = mnNode
                End If
            End If

        Catch exp As Exception
            mCommon.MsgBox(exp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

#Region " menu click "
    ''' <summary>
    ''' Serves both the line-level and header-level do-not-connect items. It restores the
    ''' connection's rows to their last accepted state while keeping the user's field edits.
    ''' </summary>
    Private Sub tsmiNotToBeConnected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiNotToBeConnected.Click, tsmiHeaderDonotConnect.Click
        Try

            ' The sender's name decides whether mnNode is the line itself or a header.
            Select Case CType(sender, ToolStripMenuItem).Name
                Case "tsmiNotToBeConnected"
                    mSelectedChildNoteInfo = CType(mnNode.Tag, ChildNodeInfo)
                Case "tsmiHeaderDonotConnect"
                    ' For a header, work moves to its first child so the rest of the routine
                    ' treats it like a line click. mnNode.Parent is then the header either way.
                    mSelectedChildNoteInfo = CType(mnNode.Nodes(0).Tag, ChildNodeInfo)
                    mnNode = mnNode.Nodes(0)
            End Select

            If Not mSelectedChildNoteInfo.IsEditable Then Exit Sub

            'Select selected connection.
            Dim dConnectionRow As DataRow
            Dim oHeaderNodeInfo As HeaderNodeInfo = _
                    CType(mnNode.Parent.Tag, HeaderNodeInfo)

            Dim lnConnectionID As Integer = oHeaderNodeInfo.ConnectionID
            ' Only current rows are searched. Indexing (0) throws when the connection is not
            ' found, and the Catch below reports it.
            dConnectionRow = dtConnection.Select(" ConnectionID =" & lnConnectionID, Nothing, DataViewRowState.CurrentRows)(0)
            ' Concatenating with "" turns DBNull into an empty string so the values can be
            ' compared after the revert.
            Dim strPACNumber As String = dConnectionRow.Item("PACNumber") & ""
            Dim strPhoneNumber As String = dConnectionRow.Item("PhoneNumber") & ""
            Dim strUserName As String = dConnectionRow.Item("UserName") & ""

            ' Reverting the whole row undoes every pending change, then PAC, phone and user are
            ' written back if they differ. Example: the phone was edited from A to B, the revert
            ' restores A, B differs, so B is reassigned and the updating employee is stamped.
            dConnectionRow.RejectChanges()
            ' The connection is dropped from mNotSaveConnectedList, keyed by its ConnectionID.
            mNotSaveConnectedList.Remove(dConnectionRow.Item("ConnectionID"))

            If Not strPACNumber = dConnectionRow.Item("PACNumber") & "" Then
                dConnectionRow.Item("PACNumber") = strPACNumber
                dConnectionRow.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            End If
            If Not strPhoneNumber = dConnectionRow.Item("PhoneNumber") & "" Then
                dConnectionRow.Item("PhoneNumber") = strPhoneNumber
                dConnectionRow.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            End If
            If Not strUserName = dConnectionRow.Item("UserName") & "" Then
                dConnectionRow.Item("UserName") = strUserName
                dConnectionRow.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            End If

            'Select connection components.
            Dim drConnectionComponentRows() As DataRow = dtConnectionComponent.Select(" ConnectionID =" & lnConnectionID, Nothing, DataViewRowState.CurrentRows)

            Dim lnConnectionID1, lnSaleOrderDetailID1, lnTrackableItemID As Integer

            For i As Integer = 0 To drConnectionComponentRows.Length - 1
                Dim oConnectionComponentRow As DataRow = drConnectionComponentRows(i)

                lnConnectionID1 = oConnectionComponentRow("ConnectionID")
                lnSaleOrderDetailID1 = oConnectionComponentRow("SaleOrderDetailID")
                ' A null TrackableItemID is compared as 0. If it is null both before and after the
                ' revert, 0 equals 0 and nothing is written.
                lnTrackableItemID = IIf(IsDBNull(oConnectionComponentRow("TrackableItemID")), 0, oConnectionComponentRow("TrackableItemID"))

                ' The ID is read before RejectChanges because a row added since the last accept
                ' becomes Detached, and its values can no longer be read.
                Dim oConnectionComponentID As Object = oConnectionComponentRow("ConnectionComponentID")
                oConnectionComponentRow.RejectChanges()

                ' Detached rows have been removed by the revert and are skipped. Surviving rows
                ' get their link fields written back if they differ, and any change marks the
                ' connection row as updated.
                If oConnectionComponentRow.RowState <> DataRowState.Detached Then
                    If Not lnConnectionID1 = oConnectionComponentRow("ConnectionID") Then
                        oConnectionComponentRow("ConnectionID") = lnConnectionID1
                        dConnectionRow.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    End If
                    If Not lnSaleOrderDetailID1 = oConnectionComponentRow("SaleOrderDetailID") Then
                        oConnectionComponentRow("SaleOrderDetailID") = lnSaleOrderDetailID1
                        dConnectionRow.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    End If
                    If Not lnTrackableItemID = IIf(IsDBNull(oConnectionComponentRow("TrackableItemID")), 0, oConnectionComponentRow("TrackableItemID")) Then
                        oConnectionComponentRow("TrackableItemID") = lnTrackableItemID
                        dConnectionRow.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    End If
                End If

                'Remove commission records.
                Dim drComponentCommissionRows() As DataRow = dtConnectionComponentCommission.Select(" ConnectionComponentID =" & oConnectionComponentID, Nothing, DataViewRowState.CurrentRows)
                ' Each of the component's commission rows is reverted in turn, and any added since
                ' the last accept are removed.
                For j As Integer = 0 To drComponentCommissionRows.Length - 1
                    Dim oComponentCommissionRow As DataRow = drComponentCommissionRows(j)
                    oComponentCommissionRow.RejectChanges()
                Next
            Next
            '====Set sale connection complete item
            Dim drSale As DataRow = dtSaleOrder.Rows(0)
            ' The sale header's PAC-received and connection-completed values are recomputed after
            ' the reverts, so they reflect the restored rows.
            drSale("PacNumberReceivedID") = PacNumberStatus()
            drSale("ConnectionCompletedID") = SaleConnectionStatus()
            drSale("UpdatedEmployeeID") = cSession.LogedInEmployeeID

            ' Status 1 makes the next right-click on this line offer the to-be-connected item
            ' again.
            mSelectedChildNoteInfo.Status = 1
            mnNode.Text = ""
            mnNode.Tag = mSelectedChildNoteInfo

            Dim nParentNode As TreeNode
            nParentNode = mnNode.Parent
            ' The header caption is rebuilt as tariff/phone/user from the row after the
            ' write-backs.
            nParentNode.Text = dConnectionRow.Item("TariffName") & "/" & dConnectionRow.Item("PhoneNumber") & "/" & dConnectionRow.Item("UserName")
            ' Refreshes the connect button after the change.
            setConnectBtn()
        Catch exp As Exception
            mCommon.MsgBox(exp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

    Private bCompleteWithoutRefValidated As Boolean = False
    Private bIsConnectionImportedSuccess As Boolean = False
    Private strValidationErrors As String = ""

    ''' <summary>
    ''' Builds the authentication object on first use from the session's dealer code, user name and
    ''' password, then returns that same cached object. Later session changes are not picked up
    ''' unless the setter replaces or clears it.
    ''' </summary>
    Private Property AuthWsUtility() As Calritro.View.Common.wsUtilityAPI.Authentication
        Get
            If auth_wsUtility Is Nothing Then
                Dim otmp As New Calritro.View.Common.wsUtilityAPI.Authentication()
                otmp.DealerCode = cSession.DealerCode
                otmp.UserName = cSession.UserName
                otmp.Password = cSession.Password
                auth_wsUtility = otmp
            End If

            Return auth_wsUtility
        End Get
        Set(ByVal value As Calritro.View.Common.wsUtilityAPI.Authentication)
            ' Setting Nothing makes the next Get rebuild the object from the current session.
            auth_wsUtility = value
        End Set
    End Property


End Class
