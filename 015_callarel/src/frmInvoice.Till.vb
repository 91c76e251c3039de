Partial Public Class frmInvoice

    ''' <summary>
    ''' The currency an invoice is raised in (kept in rdoCurrecyCustomer.Tag): its rate against the
    ''' base currency from the given date, as frmReceivedPaymentBatch and frmDealer hold it.
    ''' </summary>
    Public Structure CurrencyDetails
        Public Symbol As String
        Public Name As String
        Public ExchangeRate As Decimal
        Public ID As Integer
        Public EffectiveDate As Date
        Public IsBaseCurrency As Boolean
    End Structure

    ''' <summary>
    ''' The sale channels an invoice of this customer type can be raised under (the session's channel
    ''' list, those of the customer type when the list names one), into the channel box.
    ''' </summary>
    Private Sub loadChanneListForCustomerType(ByVal iCustomerTypeID As Integer)
        Dim dtChannel As DataTable = cSession.ChannelList.Tables("tblChannel").Copy()
        If dtChannel.Columns.Contains("CustomerTypeID") Then
            For Each dr As DataRow In dtChannel.Select("CustomerTypeID IS NOT NULL AND CustomerTypeID<>" & iCustomerTypeID)
                dtChannel.Rows.Remove(dr)
            Next
        End If
        txtChannel.DataSource = dtChannel
        txtChannel.ValueMember = "ChannelID"
        txtChannel.DisplayMember = "Name"
    End Sub

    ''' <summary>Shows the previous invoice of the ones searched (the mirror of Next).</summary>
    Private Sub btnNavigatePrevious_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNavigatePrevious.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If iSelectedInvoiceIDs IsNot Nothing AndAlso miCurrentElement > 0 Then
                miCurrentElement -= 1
                intSelectedinvoiceID = iSelectedInvoiceIDs(miCurrentElement)
                DsSelectedInvoice = oWS.InvoiceList(intSelectedinvoiceID, cSession.DealerCode)
                DisplayInvoice(DsSelectedInvoice)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>Lets the date of a raised invoice be changed (the buttons show only with right 1146).</summary>
    Private Sub btnEditDate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEditDate.Click
        dtpDate.Enabled = True
        dtpDate.Focus()
    End Sub

    ''' <summary>Saves the invoice's new date on the server (wsMain.InvoiceDateUpdate, with the invoice's sale order).</summary>
    Private Sub btnSaveDate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveDate.Click
        Try
            If DsSelectedInvoice Is Nothing OrElse Not DsSelectedInvoice.Tables.Contains("tblInvoice") OrElse DsSelectedInvoice.Tables("tblInvoice").Rows.Count = 0 Then Exit Sub
            Dim drInvoice As DataRow = DsSelectedInvoice.Tables("tblInvoice").Rows(0)
            Dim iSaleOrderID As Integer = 0
            If drInvoice.Table.Columns.Contains("SaleOrderID") AndAlso Not IsDBNull(drInvoice("SaleOrderID")) Then iSaleOrderID = CInt(drInvoice("SaleOrderID"))
            If oWS.InvoiceDateUpdate(CInt(drInvoice("InvoiceID")), dtpDate.Value.Date, iSaleOrderID, cSession.DealerCode) Then
                MessageBox.Show("Successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                dtpDate.Enabled = False
            Else
                MessageBox.Show("The invoice date could not be changed.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>Picks the employee a free text invoice is raised by (its contact person).</summary>
    Private Sub btnEmployeeSearchForFreeText_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEmployeeSearchForFreeText.Click
        Try
            Using frm As New frmSaleEmployee
                frm.SalestarOwner = Me
                frm.StartPosition = FormStartPosition.CenterParent
                If frm.ShowDialog() = DialogResult.OK Then txtEmployee.Text = frm.SalePersonName
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>The Export button itself drops down its choices (Save to Computer).</summary>
    Private Sub tsSplitbtnExport_ButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles tsSplitbtnExport.ButtonClick
        tsSplitbtnExport.ShowDropDown()
    End Sub

    ''' <summary>
    ''' Saves the shown invoice as a PDF (mInvoicePrinting.ExportInvoice), named by its reference, in the
    ''' export folder of system setting 1066 (the item is hidden without one).
    ''' </summary>
    Private Sub tsmiSaveToLocalPC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiSaveToLocalPC.Click
        Try
            If DsSelectedInvoice Is Nothing OrElse Not DsSelectedInvoice.Tables.Contains("tblInvoice") OrElse DsSelectedInvoice.Tables("tblInvoice").Rows.Count = 0 Then Exit Sub
            Dim drInvoice As DataRow = DsSelectedInvoice.Tables("tblInvoice").Rows(0)
            Dim sFile As String = IO.Path.Combine(mInvoiceExportURLPath, drInvoice("InvoiceReference").ToString() & ".pdf")
            Me.Cursor = Cursors.WaitCursor
            If mInvoicePrinting.ExportInvoice(drInvoice, sFile) Then
                MessageBox.Show("The invoice is saved as " & sFile, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
