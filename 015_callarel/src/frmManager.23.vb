' Opens a connection-editing dialog for the sale order picked in a manager grid, and checks dates
' and delivery status as the grid's cells are edited. Five menu items share one handler. The
' clicked item's Name decides how the row is read and which ConnectionStatus is used. The handler
' then checks the stock site, the user's channel rights and the default location, loads the sale
' order dataset from the web service, and builds a form that suits the channel. When the dialog
' closes with OK, the state list and the grid are reloaded. The grid handlers keep the received
' date no earlier than the despatch date, fill it in from the delivery status, and show or hide
' the connection wizard panel. Option Compare Text makes every string comparison here, menu item
' names included, ignore case.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.Common

Partial Public Class frmManager
    Inherits ReportPageBase

    ''' <summary>
    ''' Any exception raised anywhere in the handler is caught at the end and shown as a message
    ''' box, so nothing here ends the program.
    ''' </summary>
    Private Sub OpenConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiConectionPendingConnection.Click, tsmiCreditCheckPendingConnection.Click, tsmiProofPendingConnection.Click, tsmiPacNumberPendingConenction.Click, tsmi_SC_ConnectionWizard.Click
        Dim iSaleOrderID As Integer
        Dim iConnectionID As Integer
        Dim sCustomerName As String
        Dim iCustomerID As Integer
        ' These four values are handed to GetStockSite and then on to the wizard constructors.
        ' Unless GetStockSite sets them, they keep their defaults of zero and False.
        Dim iMaxSaleDaysAllowed As Decimal
        Dim iDefaultSaleDaysAllowed As Decimal
        Dim iChangeStatusOnDespatch As Boolean
        Dim iDespatchAutoApproved As Boolean
        Dim sSaleOrderRef As String
        Dim enumConnectionStatus As ConnectionStatus
        Try
            Dim dv As DataView
            ' DirectCast throws if the grid is bound to anything other than a DataView. A grid
            ' with no data source leaves dv as Nothing, so dv.Table fails. Both errors reach the
            ' Catch block's message box.
            dv = DirectCast(dgvDetails.DataSource, DataView)
            If Not dv.Table Is Nothing Then
                If dv.Table.Rows.Count > 0 Then
                    Dim sConnectionStatus As String
                    Dim iChannelID As SaleOrderChannel
                    ' The sender's Name drives three later decisions: how the row is read, which
                    ' status is used, and which list is reloaded after the dialog.
                    sConnectionStatus = CType(sender, System.Windows.Forms.ToolStripMenuItem).Name
                    If sConnectionStatus = "tsmiConectionPendingConnection" Then
                        ' Select("IsSelected") returns the rows whose IsSelected column is true.
                        ' Exactly one must be ticked. With two ticked rows the Length is 2, so the
                        ' user is asked to select a connection and the handler exits.
                        If dv.Table.Select("IsSelected").Length = 1 Then
                            iSaleOrderID = CInt(dv.Table.Select("IsSelected")(0)("SaleOrderID"))
                            iConnectionID = CInt(dv.Table.Select("IsSelected")(0)("ConnectionID"))
                            iChannelID = CInt(dv.Table.Select("IsSelected")(0)("ChannelID"))
                            iCustomerID = CInt(dv.Table.Select("IsSelected")(0)("CustomerID"))
                            sSaleOrderRef = CStr(dv.Table.Select("IsSelected")(0)("SaleOrderRef"))
                            sCustomerName = CStr(dv.Table.Select("IsSelected")(0)("CustomerName"))
                        Else
                            mCommon.MsgBox("Please select a connection.", MsgBoxStyle.Information, "calritro connect")
                            Exit Sub
                        End If
                    ElseIf sConnectionStatus = "tsmi_SC_ConnectionWizard" Then
                        If dv.Table.Select("IsSelected").Length = 1 Then
                            iSaleOrderID = CInt(dv.Table.Select("IsSelected")(0)("SaleOrderID"))
                            iConnectionID = CInt(dv.Table.Select("IsSelected")(0)("ConnectionID"))
                            iChannelID = CInt(dv.Table.Select("IsSelected")(0)("ChannelID"))
                            iCustomerID = CInt(dv.Table.Select("IsSelected")(0)("CustomerID"))
                            sSaleOrderRef = CStr(dv.Table.Select("IsSelected")(0)("SaleOrderRef"))
                            ' This menu reads the customer name from the "Customer" column, while
                            ' the pending-connection menu reads it from "CustomerName".
                            sCustomerName = CStr(dv.Table.Select("IsSelected")(0)("Customer"))
                        Else
                            mCommon.MsgBox("Please select a connection.", MsgBoxStyle.Information, "calritro connect")
                            Exit Sub
                        End If
                    Else
                        ' The other three menus ignore the IsSelected ticks and use the grid's
                        ' current row through the CurrencyManager. For them sSaleOrderRef and
                        ' sCustomerName stay Nothing.
                        Dim cm As CurrencyManager = CType(Me.BindingContext(dv), CurrencyManager)
                        iSaleOrderID = CInt(CType(cm.Current, DataRowView).Item("SaleOrderID"))
                        iConnectionID = CInt(CType(cm.Current, DataRowView).Item("ConnectionID"))
                        iChannelID = CInt(CType(cm.Current, DataRowView).Item("ChannelID"))
                        iCustomerID = CInt(CType(cm.Current, DataRowView).Item("CustomerID"))
                    End If
                    Dim iStockSiteID As Integer
                    ' A result of zero or less ends the handler without a message here.
                    iStockSiteID = GetStockSite(iChannelID, iDefaultSaleDaysAllowed, iMaxSaleDaysAllowed, iChangeStatusOnDespatch, iDespatchAutoApproved)

                    If iStockSiteID <= 0 Then
                        Exit Sub
                    End If

                    ' The pending-connection menu and the wizard menu both map to
                    ' PendingConnection. They differ only in the form chosen for B2B and in the
                    ' list reloaded afterwards.
                    Select Case CType(sender, System.Windows.Forms.ToolStripMenuItem).Name
                        Case "tsmiPacNumberPendingConenction"
                            enumConnectionStatus = ConnectionStatus.PACNumberPending
                        Case "tsmiProofPendingConnection"
                            enumConnectionStatus = ConnectionStatus.ProofPending
                        Case "tsmiCreditCheckPendingConnection"
                            enumConnectionStatus = ConnectionStatus.CreditCheckPending
                        Case "tsmiConectionPendingConnection"
                            enumConnectionStatus = ConnectionStatus.PendingConnection
                        Case "tsmi_SC_ConnectionWizard"
                            enumConnectionStatus = ConnectionStatus.PendingConnection
                    End Select
                    ' Only a positive sale order ID opens anything. Zero falls through and the
                    ' handler does nothing.
                    If iSaleOrderID > 0 Then
                        ' While the session flag shows that sales data is being refreshed, no
                        ' dialog is opened.
                        If cSession.bRefreshDataAfterSaleInProgress Then
                            mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "calritro connect")
                            Exit Sub
                        End If
                        Dim enumChannelRight As SaleScreenRight
                        ' A channel not listed here leaves enumChannelRight at the enum's zero
                        ' value before the permission check.
                        Select Case iChannelID
                            Case SaleOrderChannel.ExternalCallCentre
                                enumChannelRight = SaleScreenRight.ExternalCallCentre
                            Case SaleOrderChannel.CallCentre
                                enumChannelRight = SaleScreenRight.CallCentre
                            Case SaleOrderChannel.Retail
                                enumChannelRight = SaleScreenRight.Retail
                            Case SaleOrderChannel.B2B
                                enumChannelRight = SaleScreenRight.B2B
                            Case SaleOrderChannel.Distribution
                                enumChannelRight = SaleScreenRight.Distribution
                            Case SaleOrderChannel.Internet
                                enumChannelRight = SaleScreenRight.Internet
                        End Select
                        If Not mCommon.EmployeeAccessPermited(enumChannelRight, True) Then Exit Sub
                        If Not IsDefaultLocationExist() Then
                            mCommon.MsgBox(mCommon.GetResourceString("frmSale_DefaultLocationValidate"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
                            Exit Sub
                        End If
                        Dim oBaseForm As frmBase
                        ' B2B orders go to frmB2BConnecting when opened from the
                        ' pending-connection menu or when btnConnectionWizard's Tag is 45. This
                        ' path never loads the sale order dataset. VB's And evaluates both
                        ' comparisons.
                        If iChannelID = SaleOrderChannel.B2B And CType(sender, System.Windows.Forms.ToolStripMenuItem).Name = "tsmiConectionPendingConnection" Then
                            oBaseForm = New frmB2BConnecting(iSaleOrderID, sSaleOrderRef, sCustomerName)
                        ElseIf iChannelID = SaleOrderChannel.B2B And CInt(btnConnectionWizard.Tag) = 45 Then
                            oBaseForm = New frmB2BConnecting(iSaleOrderID, sSaleOrderRef, sCustomerName)
                        Else
                            Dim dsSaleOrder As DataSet
                            Dim dsCustomer As DataSet
                            ' The whole order comes back as one DataSet, and each table is taken
                            ' by name. A name missing from the set yields Nothing.
                            dsSaleOrder = oWS.SaleOrderDataList(iSaleOrderID, cSession.DealerCode)

                            Dim tblConnection As DataTable
                            Dim tblConnectionComponent As DataTable
                            Dim tblSaleOrder As DataTable
                            Dim tblSaleOrderDetail As DataTable
                            Dim tblSaleOrderDetailForDelete As DataTable
                            Dim newCol As DataColumn
                            Dim tblSaleOrderItem As DataTable
                            Dim tblInventoryAudit As DataTable
                            Dim tblInventoryAuditDetail As DataTable
                            Dim tblInsurance As DataTable
                            Dim tblProof As DataTable
                            Dim tblProofConnection As DataTable
                            Dim tblProofCustomer As DataTable
                            Dim tblCreditCheck As DataTable
                            Dim tblCv2AvsCheckResult As DataTable
                            Dim tblConnectionComponentCommisssion As DataTable
                            Dim tblBBSimActivate As DataTable

                            tblConnection = dsSaleOrder.Tables("tblConnection")
                            tblConnectionComponent = dsSaleOrder.Tables("tblConnectionComponent")
                            tblSaleOrder = dsSaleOrder.Tables("tblSaleOrder")
                            tblSaleOrderDetail = dsSaleOrder.Tables("tblSaleOrderDetail")

                            ' Copy duplicates both the schema and the rows, so changes to this
                            ' table leave tblSaleOrderDetail untouched. Adding bDeleted with a
                            ' DefaultValue of 0 gives every copied row the value 0.
                            tblSaleOrderDetailForDelete = tblSaleOrderDetail.Copy()
                            newCol = New DataColumn()
                            newCol.ColumnName = "bDeleted"
                            newCol.DataType = Type.GetType("System.Byte")
                            newCol.DefaultValue = 0
                            tblSaleOrderDetailForDelete.Columns.Add(newCol)

                            tblSaleOrderItem = dsSaleOrder.Tables("tblSaleOrderItem")

                            tblInventoryAudit = dsSaleOrder.Tables("tblInventoryAudit")
                            tblInventoryAuditDetail = dsSaleOrder.Tables("tblInventoryAuditDetail")
                            tblInsurance = dsSaleOrder.Tables("tblInsurance")
                            tblProof = dsSaleOrder.Tables("tblProof")
                            tblProofConnection = dsSaleOrder.Tables("tblProofConnection")
                            tblProofCustomer = dsSaleOrder.Tables("tblProofCustomer")
                            tblCreditCheck = dsSaleOrder.Tables("tblCreditCheck")
                            tblCv2AvsCheckResult = dsSaleOrder.Tables("tblCv2AvsCheckResult")

                            ' The commission table is read only for B2B. For other channels the
                            ' variable stays Nothing and is passed on that way.
                            If iChannelID = SaleOrderChannel.B2B Then
                                tblConnectionComponentCommisssion = dsSaleOrder.Tables("tblConnectionComponentCommission")
                            End If

                            Dim iSaleOrderStatusID As Object
                            Dim bItemBeforeDispatch As Boolean
                            Dim bItemFound As Boolean
                            ' The status comes from the first order row as an Object, so Select
                            ' Case compares it late-bound. Statuses 1 and 2 set
                            ' bItemBeforeDispatch to True, and 4, 6 and 7 set it to False. Any
                            ' other value, such as 5, leaves it at its default of False.
                            iSaleOrderStatusID = tblSaleOrder.Rows(0)("SaleOrderStatusID")
                            bItemFound = False
                            Select Case iSaleOrderStatusID
                                Case 1
                                    bItemBeforeDispatch = True
                                Case 2
                                    bItemBeforeDispatch = True
                                Case 3
                                    ' When FirstDespatchID is positive the flag is False.
                                    ' Otherwise the detail rows are scanned: any picked,
                                    ' dispatched or cancelled quantity sets False and stops the
                                    ' loop. Example: quantities 0/0/0 on the first row and 0/2/0
                                    ' on the second give True, then False and exit. An empty
                                    ' detail table leaves False.
                                    If tblSaleOrder.Rows(0)("FirstDespatchID") > 0 Then
                                        bItemBeforeDispatch = False
                                    Else
                                        Dim drSaleOrderItem As DataRow
                                        For Each drSaleOrderItem In tblSaleOrderDetail.Rows
                                            ' Deleted rows are skipped because reading their
                                            ' current field values throws. Detached rows are
                                            ' skipped as well.
                                            If (drSaleOrderItem.RowState <> DataRowState.Deleted) And (drSaleOrderItem.RowState <> DataRowState.Detached) Then
                                                If CType(drSaleOrderItem("PickListQty") > 0 Or drSaleOrderItem("DispatchedQty") > 0 Or drSaleOrderItem("CanceledQty") > 0, Boolean) Then
                                                    bItemBeforeDispatch = False
                                                    bItemFound = True
                                                    Exit For
                                                Else
                                                    bItemBeforeDispatch = True
                                                End If
                                            End If
                                        Next
                                    End If
                                Case 4, 6, 7
                                    bItemBeforeDispatch = False
                            End Select
                            ' Each wizard receives the negation of bItemBeforeDispatch. Call
                            ' centre, internet and external call centre orders share one form.
                            Select Case iChannelID
                                Case SaleOrderChannel.CallCentre, SaleOrderChannel.Internet, SaleOrderChannel.ExternalCallCentre
                                    oBaseForm = New frmCallCentreConnectionWizard(enumConnectionStatus, iStockSiteID, _
                                        tblSaleOrder, tblSaleOrderDetail, tblSaleOrderItem, tblConnection, tblConnectionComponent, tblConnectionComponentCommisssion, tblBBSimActivate, _
                                        tblInsurance, tblProof, tblProofConnection, tblProofCustomer, dsCustomer, _
                                        tblCreditCheck, tblSaleOrderDetailForDelete, _
                                        tblInventoryAudit, tblInventoryAuditDetail, iConnectionID, IIf(bItemBeforeDispatch, False, True), _
                                        iDefaultSaleDaysAllowed, iMaxSaleDaysAllowed, iChannelID, iDespatchAutoApproved, 0)
                                    ' The customer is attached after the form is built. The
                                    ' session's credentials are set on oWS first so that the
                                    ' search call carries them.
                                    If iCustomerID > 0 Then
                                        Dim cAuth As New Calritro.View.Common.ws.cCalritroAuthentication
                                        cAuth.UserName = cSession.UserName
                                        cAuth.Password = cSession.Password
                                        oWS.cCalritroAuthenticationValue = cAuth

                                        dsCustomer = oWS.CustomerSearchSaleForID(iCustomerID, cSession.DealerCode)
                                        ' Tables(0).Rows(0) throws when the search returns no row,
                                        ' and the Catch block reports it.
                                        CType(oBaseForm, frmCallCentreConnectionWizard).SaleCustomer(True) = dsCustomer.Tables(0).Rows(0)
                                    End If
                                Case SaleOrderChannel.Retail
                                    ' A retail order's connections were made at the till, so the connection is
                                    ' opened in the connection view, as the Connection Wizard button opens it.
                                    oBaseForm = New frmConnectionView
                                    ' The connection view receives a one-element array that holds
                                    ' only the chosen connection.
                                    CType(oBaseForm, frmConnectionView).ConnectionIDs = New Integer() {iConnectionID}
                                Case SaleOrderChannel.B2B
                                    If CType(sender, System.Windows.Forms.ToolStripMenuItem).Name <> "tsmiConectionPendingConnection" Then
                                        Dim oConnectionRow As DataRow
                                        Dim iParentConnectionID As Integer
                                        Dim iConnectionDefinitionID As Integer
                                        ' The chosen connection is found among the current rows. A
                                        ' null MainConnectionID becomes parent 0.
                                        oConnectionRow = tblConnection.Select(" ConnectionID =" & iConnectionID, Nothing, DataViewRowState.CurrentRows)(0)
                                        iParentConnectionID = IIf(IsDBNull(oConnectionRow("MainConnectionID")), 0, oConnectionRow("MainConnectionID"))
                                        iConnectionDefinitionID = oConnectionRow("ConnectionDefinitionID")

                                        Dim drConnections As DataRow()
                                        ' The search collects every current connection that has
                                        ' the same parent (a null parent counts as 0) and the same
                                        ' definition. Example: with parent 0 and definition 12, it
                                        ' returns all top-level connections of definition 12. The
                                        ' chosen row always matches, so at least one ID comes
                                        ' back.
                                        drConnections = tblConnection.Select("isnull(MainConnectionID,0) =" & iParentConnectionID & " and ConnectionDefinitionID =" & iConnectionDefinitionID, Nothing, DataViewRowState.CurrentRows)
                                        Dim iMainConnections() As Integer
                                        Dim drConnection As DataRow
                                        For Each drConnection In drConnections
                                            If iMainConnections Is Nothing Then
                                                ' The array starts at a single slot and grows by one
                                                ' for each matching row, keeping the table's order.
                                                ReDim iMainConnections(0)
                                            Else
                                                ReDim Preserve iMainConnections(iMainConnections.GetUpperBound(0) + 1)
                                            End If
                                            iMainConnections(iMainConnections.Length - 1) = drConnection("ConnectionID")
                                        Next
                                        Dim bWithoutVat As Boolean
                                        ' A null bWithoutVat counts as False.
                                        bWithoutVat = IIf(IsDBNull(tblSaleOrder.Rows(0)("bWithoutVat")), 0, tblSaleOrder.Rows(0)("bWithoutVat"))
                                        oBaseForm = New frmB2BConnectionWizard(bWithoutVat, enumConnectionStatus, iStockSiteID, iDespatchAutoApproved, tblSaleOrder, _
                                            tblSaleOrderDetail, tblSaleOrderItem, tblConnection, tblConnectionComponent, tblConnectionComponentCommisssion, tblBBSimActivate, tblInsurance, tblProof, _
                                            tblProofConnection, tblProofCustomer, tblCreditCheck, tblSaleOrderDetailForDelete, iMainConnections, False, iParentConnectionID, _
                                            iConnectionDefinitionID, IIf(bItemBeforeDispatch, False, True), dsCustomer, iDefaultSaleDaysAllowed, iMaxSaleDaysAllowed, tblInventoryAudit, _
                                            tblInventoryAuditDetail, 0, False, 0, 0)
                                        If iCustomerID > 0 Then
                                            Dim cAuth As New Calritro.View.Common.ws.cCalritroAuthentication
                                            cAuth.UserName = cSession.UserName
                                            cAuth.Password = cSession.Password
                                            oWS.cCalritroAuthenticationValue = cAuth

                                            dsCustomer = oWS.CustomerSearchSaleForID(iCustomerID, cSession.DealerCode)
                                            CType(oBaseForm, frmB2BConnectionWizard).SaleCustomer = dsCustomer.Tables(0).Rows(0)
                                        End If
                                    End If
                            End Select
                        End If
                        ' Every branch ends here. The owner is set, the form is centred and shown
                        ' modally, and it is then unlinked and disposed. The result is captured
                        ' before Dispose so it can still be read afterwards.
                        oBaseForm.CalritroOwner = Me
                        oBaseForm.StartPosition = FormStartPosition.CenterScreen
                        Dim dgResult As DialogResult
                        dgResult = oBaseForm.ShowDialog()
                        oBaseForm.CalritroOwner = Nothing
                        oBaseForm.Dispose()
                        ' Only OK refreshes the screen: the state list is rebuilt, cleared and
                        ' redisplayed, and the grid is reloaded for the clicked menu. The wizard
                        ' menu reloads the suspended connections instead of a status list.
                        If dgResult = Windows.Forms.DialogResult.OK Then
                            ListState()
                            lvwState.Items.Clear()
                            DisplayState(True, True)
                            Select Case CType(sender, System.Windows.Forms.ToolStripMenuItem).Name
                                Case "tsmiPacNumberPendingConenction"
                                    ListConnections(ConnectionStatus.PACNumberPending)
                                Case "tsmiProofPendingConnection"
                                    ListConnections(ConnectionStatus.ProofPending)
                                Case "tsmiCreditCheckPendingConnection"
                                    ListConnections(ConnectionStatus.CreditCheckPending)
                                Case "tsmiConectionPendingConnection"
                                    ListConnections(ConnectionStatus.PendingConnection)
                                Case "tsmi_SC_ConnectionWizard"
                                    ListSuspendedConnections()
                            End Select
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' The date check runs for whichever department function is active. The checks that follow
    ''' depend on mCompanyDepFunctionID.
    ''' </summary>
    Private Sub dgvDetails_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellEndEdit
        If dgvDetails.Columns(e.ColumnIndex).Name = "CustomerReceivedDate" Then
            ' The comparison runs only when both cells hold something IsDate accepts. An empty
            ' cell skips it.
            If Not (dgvDetails.Rows(e.RowIndex).Cells("CustomerReceivedDate").Value Is Nothing) AndAlso IsDate(dgvDetails.Rows(e.RowIndex).Cells("CustomerReceivedDate").Value) AndAlso Not (dgvDetails.Rows(e.RowIndex).Cells("DespatchDate").Value Is Nothing) AndAlso IsDate(dgvDetails.Rows(e.RowIndex).Cells("DespatchDate").Value) Then
                Dim dtReceive As DateTime
                Dim dtDespatch As DateTime
                dtReceive = CDate(dgvDetails.Rows(e.RowIndex).Cells("CustomerReceivedDate").Value)
                dtDespatch = CDate(dgvDetails.Rows(e.RowIndex).Cells("DespatchDate").Value)
                ' Passing each date through ToShortDateString and back drops the time of day. A
                ' receipt at 09:00 on the day of a 10:00 despatch therefore counts as the same
                ' date and is kept. A receipt on the day before the despatch is cleared to DBNull.
                If CDate(dtReceive.ToShortDateString) < CDate(dtDespatch.ToShortDateString) Then
                    MessageBox.Show("Customer received date should be greater than despatch date.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    dgvDetails.Rows(e.RowIndex).Cells("CustomerReceivedDate").Value = System.DBNull.Value
                End If
            End If
        End If
        Select Case mCompanyDepFunctionID
            Case CompanyDepartmentFunction.Warehouse_CustomerReceivePending
                If dgvDetails.Columns(e.ColumnIndex).Name = "CustomerDeliveryStatusID" Then
                    ' A delivery status of 1 writes today's date into the received date cell as
                    ' dd-MMM-yyyy text. The comparison with 1 is late-bound on the cell's Object
                    ' value.
                    If Not (dgvDetails.Rows(e.RowIndex).Cells("CustomerDeliveryStatusID").Value Is Nothing) AndAlso (dgvDetails.Rows(e.RowIndex).Cells("CustomerDeliveryStatusID").Value = 1) Then
                        dgvDetails.Rows(e.RowIndex).Cells("CustomerReceivedDate").Value = Format(DateTime.Today, "dd-MMM-yyyy")
                    Else
                    End If
                End If
            Case CompanyDepartmentFunction.CustomerService_ConnectionPending
                Dim dv As DataView
                dv = DirectCast(dgvDetails.DataSource, DataView)
                If Not dv.Table Is Nothing Then
                    If dv.Table.Rows.Count > 0 Then
                        ' The panel is shown when no ticked row has ChannelID 1, and hidden as
                        ' soon as one does.
                        If dv.Table.Select("ChannelID = 1 And IsSelected = True").Length = 0 Then
                            pnlConnectionWizard.Visible = True
                        Else
                            pnlConnectionWizard.Visible = False
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' For the received date column, a value the grid cannot parse brings a prompt, and Cancel
    ''' keeps the edit in the cell. In any other column the error is handled silently, because this
    ''' handler replaces the grid's default error dialog.
    ''' </summary>
    Private Sub dgvDetails_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDetails.DataError
        Try
            If dgvDetails.Columns(e.ColumnIndex).Name = "CustomerReceivedDate" Then
                MessageBox.Show("Please enter a valid date.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                e.Cancel = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
