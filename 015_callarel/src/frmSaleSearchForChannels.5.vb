' Handles the search grid and criteria of a form that finds sale orders by channel, turning ticked
' rows into the results callers read. The grid is bound to mdsSearchData's "tblSaleOrderSearch"
' table through mdvSearchData, and every selection helper reads either its bSelect flags or the
' currency manager's current row. Ticks reach the table through the cell-click handler or the
' select-all and select-none links, and the row-returning helpers then filter on "bSelect = 1".
' Option Compare Text makes string comparisons here case-insensitive, including the match on the
' "bSelect" column name.
Option Compare Text

Partial Public Class frmSaleSearchForChannels
    Inherits callarel.frmBase

    Private Function ValidateCriteria() As Boolean
        Try
            ' The order date range is tested first, then the customer range.
            If dtpFromDate.Checked And dtpToDate.Checked = True Then
                If dtpFromDate.Value > dtpToDate.Value Then
                    MessageBox.Show("Please enter a valid date range.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            End If
            ' Passing this check returns True at once, so any check added later must go before it.
            If dtpCusFrom.Checked And dtpCusTo.Checked = True Then
                If dtpCusFrom.Value > dtpCusTo.Value Then
                    MessageBox.Show("Please enter a valid date range.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                Else
                    Return True
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub txtCustomerNote_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomerNote.LostFocus
        ' Leaving the customer note copies its text into txtNote, so both boxes hold the same note
        ' afterwards.
        txtNote.Text = txtCustomerNote.Text
    End Sub

    Private Sub dgvDetails_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.SelectionChanged
        ' The row is read from the currency manager over mdvSearchData, not from the grid, and an
        ' empty or unpositioned list leaves btnSelect as it was.
        Dim cm As CurrencyManager = BindingContext(mdvSearchData)
        If cm.Count = 0 OrElse cm.Position < 0 Then Exit Sub
        Dim drv As DataRowView = CType(cm.Current, DataRowView)
        ' The DBNull tests come first so that the numeric comparisons only run on real values. For
        ' example, a row with SaleOrderTypeID 2 and ChannelID 4 disables btnSelect, while 2 and 3
        ' enables it.
        If Not IsDBNull(drv("SaleOrderTypeID")) AndAlso Not IsDBNull(drv("ChannelID")) AndAlso drv("SaleOrderTypeID") = 2 AndAlso drv("ChannelID") = 4 Then
            btnSelect.Enabled = False
        Else
            btnSelect.Enabled = True
        End If
    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Try
            Dim ctl As Control
            'for clearing searchdetails
            Call mCommon.ClearSearchDetails(Me.Name)

            cboStatus.SelectedIndex = 0
            cboSupResStatus.SelectedIndex = 0
            cboEmployee.SelectedIndex = 0
            cmbSaleordertype.SelectedIndex = 0
            dtpFromDate.Checked = False
            dtpToDate.Checked = False
            ' Unticked pickers are also reset to today, so ticking one again starts from the
            ' current date.
            dtpFromDate.Value = Date.Now
            dtpToDate.Value = Date.Now
            cboBasicChannel.SelectedIndex = 0
            ' Only text boxes sitting directly in the two panels are emptied; boxes inside nested
            ' containers keep their text.
            For Each ctl In pnlBasicSearch.Controls
                If TypeOf ctl Is TextBox Then ctl.Text = ""
            Next
            For Each ctl In pnlAdvanceSearch.Controls
                If TypeOf ctl Is TextBox Then ctl.Text = ""
            Next
        Catch objException As Exception
            mCommon.MsgBox(objException.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub dgvDetails_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellContentClick
        Try
            If dgvDetails.DataSource Is Nothing = False Then
                Select Case dgvDetails.Columns(e.ColumnIndex).Name
                    Case "bSelect"
                        ' Writing the edited value back makes a checkbox click reach the bound row
                        ' at once, so the "bSelect = 1" filters in the helpers below see it
                        ' without the cell leaving edit mode.
                        dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue
                End Select
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Function GetSelected() As Int32()
        Dim dr As DataRow
        Dim SaleOrderList() As Int32
        Dim i As Int32
        Dim Drs() As DataRow
        Try
            Drs = mdsSearchData.Tables("tblSaleOrderSearch").Select("bSelect = 1 ")
            ' With nothing ticked and multi-select off, the result falls back to the row current
            ' in mdvSearchData, so the caller gets a single order without any tick.
            If Drs.Length = 0 And Not bAllowMulSelect Then
                ReDim SaleOrderList(1)
                Dim cm As CurrencyManager = BindingContext(mdvSearchData)
                SaleOrderList(0) = CType(cm.Current, DataRowView)("SaleOrderID")
            Else
                ReDim SaleOrderList(Drs.Length)
                ' Ids follow the table's row order. For example, three ticked rows fill indices 0,
                ' 1 and 2.
                For Each dr In Drs
                    SaleOrderList(i) = dr("SaleOrderID")
                    i = i + 1
                Next
            End If
            Return SaleOrderList
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function GetSelectedSaleOrders() As DataTable
        Dim dt As DataTable
        Dim dr As DataRow
        Dim Drs() As DataRow
        Try
            ' Clone copies the columns only, and ImportRow then adds each ticked row. With nothing
            ' ticked the caller gets an empty table of the same shape, because this method has no
            ' current-row fallback.
            dt = mdsSearchData.Tables("tblSaleOrderSearch").Clone
            Drs = mdsSearchData.Tables("tblSaleOrderSearch").Select("bSelect = 1")
            If dt Is Nothing = False AndAlso Drs Is Nothing = False AndAlso Drs.Length > 0 Then
                For Each dr In Drs
                    dt.ImportRow(dr)
                Next
            End If
            Return dt
        Catch ex As Exception
            dt = Nothing
            Throw ex
        End Try
    End Function

    Private Function GetSelectedInvoiceReference() As String()
        Dim dr As DataRow
        Dim InvoiceReferenceList() As String
        Dim i As Int32
        Dim Drs() As DataRow
        Try
            Drs = mdsSearchData.Tables("tblSaleOrderSearch").Select("bSelect = 1 ")
            ' This follows the same rule as GetSelected, so both arrays line up for the same
            ' selection.
            If Drs.Length = 0 And Not bAllowMulSelect Then
                ReDim InvoiceReferenceList(1)
                Dim cm As CurrencyManager = BindingContext(mdvSearchData)
                InvoiceReferenceList(0) = CType(cm.Current, DataRowView)("InvoiceReference")
            Else
                ReDim InvoiceReferenceList(Drs.Length)
                For Each dr In Drs
                    InvoiceReferenceList(i) = dr("InvoiceReference")
                    i = i + 1
                Next
            End If
            Return InvoiceReferenceList
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub lnkSelectNone_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelectNone.LinkClicked
        Try
            If dgvDetails.DataSource Is Nothing Then Exit Sub
            If dgvDetails.RowCount = 0 Then Exit Sub

            Dim row As DataGridViewRow

            For Each row In dgvDetails.Rows
                row.Cells("bSelect").Value = False
            Next
            ' AcceptChanges commits every pending change in mdsSearchData, so all its rows are
            ' marked Unchanged after the ticks are set.
            mdsSearchData.AcceptChanges()
        Catch objException As Exception
            MessageBox.Show(objException.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkSelectAll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelectAll.LinkClicked
        Try
            If dgvDetails.DataSource Is Nothing Then Exit Sub
            If dgvDetails.RowCount = 0 Then Exit Sub

            Dim row As DataGridViewRow

            For Each row In dgvDetails.Rows
                row.Cells("bSelect").Value = True
            Next
            ' This mirrors select-none, so after either link the dataset holds no pending row
            ' changes.
            mdsSearchData.AcceptChanges()
        Catch objException As Exception
            MessageBox.Show(objException.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtByCustomerSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpCusFrom.KeyUp, dtpCusTo.KeyUp, txtCustomerNote.KeyUp, txtSaleRefCus.KeyUp, txtInvoiceRefCus.KeyUp, txtCusTrackableDetail.KeyUp
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    ' The search is called with Nothing for both arguments, so btnSearch_Click
                    ' must not rely on its sender or event data when Enter is pressed in any of
                    ' these customer fields.
                    Call btnSearch_Click(Nothing, Nothing)
            End Select
        Catch objException As Exception
            MessageBox.Show(objException.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
