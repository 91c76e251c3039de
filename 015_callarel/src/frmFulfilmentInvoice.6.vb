' Supports the fulfilment invoice form: it reads the dealer's company name, address and registered
' name and the invoice print data from oWS, and it governs editing of the invoice detail grid.
' Rows linked to a sale order detail (SaleOrderDetailID not null) cannot have their quantity,
' price, discount or tax edited and cannot be removed, so only free-text rows change. Edited
' values are validated as non-negative numbers or non-empty text, and totals are recalculated
' after each committed change. The shared flag bIsLoading turns off validation and recalculation
' while the grid is being filled, and bIsSaved is cleared when a row is removed.
Option Compare Text
Imports Calritro.View.Common

Partial Public Class frmFulfilmentInvoice
    Inherits frmBase

    Private Enum enumMode As Short
        Start = 0
        Add = 1
        Edit = 2
        View = 3
        RaiseAndOpen = 4
        ''' <summary>
        ''' These four members are aliases that reuse the values 0, 1, 3 and 2, so Clear compares
        ''' equal to Start, CreateNew to Add, Opening to View and Editing to Edit.
        ''' </summary>
        Clear = Start
        CreateNew = Add
        Opening = View
        Editing = Edit
    End Enum

#Region " coding to get info for bartenders "
    ''' <summary>
    ''' Results come back through the three ByRef arguments and are taken from the first row of the
    ''' dealer's company list only. A DBNull column becomes "", and an empty table sets all three to
    ''' "". If an exception is raised, it is caught silently and the arguments keep whatever values
    ''' they had on entry.
    ''' </summary>
    Private Sub GetComapnyDetails(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)

        Try
            Dim dr As DataRow
            Dim ds As DataSet
            ds = oWS.CompanyList(Calritro.View.Common.cSession.DealerCode)
            If ds.Tables(0).Rows.Count > 0 Then
                dr = ds.Tables(0).Rows(0)
                CompanyName = IIf(IsDBNull(dr("TradingName")) = True, "", dr("TradingName"))
                CompanyAddress = IIf(IsDBNull(dr("FullAddress")) = True, "", dr("FullAddress"))
                Registration = IIf(IsDBNull(dr("RegisteredName")) = True, "", dr("RegisteredName"))
            Else
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
            End If
        Catch ex As Exception
        End Try

    End Sub
#End Region


#Region "  Get Invoice /Credit Note Details "
    Private Function GetInvoicePrint(ByVal intInvoiceID) As DataSet
        Try
            ' The invoice ID is untyped and is passed through as given, together with the session
            ' dealer code; any failure goes back to the caller.
            Return oWS.InvoicePrinting((intInvoiceID), cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region


#Region " dgdetails "

    Private Sub dgvDetails_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvDetails.CellBeginEdit
        Dim vwInvoice As CurrencyManager
        Dim drv As DataRowView

        Try
            ' The row is taken from the grid's binding position, so drv is the data row behind the
            ' record currently selected.
            vwInvoice = Me.BindingContext(dgvDetails.DataSource)
            drv = vwInvoice.Current

            Select Case dgvDetails.Columns(e.ColumnIndex).Name
                Case "Code", "Description" 'do nothing

                Case "Quantity", "Price", "Discount", "TotalTax"
                    ' Only free-text rows, whose SaleOrderDetailID is null, may have these four
                    ' columns changed; on linked rows the edit is cancelled before it starts.
                    If IsDBNull(drv("SaleOrderDetailID")) = False Then
                        e.Cancel = True
                    Else
                        'allow user to change values
                    End If
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvDetailss_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvDetails.CellValidating
        Dim idec As Decimal
        Dim iint As Integer
        Try
            ' Validation is skipped while the grid is being loaded, so stored values are never
            ' rejected.
            If bIsLoading = True Then Exit Sub

            Select Case dgvDetails.Columns(e.ColumnIndex).Name
                Case "Price", "Discount", "TotalTax"

                    ' A leading currency symbol is dropped by removing only the first character
                    ' before parsing; with a symbol of "$", "$12.50" parses to 12.5 and is
                    ' accepted, "-3" parses but is rejected as negative, and "abc" fails to parse.
                    If Decimal.TryParse(If(e.FormattedValue.ToString().StartsWith(cSession.CurrencySymbol), e.FormattedValue.ToString().Remove(0, 1), e.FormattedValue.ToString()), idec) = True Then
                        If idec < 0 Then
                            dgvDetails.Rows(e.RowIndex).ErrorText = dgvDetails.Columns(e.ColumnIndex).HeaderText & " not in correct format."
                            ' Cancelling keeps the focus in the cell until a valid value is
                            ' entered, and the row's ErrorText shows the reason.
                            e.Cancel() = True
                        Else
                            dgvDetails.Rows(e.RowIndex).ErrorText = ""
                        End If
                    Else
                        dgvDetails.Rows(e.RowIndex).ErrorText = dgvDetails.Columns(e.ColumnIndex).HeaderText & " not in correct format."
                        e.Cancel() = True
                    End If

                Case "Quantity"
                    ' Quantity must be a whole number, so "2.5" fails Integer.TryParse and is
                    ' rejected just like text.
                    If Integer.TryParse(e.FormattedValue.ToString(), iint) Then
                        If iint < 0 Then
                            dgvDetails.Rows(e.RowIndex).ErrorText = dgvDetails.Columns(e.ColumnIndex).HeaderText & " not in correct format."
                            e.Cancel() = True
                        Else
                            dgvDetails.Rows(e.RowIndex).ErrorText = ""
                        End If
                    Else
                        dgvDetails.Rows(e.RowIndex).ErrorText = dgvDetails.Columns(e.ColumnIndex).HeaderText & " not in correct format."
                        e.Cancel() = True
                    End If

                Case "Code", "Description"
                    If e.FormattedValue.ToString = "" Then
                        dgvDetails.Rows(e.RowIndex).ErrorText = "Please fill " & dgvDetails.Columns(e.ColumnIndex).HeaderText
                        e.Cancel() = True
                    Else
                        dgvDetails.Rows(e.RowIndex).ErrorText = ""
                    End If
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvDetails_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellValueChanged
        Try
            If bIsLoading = True Then Exit Sub

            ' Totals are recomputed after every committed cell change, except during loading, so
            ' they reflect the values that have just been validated.
            CalculateTotals()


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


#Region "  Remove Free text "
    Private Sub btnRemoveFreeText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveFreeText.Click
        Dim vwDetails As CurrencyManager
        Dim drv As DataRowView
        Dim iSaleDetailID As Integer

        Try
            vwDetails = Me.BindingContext(dgvDetails.DataSource, dgvDetails.DataMember)
            ' The row is looked up by the grid's current row index in the table's DefaultView,
            ' which assumes the grid lists rows in the same order as that view.
            drv = mdsMain.Tables("tblInvoiceDetail").DefaultView(dgvDetails.CurrentRow.Index)

            'protect system stock
            If Integer.TryParse(drv.Row("SaleOrderDetailID").ToString(), iSaleDetailID) = True Then
                Exit Sub
            End If

            dgvDetails.Rows.Remove(dgvDetails.CurrentRow)
            dgvDetails.Refresh()
            ' Clearing bIsSaved marks the invoice as having unsaved changes after a row is
            ' removed.
            bIsSaved = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

End Class
