' Context-menu, button and filter handlers of the connection form edit in-memory connection,
' component, commission and sale-order tables, and then refresh the tree nodes that show them.
' Each menu handler resolves its target child node first: a child item uses the right-clicked
' node, while a header item picks a fixed child by index. It stores that node in the shared fields
' mnNode and mSelectedChildNoteInfo before acting on it. The header text is always rebuilt as
' tariff/phone/user plus an optional selected marker, which depends on the Status that marking a
' connection sets. Nothing is written to storage here; btnConnect and btnCancel hand off to
' SaveConenction. With Option Compare Text, every string comparison below ignores case, including
' the menu-name cases and the changed-value check.
Option Compare Text

Imports calritro.cardtransaction
Imports Calritro.View.Common
Imports callarel.Common
Imports Calritro.View.UserControls.frmBaseColourForm
Imports Calritro.Presenter


Partial Public Class frmB2BConnecting
    Inherits frmBase

#Region "Menu Items events"


    ''' <summary>
    ''' Runs for both the child items and the header items that change the handset or SIM, then
    ''' calls ChangeItems once the shared fields point at the target child node.
    ''' </summary>
    Private Sub tsmiChangeItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles tsmiChangeHandset.Click, tsmiChangeSimCard.Click, tsmiHeaderHandset.Click, tsmiHeaderSim.Click

        Try

            ' The item's Name, not its caption, decides which node is targeted, so renaming a menu
            ' item silently breaks its case.
            Dim sMenuItemName As String = CType(sender, System.Windows.Forms.ToolStripMenuItem).Name

            Select Case sMenuItemName
                Case "tsmiChangeHandset", "tsmiChangeSimCard"
                    ' On a child node the right-clicked node is already the target, so mnNode is
                    ' left as it is.
                    mSelectedChildNoteInfo = CType(mnNode.Tag, ChildNodeInfo)
                Case "tsmiHeaderHandset"
                    ' A header keeps its handset child at index 7 and its SIM child at index 8;
                    ' mnNode is moved down to that child so ChangeItems works on it.
                    mSelectedChildNoteInfo = CType(mnNode.Nodes(7).Tag, ChildNodeInfo)
                    mnNode = mnNode.Nodes(7)
                Case "tsmiHeaderSim"
                    mSelectedChildNoteInfo = CType(mnNode.Nodes(8).Tag, ChildNodeInfo)
                    mnNode = mnNode.Nodes(8)
            End Select

            ChangeItems(True)

        Catch Ex As Exception
            mCommon.MsgBox(Ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Marks one connection as connected in the in-memory tables, dates its components and
    ''' commissions, updates the sale-order flags and relabels the tree. The header item targets
    ''' child index 0.
    ''' </summary>
    Private Sub tsmiTobeConnected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles tsmiTobeConnected.Click, tsmiHeaderToConnect.Click
        Try
            Dim sMenuItemName As String = CType(sender, System.Windows.Forms.ToolStripMenuItem).Name
            Select Case sMenuItemName
                Case "tsmiTobeConnected"
                    mSelectedChildNoteInfo = CType(mnNode.Tag, ChildNodeInfo)
                Case "tsmiHeaderToConnect"
                    mSelectedChildNoteInfo = CType(mnNode.Nodes(0).Tag, ChildNodeInfo)
                    mnNode = mnNode.Nodes(0)
            End Select

            ' A non-editable child is ignored silently, with no message.
            If Not mSelectedChildNoteInfo.IsEditable Then Exit Sub

            ' Nothing is changed unless ValidateConenction passes, so the row edits below are
            ' all-or-nothing only up to this point.
            If ValidateConenction() = False Then Exit Sub

            Dim iProductClassID As Integer

            iProductClassID = TariffProductClassID()

            Dim oHeaderNote As HeaderNodeInfo
            Dim iConnectionDefinitionID As Integer
            Dim iConnectionID As Integer

            ' The parent of the target child is the header node, whose Tag carries both the
            ' definition ID and the connection ID.
            oHeaderNote = CType(mnNode.Parent.Tag, HeaderNodeInfo)
            iConnectionDefinitionID = oHeaderNote.ConnectionDefinitionID

            oHeaderNote = CType(mnNode.Parent.Tag, HeaderNodeInfo)
            iConnectionID = oHeaderNote.ConnectionID

            Dim ConnectionDefinitionRow As DataRow
            Dim ConnectionRow, SaleOrderRow As DataRow

            ' Select(...)(0) throws if no row matches; the Catch then shows the error and leaves
            ' earlier edits in place.
            ConnectionDefinitionRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)

            ' CurrentRows excludes deleted rows, so a connection row already removed from the
            ' table is not found.
            ConnectionRow = dtConnection.Select(" ConnectionID =" & iConnectionID, Nothing, DataViewRowState.CurrentRows)(0)
            ConnectionRow("bActive") = 1

            ConnectionRow("ConnectionStatusID") = 3
            ConnectionRow("RegisteredDate") = Date.Now.Date
            ConnectionRow("ActivatedDate") = dtpConnectionDate.Value.Date
            ' The connection ID is recorded in mNotSaveConnectedList every time this path is
            ' reached.
            mNotSaveConnectedList.Add(ConnectionRow("ConnectionID"))
            ' For a pre-pay definition the renewal date is cleared; otherwise a date the user
            ' ticked wins over any computed one.
            If ConnectionDefinitionRow("bPrePay") Then
                ConnectionRow("RenewalDate") = DBNull.Value
            Else
                If dtpRenewalDate.Checked Then
                    ConnectionRow("RenewalDate") = dtpRenewalDate.Value.Date
                Else

                    ' A missing ConnectionDuration counts as 0 months, which makes the renewal
                    ' date equal the connection date. DateAdd clamps to the month end, so 31
                    ' January plus 1 month gives the last day of February.
                    Dim iRenewalDate As Integer = IIf(IsDBNull(dtProductClass.Select("ProductClassID=" & iProductClassID)(0).Item("ConnectionDuration")), 0, dtProductClass.Select("ProductClassID=" & iProductClassID)(0).Item("ConnectionDuration"))
                    dtpRenewalDate.Value = DateAdd(DateInterval.Month, iRenewalDate, dtpConnectionDate.Value.Date).Date
                    ConnectionRow("RenewalDate") = DateAdd(DateInterval.Month, iRenewalDate, dtpConnectionDate.Value.Date).Date

                    ' The computed date is shown in the picker but left unticked, so the next
                    ' connection derives its own date again.
                    dtpRenewalDate.Checked = False

                    'call get remaining days
                    Dim iCustomerID As Integer
                    Dim iConnectionTypeID As Integer
                    Dim sPhoneNumber As String
                    Dim iNetworkID As Integer

                    iCustomerID = IIf(IsDBNull(dtConnection.Select(" ConnectionID =" & iConnectionID)(0).Item("CustomerID")), 0, dtConnection.Select(" ConnectionID =" & iConnectionID)(0).Item("CustomerID"))

                    iConnectionTypeID = IIf(IsDBNull(dtConnection.Select(" ConnectionID =" & iConnectionID)(0).Item("ConnectionTypeID")), 0, dtConnection.Select(" ConnectionID =" & iConnectionID)(0).Item("ConnectionTypeID"))

                    sPhoneNumber = IIf(IsDBNull(dtConnection.Select(" ConnectionID =" & iConnectionID)(0).Item("PhoneNumber")), 0, dtConnection.Select(" ConnectionID =" & iConnectionID)(0).Item("PhoneNumber"))

                    ' Only connection type 2 gets extra days on top of the month-based renewal
                    ' date.
                    If iConnectionTypeID = 2 Then


                        ' The month-based date is read before the row is overwritten, because the
                        ' remaining days are added to it.
                        Dim dRenewalDate As Date = CDate(ConnectionRow("RenewalDate"))

                        iNetworkID = IIf(IsDBNull(ConnectionDefinitionRow("NetworkID")), 0, ConnectionDefinitionRow("NetworkID"))

                        ' The remaining days are looked up for this customer, phone number and
                        ' network as of the connection date. For example, 12 remaining days move a
                        ' renewal on the 10th to the 22nd.
                        Dim Remainings = Calritro.View.Common.mCommon.GetConnectionRemainingDays(iCustomerID, sPhoneNumber, iNetworkID, dtpConnectionDate.Value.Date, mCommon.ConnectionStatus.PendingConnection)

                        ConnectionRow("RenewalDate") = DateAdd(DateInterval.Day, Remainings, dRenewalDate)
                    End If

                End If

            End If
            ConnectionRow("UpdatedEmployeeID") = cSession.LogedInEmployeeID

            ' Every current component of the connection is activated on the same connection date
            ' as the connection itself.
            Dim drArr() As System.Data.DataRow = dtConnectionComponent.Select(" ConnectionID =" & iConnectionID, Nothing, DataViewRowState.CurrentRows)
            Dim oConnectionComponentRow, oConnectionComponentCommissionRow, ProductCategoryCommissionElementRow As System.Data.DataRow
            For iRow As Integer = 0 To drArr.Length - 1
                oConnectionComponentRow = drArr(iRow)
                oConnectionComponentRow("ActivatedDate") = dtpConnectionDate.Value.Date
                oConnectionComponentRow("UpdatedEmployeeID") = cSession.LogedInEmployeeID


                ' Each component's commission rows get a due date counted from the connection
                ' date.
                Dim drComponentCommission() As System.Data.DataRow = dtConnectionComponentCommission.Select(" ConnectionComponentID =" & oConnectionComponentRow("ConnectionComponentID"), Nothing, DataViewRowState.CurrentRows)

                For iRComponentRow As Integer = 0 To drComponentCommission.Length - 1
                    oConnectionComponentCommissionRow = drComponentCommission(iRComponentRow)

                    'populate commission information
                    ProductCategoryCommissionElementRow = Calritro.View.Common.Common.oWS.ProductCategoryCommissionElementListForID(oConnectionComponentCommissionRow("ProductCategoryCommissionElementID"), cSession.DealerCode).Tables("tblProductCategoryCommissionElement").Rows(0)
                    ' The due date is the connection date plus PaymentDay days, with a missing
                    ' PaymentDay counting as 0; for example, 30 gives a date 30 days later. The
                    ' web service is called once per commission row.
                    oConnectionComponentCommissionRow("CommissionDueDate") = DateAdd(DateInterval.Day, IIf(IsDBNull(ProductCategoryCommissionElementRow("PaymentDay")), 0, ProductCategoryCommissionElementRow("PaymentDay")), dtpConnectionDate.Value.Date).Date
                Next
            Next ' Connection Component loop ends here

            ' Only the first sale-order row is used; an empty table throws and ends in the Catch.
            SaleOrderRow = dtSaleOrder.Rows(0)
            ' Both sale-order flags are computed after the connection row has been updated, so
            ' they run against its new values.
            SaleOrderRow("PacNumberReceivedID") = PacNumberStatus()
            SaleOrderRow("ConnectionCompletedID") = SaleConnectionStatus()
            SaleOrderRow("UpdatedEmployeeID") = cSession.LogedInEmployeeID

            ' Status 2 is the value tsmiEdit_Click checks when it decides whether to append
            ' SELECTEDTEXT to the header text.
            mSelectedChildNoteInfo.Status = 2

            ' The child label becomes the translated "Connection Date" text, followed by the date
            ' in day, short month name and four-digit year format.
            mnNode.Text = Calritro.View.Common.mCommon.TranslateText("Connection Date", "") & ":" & Format(dtpConnectionDate.Value.Date, "dd MMM yyyy")
            mnNode.Tag = mSelectedChildNoteInfo
            Dim sSelectedText As String = SELECTEDTEXT
            Dim pnode As TreeNode
            pnode = mnNode.Parent
            ' The header label is rebuilt in the same tariff/phone/user/marker format that
            ' tsmiEdit_Click uses.
            pnode.Text = ConnectionRow("TariffName") & "/" & ConnectionRow("PhoneNumber") & "/" & ConnectionRow("UserName") & "/" & sSelectedText

            setConnectBtn()

        Catch Ex As Exception
            mCommon.MsgBox(Ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Edits one free-text connection field through an input box. The header items target child
    ''' index 1 for phone, 2 for user, 3 for PAC, 4 for agreement reference and 5 for upgrade
    ''' reference.
    ''' </summary>
    Private Sub tsmiEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tsmiAgreementReference.Click, tsmiUpgradeReference.Click, tsmiEditUser.Click, _
        tsmiHeaderUser.Click, tsmiEditPacNo.Click, tsmiEditPhoneNo.Click, tsmiHeaderPac.Click, tsmiHeaderPhoneNO.Click, _
        tsmiHeaderAgreementReference.Click, tsmiHeaderUpgradeReference.Click
        Try

            Dim oChildNodeInfo As ChildNodeInfo
            Dim sMenuItemName As String = CType(sender, System.Windows.Forms.ToolStripMenuItem).Name
            Select Case sMenuItemName
                Case "tsmiEditPacNo", "tsmiEditPhoneNo", "tsmiEditUser", _
                    "tsmiAgreementReference", "tsmiUpgradeReference"
                    mSelectedChildNoteInfo = CType(mnNode.Tag, ChildNodeInfo)
                Case "tsmiHeaderPac"
                    mSelectedChildNoteInfo = CType(mnNode.Nodes(3).Tag, ChildNodeInfo)
                    mnNode = mnNode.Nodes(3)
                Case "tsmiHeaderPhoneNO"
                    mSelectedChildNoteInfo = CType(mnNode.Nodes(1).Tag, ChildNodeInfo)
                    mnNode = mnNode.Nodes(1)
                Case "tsmiHeaderUser"
                    mSelectedChildNoteInfo = CType(mnNode.Nodes(2).Tag, ChildNodeInfo)
                    mnNode = mnNode.Nodes(2)
                Case "tsmiHeaderAgreementReference"
                    mSelectedChildNoteInfo = CType(mnNode.Nodes(4).Tag, ChildNodeInfo)
                    mnNode = mnNode.Nodes(4)
                Case "tsmiHeaderUpgradeReference"
                    mSelectedChildNoteInfo = CType(mnNode.Nodes(5).Tag, ChildNodeInfo)
                    mnNode = mnNode.Nodes(5)
            End Select

            ' The prompt below is only chosen for the listed names; the dialog is only reached for
            ' editable children.
            If Not mSelectedChildNoteInfo.IsEditable Then Exit Sub

            Dim sMsg As String
            Select Case CType(sender, System.Windows.Forms.ToolStripMenuItem).Name
                Case "tsmiEditPacNo", "tsmiHeaderPac"
                    sMsg = "Pac Number:"
                Case "tsmiEditPhoneNo", "tsmiHeaderPhoneNO"
                    sMsg = "Phone Number:"
                Case "tsmiEditUser", "tsmiHeaderUser"
                    sMsg = "User:"
                Case "tsmiAgreementReference", "tsmiHeaderAgreementReference"
                    sMsg = "Agreement Reference:"
                Case "tsmiUpgradeReference", "tsmiHeaderUpgradeReference"
                    sMsg = "Upgrade Reference:"
            End Select

            ' The dialog is prefilled with the child node's current text, which is also the value
            ' compared afterwards.
            Dim dgInputBox As New frmB2BCommonInputBox(sMsg, mnNode.Text)
            ' The Finally disposes the dialog even when writing the new value throws.
            Try
            dgInputBox.CalritroOwner = Me
            dgInputBox.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            dgInputBox.ShowDialog()

            'check if the value is changed
            If mnNode.Text <> dgInputBox.PropertyValue Then

                ' Because comparison ignores case, an edit that changes only letter case is
                ' treated as unchanged and is not written.
                mnNode.Text = dgInputBox.PropertyValue
                Dim ConnectionRow, SaleOrderRow As DataRow
                ' The row is found by the child's own ConnectionID rather than by the header's.
                ConnectionRow = dtConnection.Select(" ConnectionID =" & mSelectedChildNoteInfo.ConnectionID, Nothing, DataViewRowState.CurrentRows)(0)


                Select Case CType(sender, System.Windows.Forms.ToolStripMenuItem).Name
                    Case "tsmiEditPacNo", "tsmiHeaderPac"
                        ConnectionRow("PACNumber") = dgInputBox.PropertyValue
                        'update sale order
                        SaleOrderRow = dtSaleOrder.Rows(0)
                        ' Only a PAC edit recomputes a sale-order flag; the other fields change
                        ' just the connection row.
                        SaleOrderRow("PacNumberReceivedID") = PacNumberStatus()
                    Case "tsmiEditPhoneNo", "tsmiHeaderPhoneNO"
                        ConnectionRow("PhoneNumber") = dgInputBox.PropertyValue
                    Case "tsmiEditUser", "tsmiHeaderUser"
                        ConnectionRow("UserName") = dgInputBox.PropertyValue
                    Case "tsmiAgreementReference", "tsmiHeaderAgreementReference"
                        ConnectionRow("Reference") = dgInputBox.PropertyValue
                    Case "tsmiUpgradeReference", "tsmiHeaderUpgradeReference"
                        ConnectionRow("AlternativeReference") = dgInputBox.PropertyValue
                End Select

                ConnectionRow("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                Dim sSelectedText As String = ""
                Dim pnode As TreeNode
                pnode = mnNode.Parent
                ' Only the first sibling whose NodeTypeID is Child is checked; the marker is
                ' appended only if that node has Status 2.
                For Each node As TreeNode In mnNode.Parent.Nodes
                    oChildNodeInfo = CType(node.Tag, ChildNodeInfo)
                    If oChildNodeInfo.NodeTypeID = NodeType.Child Then
                        If CType(node.Tag, ChildNodeInfo).Status = 2 Then
                            sSelectedText = SELECTEDTEXT
                        End If
                        Exit For
                    End If
                Next

                pnode.Text = ConnectionRow("TariffName") & "/" & ConnectionRow("PhoneNumber") & "/" & ConnectionRow("UserName") & "/" & sSelectedText

            End If

            Finally
            dgInputBox.Dispose()
            dgInputBox = Nothing
            End Try

        Catch Ex As Exception
            mCommon.MsgBox(Ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' The mbLoading guard stops a reload while the form is setting its controls; otherwise the
    ''' list reloads for the chosen network and pending filter.
    ''' </summary>
    Private Sub chkPendingConnection_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles chkPendingConnection.CheckedChanged
        Try
            If mbLoading Then Exit Sub
            LoadConenction(cboNetworks.SelectedValue, chkPendingConnection.Checked)
        Catch Ex As Exception
            mCommon.MsgBox(Ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same guarded reload as the pending checkbox, so both controls always filter
    ''' together.
    ''' </summary>
    Private Sub cboNetworks_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cboNetworks.SelectedIndexChanged
        Try
            If mbLoading Then Exit Sub
            LoadConenction(cboNetworks.SelectedValue, chkPendingConnection.Checked)
        Catch Ex As Exception
            mCommon.MsgBox(Ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub


    ''' <summary>
    ''' Saves with True; the busy cursor is restored in Finally, even when the save throws.
    ''' </summary>
    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click

        Try
            Me.Cursor = cSession.BusyMousePointer

            SaveConenction(True)
        Catch Ex As Exception
            mCommon.MsgBox(Ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub


    ''' <summary>
    ''' Goes through the same save routine as btnConnect, but with False.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Cursor = cSession.BusyMousePointer

            SaveConenction(False)
        Catch Ex As Exception
            mCommon.MsgBox(Ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' Select-all and select-none share SelectUnselectAll and differ only in the flag passed.
    ''' </summary>
    Private Sub lnkSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkSelectAll.Click
        Try
            SelectUnselectAll(True)
        Catch Ex As Exception
            mCommon.MsgBox(Ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub lnkSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkSelectNone.Click
        Try
            SelectUnselectAll(False)
        Catch Ex As Exception
            mCommon.MsgBox(Ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

End Class
