' Previews a single dealer's account statement when exactly one dealer row is ticked in the search
' results. It copies that dealer's account fields into form-level state and fetches account detail
' rows from the web service, from the day after the last statement print up to the cut-off date.
' The full result goes to FillInformation, while only the rows left after filtering by payment
' type reach ViewAccountStatement. Any exception is shown in a message box.
Option Compare Text
Imports vb = Microsoft.VisualBasic
Imports calritro.cardtransaction
Imports Calritro.View.Common
Partial Public Class frmDealerPayments
    Inherits callarel.frmBase

#Region "VarieblesInitialisation"

#End Region

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click

        Try

            Dim customerID As Integer
            Dim dailyChangeDataSetNew As DataSet
            Dim dailyChangeDataSet As DataSet

            dailyChangeDataSetNew = New DataSet
            ' This flag is set before the checks below, so it stays True even when the preview
            ' exits early.
            CalculateClosingBalance = True
            If dgvResults.Rows.Count = 0 Then Exit Sub
            ' The ticked-row count is checked three times: none ticked, more than one ticked, and
            ' exactly one, which is the only case that loads dealer data.
            If dsSearchDate.Tables(0).Select("Selected =1").Length = 0 Then
                MessageBox.Show("Please select a dealer", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If dsSearchDate.Tables(0).Select("Selected =1").Length > 1 Then
                MessageBox.Show("Please select only one dealer", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If dsSearchDate.Tables(0).Select("Selected =1").Length = 1 Then
                customerID = CType(dsSearchDate.Tables(0).Select("Selected =1")(0).Item("CustomerID"), Integer)
                CreditLimit = CType(dsSearchDate.Tables(0).Select("Selected =1")(0).Item("CreditLimit"), Decimal)
                AccountCode = CType(dsSearchDate.Tables(0).Select("Selected =1")(0).Item("CustomerReference"), String)
                CustomerDisplayName = CType(dsSearchDate.Tables(0).Select("Selected =1")(0).Item("CustomerDispayname"), String)
                CreatedDate = CType(dsSearchDate.Tables(0).Select("Selected =1")(0).Item("CreatedDate"), DateTime)
                ' If a statement was never printed, fromDate is one day before CreatedDate, so the
                ' query below, which adds a day back, starts on the creation date itself.
                fromDate = CDate(IIf(IsDBNull(dsSearchDate.Tables(0).Select("Selected =1")(0).Item("LastAccountStatementPrintDate")), CreatedDate.AddDays(-1), dsSearchDate.Tables(0).Select("Selected =1")(0).Item("LastAccountStatementPrintDate")))
            End If
            ' FillInformation receives every returned row, including the payment types that are
            ' filtered out of the statement next.
            dailyChangeDataSet = Common.oWS.CustomerAccountDetailSelectForFoerignCustomers(customerID, fromDate.AddDays(1), dtpCutOffDate.Value, False, False, False, chkPrintInCurtomerCurrency.Checked, cSession.DealerCode)
            Me.FillInformation(customerID, dailyChangeDataSet)
            dailyChangeDataSetNew = New DataSet
            If dailyChangeDataSet.Tables(0).Rows.Count > 0 Then
                ' Rows with PaymentTypeID -9 or -8 are dropped, and the checks below stop the
                ' preview when the filter leaves nothing.
                dailyChangeDataSetNew.Merge(dailyChangeDataSet.Tables(0).Select("PaymentTypeID not in(-9,-8)"))
                If Not dailyChangeDataSetNew Is Nothing AndAlso dailyChangeDataSetNew.Tables.Count > 0 Then
                    If dailyChangeDataSetNew.Tables(0).Rows.Count > 0 Then
                        Cursor.Current = Cursors.WaitCursor
                        Me.ViewAccountStatement(dailyChangeDataSetNew, True)
                        Cursor.Current = Cursors.Default
                    End If
                End If
            End If
        Catch vbe As Exception
            MessageBox.Show(vbe.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

End Class
