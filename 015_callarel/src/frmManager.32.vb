' Handles the manager form's menu and button actions for opening one modal sales screen, reviewing
' pending proofs and undoing or making stock allocation on back orders and pending despatches.
' Each handler reads the current or ticked rows of the shared dgvDetails grid, calls the oWS
' service with the session's site, employee and dealer code, then reloads the matching list so the
' grid shows the new state. The proof review handlers and the two row-stepping functions share the
' dbsProofReviewPending position, which must stay in step with the grid's row index. Option
' Compare Text makes every string comparison here case-insensitive, including the menu item name
' tests and Select Case.
Option Compare Text

Imports System.Collections.Generic
Imports System.Data
Imports System.Linq
Imports Calritro.View.Common


Partial Public Class frmManager
    Inherits ReportPageBase

    'Sale order selected tsmi.Click

    Private Sub DisplaySaleScreen(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
       tsmiDistribution.Click, tsmiCallCentre.Click, tsmiB2B.Click, tsmiExternalCallCentre.Click, tsmiFulfilment.Click, tsmiInternet.Click
        Try
            ' While sales data is being refreshed after a sale, no sale screen may open; the
            ' handler leaves before any form is checked or created.
            If cSession.bRefreshDataAfterSaleInProgress Then
                mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            'if sale screen already exists then return
            If FormLoaded("frmSale") Or FormLoaded("frmRetailNew") Or FormLoaded("frmSaleDistribution") Or _
             FormLoaded("frmSaleExternalCallCentre") Or FormLoaded("frmSaleCallCentre") Or FormLoaded("frmSaleB2B") Or _
             FormLoaded("frmDealsandMatrix") Or FormLoaded("frmSaleBase") Or FormLoaded("frmFulfilmentSales") Or FormLoaded("frmSaleInternet") Then
                Exit Sub
            End If

            Dim selectedTSMI As String = DirectCast(sender, ToolStripMenuItem).Name
            Dim iRights As mCommon.SaleScreenRight
            If selectedTSMI = "tsmiExternalCallCentre" Then
                iRights = mCommon.SaleScreenRight.ExternalCallCentre
            ElseIf selectedTSMI = "tsmiCallCentre" Then
                iRights = mCommon.SaleScreenRight.CallCentre
            ElseIf selectedTSMI = "tsmiRetail" Then
                iRights = mCommon.SaleScreenRight.Retail
            ElseIf selectedTSMI = "tsmiB2B" Then
                iRights = mCommon.SaleScreenRight.B2B
            ElseIf selectedTSMI = "tsmiDistribution" Then
                iRights = mCommon.SaleScreenRight.Distribution
            ElseIf selectedTSMI = "tsmiFulfilment" Then
                iRights = mCommon.SaleScreenRight.Fulfillment
            ElseIf selectedTSMI = "tsmiInternet" Then
                iRights = mCommon.SaleScreenRight.Internet
            End If

            ' The default location check runs before any form is built, so a failure leaves
            ' nothing to dispose.
            If IsDefaultLocationExist() = False Then
                mCommon.MsgBox(mCommon.GetResourceString("frmSale_DefaultLocationValidate"), MsgBoxStyle.Exclamation, "calritro connect")
                Exit Sub
            End If

            Dim frm As frmBase
            ' The menu item name picks the form class; matching is case-insensitive because of
            ' Option Compare Text.
            Select Case (DirectCast(sender, ToolStripMenuItem).Name)
                Case "tsmiDistribution"
                    frm = New frmSaleDistribution
                Case "tsmiCallCentre"
                    frm = New frmSaleCallCentre
                Case "tsmiB2B"
                    ' B2B orders open through the web application instead of a local form, so the
                    ' handler returns before the modal dialog code.
                    mCommon.OpenB2BNewSaleOrderFromWebApplication()
                    Exit Sub
                Case "tsmiExternalCallCentre"
                    frm = New frmSaleExternalCallCentre
                Case "tsmiFulfilment"
                    frm = New frmFulfilmentSales
                Case "tsmiRetail"
                Case "tsmiInternet"
                    frm = New frmSaleInternet
            End Select

            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            ' ShowDialog blocks until the sale screen closes, and a form closed from ShowDialog is
            ' hidden rather than disposed, hence the explicit Dispose after it.
            frm.ShowDialog()

            If Not frm Is Nothing Then
                frm.Dispose()
            End If
        Catch ex As Exception

        End Try
    End Sub

#Region "Proof Review Pending Tsmi"
    Private Sub lnkProofReviewAdvance_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles _
        lnkProofReviewAdvance.LinkClicked
        ' Showing the advanced panel hides the link that opened it, and the inadequate-proof
        ' option is reset to unticked.
        pnlProofReviewPendingAdvance.Visible = True
        lnkProofReviewAdvance.Visible = False
        chkProofReviewShowInadequateProof.Checked = False
    End Sub

    Private Sub lnkProofReviewHideAdvance_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles _
      lnkProofReviewHideAdvance.LinkClicked
        ' Hiding the advanced panel restores the link and again unticks the inadequate-proof
        ' option, so it never stays set while hidden.
        pnlProofReviewPendingAdvance.Visible = False
        lnkProofReviewAdvance.Visible = True
        chkProofReviewShowInadequateProof.Checked = False
    End Sub

    Private Sub tsmiConsumer_ProofsReviewPending_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tsmiConsumer_ProofsReviewPending.Click, btnProofsReview.Click
        ' An empty grid or one with no current cell is treated the same as nothing ticked.
        If IsNothing(dgvDetails.CurrentCell) OrElse dgvDetails.Rows.Count <= 0 Then
            mCommon.MsgBox("No review items selected.", MsgBoxStyle.Information, "calritro connect")
        Else
            Dim iIndex As Integer
            Dim bItemSelected As Boolean = False
            iIndex = 0
            ' iIndex counts the rows before the first ticked one; for example, with rows 0 and 1
            ' unticked and row 2 ticked, the loop exits with iIndex = 2.
            For Each dr As DataGridViewRow In dgvDetails.Rows
                If (dr.Cells("Select").Value = 1) Then
                    bItemSelected = True
                    Exit For
                End If
                iIndex = iIndex + 1
            Next
            If bItemSelected = False Then
                mCommon.MsgBox("No review items selected.", MsgBoxStyle.Information, "calritro connect")
            Else
                ' The grid row and the binding source are both moved to the same index, which
                ' assumes the grid shows rows in the binding source's order.
                dgvDetails.Rows(iIndex).Selected = True
                dbsProofReviewPending.Position = iIndex

                ' The review dialog opens only if one is not already loaded; otherwise the first
                ' ticked row is just selected.
                If FormLoaded("frmProofReviewPending") = False Then

                    If dgvDetails Is Nothing Then Exit Sub
                    If IsNothing(dgvDetails.SelectedRows) = True OrElse dgvDetails.SelectedRows.Count = 0 Then
                        Exit Sub
                    End If

                    Dim iConnectionID As Integer
                    Dim icustomerid As Integer
                    Dim sphoneno As String
                    Dim isalesorderid As Integer
                    Dim iEmployeeID As Integer
                    Dim sSite As String

                    ' Values are read from the first selected row, which is the row just selected
                    ' above; a DBNull phone number becomes an empty string, while the other cells
                    ' are assigned directly.
                    iConnectionID = dgvDetails.SelectedRows(0).Cells("ConnectionID").Value
                    icustomerid = dgvDetails.SelectedRows(0).Cells("CustomerID").Value
                    sphoneno = IIf(IsDBNull(dgvDetails.SelectedRows(0).Cells("PhoneNumber").Value), "", dgvDetails.SelectedRows(0).Cells("PhoneNumber").Value)
                    isalesorderid = dgvDetails.SelectedRows(0).Cells("SaleOrderID").Value
                    iEmployeeID = dgvDetails.SelectedRows(0).Cells("EmployeeID").Value
                    sSite = dgvDetails.SelectedRows(0).Cells("Site").Value

                    Dim frm As New frmProofReviewPending
                    frm.CalritroOwner = Me
                    frm.StartPosition = FormStartPosition.CenterScreen
                    frm.ConnectionID = iConnectionID
                    frm.CustomerID = icustomerid
                    frm.PhoneNumber = sphoneno
                    frm.SaleOrderID = isalesorderid
                    frm.EmployeeID = iEmployeeID
                    frm.SiteName = sSite

                    ' The dialog is modal, so the list reload below runs only after the review
                    ' form closes.
                    frm.ShowDialog()

                    ' The pending list is reloaded before the form is disposed, so the grid
                    ' reflects any status changes made in the dialog.
                    ListProofsReviewPending()
                    If Not frm.IsDisposed Then
                        frm.Dispose()
                    End If

                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Steps forward to the next ticked row after the current binding position, selects it and
    ''' returns its ConnectionID, passing back the customer, employee and phone number through the
    ''' ByRef arguments.
    ''' </summary>
    Public Function SelectNextRowOfProductGrid(ByRef iCustomerID As Integer, ByRef iEmployeeID As Integer, ByRef sPhoneNumber As String) As Integer
        Try

            ' At or past the last row there is nothing after it; for example, with 5 rows and
            ' position 4, 4 >= 4 returns -1.
            If dbsProofReviewPending.Position >= (dgvDetails.Rows.Count - 1) Then
                Return -1
            End If

            Dim iRowIndex = dbsProofReviewPending.Position + 1

            ' Only ticked rows are stopped on; unticked rows between the current position and the
            ' next ticked row are skipped.
            For i = iRowIndex To dgvDetails.Rows.Count - 1
                If (dgvDetails.Rows(i).Cells("Select").Value = 1) Then

                    dgvDetails.Rows(i).Selected = True
                    dbsProofReviewPending.Position = i

                    Dim cm As CurrencyManager = BindingContext(dgvDetails.DataSource)

                    ' Get a handle on the current item view of the data.
                    Dim dview As DataRowView = dbsProofReviewPending.Current


                    iCustomerID = dview("CustomerID")
                    iEmployeeID = dview("EmployeeID")
                    ' A DBNull phone number is passed back as an empty string.
                    sPhoneNumber = IIf(IsDBNull(dview("PhoneNumber")), "", dview("PhoneNumber"))

                    ' If no later row is ticked, the loop ends without a Return and the function
                    ' yields the Integer default 0, with the ByRef arguments left unchanged.
                    Return dview("ConnectionID")
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", _
                      MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    ''' <summary>
    ''' Mirror of SelectNextRowOfProductGrid that steps backward to the nearest ticked row before
    ''' the current binding position.
    ''' </summary>
    Public Function SelectPreviousRowOfProductGrid(ByRef iCustomerID As Integer, ByRef iEmployeeID As Integer, ByRef sPhoneNumber As String) As Integer
        Try

            ' At the first row there is nothing before it, so position 0 returns -1.
            If dbsProofReviewPending.Position <= 0 Then
                Return -1
            End If

            Dim iRowIndex = dbsProofReviewPending.Position - 1

            ' Scans downward from the row just before the current one to row 0, stopping at the
            ' first ticked row found.
            For i = iRowIndex To 0 Step -1
                If (dgvDetails.Rows(i).Cells("Select").Value = 1) Then

                    dgvDetails.Rows(i).Selected = True
                    dbsProofReviewPending.Position = i

                    Dim cm As CurrencyManager = BindingContext(dgvDetails.DataSource)

                    ' Get a handle on the current item view of the data.
                    Dim dview As DataRowView = dbsProofReviewPending.Current

                    iCustomerID = dview("CustomerID")
                    iEmployeeID = dview("EmployeeID")
                    sPhoneNumber = IIf(IsDBNull(dview("PhoneNumber")), "", dview("PhoneNumber"))

                    ' If no earlier row is ticked, the function falls through and yields the
                    ' Integer default 0.
                    Return dview("ConnectionID")
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", _
                      MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    Private Sub btnMarkAsReview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarkAsReview.Click, tsmiConsumer_ProofMarkasReview.Click
        Try
            ' Marking is skipped entirely when the review status filter's selected value is 1.
            If cmbProoReviewStatus.SelectedValue <> 1 Then
                Dim dt As DataTable
                If dbsProofReviewPending Is Nothing Then
                    Exit Sub
                End If
                If dbsProofReviewPending.Count < 0 Then
                    Exit Sub
                End If
                dt = DirectCast(dgvDetails.DataSource, DataView).Table
                ' The grid's open row edit is ended first, so a tick typed into the current row is read.
                Me.BindingContext(dgvDetails.DataSource).EndCurrentEdit()
                ' The filter runs against the whole underlying table, so ticked rows hidden by the
                ' DataView's own filter are also sent.
                Dim dr() As DataRow = dt.Select("Select=1")
                Dim ConnectionID As Integer
                For Each drNote As DataRow In dr
                    ' Rows without a ConnectionID are skipped; every other ticked row gets its own
                    ' service call.
                    If Not IsDBNull(drNote.Item("ConnectionID")) Then
                        ConnectionID = drNote.Item("ConnectionID")
                        oWS.ProofReviewStatusUpdate(ConnectionID, 2, 0, "", Now, cSession.LogedInEmployeeID, True, cSession.DealerCode)
                    End If
                Next
                ' The list is reloaded once after all updates rather than after each row.
                ListProofsReviewPending()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", _
                      MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

#End Region

#Region "Tasks"

    ' Undo allocate
    Private Sub tsmiWarehouse_BackOrder_UndoAllocate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
       btnUnAllocate.Click, tsmiSale_UnDoAllocateCCP.Click, btnWarehouse_BackOrder_UndoAllocate.Click, tsmiWarehouse_BackOrder_UndoAllocate.Click
        Try
            ' The undo runs only after the user confirms, and the grid state and status selection
            ' are refreshed only when the action reports success.
            If mCommon.MsgBox("Are you sure you want to undo allocate?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") _
              = DialogResult.Yes Then
                If ActionUndoAllocateInBackOrder() Then
                    DisplayState(True, True)
                    SelectCurrentStatus()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Undoes the allocation of the sale order in the current grid row, refusing when it has
    ''' incomplete despatch notes, and returns True only after the service update.
    ''' </summary>
    Private Function ActionUndoAllocateInBackOrder() As Boolean
        Try
            Dim sFoundID As String = ""
            If IsNothing(dgvDetails.CurrentCell) Then
                mCommon.MsgBox("No sale orders selected.", MsgBoxStyle.Information, "calritro connect")
                Return False
            Else
                Dim dr() As DataRow
                Dim dt As DataTable
                dt = DirectCast(dgvDetails.DataSource, DataView).Table
                ' The current row's SaleOrderID is concatenated into the filter expression, so it
                ' must be a value the expression parser accepts as a number.
                dr = dt.Select("SaleOrderID = " & dgvDetails.CurrentCell.OwningRow.Cells("SaleOrderID").Value.ToString())
                Dim isaleorderid As String = dgvDetails.CurrentCell.OwningRow.Cells("SaleOrderID").Value.ToString()
                Dim oDs As DataSet = New DataSet
                ' Merging the service result into a new DataSet gives a local copy whose
                ' tblDespatch table is queried below.
                oDs.Merge(oWS.DespatchListBySaleOrderID(isaleorderid, 2, cSession.DealerCode))
                If oDs.Tables("tblDespatch").Rows.Count > 0 Then
                    ' Any despatch note with bComplete = 0 blocks the undo; an order with no
                    ' despatch notes passes this check.
                    If oDs.Tables("tblDespatch").Select("bComplete=0").Length > 0 Then
                        mCommon.MsgBox("Cannot undo allocate.Sale order has incompleted despatch notes.", MsgBoxStyle.Information, "calritro connect")
                        Return False
                    End If
                End If
                If dr.Length = 0 Then
                    mCommon.MsgBox("No sale orders selected.", MsgBoxStyle.Information, "calritro connect")
                    Return False
                Else
                    ' The third argument is False here, while the despatch pending undo passes
                    ' True.
                    oWS.SaleOrderDetailUpdateManualUndoAllocation(isaleorderid, cSession.LogedInSiteID, False, cSession.DealerCode)
                    mCommon.MsgBox("Successfully updated.", MsgBoxStyle.Information, "calritro connect")
                    ' After the update the sale order list is reloaded with the stock allocation
                    ' pending status.
                    ListSaleOrders(mCommon.SaleOrderStatus.StockAllocationPending, 1)
                    Return True
                End If
            End If
        Catch ex As Exception
            ' On an exception the message is shown and the function returns the Boolean default
            ' False, so the caller skips its refresh.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function


    Private Sub tsmiWarehouse_BackOrder_Allocate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
    btnAllocate.Click, tsmiSale_StockAllocateCCP.Click, btnWarehouse_BackOrder_Allocate.Click, tsmiWarehouse_BackOrder_Allocate.Click
        Try
            ' Allocation runs only after the user confirms, and the refresh steps follow only a
            ' True result.
            If mCommon.MsgBox("Are you sure you want to allocate?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") _
              = DialogResult.Yes Then
                If ActionAllocateInBackOrder() Then
                    DisplayState(True, True)
                    SelectCurrentStatus()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Allocates stock for the sale order in the current grid row after a fulfilment supplier rule
    ''' check, then reloads the stock allocation pending list.
    ''' </summary>
    Private Function ActionAllocateInBackOrder() As Boolean
        Try
            Dim sFoundID As String = ""
            If IsNothing(dgvDetails.CurrentCell) Then
                mCommon.MsgBox("No sale orders selected.", MsgBoxStyle.Information, "calritro connect")
                Return False
            Else
                Dim dr() As DataRow
                Dim dt As DataTable
                dt = DirectCast(dgvDetails.DataSource, DataView).Table
                dr = dt.Select("SaleOrderID = " & dgvDetails.CurrentCell.OwningRow.Cells("SaleOrderID").Value.ToString())
                Dim isaleorderid As String = dgvDetails.CurrentCell.OwningRow.Cells("SaleOrderID").Value.ToString()
                ' The same cell is read both as a string for the service call and as an Integer
                ' for the rule check.
                Dim iSaleOrderId_1 As Integer = dgvDetails.CurrentCell.OwningRow.Cells("SaleOrderID").Value
                If dr.Length = 0 Then
                    mCommon.MsgBox("No sale orders selected.", MsgBoxStyle.Information, "calritro connect")
                    Return False
                Else
                    ' The service allocation happens only when the rule check returns True, but
                    ' the success message, list reload and True result follow in either case.
                    If mCommon.ValidateFullfillmentSupplierRule(True, iSaleOrderId_1, New DataTable, New DataTable, True) Then
                        oWS.SaleOrderDetailUpdateManualAllocation(isaleorderid, cSession.LogedInSiteID, cSession.DealerCode)
                    End If
                    mCommon.MsgBox("Successfully updated.", MsgBoxStyle.Information, "calritro connect")

                    ListSaleOrders(mCommon.SaleOrderStatus.StockAllocationPending, 1)
                    Return True
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

#End Region

#Region "Despatch Pending"

    ''' <summary>
    ''' Undoes allocation and pick list for the first selected sale order, blocked by incomplete
    ''' despatch notes, then reloads the pending despatch list.
    ''' </summary>
    Private Function ActionDespatchPendingManualUndoAllocateAndPickList() As Boolean
        Try
            Dim sFoundID As String = ""
            ' Both a missing selection collection and an empty one are reported as no sale order
            ' selected.
            If IsNothing(dgvDetails.SelectedRows) Then
                mCommon.MsgBox("No sale order selected.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If
            If dgvDetails.SelectedRows.Count = 0 Then
                mCommon.MsgBox("No sale order selected.", MsgBoxStyle.Information, "calritro connect")
                Return False
            Else
                Dim dt As DataTable = DirectCast(dgvDetails.DataSource, DataView).Table
                ' Every table row sharing the selected SaleOrderID is collected, so the loop below
                ' may visit the same order more than once.
                Dim dr() As DataRow = dt.Select("SaleOrderID = " & dgvDetails.SelectedRows(0).Cells("SaleOrderID").Value.ToString())
                If dr.Length = 0 Then
                    ' When no matching row is found, only the message is shown, and the function
                    ' still reaches Return True below.
                    mCommon.MsgBox("No sale order selected.", MsgBoxStyle.Information, "calritro connect")
                Else
                    Dim stmpSaleOrderID As String = ""
                    ' Each matching row is checked for incomplete despatch notes before any update
                    ' is sent; one failure returns False with nothing updated.
                    For Each d As DataRow In dr
                        Dim oDs As DataSet = New DataSet
                        oDs.Merge(oWS.DespatchListBySaleOrderID(d("SaleOrderID"), 2, cSession.DealerCode))
                        If oDs.Tables("tblDespatch").Rows.Count > 0 Then
                            If oDs.Tables("tblDespatch").Select("bComplete=0").Length > 0 Then
                                mCommon.MsgBox("Cannot undo allocate/pick list.Sale order has incompleted despatch notes.", MsgBoxStyle.Information, "calritro connect")
                                Return False
                            End If
                        End If
                        ' IDs are joined with a leading comma; for example, rows 101 and 102 build
                        ' ",101,102", which the trim below turns into "101,102".
                        stmpSaleOrderID = stmpSaleOrderID & "," & d("SaleOrderID")
                    Next
                    If stmpSaleOrderID.Length > 0 Then
                        stmpSaleOrderID = stmpSaleOrderID.Remove(0, 1) '<<remove comma
                    End If
                    ' One service call covers all collected IDs, with True as the third argument
                    ' where the back order undo passes False.
                    oWS.SaleOrderDetailUpdateManualUndoAllocation(stmpSaleOrderID, cSession.LogedInSiteID, True, cSession.DealerCode)
                    mCommon.MsgBox("Successfully updated.", MsgBoxStyle.Information, "calritro connect")
                    ListPendingDespatch()
                End If
                Return True
            End If
        Catch ex As Exception
            ' An exception shows its message and the function returns the Boolean default False.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function


#End Region


End Class
