' Authorises or rejects a dealer return, adjusts per-line return quantities, and locks the status
' check boxes against user clicks for this dealer return form. Authorise and reject both change
' the single header row of mDealerReturn, send the whole DataSet compressed to
' Common.oWS.SaveDealerReturnByteWithTransaction, then reload through OpenReturn(False) and
' setControls(Level.ComformReturn). The quantity buttons and the grid edit handler work on the row
' that dgvAuthorize's CurrencyManager treats as current, and call SetSelectedQty after most
' changes. Option Compare Text makes every string "=" here case-insensitive, including the "non
' trackable item" marker tests and the Tag name tests.
Option Compare Text

Imports System.Data.SqlClient
Imports Calritro.View.Common

Partial Public Class frmDealerReturn
    Inherits callarel.frmBase

    Private Sub tsmiAuthorized_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAuthorized.Click
        Try
            If (mCommon.MsgBox("Are you sure you want to authorise?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = Windows.Forms.DialogResult.Yes) Then
                ' The new reference number comes from GetNextReference for the logged-in site,
                ' workstation and iObjectTypeID, and is shown in lblGRAnumber before being copied
                ' into the header row.
                lblGRAnumber.Text = mCommon.GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, iObjectTypeID).ToString
                Dim drHead As DataRow = mDealerReturn.Tables("tblDealerReturn").Rows(0)
                drHead.Item("Reference") = lblGRAnumber.Text.Trim
                drHead.Item("AuthorizedEmployeeID") = cSession.LogedInEmployeeID
                drHead.Item("DealerReturnStatusID") = DealerReturnStatus.Authorized
                drHead.Item("Notes") = sNote
                Dim iErrorNumber As Integer = 0
                ' The whole DataSet goes to the service compressed, and the service returns a
                ' compressed DataSet. If the byte array is Nothing, nothing is decompressed and
                ' dsLocal stays Nothing.
                Dim btByteArray() As Byte = Common.oWS.SaveDealerReturnByteWithTransaction(mCommon.CompressDataset(mDealerReturn), cSession.DealerCode)
                Dim dsLocal As DataSet = Nothing
                If btByteArray IsNot Nothing Then
                    dsLocal = mCommon.DecompressDataSet(btByteArray, iErrorNumber)
                End If
                ' With no returned DataSet the return is still reopened using the existing
                ' DealerReturnRef. A returned DataSet with no header rows leaves the form as it
                ' is, but setControls and the success message still run.
                If dsLocal IsNot Nothing Then
                    If dsLocal.Tables("tblDealerReturn").Rows.Count > 0 Then
                        ' The DealerReturnID returned by the service becomes the reference that
                        ' OpenReturn(False) reloads.
                        DealerReturnRef = CType(dsLocal.Tables("tblDealerReturn").Rows(0).Item("DealerReturnID"), Integer)
                        OpenReturn(False)
                    End If
                Else
                    OpenReturn(False)
                End If
                Me.setControls(Level.ComformReturn)
                mCommon.MsgBox("Saved successfully.", MsgBoxStyle.Information, "calritro connect")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub tsmiReject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiReject.Click
        Try
            If (mCommon.MsgBox("Are you sure you want to reject?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = Windows.Forms.DialogResult.Yes) Then
                Dim blIsNote As Boolean
                ' When miDealerReturnstatus is 3 or 4 the note form is opened with False,
                ' otherwise with True.
                If Me.miDealerReturnstatus = 4 OrElse Me.miDealerReturnstatus = 3 Then
                    blIsNote = False
                Else
                    blIsNote = True
                End If
                Dim frm As New frmDealerReturnNote(blIsNote)
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.ShowDialog()
                frm.Dispose()
                ' An empty note ends the rejection before the header row is touched, so nothing is
                ' saved.
                If Note.Trim = "" Then
                    MessageBox.Show("Please enter rejected notes.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' The save and reload below match the authorise path, but the header gets the
                ' rejecting employee and the Rejected status, and no new reference is drawn.
                Dim drHead As DataRow = mDealerReturn.Tables("tblDealerReturn").Rows(0)
                drHead.Item("RejectedEmployeeID") = cSession.LogedInEmployeeID
                drHead.Item("DealerReturnStatusID") = DealerReturnStatus.Rejected
                drHead.Item("Notes") = sNote
                Dim iErrorNumber As Integer = 0
                Dim btByteArray() As Byte = Common.oWS.SaveDealerReturnByteWithTransaction(mCommon.CompressDataset(mDealerReturn), cSession.DealerCode)
                Dim dsLocal As DataSet = Nothing
                If btByteArray IsNot Nothing Then
                    dsLocal = mCommon.DecompressDataSet(btByteArray, iErrorNumber)
                End If
                If dsLocal IsNot Nothing Then
                    If dsLocal.Tables("tblDealerReturn").Rows.Count > 0 Then
                        DealerReturnRef = CType(dsLocal.Tables("tblDealerReturn").Rows(0).Item("DealerReturnID"), Integer)
                        OpenReturn(False)
                    End If
                Else
                    OpenReturn(False)
                End If
                Me.setControls(Level.ComformReturn)
                mCommon.MsgBox("Saved successfully.", MsgBoxStyle.Information, "calritro connect")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub tssbAction_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tssbAction.ButtonClick
        Try
            ' The split button's main face replays one of the two menu items, picked by the item
            ' name stored in its Tag. Any other Tag value does nothing.
            If (CType(sender, System.Windows.Forms.ToolStripSplitButton)).Name = "tssbAction" Then

                If CType(sender, System.Windows.Forms.ToolStripSplitButton).Tag IsNot Nothing Then
                    Dim obj As Object = CType(sender, System.Windows.Forms.ToolStripSplitButton).Tag
                    If obj = "tsmiAuthorized" Then
                        tsmiAuthorized.PerformClick()
                    ElseIf obj = "tsmiReject" Then
                        tsmiReject.PerformClick()

                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnTrackableRange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrackableRange.Click
        Try
            ' An iCustomerID of 0 means no dealer is chosen, and the range picker needs a
            ' DealerID.
            If Me.iCustomerID = 0 Then
                mCommon.MsgBox(Calritro.View.Common.mCommon.TranslateText("Please select a dealer to proceed.", ""), MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            Dim frm As New Calritro.View.Sale.frmDealerReturnRangeSelect
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent

            frm.DealerID = Me.iCustomerID
            frm.DealerReturn = mDealerReturn
            frm.ShowDialog()
            ' The grid is rebuilt only when the picker reports that it changed the detail rows it
            ' was given through DealerReturn.
            If frm.IsDetailsUpdated Then
                AddCol(mDealerReturn.Tables("tblDealerReturnDetail"))
                dvSearchData = mDealerReturn.Tables("tblDealerReturnDetail").DefaultView
                With dvSearchData
                    ' Users may edit cell values but may not add or delete rows directly in the
                    ' grid. Rows are removed only by btnDecreaseQty.
                    .AllowNew = False
                    .AllowDelete = False
                    .AllowEdit = True
                End With
                ' The binding is cleared before the view is assigned again so that the grid
                ' rebinds to the refreshed detail table.
                dgvAuthorize.DataSource = Nothing
                dgvAuthorize.DataSource = dvSearchData
                mCommon.GridStylingSetEditableColorDealerReturn(dgvAuthorize)
                SetSelectedQty()
            End If
            frm.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub lnklblDealer_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnklblDealer.LinkClicked
        Try
            ' A dealer must be chosen before its details form can open. The form opens modally and
            ' is disposed on both paths.
            If Not iCustomerID = 0 Then
                Dim blIsPrivileged As Boolean = True
                Dim frmDealer As New frmDealer(Me.iCustomerID, blIsPrivileged)
                If blIsPrivileged = True Then
                    frmDealer.DealerID = iCustomerID
                    frmDealer.CalritroOwner = Me
                    frmDealer.StartPosition = FormStartPosition.CenterParent
                    frmDealer.ShowDialog()
                End If
                frmDealer.Dispose()
            Else
                mCommon.MsgBox("Select a dealer, then proceed.", MsgBoxStyle.Exclamation, "calritro connect")
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNote.Click
        Try
            ' This opens the same note form as the reject path, picking its flag from
            ' miDealerReturnstatus in the same way.
            If Not iCustomerID = 0 Then
                Dim blIsNote As Boolean
                If Me.miDealerReturnstatus = 4 OrElse Me.miDealerReturnstatus = 3 Then
                    blIsNote = False
                Else
                    blIsNote = True
                End If
                Dim frm As New frmDealerReturnNote(blIsNote)
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.ShowDialog()
                frm.Dispose()
            Else
                mCommon.MsgBox("Select a dealer, then proceed.", MsgBoxStyle.Exclamation, "calritro connect")
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnIncreaseQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncreaseQty.Click
        ' A finalised return ignores quantity changes.
        If Me.DealerReturnFinalized = True Then Exit Sub
        Dim strTable As String = "tblDealerReturnDetail"
        Try
            If IsNothing(dgvAuthorize.DataSource) Then mCommon.MsgBox("Please select an item.", MsgBoxStyle.Information, "calritro connect") : Exit Sub
            If dgvAuthorize.Rows.Count < 1 Then mCommon.MsgBox("Please select an item.", MsgBoxStyle.Information, "calritro connect") : Exit Sub

            ' The row changed is the one the CurrencyManager treats as current in the grid's data
            ' source, not a row passed in by the event.
            Dim cm As CurrencyManager = CType(Me.BindingContext(dgvAuthorize.DataSource), CurrencyManager)
            Dim drv As DataRowView = CType(cm.Current, DataRowView)
            Dim SADId As Integer = CType(drv("SaleOrderdetailID"), Integer)
            Dim dr As DataRow = mDealerReturn.Tables(strTable).Select("SaleOrderdetailID = " & SADId)(0)
            ' A row with no TrackableDetail (DBNull also gives "") is stamped with the "non
            ' trackable item" marker, so it follows the invoiced-quantity branch below.
            If drv("TrackableDetail").ToString = "" Then drv("TrackableDetail") = "non trackable item"
            If Not IIf(IsDBNull(drv("TrackableDetail")), "", drv("TrackableDetail")) = "non trackable item" Then
                ' A trackable row is held at a quantity of 1. Quantity 0 becomes 1, and quantity 1
                ' shows the message and stays at 1.
                If CInt(IIf(IsDBNull(drv("Quantity")), 0, drv("Quantity"))) >= 1 Then
                    mCommon.MsgBox("Return quantity cannot exceed the invoiced quantity.", MsgBoxStyle.Information, "calritro connect")
                    drv("Quantity") = 1
                Else
                    drv("Quantity") = CInt(IIf(IsDBNull(drv("Quantity")), 0, drv("Quantity"))) + 1
                End If
            Else
                ' A non-trackable row can rise only to its InvoiceQuantity. With InvoiceQuantity
                ' 5, Quantity 3 becomes 4, while Quantity 5 shows the message and is left at 5.
                ' DBNull values count as 0.
                If CInt(IIf(IsDBNull(drv("InvoiceQuantity")), 0, drv("InvoiceQuantity"))) <= CInt(IIf(IsDBNull(drv("Quantity")), 0, drv("Quantity"))) Then
                    mCommon.MsgBox("Quantity cant exceed invoiced quantity, quantity will be set to invoiced quantity.   ", MsgBoxStyle.Information, "calritro connect")
                    drv("Quantity") = drv("Quantity")
                Else
                    drv("Quantity") = CInt(IIf(IsDBNull(drv("Quantity")), 0, drv("Quantity"))) + 1
                End If

            End If

            dgvAuthorize.Refresh()
            Me.SetSelectedQty()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Private Sub btnDecreaseQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDecreaseQty.Click
        If Me.DealerReturnFinalized = True Then Exit Sub
        Dim strTable As String = "tblDealerReturnDetail"
        Try
            If IsNothing(dgvAuthorize.DataSource) Then mCommon.MsgBox("Please select an item.", MsgBoxStyle.Information, "calritro connect") : Exit Sub
            If dgvAuthorize.Rows.Count < 1 Then mCommon.MsgBox("Please select an item.", MsgBoxStyle.Information, "calritro connect") : Exit Sub

            Dim cm As CurrencyManager = CType(Me.BindingContext(dgvAuthorize.DataSource), CurrencyManager)
            Dim drv As DataRowView = CType(cm.Current, DataRowView)
            Dim SADId As Integer = CType(drv("SaleOrderdetailID"), Integer)
            Dim dr As DataRow = mDealerReturn.Tables(strTable).Select("SaleOrderdetailID = " & SADId)(0)
            If drv("TrackableDetail").ToString = "" Then drv("TrackableDetail") = "non trackable item"
            If Not IIf(IsDBNull(drv("TrackableDetail")), "", drv("TrackableDetail")) = "non trackable item" Then
                ' A trackable row with a quantity of 1 or less can only be removed, and only after
                ' the user confirms. A trackable row above 1 is left unchanged.
                If CInt(IIf(IsDBNull(drv("Quantity")), 0, drv("Quantity"))) <= 1 Then
                    Dim status As Integer
                    status = CInt(mCommon.MsgBox("This  trackable item will be removed from the list.", MsgBoxStyle.YesNo, "calritro connect"))
                    If status = 6 Then
                        ' All rows in dsGridData.Tables(0) that share this TrackableDetail are
                        ' deleted together with the detail row, so the two tables stay in step.
                        Dim drows As DataRow() = Me.dsGridData.Tables(0).Select("TrackableDetail = " & "'" & drv("TrackableDetail") & "'")
                        For i As Integer = 0 To drows.Length - 1
                            Dim row As DataRow = drows(i)
                            row.Delete()
                        Next
                        ' DataRow.Delete marks the row as deleted, and a row added since the last
                        ' AcceptChanges is removed outright. Either way it leaves the DataView.
                        drv.Row.Delete()

                    End If
                End If
            Else
                If CInt(IIf(IsDBNull(drv("Quantity")), 0, drv("Quantity"))) <= 1 Then
                    Dim status As Integer
                    status = CInt(mCommon.MsgBox("This  product will be removed from the list.", MsgBoxStyle.YesNo, "calritro connect"))
                    If status = 6 Then
                        drv.Row.Delete()

                    End If
                Else
                    ' A non-trackable row above 1 drops by one, so 3 becomes 2. At 1 or less it is
                    ' offered for removal instead.
                    drv("Quantity") = CInt(IIf(IsDBNull(drv("Quantity")), 0, drv("Quantity"))) - 1

                End If

            End If

            dgvAuthorize.Refresh()
            SetSelectedQty()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Private Sub dgvAuthorize_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAuthorize.CellEnter

    End Sub

    ''' <summary>
    ''' Typed quantities are clamped after an edit. A trackable row is capped at 1, and a
    ''' non-trackable row at its InvoiceQuantity. Any result of 0 or less is then raised to 1. With
    ''' InvoiceQuantity 4, typing 7 gives 4 and typing 0 gives 1. Exceptions are caught without a
    ''' message.
    ''' </summary>
    Private Sub dgvAuthorize_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAuthorize.CellValueChanged
        Dim strTable As String = "tblDealerReturnDetail"
        Try
            Dim cm As CurrencyManager = CType(Me.BindingContext(dgvAuthorize.DataSource), CurrencyManager)
            Dim drv As DataRowView = CType(cm.Current, DataRowView)
            Dim SADId As Integer = CType(drv("SaleOrderdetailID"), Integer)
            If drv("TrackableDetail").ToString = "" Then drv("TrackableDetail") = "non trackable item"
            If Not IIf(IsDBNull(drv("TrackableDetail")), "non trackable item", drv("TrackableDetail")) = "non trackable item" Then
                If CInt(IIf(IsDBNull(drv("Quantity")), 0, drv("Quantity"))) > 1 Then
                    mCommon.MsgBox("Return quantity cannot exceed the invoiced quantity.", MsgBoxStyle.Information, "calritro connect")
                    drv("Quantity") = 1
                End If
            Else
                If CInt(IIf(IsDBNull(drv("InvoiceQuantity")), 0, drv("InvoiceQuantity"))) < CInt(IIf(IsDBNull(drv("Quantity")), 0, drv("Quantity"))) Then
                    mCommon.MsgBox("Return quantity cannot exceed the invoiced quantity.", MsgBoxStyle.Information, "calritro connect")
                    drv("Quantity") = drv("InvoiceQuantity")
                End If

            End If
            If CInt(IIf(IsDBNull(drv("Quantity")), 0, drv("Quantity"))) <= 0 Then
                drv("Quantity") = 1
            End If

            dgvAuthorize.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub chkGRAIssued_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGRAIssued.Click
        ' A click cannot change this box. It is reset to the value held in chkGRAIssuedstate.
        chkGRAIssued.Checked = CBool(Me.chkGRAIssuedstate)

    End Sub

    Private Sub chkReceived_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReceived.CheckedChanged
        ' Any change in a sub-status box recolours the boxes in Panel3.
        mCommon.SetSubStatusCheckBoxColour(Me.Panel3)
    End Sub

    Private Sub chkApproved_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkApproved.Click, chkRejected.Click, chkGRAIssued.Click, chkReceived.Click, chkCreditNoteRaised.Click
        ' Every status box keeps the CheckState it should show in its Tag. A click that moves it
        ' away from that value is undone, so the boxes display state and take no input.
        If Not CType(sender, CheckBox).CheckState = CType(sender, CheckBox).Tag Then CType(sender, CheckBox).CheckState = CType(CType(sender, CheckBox).Tag, CheckState)
    End Sub

    Private Sub chkReject_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkApproved.CheckedChanged, chkRejected.CheckedChanged
        mCommon.SetSubStatusCheckBoxColour(Me.Panel3)
    End Sub

    Private Sub chkReceived_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReceived.Click
        ' A click resets the box to the CheckState held in chkReceivedstate.
        chkReceived.CheckState = chkReceivedstate
    End Sub

    Private Sub chkCreditNoteRaised_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCreditNoteRaised.CheckedChanged
        mCommon.SetSubStatusCheckBoxColour(Me.Panel3)
    End Sub

    Private Sub chkCreditNoteRaised_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCreditNoteRaised.Click
        ' A click resets the box to the value held in chkCreditNoteRaisedstate.
        chkCreditNoteRaised.Checked = CBool(Me.chkCreditNoteRaisedstate)
    End Sub

    Private Sub pnlHeaderMain_Paint_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlHeaderMain.Paint

    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
    End Sub

    Private Sub dgvAuthorize_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvAuthorize.EditingControlShowing
        Try
            If TypeOf (e.Control) Is TextBox Then
                ' DataGridView reuses its editing TextBox across cells, so the digit filter is
                ' removed first. This stops it from staying on non-integer columns and from being
                ' attached more than once.
                RemoveHandler (CType(e.Control, TextBox).KeyPress), AddressOf textBox_KeyPress_Integer
                ' Unformatted cells accept up to 50 characters. Cells formatted "#0" accept up to
                ' 8 characters, digits only. Other formats keep the control's current MaxLength
                ' and get no filter.
                If e.CellStyle.Format.Length = 0 Then
                    CType(e.Control, TextBox).MaxLength = 50
                Else
                    If String.Compare(e.CellStyle.Format, "#0") = 0 Then
                        CType(e.Control, TextBox).MaxLength = 8
                        AddHandler (CType(e.Control, TextBox).KeyPress), AddressOf textBox_KeyPress_Integer
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub textBox_KeyPress_Integer(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Setting Handled to True drops the key, so only digits and backspace reach the cell.
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8) ' 8 is the back-space key. 
    End Sub

    Private Sub dgvAuthorize_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvAuthorize.Sorted
        ' Sorting reorders the rows, so the editable-cell colouring is applied again.
        mCommon.GridStylingSetEditableColorDealerReturn(dgvAuthorize)
    End Sub

    Private Sub chkGRAIssued_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGRAIssued.CheckedChanged
        mCommon.SetSubStatusCheckBoxColour(Me.Panel3)

    End Sub

    Private Sub txtScanItem_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtScanItem.TextChanged

    End Sub

    Private Sub btnSaveNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveNew.Click
        Try
            ' Controls move to the saved state and bIsSaved is set only when SaveReturn reports
            ' success.
            If SaveReturn(-99) Then
                Me.setControls(Level.SaveReturn)
                Me.bIsSaved = True
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
