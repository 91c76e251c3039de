' Lists a dealer's invoices for a date range in a read-only grid and passes the chosen one to an
' invoice screen. Search fills the grid from the first table the service's report returns. Select,
' or a double click on a data row, fetches the whole invoice by the current row's hidden InvoiceID
' and hands it on. Select therefore does nothing until Search has filled the grid.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The invoices of a period (wsMain.InvoiceReport); Select (or a double click) opens the chosen
''' invoice: in the invoice screen that opened the search (frmInvoice.DisplayInvoice), or else in a
''' new invoice screen.
''' </summary>
Public Class frmInvoiceSearch
    Inherits frmBase

    Private ReadOnly dtpFrom As New DateTimePicker With {.Name = "dtpFrom", .Format = DateTimePickerFormat.Short, .Width = 110}
    Private ReadOnly dtpTo As New DateTimePicker With {.Name = "dtpTo", .Format = DateTimePickerFormat.Short, .Width = 110}
    Private WithEvents btnSearch As New Button With {.Name = "btnSearch", .Text = "Search"}
    Private WithEvents btnSelect As New Button With {.Name = "btnSelect", .Text = "Select"}
    Private WithEvents btnClose As New Button With {.Name = "btnClose", .Text = "Close"}
    Private WithEvents dgvInvoice As New DataGridView With {.Name = "dgvInvoice", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .RowHeadersVisible = False}

    Public Sub New()
        Me.Name = "frmInvoiceSearch"
        Me.Text = "calritro connect - " & TranslateText("invoice search", "")
        Me.ClientSize = New Size(700, 420)
        ' The range opens on the last month, but nothing is listed until Search is clicked, since
        ' no load handler runs a search.
        dtpFrom.Value = Date.Today.AddMonths(-1)
        dtpTo.Value = Date.Today
        Dim pnlTop As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 34}
        pnlTop.Controls.AddRange(New Control() {New Label With {.Text = TranslateText("From", ""), .AutoSize = True, .Padding = New Padding(0, 6, 0, 0)}, dtpFrom, New Label With {.Text = TranslateText("To", ""), .AutoSize = True, .Padding = New Padding(0, 6, 0, 0)}, dtpTo, btnSearch})
        Dim pnlBottom As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        pnlBottom.Controls.AddRange(New Control() {btnClose, btnSelect})
        ' Docked controls added earlier are laid out last, so adding the grid first lets its Fill
        ' take only the space left between the two panels.
        Me.Controls.Add(dgvInvoice)
        Me.Controls.Add(pnlTop)
        Me.Controls.Add(pnlBottom)
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Date drops any time of day the pickers hold, so both ends reach the service as
            ' midnight of the chosen days.
            Dim dsInvoice As DataSet = Common.oWS.InvoiceReport(dtpFrom.Value.Date, dtpTo.Value.Date, cSession.DealerCode)
            ' A missing data set or table clears the grid instead of leaving the last result
            ' showing.
            dgvInvoice.DataSource = If(dsInvoice IsNot Nothing AndAlso dsInvoice.Tables.Count > 0, dsInvoice.Tables(0), Nothing)
            ' The column is hidden rather than removed because Select reads the ID from it.
            If dgvInvoice.Columns.Contains("InvoiceID") Then dgvInvoice.Columns("InvoiceID").Visible = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelect.Click
        ' Before any search the grid has no InvoiceID column, so Select quietly returns.
        If dgvInvoice.CurrentRow Is Nothing OrElse Not dgvInvoice.Columns.Contains("InvoiceID") Then Exit Sub
        Try
            Dim dsInvoice As DataSet = Common.oWS.InvoiceList(CInt(dgvInvoice.CurrentRow.Cells("InvoiceID").Value), cSession.DealerCode)
            ' With no tblInvoice row the search stays open and nothing is shown.
            If dsInvoice Is Nothing OrElse Not dsInvoice.Tables.Contains("tblInvoice") OrElse dsInvoice.Tables("tblInvoice").Rows.Count = 0 Then Exit Sub
            ' The invoice screen that opened the search is reused; otherwise a new one is shown
            ' under the same owner.
            Dim oInvoice As frmInvoice = TryCast(CalritroOwner, frmInvoice)
            If oInvoice Is Nothing Then
                oInvoice = New frmInvoice
                oInvoice.CalritroOwner = CalritroOwner
                oInvoice.Show()
            End If
            oInvoice.DsSelectedInvoice = dsInvoice
            oInvoice.DisplayInvoice(dsInvoice)
            ' The search closes only after a successful hand-over; on an error it stays open
            ' behind the message.
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvInvoice_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvInvoice.CellDoubleClick
        ' Row index -1 is the header; the double click has already made the row current, so
        ' Select's checks apply to it.
        If e.RowIndex >= 0 Then btnSelect.PerformClick()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
