' Handles the buttons and status workflow of a supplier return note form: moving units of a return
' line back to the pool, editing a line's price, saving on close, showing history, printing,
' exporting to a tab-separated file and advancing the note through its statuses. The handlers
' share the form's dataset mdsMain, the grid's view mdvProductList, the requested status miStatus
' and the saved status OrderStatusTypeID, and they call CalculateTotal after changing line values.
' setProcess turns miStatus into button visibility, and SetStatus confirms a requested status with
' the user and saves it. Nearly every handler catches its own exceptions and shows the message in
' a box rather than letting them escape. Option Compare Text makes the string comparisons here,
' such as the column-name checks in the export and the empty-text checks, case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmSupplierReturnNote
    Inherits callarel.frmBase

    ''' <summary>
    ''' Takes one unit off the selected return line. A trackable product is reset whole when only
    ''' one returned row exists for it, and otherwise the trackable item dialog is used to choose
    ''' the item. A plain product moves one unit back to the return pool.
    ''' </summary>
    Private Sub btnDecreaseQty_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDecreaseQty.Click
        Try
            If IsNothing(mdsMain) Then Exit Sub
            If mdsMain.Tables("tblSupplierReturnItem").Rows.Count <= 0 Then Exit Sub
            ' Nothing happens unless some item row still has a positive quantity, so an empty or
            ' fully cleared note is left alone.
            If mdsMain.Tables("tblSupplierReturnItem").Select("Quantity>0").Length <= 0 Then Exit Sub

            Dim cManager As CurrencyManager = CType(Me.BindingContext(dgvDetails.DataSource, dgvDetails.DataMember), CurrencyManager)
            ' The grid's current row index is used as a position in mdvProductList, so the view
            ' must list rows in the same order as the grid shows them.
            Dim dr As DataRowView = mdvProductList(dgvDetails.CurrentRow.Index)

            If Convert.ToBoolean(dr.Row("bTrackable")) = True Then
                ' The current product ID and name are kept in form fields rather than passed as
                ' arguments.
                miCurrentProductID = CType(dr.Row("ProductID"), Integer)
                msCurrentProductName = CType(dr.Row("ProductName"), String)
                ' Exactly one returned row means there is a single trackable unit, so it can be
                ' cleared here without asking which item to remove.
                If mdsMain.Tables("tblSupplierReturnItem").Select("bReturned=True AND ProductID=" & miCurrentProductID).Length = 1 Then

                    ' If no detail row has this product ID, indexing the empty result throws and
                    ' the Catch shows the error.
                    Dim drDetail As DataRow = mdsMain.Tables("tblSupplierReturnDetail").Select("ProductID=" & miCurrentProductID)(0)

                    drDetail("Quantity") = 0
                    drDetail("Value") = 0

                    ' A trackable line holds one unit, so clearing it puts that single unit back
                    ' in the pool and zeroes the line.
                    dr.Row("QtyInReturnPool") = 1
                    dr.Row("Total") = 0
                    dr.Row("bReturned") = False
                    dr.Row("Quantity") = 0

                Else
                    ' Mode 2 is set before the dialog opens, and the dialog is modal, so this
                    ' handler waits for it to close before recalculating.
                    miTrackableMode = 2
                    Dim frm As New frmSupplierReturnTrackableItem
                    frm.SalestarOwner = Me
                    frm.StartPosition = FormStartPosition.CenterScreen
                    frm.ShowDialog()
                    frm.Dispose()
                End If
            Else
                ' A quantity of zero or less cannot be lowered further, so the user is told and no
                ' values change.
                If dr.Row("Quantity") <= 0 Then
                    MessageBox.Show("Cannot decrease quantity", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' For example, Quantity 1 and QtyInReturnPool 4 become Quantity 0 and
                    ' QtyInReturnPool 5, and bReturned is cleared because the line no longer
                    ' returns anything.
                    dr.Row("QtyInReturnPool") = dr.Row("QtyInReturnPool") + 1
                    If dr.Row("Quantity") - 1 <= 0 Then
                        dr.Row("bReturned") = False
                    End If
                    dr.Row("Quantity") = dr.Row("Quantity") - 1
                End If
            End If
            ' Runs after either branch, including after the trackable dialog or the refusal
            ' message, so totals always match the rows.
            CalculateTotal()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form, offering to save first when bIsSaved is False; Cancel keeps the form open
    ''' with nothing changed.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Try
            If bIsSaved = False Then
                Select Case MessageBox.Show("Do you want to save changes?", "salestar connect", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case System.Windows.Forms.DialogResult.Yes
                        ' A note that has never had a status (ID 0) is saved as Created, and any
                        ' existing status is kept.
                        OrderStatusTypeID = IIf(OrderStatusTypeID = 0, ReturningStaus.Created, OrderStatusTypeID)
                        ' The form stays open when Save returns False, so unsaved changes are not
                        ' lost.
                        If Save(True) Then
                            Me.Close()
                        End If
                    Case System.Windows.Forms.DialogResult.No
                        Me.Close()
                    Case System.Windows.Forms.DialogResult.Cancel
                        'Do nothing
                End Select
            Else
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnHistory_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHistory.Click
        Try
            ' Opens a modal history window for this return, keyed by its ID and shown with its
            ' reference text.
            Dim frm As New frmHistory(CommonMessage.SupplierReturnNote, miSupplierReturnID, lblSRNReference.Text, "")
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrint.Click
        Try
            ' A report is produced only when the return has an ID above zero.
            If miSupplierReturnID > 0 Then
                LoadReport(False)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the price edit dialog for the selected line after the same guards as the quantity
    ''' handler, plus checks that the product view exists and has rows.
    ''' </summary>
    Private Sub btnEditPrice_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEditPrice.Click
        Try
            If IsNothing(mdsMain) Then Exit Sub
            If mdsMain.Tables("tblSupplierReturnItem").Rows.Count <= 0 Then Exit Sub
            If mdsMain.Tables("tblSupplierReturnItem").Select("Quantity>0").Length <= 0 Then Exit Sub
            If IsNothing(mdvProductList) Then Exit Sub
            If mdvProductList.Table.Rows.Count <= 0 Then Exit Sub

            Dim cManager As CurrencyManager = CType(Me.BindingContext(dgvDetails.DataSource, dgvDetails.DataMember), CurrencyManager)
            Dim dr As DataRowView = mdvProductList(dgvDetails.CurrentRow.Index)
            ' The mode is set before the rights check, so it changes even when the user is
            ' refused.
            miTrackableMode = 1
            ' The rights dialog result decides everything below; without the right, the handler
            ' ends without opening the dialog or recalculating.
            Dim bRights As Boolean = frmUserRightsValidate.VerifyUserRight(1010, UserRights.Use, cSession.LogedInEmployeeID, True)
            If bRights = True Then
                Dim frm As New frmSupplierReturnEditPrice
                frm.SalestarOwner = Me
                frm.iProductID = CType(dr.Row("ProductID"), Integer)
                If Convert.ToBoolean(dr.Row("bTrackable")) = True Then
                    frm.iTrackableItemID = CType(dr.Row("TrackableItemID"), Integer)
                Else
                    ' Non-trackable lines pass -1 as the trackable item ID.
                    frm.iTrackableItemID = -1
                End If
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.ShowDialog()
                frm.Dispose()
                ' The grid is redrawn and totals recomputed after the dialog closes, so any change
                ' it made to the line is shown.
                dgvDetails.Refresh()
                CalculateTotal()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the four status check boxes from being changed by a click: each click puts the box
    ''' back to the state held in its Tag.
    ''' </summary>
    Private Sub chkStatus_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        chkDespatch.Click, _
        chkSupplierApproval.Click, _
        chkSendToSupplier.Click, _
        chkReceivedCreditNote.Click

        ' Tag is an Object, so this relies on late-bound comparison and conversion of whatever
        ' state was stored there.
        If Not CType(sender, CheckBox).CheckState = CType(sender, CheckBox).Tag Then
            CType(sender, CheckBox).CheckState = CType(sender, CheckBox).Tag
        End If
    End Sub

    ''' <summary>
    ''' Exports the return, fetched from the web service, to a tab-separated text file with an .xls
    ''' name, with two title lines, a blank line, a header row and one line per data row.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExport.Click
        Try
            Dim dsSR As New DataSet
            ' The service result is merged into a new local DataSet so the rows can be read from
            ' its tblSupplierReturn table.
            dsSR.Merge(oWS.SupplierReturnExportToExcel(miSupplierReturnID, cSession.DealerCode))

            ' Slashes are removed from the reference, so "SRN/001" gives the suggested name
            ' "[SRN001].xls".
            Dim filename As String = "[" & lblSRNReference.Text.Replace("/", String.Empty) & "].xls"
            'Create a saveFIleDialog so the user can choose where to save the file.
            Dim fd As New SaveFileDialog
            fd.Title = "Save File As..."
            fd.FileName = filename
            fd.Filter = "XLS (*.xls)|*.xls"
            fd.AddExtension = True
            fd.FilterIndex = 0
            ' Cancelling the dialog ends the export before any file is opened.
            If fd.ShowDialog() <> DialogResult.OK Then Exit Sub

            Dim strFilepath As String = fd.FileName

            Dim strValue As String = ""
            Dim sTextLine As New System.Text.StringBuilder
            Dim colSeparator As String = ControlChars.Tab
            ' Creating the writer sits outside the inner Try, so a failure to open the file is
            ' reported by the outer handler.
            Dim sw As New System.IO.StreamWriter(strFilepath)
            Try
                sw.WriteLine("Supplier Return Note:- " & ControlChars.Tab & lblSRNReference.Text)
                sw.WriteLine("Supplier:- " & ControlChars.Tab & SupplierName)
                sw.WriteLine()
                'Write the Header Row to the Excel file
                Dim bIsCostShow As Boolean = mCommon.IsCostShow()

                ' strValue is empty for the whole header, so every label is written with a
                ' trailing tab instead of a leading one.
                sTextLine.Append(strValue).Append("Quantity" & colSeparator)
                sTextLine.Append(strValue).Append("Product Code" & colSeparator)
                sTextLine.Append(strValue).Append("Product Name" & colSeparator)
                sTextLine.Append(strValue).Append("Supplier Product Code" & colSeparator)
                sTextLine.Append(strValue).Append("Trackable Details" & colSeparator)
                If bIsCostShow Then
                    sTextLine.Append(strValue).Append("Cost" & colSeparator)
                End If
                sTextLine.Append(strValue).Append("Stock Age" & colSeparator)
                sTextLine.Append(strValue).Append("RA Number" & colSeparator)
                sTextLine.Append(strValue).Append("Return Reason" & colSeparator)
                sTextLine.Append(strValue).Append("Exchanged Product" & colSeparator)
                sTextLine.Append(strValue).Append("Exchanged Trackable Details" & colSeparator)
                If bIsCostShow Then
                    sTextLine.Append(strValue).Append("Cost of Exchanged Item" & colSeparator)
                End If
                sTextLine.Append(strValue).Append("Supplier of Exchanged Item" & colSeparator)
                strValue = colSeparator

                sw.WriteLine(sTextLine.ToString)

                'Write all the rows to the excel file
                For Each row As DataRow In dsSR.Tables("tblSupplierReturn").Rows
                    ' Each row starts with an empty separator so its first cell has no leading
                    ' tab, and each later cell is preceded by one.
                    strValue = ""
                    sTextLine = New System.Text.StringBuilder
                    For Each col As DataColumn In dsSR.Tables("tblSupplierReturn").Columns
                        ' A cost adds a cell only when costs are shown. This matches the
                        ' header, which leaves out the two cost columns when costs are hidden.
                        If col.ColumnName = "ActualCost" OrElse col.ColumnName = "ExchangeActualCost" Then
                            ' A null cost still writes an empty cell when costs are shown, so
                            ' later cells stay under their headings.
                            If IsDBNull(row.Item(col.ColumnName)) AndAlso bIsCostShow Then
                                sTextLine.Append(strValue).Append("")
                                strValue = colSeparator
                            Else
                                If bIsCostShow Then
                                    ' Nulls count as 0 and values are rounded half away from zero
                                    ' to two places, so 12.345 becomes "12.35" and 0.005 becomes
                                    ' "0.01".
                                    Dim sValue As String = Format(Decimal.Round(CDec(IIf(IsDBNull(row.Item(col.ColumnName)), 0, row.Item(col.ColumnName))), 2, MidpointRounding.AwayFromZero), "#0.00")
                                    ' The cost is written as a formula that joins the character
                                    ' whose code is Asc of the currency symbol's first character
                                    ' to the number, so the spreadsheet shows the symbol before
                                    ' the amount.
                                    sTextLine.Append(strValue).Append("=Char(" & Asc(cSession.CurrencySymbol) & ") & " & sValue)
                                    strValue = colSeparator
                                End If
                            End If
                        Else
                            ' Other columns are written in the order the service returned them,
                            ' and a DBNull value appends as an empty string.
                            sTextLine.Append(strValue).Append(row.Item(col.ColumnName))
                            strValue = colSeparator
                        End If
                    Next
                    sw.WriteLine(sTextLine.ToString)
                Next
                MessageBox.Show("Successfully exported.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' The writer is closed whether the rows were written or an error stopped the loop,
                ' so the file is not left open.
                If sw IsNot Nothing Then
                    sw.Close()
                End If
            End Try
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides the status action buttons to match miStatus. Accepted and partial credit
    ''' states are first mapped to a despatch state from the check box, and any status with no
    ''' branch opens the despatch form.
    ''' </summary>
    Private Sub setProcess()
        Try
            If miStatus = ReturningStaus.Created Then
                btnSendForAuthorised.Visible = False
                btnStatusResponded.Visible = False
                btnStatusFinalise.Visible = False
                btnDispatch.Visible = False
                btnStatusCancel.Visible = False
            ElseIf miStatus = ReturningStaus.SendToSupplier Then
                btnSendForAuthorised.Visible = False
                btnStatusResponded.Visible = True
                btnStatusFinalise.Visible = False
                btnDispatch.Visible = False
                btnStatusCancel.Visible = True
            ElseIf miStatus = ReturningStaus.ReceivedResponse Then
                btnSendForAuthorised.Visible = False
                btnStatusResponded.Visible = False
                btnStatusFinalise.Visible = False
                btnDispatch.Visible = True
                btnStatusCancel.Visible = True
            ElseIf miStatus = ReturningStaus.AwaitingAuthorisation Then
                btnSendForAuthorised.Visible = True
                btnStatusResponded.Visible = False
                btnStatusFinalise.Visible = False
                btnDispatch.Visible = False
                btnStatusCancel.Visible = True
            ElseIf miStatus = ReturningStaus.Cancelled Then
                btnSendForAuthorised.Visible = False
                btnStatusResponded.Visible = False
                btnStatusFinalise.Visible = False
                btnDispatch.Visible = False
                btnStatusCancel.Visible = False
                ' Cancelled hides every action button, so the note has no further transition from
                ' this form.
                btnStatusCancel.Visible = False
            ElseIf miStatus = ReturningStaus.FullySent Then
                btnSendForAuthorised.Visible = False
                btnStatusResponded.Visible = False
                btnStatusFinalise.Visible = False
                btnDispatch.Visible = True
                btnStatusCancel.Visible = False
            ElseIf miStatus = ReturningStaus.FullyReceived Then
                btnSendForAuthorised.Visible = False
                btnStatusResponded.Visible = False
                btnStatusFinalise.Visible = False
                btnDispatch.Visible = False
                btnStatusCancel.Visible = False
            ElseIf miStatus = ReturningStaus.Authorised Then

            ElseIf miStatus = ReturningStaus.Rejected Then

            ElseIf miStatus = ReturningStaus.Accepted Or miStatus = ReturningStaus.SupplierPartialCredit Then
                ' The tri-state despatch box picks the state: Checked maps to FullyReceived and
                ' Indeterminate to FullySent, and the recursive call then applies that state's
                ' buttons; Unchecked leaves the buttons as they were.
                Select Case chkDespatch.CheckState
                    Case CheckState.Checked
                        miStatus = ReturningStaus.FullyReceived
                        setProcess()
                    Case CheckState.Indeterminate
                        miStatus = ReturningStaus.FullySent
                        setProcess()
                    Case CheckState.Unchecked
                        'Do nothing
                End Select
            Else
                ' Any status not matched above leads to despatch, which needs the despatch right;
                ' without it the user is warned and the form stays open.
                If frmUserRightsValidate.VerifyUserRight(Rights.Despatch, UserRights.Use, cSession.LogedInEmployeeID, False) = False Then
                    MessageBox.Show("User doesn’t have rights to despatch.", "salestar connect", _
                           MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                Dim frmDespatch As New frmSupplierDespatch(-1, miSupplierReturnID)
                frmDespatch.StartPosition = FormStartPosition.CenterScreen
                frmDespatch.SalestarOwner = Me.SalestarOwner
                ' The despatch form opens without blocking and takes this form's owner, so it
                ' stays open after this form closes.
                frmDespatch.Show()
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Confirms and saves the status transition requested in miStatus. On refusal or a failed save,
    ''' OrderStatusTypeID goes back to the old value and miStatus is set to match, so the request is
    ''' dropped.
    ''' </summary>
    Private Sub SetStatus()
        Try
            ' The saved status is kept so every failure path can restore it.
            Dim iOldStatus As Integer = OrderStatusTypeID
            If miStatus = ReturningStaus.Created Then

            ElseIf miStatus = ReturningStaus.SendToSupplier Then
                If mCommon.MsgBox("Send supplier return note to supplier?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "salestar connect") = Windows.Forms.DialogResult.Yes Then
                    OrderStatusTypeID = 8
                    ' Save(False) returning False restores the old status and skips the report.
                    If Not Save(False) Then
                        OrderStatusTypeID = iOldStatus
                        miStatus = OrderStatusTypeID
                        Exit Sub
                    End If
                    ' The report is loaded only after the new status has been saved.
                    LoadReport(True)
                Else
                    miStatus = OrderStatusTypeID
                    Exit Sub
                End If
            ElseIf miStatus = ReturningStaus.ReceivedResponse Then
                If mCommon.MsgBox("Received response for this return order from supplier?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "salestar connect") = Windows.Forms.DialogResult.Yes Then
                    Dim strMessage As String = ""
                    Dim iEmptyField As Integer = 0
                    ' Missing authorisation details do not block the response; the user is told
                    ' which fields are empty and can still go on.
                    If txtAuthorizedBy.Text.Trim = "" Or txtSupAuthorisationCode.Text.Trim = "" Then
                        If txtSupAuthorisationCode.Text.Trim = "" Then
                            strMessage = "'Supplier authorisation code'"
                            iEmptyField += 1
                        End If
                        If txtAuthorizedBy.Text.Trim = "" Then
                            strMessage = IIf(strMessage.Trim = "", "'Authorised by'", strMessage & " and 'Authorised by'")
                            iEmptyField += 1
                        End If
                        ' With both fields empty the text is "'Supplier authorisation code' and
                        ' 'Authorised by' fields are empty." and with one empty it ends "field is
                        ' empty.".
                        strMessage += IIf(iEmptyField > 1, " fields are empty.", " field is empty.")
                        strMessage += vbNewLine & "Do you want to continue?"
                        If mCommon.MsgBox(strMessage, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "salestar connect") = Windows.Forms.DialogResult.Yes Then
                            OrderStatusTypeID = 9
                            If Not Save(False) Then
                                OrderStatusTypeID = iOldStatus
                                miStatus = OrderStatusTypeID
                                Exit Sub
                            End If
                        Else
                            ' When the user stops, focus goes to the first empty field, checking
                            ' the authorisation code before Authorised by.
                            If txtSupAuthorisationCode.Text.Trim = "" Then
                                txtSupAuthorisationCode.Select()
                            Else
                                txtAuthorizedBy.Select()
                            End If
                            miStatus = OrderStatusTypeID
                            Exit Sub
                        End If
                    Else
                        OrderStatusTypeID = 9
                        If Not Save(False) Then
                            OrderStatusTypeID = iOldStatus
                            miStatus = OrderStatusTypeID
                            Exit Sub
                        End If
                    End If
                Else
                    miStatus = OrderStatusTypeID
                    Exit Sub
                End If
            ElseIf miStatus = ReturningStaus.AwaitingAuthorisation Then
                ' No is the default button, because completing locks the note against later
                ' changes.
                If MessageBox.Show("Once completed you cannot make changes to this supplier return note. " & vbNewLine & "Do you wish to proceed?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                    ' Products are validated before the status changes, so a failed check leaves
                    ' the saved status untouched.
                    If ValidateSelectedProducts() = True Then
                        OrderStatusTypeID = 3
                        If Not Save(True) Then
                            OrderStatusTypeID = iOldStatus
                            miStatus = OrderStatusTypeID
                            Exit Sub
                        End If
                    Else
                        miStatus = OrderStatusTypeID
                        Exit Sub
                    End If
                Else
                    miStatus = OrderStatusTypeID
                    Exit Sub
                End If
            ElseIf miStatus = ReturningStaus.Cancelled Then
                If mCommon.MsgBox("Cancel supplier return note?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "salestar connect") = Windows.Forms.DialogResult.Yes Then
                    OrderStatusTypeID = 6
                    ' Each item row's previous status is recorded, keyed by the row itself, so a
                    ' failed save can put the rows back.
                    Dim oldItemStatus As New System.Collections.Generic.Dictionary(Of DataRow, Object)
                    If mdsMain.Tables("tblSupplierReturnItem").Rows.Count > 0 Then
                        Dim dr As DataRow
                        For Each dr In mdsMain.Tables("tblSupplierReturnItem").Rows
                            oldItemStatus.Add(dr, dr.Item("SupplierReturnStatusID"))
                            ' Every item row takes the note's cancelled status ID before saving,
                            ' so the note and its lines are saved together.
                            dr.Item("SupplierReturnStatusID") = OrderStatusTypeID
                        Next dr
                    End If
                    If Not Save(False) Then
                        OrderStatusTypeID = iOldStatus
                        ' Rows dropped by a reload in the failed save are left as reloaded.
                        For Each kvOld As System.Collections.Generic.KeyValuePair(Of DataRow, Object) In oldItemStatus
                            If kvOld.Key.RowState <> DataRowState.Detached Then kvOld.Key.Item("SupplierReturnStatusID") = kvOld.Value
                        Next
                        miStatus = OrderStatusTypeID
                        Exit Sub
                    End If
                Else
                    miStatus = OrderStatusTypeID
                    Exit Sub
                End If
            ElseIf miStatus = ReturningStaus.FullySent Then

            ElseIf miStatus = ReturningStaus.FullyReceived Then

            Else

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Switches between the two header panels: whichever one is visible is hidden and the other
    ''' shown, and if neither is visible nothing changes.
    ''' </summary>
    Private Sub NavNext()
        If pnlHeaderMain.Visible Then
            pnlHeaderMain.Visible = False
            pnlHeaderDetail.Visible = True
        ElseIf pnlHeaderDetail.Visible Then
            pnlHeaderMain.Visible = True
            pnlHeaderDetail.Visible = False
        End If
        NavTitleChange()
    End Sub

    ''' <summary>
    ''' Performs the same switch as NavNext; with only two panels, going back and going forward lead
    ''' to the same panel.
    ''' </summary>
    Private Sub NavPrevious()
        If pnlHeaderMain.Visible Then
            pnlHeaderMain.Visible = False
            pnlHeaderDetail.Visible = True
        ElseIf pnlHeaderDetail.Visible Then
            pnlHeaderMain.Visible = True
            pnlHeaderDetail.Visible = False
        End If
        NavTitleChange()
    End Sub

    ''' <summary>
    ''' Labels both navigation buttons with the title of the panel that is hidden, the one a click
    ''' would show; if neither panel is visible, the labels are left as they were.
    ''' </summary>
    Private Sub NavTitleChange()
        If pnlHeaderMain.Visible Then
            btnNavPrevious.Text = "<< " & strHeaderDetailTitle
            btnNavNext.Text = strHeaderDetailTitle & " >>"
        ElseIf pnlHeaderDetail.Visible Then
            btnNavPrevious.Text = "<< " & strHeaderMainTitle
            btnNavNext.Text = strHeaderMainTitle & " >>"
        End If
    End Sub

    ''' <summary>
    ''' Copies the barcode, tracking, trackable format and product tables from the session cache
    ''' into mdsLookups. The merges run in order inside one Try, so an error on one table skips the
    ''' tables after it and shows the message.
    ''' </summary>
    Private Sub LoadTablesFromCache()
        Try
            mdsLookups.Merge(cSession.dsCache.Tables("tblProductBarcode"))
            mdsLookups.Merge(cSession.dsCache.Tables("tblProductClassTracking"))
            mdsLookups.Merge(cSession.dsCache.Tables("tblTrackableFormat"))
            mdsLookups.Merge(cSession.dsCache.Tables("tblProduct"))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
