' Validates and collects the data of a goods-received note on a form that holds a product list
' (tblProductList) and a single header row (tblGRN). ValidateNewlyEnteredProducts asks the user to
' confirm when products added outside the purchase order have nothing received. SetValues copies
' control values into the header row, using the four total helpers to derive net and tax-inclusive
' values from the product list. Every method catches its own exceptions and shows them in a
' message box instead of passing them on. Option Compare Text makes string comparisons in the file
' case-insensitive.
Option Compare Text

Partial Public Class frmGRN
    Inherits frmBase

#Region "Validations"
    ''' <summary>
    ''' Returns True when no row flagged bNotInPO has a received quantity of zero or less, or when
    ''' the user answers Yes; otherwise it returns False. After a caught exception it also returns
    ''' False, the default for a Boolean function.
    ''' </summary>
    Private Function ValidateNewlyEnteredProducts() As Boolean
        Try
            Dim bValid As Boolean = True
            Dim sProducts As String
            For Each row As DataRow In mdsReceivableProduct.Tables("tblProductList").Rows
                If row("QtyReceived") <= 0 And row("bNotInPO") Then
                    bValid = False
                    ' sProducts starts as Nothing, which VB treats as equal to "", so the first
                    ' code gets no leading comma; codes A1 and B2 give "A1, B2".
                    If sProducts = "" Then
                        sProducts = row("ProductCode")
                    Else
                        sProducts = sProducts & ", " & row("ProductCode")
                    End If
                End If
            Next

            If bValid = False Then
                Dim sMessage As String = "There's no items received for newly entered product(s) " & sProducts & "." & vbCrLf & "Do you wish to proceed?"
                ' Button2 makes No the default answer, so pressing Enter does not proceed.
                If MessageBox.Show(sMessage, "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
#Region "Methods"
    ''' <summary>
    ''' Fills the first tblGRN row, so that table must already hold a row or the error is shown and
    ''' nothing is set. For an internal receive it changes nothing. In invoice mode only
    ''' supplier-invoice fields and their VAT figures are written; otherwise the full receipt header
    ''' is written.
    ''' </summary>
    Private Function SetValues()
        Try
            If Me.IsInternalReceive Then
                Exit Function
            End If

            Dim drRow As DataRow = mdsGRN.Tables("tblGRN").Rows(0)

            If mbIsInvoice = True Then
                drRow("SupplierInvoiceRef") = Me.txtInvoiceRef.Text.Trim
                drRow("SupplierInvoiceDate") = Format(Me.dtpInvoiceDate.Value, "dd/MMM/yyyy")
                ' IIf evaluates both branches. A blank box stores DBNull, and any other text is
                ' stored as is for the column to convert.
                drRow("PaidAmount") = IIf(Me.txtPaidAmount.Text = "", DBNull.Value, Me.txtPaidAmount.Text)
                drRow("DeliveryCharge") = IIf(Me.txtDeliveryCharge.Text = "", DBNull.Value, Me.txtDeliveryCharge.Text)
                drRow("SupplierInvoiceNote") = Me.txtInvoiceNote.Text.Trim
                drRow("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                drRow("bPaid") = Me.chkInvoicePaid.Checked

                ' Unlike the paid and delivery amounts above, blank tax and delivery totals are
                ' stored as 0, not null.
                drRow("VatOverrideAmount") = IIf(Me.TxtTotalTax.Text = "", 0, Me.TxtTotalTax.Text)
                drRow("DeliveryVatAmount") = IIf(Me.TxtDeliveryVat.Text = "", 0, Me.TxtDeliveryVat.Text)
                drRow("TotalDeliveryChargeWithVat") = IIf(Me.TxtTotalDelivery.Text = "", 0, Me.TxtTotalDelivery.Text)
            Else
                drRow("SiteID") = Me.lblReceivedAt.Tag
                drRow("SupplierID") = Me.lblSupplier.Tag
                drRow("DateReceived") = Me.dtpReceived.Value
                drRow("DateDespatched") = Me.dtpDespatchedDate.Value
                drRow("GRNTypeID") = 1 ' Already received not on invoice
                drRow("PurchaseOrderID") = Me.lblPO.Tag
                drRow("DespatchID") = DBNull.Value
                drRow("CourierID") = IIf(Me.txtCourier.Tag Is Nothing, DBNull.Value, Me.txtCourier.Tag)
                drRow("Reference") = Me.lblReference.Text
                drRow("Note") = Me.txtGRNNote.Text
                drRow("InvoiceNumber") = Me.txtInvoiceNo.Text
                drRow("EmployeeID") = Me.lblEmployee.Tag

                ' Finalising takes priority over cancelling. Otherwise a row still in the Added
                ' state is Open and an existing one is Part complete. bComplete is 1 only for a
                ' finalised note.
                If Me.bSetFinalise = True Then
                    drRow("StatusID") = 3 ' Finilised
                    drRow("bComplete") = 1
                Else
                    If Me.bCancelled = True Then
                        drRow("StatusID") = 4 ' Cancelled
                    ElseIf drRow.RowState = DataRowState.Added Then
                        drRow("StatusID") = 1 ' Open
                    Else
                        drRow("StatusID") = 2  ' Part complete
                    End If
                    drRow("bComplete") = 0
                End If

                ' An unchecked expected-date picker stores DBNull rather than its displayed date.
                drRow("DateExpected") = IIf(Me.dtpExpectedDate.Checked, Me.dtpExpectedDate.Value, DBNull.Value)
                drRow("CourierName") = txtCourier.Text
                drRow("CourierTrackingNos") = lblCourierTrackingNos.Text
                drRow("DeliveryRef") = txtDeliveryRef.Text
                drRow("InvoiceNumber") = Me.txtInvoiceNo.Text
                drRow("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                drRow("TotalValue") = Me.mdReceivedValue
                drRow("TotalTaxAmount") = Me.mdTax
                drRow("CountryID") = Calritro.View.Common.cSession.LogedInCountryID
                drRow("bReserved") = bPOReserved
                ' These totals are recomputed from the product list on each call, so that list
                ' must hold its final quantities before SetValues runs.
                drRow("TotalRecievedValueWithTax") = GetTotalRecievedValue()
                drRow("TotalRejectedValueWithTax") = GetTotalRejectedValue()
                drRow("TotalRecievedValueWithoutTax") = GetTotalRecievedValueWithoutTax()
                drRow("TotalRejectedValueWithoutTax") = GetTotalRejectedValueWithoutTax()
                drRow("bVATNotApplicable") = Me.chkNoVAT.Checked

                drRow("VatOverrideAmount") = IIf(Me.TxtTotalTax.Text = "", 0, Me.TxtTotalTax.Text)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Sums QTYRejected times ProductPrice over all product rows. Val on the value joined with ""
    ''' turns a null or blank rejected quantity into 0. Two rejected at 5.00 give 10.00. After a
    ''' caught error it returns 0.
    ''' </summary>
    Private Function GetTotalRejectedValueWithoutTax() As Decimal
        Try
            Dim dTaxableItemValue As Decimal = 0
            Dim dValueWithoutTax As Decimal = 0
            For Each row As DataRow In mdsReceivableProduct.Tables("tblProductList").Rows
                dTaxableItemValue = (Val(row("QTYRejected") & "") * row("ProductPrice"))
                dValueWithoutTax = dValueWithoutTax + dTaxableItemValue
            Next

            Return dValueWithoutTax
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Function GetTotalRecievedValueWithoutTax() As Decimal
        Try
            Dim dTaxableItemValue As Decimal = 0
            Dim dValueWithoutTax As Decimal = 0
            For Each row As DataRow In mdsReceivableProduct.Tables("tblProductList").Rows
                ' Only the accepted part of each line counts: 10 received with 2 rejected at 5.00
                ' gives 8 × 5.00 = 40.00.
                dTaxableItemValue = ((row("QTYReceived") - Val(row("QTYRejected") & "")) * row("ProductPrice"))
                dValueWithoutTax = dValueWithoutTax + dTaxableItemValue
            Next

            Return dValueWithoutTax
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Function GetTotalRejectedValue() As Decimal
        Try
            Dim dTaxableItemValue As Decimal = 0
            Dim dValueWithTax As Decimal = 0
            For Each row As DataRow In mdsReceivableProduct.Tables("tblProductList").Rows
                dTaxableItemValue = (Val(row("QTYRejected") & "") * row("ProductPrice"))
                ' Tax is added per row as value × rate / 100, and a null TaxRate counts as 0. Two
                ' rejected at 5.00 with a rate of 20 give 10.00 + 2.00 = 12.00.
                dValueWithTax = dValueWithTax + (dTaxableItemValue + ((dTaxableItemValue * CDec(IIf(IsDBNull(row("TaxRate")), 0, row("TaxRate")))) / 100))
            Next

            Return dValueWithTax
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Tax-inclusive counterpart of GetTotalRecievedValueWithoutTax. It returns 0 after a caught
    ''' error.
    ''' </summary>
    Private Function GetTotalRecievedValue() As Decimal
        Try
            Dim dTaxableItemValue As Decimal = 0
            Dim dValueWithTax As Decimal = 0
            For Each row As DataRow In mdsReceivableProduct.Tables("tblProductList").Rows
                ' With 10 received, 2 rejected, a price of 5.00 and a rate of 20, the row adds
                ' 40.00 + 8.00 = 48.00.
                dTaxableItemValue = ((row("QTYReceived") - Val(row("QTYRejected") & "")) * row("ProductPrice"))
                dValueWithTax = dValueWithTax + (dTaxableItemValue + ((dTaxableItemValue * CDec(IIf(IsDBNull(row("TaxRate")), 0, row("TaxRate")))) / 100))
            Next

            Return dValueWithTax
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region


End Class
