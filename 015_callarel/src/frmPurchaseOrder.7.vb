' Handles the purchase order form's own events and helpers: printing, the history dialog, the
' details grid, keystroke filters for grid edit boxes, the locked status ticks, the delivery cost,
' the save prompt, stepping between the three header panels, clearing and enabling controls, and
' loading the order data set. Totals are recalculated by CalculatePOTotalByVATRule when mbVATRule
' is set and by CalculatePOTotal otherwise. The order data lives in dsMain, which
' LoadPurchaseOrder fills and Warn_To_Save reads after saving. The status ticks rely on
' ClearControlValues storing their state in Tag, which chkStatus_Click then enforces.
Option Compare Text
Imports Calritro.View.Common

Partial Public Class frmPurchaseOrder
    Inherits ReportPageBase


#Region " Routine/function Specific Events "

#Region "Button and control click events"
    Private Sub lblTotalAmount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTotalAmount.TextChanged

    End Sub

    ''' <summary>
    ''' Prints through PrintPO(False, False); any exception is shown in a critical message box
    ''' instead of propagating out of the click.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            PrintPO(False, False)
        Catch ecp As Exception
            mCommon.MsgBox(ecp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the history dialog modally for this order with the type argument 5, the order ID,
    ''' reference and supplier name. Dispose is called explicitly because a form shown with
    ''' ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub btnHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHistory.Click
        Try
            Dim frmHis As New frmHistory(5, iPurchaseOrderID, lblReference.Text, cmbSupplier.Text)
            frmHis.CalritroOwner = Me
            frmHis.StartPosition = FormStartPosition.CenterScreen
            frmHis.ShowDialog()
            frmHis.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "Details grid events"

    ''' <summary>
    ''' Row and column colouring is redone after every sort, because sorting changes the order of
    ''' the grid's rows.
    ''' </summary>
    Private Sub dgvDetails_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.Sorted
        Try
            'APPLY COLOR FOR ROWS AND COLUMS
            GridColor()
            colorGridRows()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Acts only once the grid is bound. The name check limits the commit logic to the two checkbox
    ''' columns, while GridColor at the end runs after a content click in any column.
    ''' </summary>
    Private Sub dgvDetails_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellContentClick
        Try
            If dgvDetails.DataSource Is Nothing = False Then
                Select Case dgvDetails.Columns(e.ColumnIndex).Name
                    Case "IsSelected", "bActionSelect"
                        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                            If e.RowIndex < dgvDetails.Rows.Count AndAlso IsNothing(dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex)) = False Then
                                ' A checkbox cell's Value does not change until its edit is
                                ' committed; copying EditedFormattedValue makes the new tick state
                                ' visible in the bound data at once.
                                dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue
                            Else
                                If mbVATRule Then
                                    CalculatePOTotalByVATRule()
                                Else
                                    CalculatePOTotal()
                                End If
                            End If
                        End If
                End Select
            End If
            'APPLY COLOR FOR ROWS AND COLUMS
            GridColor()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Status checkboxes show state and must not be toggled by the user. Their Tag holds the state
    ''' set by code (ClearControlValues stores it), so a click that changed CheckState is undone by
    ''' restoring the Tag value through late-bound comparison.
    ''' </summary>
    Private Sub chkStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkStatusSentToSupplier.Click, chkStatusSupplierResponded.Click, chkStatusSupplierConfirmed.Click, chkStatusReceived.Click, chkStatusSettled.Click, chkStatusApproved.Click
        If Not (CType(sender, CheckBox).CheckState = CType(sender, CheckBox).Tag) Then
            CType(sender, CheckBox).CheckState = CType(sender, CheckBox).Tag
        End If
    End Sub

    Private Sub txtDeliveryCost_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDeliveryCost.LostFocus
        Try
            ' A negative cost is made positive instead of rejected, e.g. "-12.50" becomes "12.50".
            ' Non-numeric text is left unchanged, and the totals are recalculated in every case.
            If IsNumeric(txtDeliveryCost.Text) AndAlso CDec(txtDeliveryCost.Text) < 0 Then
                txtDeliveryCost.Text = Math.Abs(CDec(txtDeliveryCost.Text))
            End If
            If mbVATRule Then
                CalculatePOTotalByVATRule()
            Else
                CalculatePOTotal()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


    ''' <summary>
    ''' The grid can reuse the same editing TextBox for different cells, so both key filters are
    ''' detached first; otherwise handlers would pile up and a text cell could inherit a numeric
    ''' filter. The cell's format string picks the limit: 50 characters for unformatted cells, 8
    ''' with the currency filter for the currency-symbol "#0.00" format, 8 with the integer filter
    ''' for "#0".
    ''' </summary>
    Private Sub dgvDetails_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvDetails.EditingControlShowing
        Try
            If TypeOf (e.Control) Is TextBox Then
                RemoveHandler CType(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress_Currency
                RemoveHandler CType(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress_Integer
                If e.CellStyle.Format.Length = 0 Then
                    CType(e.Control, TextBox).MaxLength = 50
                ElseIf String.Compare(e.CellStyle.Format, cSession.CurrencySymbol & "#0.00") = 0 Then
                    CType(e.Control, TextBox).MaxLength = 8
                    AddHandler CType(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress_Currency
                ElseIf String.Compare(e.CellStyle.Format, "#0") = 0 Then
                    CType(e.Control, TextBox).MaxLength = 8
                    AddHandler CType(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress_Integer
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Accepts digits, backspace (character code 8) and a decimal point only while the text has
    ''' none yet. For "12", Split gives one part, so "." is allowed; for "12.5" it gives two parts
    ''' and a second "." is rejected. Setting Handled to True drops the key.
    ''' </summary>
    Private Sub textBox_KeyPress_Currency(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        'Currency format must be 8 Numeric + 2 decimal.
        e.Handled = Not (Char.IsDigit(e.KeyChar) = True Or (e.KeyChar = "."c And CType(sender, TextBox).Text.Split(".".ToCharArray()).Length < 2) Or Asc(e.KeyChar) = 8)
    End Sub

    Private Sub textBox_KeyPress_Integer(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' Only digits and backspace get through; every other key, including "." and "-", is
        ' swallowed.
        e.Handled = Not (Char.IsDigit(e.KeyChar) = True Or Asc(e.KeyChar) = 8)

    End Sub
#End Region

    ''' <summary>
    ''' Returns True only when the user answers Yes and Save(True) returns False. Every other path
    ''' returns False: an integrated supplier whose response ID is 1, no pending changes or a
    ''' completed order, answering No, a failed pre-save check, and also a successful save, which
    ''' reaches End Function with no Return and so yields the Boolean default.
    ''' </summary>
    Private Function Warn_To_Save() As Boolean
        If cmbSupplier.SelectedItem Is Nothing = False AndAlso CBool(CType(cmbSupplier.SelectedItem, DataRowView).Row("IsPOIntegratedSupplier")) = True Then

            If iSupResponseID = 1 Then
                Return False
            End If
        End If
        If blCurrentCompletionStatus = False AndAlso HasChanged() = True Then
            Select Case mCommon.MsgBox(GetResourceString("SaveChanges_msg") & vbCrLf & GetResourceString("IncompleteOrderWarning_msg"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect")
                Case MsgBoxResult.Yes
                    meActionStatus = enumActionStatus.ActionIncomplete
                    ' Integrated suppliers need at least one detail row and, when the delivery
                    ' method combo is shown, a chosen method with a non-zero value; failing either
                    ' shows a message and skips saving.
                    If cmbSupplier.SelectedItem Is Nothing = False AndAlso CBool(CType(cmbSupplier.SelectedItem, DataRowView).Row("IsPOIntegratedSupplier")) = True Then

                        If dgvDetails.Rows.Count = 0 Then
                            mCommon.MsgBox("No products are entered to proceed. Cannot save.", MsgBoxStyle.Information, "calritro connect")
                            Return False
                        End If

                        If cmbDeliveryMethod.Visible Then
                            If cmbDeliveryMethod.SelectedIndex = -1 OrElse cmbDeliveryMethod.SelectedItem Is Nothing OrElse cmbDeliveryMethod.SelectedValue = 0 Then
                                mCommon.MsgBox("Delivery method is not set. cannot save.", MsgBoxStyle.Information, "calritro connect")
                                Return False
                            End If
                        End If

                    End If
                    If Save(True) Then


                        ' For a new order, the ID assigned on saving is read from the first
                        ' PurchaseOrder row of dsMain.
                        If iPurchaseOrderID < 1 Then
                            iPurchaseOrderID = CInt(dsMain.Tables("PurchaseOrder").Rows(0)("PurchaseOrderID"))
                        End If

                        If eMode = enumMode.Add Then

                            PopulateLookups(False)


                        End If
                        ' The saved status decides the mode: Error, Cancelled, Finalised, Closed,
                        ' Fully Received and Partially Received switch the form to View, and any
                        ' other status to Edit. A status ID equal to lstPOStatusType("Closed"),
                        ' for instance, gives View.
                        Dim osSelectedItem As Object = dsMain.Tables("PurchaseOrder").Rows(0)("OrderStatusTypeID")

                        If osSelectedItem = lstPOStatusType("Error") _
                            OrElse osSelectedItem = lstPOStatusType("Cancelled") _
                            OrElse osSelectedItem = lstPOStatusType("Finalised") _
                            OrElse osSelectedItem = lstPOStatusType("Closed") _
                            OrElse osSelectedItem = lstPOStatusType("Fully Received") _
                            OrElse osSelectedItem = lstPOStatusType("Partially Received") Then
                            eMode = enumMode.View
                        Else
                            eMode = enumMode.Edit
                        End If
                    Else
                        Return True
                    End If
                Case MsgBoxResult.No
                    Return False
            End Select
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Cycles the header forward: Main to Detail, Detail to Notes, Notes to Main. The Detail panel
    ''' is 264 high with the sale reference row shown when the order was created for a sale order,
    ''' otherwise 215 with that row hidden. Both address boxes are disabled after every step
    ''' whatever the mode.
    ''' </summary>
    Private Sub NavNext()
        If pnlHeaderMain.Visible = True Then
            pnlHeaderMain.Visible = False
            pnlHeaderDetail.Visible = True
            pnlHeaderNotes.Visible = False

            If Not bCreatedForSaleOrder Then
                pnlHeaderDetail.Height = 215
                lblSaleReference.Visible = False
                txtSaleReference.Visible = False
            Else
                pnlHeaderDetail.Height = 264
                lblSaleReference.Visible = True
                txtSaleReference.Visible = True
            End If

        ElseIf pnlHeaderDetail.Visible = True Then
            pnlHeaderMain.Visible = False
            pnlHeaderDetail.Visible = False
            pnlHeaderNotes.Visible = True
            pnlHeaderNotes.Height = 80
        Else
            pnlHeaderMain.Visible = True
            pnlHeaderDetail.Visible = False
            pnlHeaderNotes.Visible = False
        End If
        txtAddressDelivery.Enabled = False
        txtAddressInvoice.Enabled = False
        NavTitleChange()
    End Sub

    ''' <summary>
    ''' Cycles the header backward: Main to Notes, Detail to Main, Notes to Detail. Unlike NavNext,
    ''' it leaves the address boxes and Detail height as they are.
    ''' </summary>
    Private Sub NavPrevious()
        If pnlHeaderMain.Visible = True Then
            pnlHeaderMain.Visible = False
            pnlHeaderDetail.Visible = False
            pnlHeaderNotes.Visible = True
            pnlHeaderNotes.Height = 80
        ElseIf pnlHeaderDetail.Visible = True Then
            pnlHeaderMain.Visible = True
            pnlHeaderDetail.Visible = False
            pnlHeaderNotes.Visible = False
        Else
            pnlHeaderMain.Visible = False
            pnlHeaderDetail.Visible = True
            pnlHeaderNotes.Visible = False
        End If
        NavTitleChange()
    End Sub

    ''' <summary>
    ''' Labels each arrow button with the panel that button leads to, matching the cycle order of
    ''' NavNext and NavPrevious, so it must be called after any panel visibility change.
    ''' </summary>
    Private Sub NavTitleChange()
        If pnlHeaderMain.Visible = True Then
            btnNavPrevious.Text = "<< " & strHeaderNotesTitle
            btnNavNext.Text = strHeaderDetailTitle & " >>"
        ElseIf pnlHeaderDetail.Visible = True Then
            btnNavPrevious.Text = "<< " & strHeaderMainTitle
            btnNavNext.Text = strHeaderNotesTitle & " >>"
        Else
            btnNavPrevious.Text = "<< " & strHeaderDetailTitle
            btnNavNext.Text = strHeaderMainTitle & " >>"
        End If
    End Sub
    Private Sub ClearControls()
        Try
            ClearControlValues(pnlHeaderMain)
            ClearControlValues(pnlHeaderDetail)
            ClearControlValues(pnlHeaderNotes)
            ClearControlValues(pnlFooterMain)
            ClearControlValues(pnlStatusDisplay)
        Catch ecp As Exception
            mCommon.MsgBox(ecp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Matching uses the exact runtime type, so controls of derived types are skipped unless
    ''' listed, as CurrencyTextBox is. Panels, group boxes and tab pages are walked recursively.
    ''' cmbStatus also loses its data source. Date pickers reset to the current time. Labels are
    ''' blanked only when their Tag is exactly "clear".
    ''' </summary>
    Private Sub ClearControlValues(ByRef OwnerCTRL As Windows.Forms.Control)
        Try
            Dim intLp As Integer
            For Each C As Windows.Forms.Control In OwnerCTRL.Controls
                If C.GetType Is GetType(Windows.Forms.TextBox) _
                    Or C.GetType Is GetType(CurrencyTextBox) Then
                    C.Text = ""
                    C.Tag = Nothing
                ElseIf C.GetType Is GetType(Windows.Forms.ComboBox) Then
                    Select Case C.Name
                        Case "cmbStatus"
                            CType(C, ComboBox).DataSource = Nothing
                            CType(C, ComboBox).SelectedIndex = -1
                        Case Else
                            CType(C, ComboBox).SelectedIndex = -1
                    End Select
                ElseIf C.GetType Is GetType(Windows.Forms.DateTimePicker) Then

                    CType(C, DateTimePicker).Value = Now

                ElseIf C.GetType Is GetType(Windows.Forms.CheckedListBox) Then
                    For intLp = 0 To CType(C, CheckedListBox).Items.Count - 1
                        CType(C, CheckedListBox).SetItemChecked(intLp, False)
                    Next

                ElseIf C.GetType Is GetType(Windows.Forms.CheckBox) Then
                    ' Status display checkboxes get their Unchecked state copied into Tag, so
                    ' chkStatus_Click keeps them unchecked until code sets a new Tag, and they are
                    ' coloured as not completed.
                    CType(C, CheckBox).Checked = False
                    If String.Equals(CType(C, CheckBox).Parent.Name, "pnlStatusDisplay") Then
                        CType(C, CheckBox).Tag = CType(C, CheckBox).CheckState
                        CType(C, CheckBox).ForeColor = NOTCOMPLETEDCOLOR
                    End If

                ElseIf C.GetType Is GetType(Windows.Forms.Label) Then
                    If Object.Equals(CType(C, Label).Tag, "clear") Then CType(C, Label).Text = ""
                ElseIf C.GetType Is GetType(Windows.Forms.Panel) _
                    Or C.GetType Is GetType(Windows.Forms.GroupBox) _
                    Or C.GetType Is GetType(Windows.Forms.TabPage) Then
                    ClearControlValues(C)
                End If
            Next

        Catch ecp As Exception
            mCommon.MsgBox(ecp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' The status display panel is always enabled whatever bValue is; user clicks on its ticks are
    ''' still reverted by chkStatus_Click.
    ''' </summary>
    Private Sub EnableControls(ByVal bValue As Boolean)
        Try

            'This loop will enable/diable control inside the panel
            EnableControls(pnlHeaderMain, bValue)
            EnableControls(pnlHeaderDetail, bValue)
            EnableControls(pnlHeaderNotes, bValue)
            EnableControls(pnlFooterMain, bValue)
            EnableControls(pnlStatusDisplay, True)
        Catch ecp As Exception
            mCommon.MsgBox(ecp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Uses TypeOf, so derived types also match. txtNote is made read-only rather than disabled,
    ''' which still lets its text be selected and scrolled. Group boxes are switched as a whole,
    ''' which also disables their children in Windows Forms, while panels and tab pages are walked
    ''' recursively.
    ''' </summary>
    Private Sub EnableControls(ByRef OwnerCTRL As Windows.Forms.Control, ByVal bValue As Boolean)
        For Each C As Windows.Forms.Control In OwnerCTRL.Controls
            If TypeOf (C) Is Windows.Forms.TextBox Then
                Select Case CType(C, TextBox).Name
                    Case "txtNote"
                        CType(C, TextBox).ReadOnly = Not bValue
                    Case Else
                        CType(C, TextBox).Enabled = bValue
                End Select
            ElseIf TypeOf (C) Is Windows.Forms.ComboBox _
                Or TypeOf (C) Is Windows.Forms.DateTimePicker _
                Or TypeOf (C) Is Windows.Forms.CheckedListBox _
                Or TypeOf (C) Is Windows.Forms.CheckBox _
                Or TypeOf (C) Is Windows.Forms.Button _
                Or TypeOf (C) Is Windows.Forms.GroupBox Then
                C.Enabled = bValue
            ElseIf TypeOf (C) Is Windows.Forms.Panel _
                Or TypeOf (C) Is Windows.Forms.TabPage Then
                EnableControls(C, bValue)
            End If
        Next
    End Sub
    Private Sub LoadPurchaseOrder()
        Try

            Dim objTotalBytes As Byte()
            Dim pkcol(0) As DataColumn
            Dim intTotalBytes As Integer


            ' A new order (ID 0) fetches the load result from the service once and caches it along
            ' with the country it was requested for. When the result has more than one element,
            ' its first element is a compressed byte array unpacked into dsMain; otherwise the
            ' blank order comes from PurchaseOrderSelect(-1).
            If iPurchaseOrderID = 0 Then
                If (outPurchaseOrderLoadObeject Is Nothing) Then
                    outPurchaseOrderLoadObeject = oWS.PurchaseOrderLoad(-1, cSession.CountryID, 0, _
            4, 0, cSession.DealerCode)
                    intCountryIDSentToService = cSession.CountryID
                End If

                If Not (outPurchaseOrderLoadObeject Is Nothing) AndAlso outPurchaseOrderLoadObeject.Length > 1 Then
                    objTotalBytes = CType(outPurchaseOrderLoadObeject(0), Byte())
                    dsMain = DecompressDataSet(objTotalBytes, intTotalBytes)
                Else
                    dsMain = oWS.PurchaseOrderSelect(-1, cSession.DealerCode)
                End If
            Else
                dsMain = oWS.PurchaseOrderSelect(iPurchaseOrderID, cSession.DealerCode)
            End If
            ' ProductID is moved to the first column and made unique and the primary key, so each
            ' product can appear in at most one detail row and rows can be found by product.
            ' Adding a duplicate raises a constraint error, and loaded data that already has
            ' duplicates fails here and ends in the message box below.
            pkcol(0) = dsMain.Tables("PurchaseOrderDetail").Columns("ProductID")
            pkcol(0).SetOrdinal(0)
            pkcol(0).Unique = True
            dsMain.Tables("PurchaseOrderDetail").PrimaryKey = pkcol

            ' Header flags treat DBNull as False. The reverse charge label is only ever switched
            ' on here, when any detail row has the reverse VAT rule applied. With no header row,
            ' the country falls back to the logged-in country.
            If dsMain.Tables("PurchaseOrder").Rows.Count > 0 Then
                iCountryID = CInt(dsMain.Tables("PurchaseOrder").Rows(0)("CountryID"))
                bIsRejected = CBool(IIf(IsDBNull(dsMain.Tables("PurchaseOrder").Rows(0)("bRejected")), False, dsMain.Tables("PurchaseOrder").Rows(0)("bRejected")))
                If dsMain.Tables("PurchaseOrderDetail").Select("bAppliedReverseVATRule = True").Length > 0 Then
                    lblReversCharge.Visible = True
                End If
                chkNoVAT.Checked = CBool(IIf(IsDBNull(dsMain.Tables("PurchaseOrder").Rows(0)("bVATNotApplicable")), False, dsMain.Tables("PurchaseOrder").Rows(0)("bVATNotApplicable")))
            Else
                iCountryID = cSession.LogedInCountryID
                bIsRejected = False
            End If
        Catch ecp As Exception
            mCommon.MsgBox(ecp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

End Class
