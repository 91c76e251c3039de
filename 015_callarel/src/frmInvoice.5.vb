' Loads one invoice, supplied as a DataSet holding a header table and a detail table, into this
' form for display or editing. The first header row fills the labels, text boxes and form-level
' fields, and it sets the channel, which in turn sets the tax rule. A call to the web service
' loads the address combo, and the detail grid's columns are rebuilt and filled with base and
' exchange-rate values. The form's visibility, layout and enabled state are then set from the
' invoice type, the text and fulfilment flags, the status and the user's rights, and the currency
' routines run only for invoices in a foreign currency. Option Compare Text makes the = and <>
' string tests in this file case-insensitive.
Option Compare Text

Imports Calritro.View
Imports Calritro.View.Common

Partial Public Class frmInvoice
    Inherits frmBase

    ''' <summary>
    ''' Expects tblInvoice with at least one row and a tblInvoiceDetail table. InvoiceReference,
    ''' InvoiceDate, InvoiceAmount, InvoiceTotal, FullFilmentInvoice, IsTextInvoice, invoiceTypeID,
    ''' InvoiceStatusID and InvoiceID are read without a DBNull check. If any step throws, the
    ''' handler at the end shows the message, and the form keeps whatever was set before the
    ''' failure.
    ''' </summary>
    Public Sub DisplayInvoice(ByVal dsInvoice As DataSet)

        ' Counts the detail lines whose BFreeTextProduct is 0. It becomes iNonFreeTextItems, and
        ' it becomes DisplayRowCount unless the invoice is complete. It stays 0 when there are no
        ' detail rows.
        Dim Counter As Integer

        Try

            ' Compared with cSession.CurrencyID to choose between the stored and the recalculated
            ' Tax per line, and to decide whether the currency group and conversion routines are
            ' used. It falls back to 1 when the column is null.
            Dim CustCurrancyID As Integer = 0
            ' Multiplies every Exchange* grid value. For example, Price 20 and Discount 2 at a
            ' rate of 1.5 give ExchangePrice 30 and ExchangeDiscount 3. A null rate becomes 0, so
            ' those columns then show 0.
            Dim dblCurrencyRate As Decimal
            Dim drvInvoice As DataRow

            Counter = 0

            ' Only the first header row is used. An empty tblInvoice throws here and goes straight
            ' to the handler.
            drvInvoice = dsInvoice.Tables("tblInvoice").Rows(0)
            ' Later passed to CustomerAddressList to fill the address combo. It is 0 when the
            ' invoice has no customer.
            iCustOrDealerID = IIf(IsDBNull(drvInvoice("CustomerID")), 0, drvInvoice("CustomerID"))
            ' Used when the invoice has no stored channel, to load the channel list for this
            ' customer type.
            iCustTypeID = IIf(IsDBNull(drvInvoice("CustomerTypeID")), 0, drvInvoice("CustomerTypeID"))
            lblInvRef.Text = drvInvoice("InvoiceReference")
            dtpDate.Value = drvInvoice("InvoiceDate")

            dblCurrencyRate = IIf(IsDBNull(drvInvoice("ExchangeRate")), 0, drvInvoice("ExchangeRate"))

            CustCurrancyID = IIf(IsDBNull(drvInvoice("CustomerCurrencyID")), 1, drvInvoice("CustomerCurrencyID"))
            ' When bEditInvoiceDate is False the picker is disabled. When it is True, the enabled
            ' state is left as it is here. The status block near the end sets it again in every
            ' case.
            If bEditInvoiceDate = False Then
                dtpDate.Enabled = bEditInvoiceDate
            End If
            If IIf(IsDBNull(drvInvoice("bImported")), False, drvInvoice("bImported")) Then
                lblImported.Text = mCommon.TranslateText("Imported Invoice ", "")
                ' The suffix is added only when bImported is also set. An invoice with
                ' bImportedValues but not bImported shows an empty label.
                If IIf(IsDBNull(drvInvoice("bImportedValues")), False, drvInvoice("bImportedValues")) Then
                    lblImported.Text += " (" & mCommon.TranslateText("values imported from file", "") & ")"
                End If
            Else
                lblImported.Text = ""
            End If

            txtInvoiceAddress.Text = IIf(IsDBNull(drvInvoice("InvoiceAddress")), "", drvInvoice("InvoiceAddress"))
            txtDeliveryAddress.Text = IIf(IsDBNull(drvInvoice("DeliveryAddress")), "", drvInvoice("DeliveryAddress"))

            'replace end line characters with commas
            txtInvoiceAddress.Text = txtInvoiceAddress.Text.Replace(vbCr, ",")
            txtInvoiceAddress.Text = txtInvoiceAddress.Text.Replace(vbLf, ",")
            ' For example, "1 High St" + CR + LF + "Town" becomes "1 High St,,Town" after the two
            ' replacements, and then "1 High St, Town". A lone CR or LF leaves a single comma with
            ' no space.
            txtInvoiceAddress.Text = txtInvoiceAddress.Text.Replace(",,", ", ")

            txtDeliveryAddress.Text = txtDeliveryAddress.Text.Replace(vbCr, ",")
            txtDeliveryAddress.Text = txtDeliveryAddress.Text.Replace(vbLf, ",")
            txtDeliveryAddress.Text = txtDeliveryAddress.Text.Replace(",,", ", ")

            ' Amount and Total are formatted without a null check, while Tax and Discount fall
            ' back to 0. The pattern has no thousands separator, so 1234.5 shows as the session
            ' symbol followed by 1234.50.
            lblNetVal.Text = Format(drvInvoice("InvoiceAmount"), cSession.CurrencySymbol & "#######0.00")
            lblVat.Text = Format(IIf(IsDBNull(drvInvoice("InvoiceTax")), 0, drvInvoice("InvoiceTax")), cSession.CurrencySymbol & "#######0.00")
            lblGross.Text = Format(drvInvoice("InvoiceTotal"), cSession.CurrencySymbol & "#######0.00")
            lblDiscount.Text = Format(IIf(IsDBNull(drvInvoice("InvoiceDiscount")), 0, drvInvoice("InvoiceDiscount")), cSession.CurrencySymbol & "#######0.00")

            ' Stores the raw stored totals in fields, so the form's other code does not need to
            ' parse the formatted labels. Null tax, discount and foreign-currency values become 0
            ' here.
            mInvoiceAmount = drvInvoice("InvoiceAmount")
            mInvoiceTax = IIf(IsDBNull(drvInvoice("InvoiceTax")), 0, drvInvoice("InvoiceTax"))
            mInvoiceTotal = drvInvoice("InvoiceTotal")
            mInvoiceDiscount = IIf(IsDBNull(drvInvoice("InvoiceDiscount")), 0, drvInvoice("InvoiceDiscount"))
            mInvoiceTotalinForiegnCurrency = IIf(IsDBNull(drvInvoice("TotalinForiegnCurrency")), 0, drvInvoice("TotalinForiegnCurrency"))
            mInvoiceTaxinForiegnCurrency = IIf(IsDBNull(drvInvoice("InvoiceTaxinForiegnCurrency")), 0, drvInvoice("InvoiceTaxinForiegnCurrency"))
            mInvoiceAmountinForiegnCurrency = IIf(IsDBNull(drvInvoice("InvoiceAmountinForiegnCurrency")), 0, drvInvoice("InvoiceAmountinForiegnCurrency"))
            mInvoiceDiscountinForiegnCurrency = IIf(IsDBNull(drvInvoice("InvoiceDiscountinForiegnCurrency")), 0, drvInvoice("InvoiceDiscountinForiegnCurrency"))

            ' Customer type 6 shows ExternalReference, and types 1 and 2 show AccountCode. Any
            ' other type leaves txtDealerAccNo as it was, so text from an earlier invoice is not
            ' cleared. DataRow column lookup ignores case, so "CustomerTypeId" reads the same
            ' column as "CustomerTypeID".
            Select Case IIf(IsDBNull(drvInvoice("CustomerTypeId")), 0, drvInvoice("CustomerTypeId"))
                Case 6 ' enabling dealer acc no for third party dealers
                    txtDealerAccNo.Text = IIf(IsDBNull(drvInvoice("ExternalReference")), "", drvInvoice("ExternalReference"))
                Case 1, 2
                    txtDealerAccNo.Text = IIf(IsDBNull(drvInvoice("AccountCode")), "", drvInvoice("AccountCode"))
            End Select

            ' Unbinds the channel combo before either branch fills it, so the list or selection
            ' from a previous invoice cannot remain.
            txtChannel.DataSource = Nothing

            ' When the invoice stores a channel, the combo is bound to a one-row table holding
            ' only that channel, so no other channel can be picked. Otherwise the full list for
            ' the customer type is loaded.
            If Not IsDBNull(drvInvoice("ChannelID2")) And Not IsDBNull(drvInvoice("Name")) Then

                ' Held as an Integer like the list's ChannelID column: Mono selects the list item
                ' only by a value of the column's own type.
                Dim channelID As Integer = drvInvoice("ChannelID2")
                Dim channelName As String = drvInvoice("Name")

                Dim dtChannel As New DataTable

                dtChannel.Columns.Add("ChannelID", GetType(Integer))
                dtChannel.Columns.Add("Name", GetType(String))

                Dim row As DataRow = dtChannel.NewRow

                row("ChannelID") = channelID
                row("Name") = channelName

                dtChannel.Rows.Add(row)

                txtChannel.DataSource = dtChannel
                txtChannel.ValueMember = "ChannelID"
                txtChannel.DisplayMember = "Name"

                txtChannel.SelectedValue = channelID

            Else
                Call loadChanneListForCustomerType(iCustTypeID)

            End If

            ' Looks up the selected channel in the session's channel list. For example, channel 3
            ' gives the filter "ChannelID = 3". TaxRuleID is taken from the matching row, or 2 if
            ' that value is null. With no match it keeps its earlier value. It must be set before
            ' the detail loop, because ExchangeTax depends on it.
            Dim returnChannelRows As DataRow() = cSession.ChannelList.Tables("tblChannel").Select("ChannelID = " & txtChannel.SelectedValue)

            If returnChannelRows.Length > 0 Then

                Me.TaxRuleID = IIf(IsDBNull(returnChannelRows(0)("TaxRuleID")), 2, returnChannelRows(0)("TaxRuleID"))

            End If

            ' OrElse stops SalePerson from being read when the column is absent. "& """ turns
            ' DBNull into an empty string, so a null or blank SalePerson falls back to
            ' ContactPerson.
            If Not drvInvoice.Table.Columns.Contains("SalePerson") OrElse Trim(drvInvoice("SalePerson") & "") = "" Then
                txtEmployee.Text = IIf(IsDBNull(drvInvoice("ContactPerson")), "", drvInvoice("ContactPerson"))
            Else
                txtEmployee.Text = drvInvoice("SalePerson")
            End If

            ' Detaches the handler while the note is loaded, so filling the box is not treated as
            ' a user edit. The handler is attached again right after the assignment.
            RemoveHandler txtDescription.TextChanged, AddressOf txtDescription_TextChanged
            txtDescription.Text = IIf(IsDBNull(drvInvoice("Note")), "", drvInvoice("Note"))
            AddHandler txtDescription.TextChanged, AddressOf txtDescription_TextChanged

            txtCustOrDealer.Text = IIf(IsDBNull(drvInvoice("DisplayName2")), "", drvInvoice("DisplayName2"))

            ' Shown here, and hidden again further down only when none of its labels end up
            ' visible.
            Panel10.Visible = True
            ' Compares the value with 1 and then compares that result with True. The fulfilment
            ' reference link is shown only for fulfilment invoices.
            If dsInvoice.Tables("tblInvoice").Rows(0)("FullFilmentInvoice") = 1 = True Then

                lnkFullFilmentRef.Text = dsInvoice.Tables("tblInvoice").Rows(0)("FulFilOrderRef")
                lblFulfilREf.Visible = True : lnkFullFilmentRef.Visible = True

            Else

                lblFulfilREf.Visible = False : lnkFullFilmentRef.Visible = False

            End If


            Dim tblAddress As DataSet
            ' Calls the web service on every display to get the addresses for this customer under
            ' the session's dealer code.
            tblAddress = Calritro.View.Common.Common.oWS.CustomerAddressList(iCustOrDealerID, cSession.DealerCode)

            cmbInvoiceAddressList.DataSource = tblAddress.Tables(0)
            cmbInvoiceAddressList.DisplayMember = "FullAddress"
            cmbInvoiceAddressList.ValueMember = "AddressID"

            ' Selects the invoice's stored address, or -1 when it is null. Any error from setting
            ' the selection is discarded, so the fallback below can take over.
            If cmbInvoiceAddressList.Items.Count > 0 Then
                Try
                    cmbInvoiceAddressList.SelectedValue = IIf(IsDBNull(drvInvoice("InvoiceAddressID")), -1, drvInvoice("InvoiceAddressID"))
                Catch ex As Exception

                End Try

            End If

            ' When nothing is selected, because the list is empty or no item matched, the combo is
            ' unbound and filled with the single flattened invoice address. The text-invoice
            ' layout therefore still shows an address.
            If cmbInvoiceAddressList.SelectedValue Is Nothing Then
                cmbInvoiceAddressList.DataSource = Nothing
                cmbInvoiceAddressList.Items.Add(txtInvoiceAddress.Text)
                cmbInvoiceAddressList.Text = txtInvoiceAddress.Text
                cmbInvoiceAddressList.SelectedItem = 1
            End If
            ' Clearing the columns also removes every grid row. Each call therefore rebuilds the
            ' grid from scratch, and the detail loop's row index i matches detail row i.
            dgvDetail.Columns.Clear()

            ' The second argument becomes the column name used by Cells(...) and Columns(...)
            ' below. Those names must match, or the lookups fail.
            dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Product Code", "ProductCode", 110))
            dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Description", "ProductDescription", 200))
            dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Restocking", "RestockingFee", 80, DataGridViewContentAlignment.MiddleRight, , , cSession.CurrencySymbol & "##0.#0", , , , , DataGridViewColumnSortMode.NotSortable))
            dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Qty", "Quantity", 80, DataGridViewContentAlignment.MiddleRight, , , "##0", , , , , DataGridViewColumnSortMode.NotSortable))
            dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Price", "Price", 80, DataGridViewContentAlignment.MiddleRight, , , cSession.CurrencySymbol & "##0.#0", , , , , DataGridViewColumnSortMode.NotSortable))
            dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Discount", "Discount", 80, DataGridViewContentAlignment.MiddleRight, , , cSession.CurrencySymbol & "##0.#0", , , , , DataGridViewColumnSortMode.NotSortable))
            dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn(mCommon.sVATText & " Amount", "Tax", 80, DataGridViewContentAlignment.MiddleRight, , , cSession.CurrencySymbol & "##0.#0", , , , , DataGridViewColumnSortMode.NotSortable))
            dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Total", "Total", 80, DataGridViewContentAlignment.MiddleRight, , , cSession.CurrencySymbol & "##0.#0", , , , , DataGridViewColumnSortMode.NotSortable))

            'HANDLE CURRENCY COLUMNS
            dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("AverageCost", "AverageCost", 80, DataGridViewContentAlignment.MiddleRight, , , cSession.CurrencySymbol & "##0.#0", , , , , DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False))
            ' The exchange columns reuse the headers of the base columns but have their own names.
            ' Which set the user sees is decided later by ShowOnlyThisColumns and the currency
            ' routines.
            dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Price", "ExchangePrice", 80, DataGridViewContentAlignment.MiddleRight, , , cSession.CurrencySymbol & "##0.#0", , , , , DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False))
            dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Discount", "ExchangeDiscount", 80, DataGridViewContentAlignment.MiddleRight, , , cSession.CurrencySymbol & "##0.#0", , , , , DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False))
            dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn(mCommon.sVATText & " Amount", "ExchangeTax", 80, DataGridViewContentAlignment.MiddleRight, , , cSession.CurrencySymbol & "##0.#0", , , , , DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False))
            dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Restocking", "ExchangeRestockingFee", 80, DataGridViewContentAlignment.MiddleRight, , , cSession.CurrencySymbol & "##0.#0", , , , , DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False))
            dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("Total", "ExchangeTotal", 80, DataGridViewContentAlignment.MiddleRight, , , cSession.CurrencySymbol & "##0.#0", , , , , DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False))


            'Taxrate Column
            dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("TaxRate", "TotalTax", 80, DataGridViewContentAlignment.MiddleRight, , , "##0.#0"))
            ' Hidden columns carry the per-line values needed for tax handling. Two of them have
            ' the header "TaxRate", and they are told apart only by their names, TotalTax and
            ' TaxRate.
            dgvDetail.Columns("TotalTax").Visible = False

            'ProductID Column
            dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("ProductID", "ProductID", 80, DataGridViewContentAlignment.MiddleRight, , , "##0"))
            dgvDetail.Columns("ProductID").Visible = False

            'SaleOrderDetailID Column
            dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("SaleOrderDetailID", "SaleOrderDetailID", 80, DataGridViewContentAlignment.MiddleRight, , , "##0"))
            dgvDetail.Columns("SaleOrderDetailID").Visible = False


            dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("bAppliedReverseVATRule", "bAppliedReverseVATRule", 80, DataGridViewContentAlignment.MiddleRight, , , , , , , , DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False))
            dgvDetail.Columns("bAppliedReverseVATRule").Visible = False

            'ProductTaxRate Column
            dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("ProductTaxRate", "ProductTaxRate", 80, DataGridViewContentAlignment.MiddleRight, , , , , , , , DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False))
            dgvDetail.Columns("ProductTaxRate").Visible = False

            'TaxGroupID Column
            dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("TaxGroupID", "TaxGroupID", 80, DataGridViewContentAlignment.MiddleRight, , , , , , , , DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False))
            dgvDetail.Columns("TaxGroupID").Visible = False

            'TaxRate  Column
            dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("TaxRate", "TaxRate", 80, DataGridViewContentAlignment.MiddleRight, , , , , , , , DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False))
            dgvDetail.Columns("TaxRate").Visible = False

            ' This runs before the status block below sets lblCompleteStatus, so it reads the
            ' invoice status directly. Complete and cancelled invoices have no ActualPrice column,
            ' and any code that reads it must check that it exists.
            If IsDBNull(drvInvoice("invoiceStatusID")) OrElse (drvInvoice("invoiceStatusID") <> 2 AndAlso drvInvoice("invoiceStatusID") <> 3) Then
                dgvDetail.Columns.Add(mCommon.AddDataGridViewColumn("ActualPrice", "ActualPrice", 80, DataGridViewContentAlignment.MiddleRight, , , "##0.#0000000", , , , , DataGridViewColumnSortMode.NotSortable))

                dgvDetail.Columns("ActualPrice").Visible = False
            End If

            If dsInvoice.Tables("tblInvoice").Rows(0)("IsTextInvoice") = 1 And dsInvoice.Tables("tblInvoice").Rows(0)("FullFilmentInvoice") = 0 Then

            End If

            ' An empty detail table skips the fill, which leaves the grid without rows and Counter
            ' at 0.
            If dsInvoice.Tables("tblInvoiceDetail").Rows.Count > 0 Then

                ' Adds all the blank rows in one call, and the loop then fills them by index.
                dgvDetail.Rows.Add(dsInvoice.Tables("tblInvoiceDetail").Rows.Count)
                Dim maxRows As Int16 = dsInvoice.Tables("tblInvoiceDetail").Rows.Count - 1
                For i As Int16 = 0 To maxRows

                    dgvDetail.Rows(i).Cells("ProductCode").Value = IIf(IsDBNull(dsInvoice.Tables("tblInvoiceDetail").Rows(i)("ProductCode")), "", dsInvoice.Tables("tblInvoiceDetail").Rows(i)("ProductCode"))
                    dgvDetail.Rows(i).Cells("ProductDescription").Value = IIf(IsDBNull(dsInvoice.Tables("tblInvoiceDetail").Rows(i)("ProductDescription")), "", dsInvoice.Tables("tblInvoiceDetail").Rows(i)("ProductDescription"))
                    dgvDetail.Rows(i).Cells("Quantity").Value = dsInvoice.Tables("tblInvoiceDetail").Rows(i)("Quantity")

                    dgvDetail.Rows(i).Cells("Price").Value = dsInvoice.Tables("tblInvoiceDetail").Rows(i)("Price")
                    dgvDetail.Rows(i).Cells("Discount").Value = IIf(IsDBNull(dsInvoice.Tables("tblInvoiceDetail").Rows(i)("Discount")), 0, dsInvoice.Tables("tblInvoiceDetail").Rows(i)("Discount"))
                    dgvDetail.Rows(i).Cells("AverageCost").Value = IIf(IsDBNull(dsInvoice.Tables("tblInvoiceDetail").Rows(i)("AverageCost")), 0, dsInvoice.Tables("tblInvoiceDetail").Rows(i)("AverageCost"))

                    ' In the session currency, the stored line Tax is shown. Otherwise a unit VAT
                    ' is worked out from Price, TaxRate, Discount and RestockingFee, with a null
                    ' discount or fee counted as 0.
                    If cSession.CurrencyID.Equals(CustCurrancyID) Then
                        dgvDetail.Rows(i).Cells("Tax").Value = dsInvoice.Tables("tblInvoiceDetail").Rows(i)("Tax")
                    Else
                        dgvDetail.Rows(i).Cells("Tax").Value = mCommon.GetUnitVAT(dsInvoice.Tables("tblInvoiceDetail").Rows(i)("Price"), dsInvoice.Tables("tblInvoiceDetail").Rows(i)("TaxRate"), IIf(IsDBNull(dsInvoice.Tables("tblInvoiceDetail").Rows(i)("Discount")), 0, dsInvoice.Tables("tblInvoiceDetail").Rows(i)("Discount")), IIf(IsDBNull(dsInvoice.Tables("tblInvoiceDetail").Rows(i)("RestockingFee")), 0, dsInvoice.Tables("tblInvoiceDetail").Rows(i)("RestockingFee")))

                    End If

                    dgvDetail.Rows(i).Cells("RestockingFee").Value = IIf(IsDBNull(dsInvoice.Tables("tblInvoiceDetail").Rows(i)("RestockingFee")), 0, dsInvoice.Tables("tblInvoiceDetail").Rows(i)("RestockingFee"))
                    dgvDetail.Rows(i).Cells("Total").Value = IIf(IsDBNull(dsInvoice.Tables("tblInvoiceDetail").Rows(i)("Total")), 0, dsInvoice.Tables("tblInvoiceDetail").Rows(i)("Total"))

                    dgvDetail.Rows(i).Cells("ExchangePrice").Value = dsInvoice.Tables("tblInvoiceDetail").Rows(i)("Price") * dblCurrencyRate
                    dgvDetail.Rows(i).Cells("ExchangeDiscount").Value = IIf(IsDBNull(dsInvoice.Tables("tblInvoiceDetail").Rows(i)("Discount")), 0, dsInvoice.Tables("tblInvoiceDetail").Rows(i)("Discount")) * dblCurrencyRate

                    ' Rule 1 scales the stored Tax by the rate. Rule 2 recalculates the tax from
                    ' the converted price, discount and fee. Any other TaxRuleID leaves
                    ' ExchangeTax empty.
                    If Me.TaxRuleID = 1 Then 'invoice level
                        dgvDetail.Rows(i).Cells("ExchangeTax").Value = IIf(IsDBNull(dsInvoice.Tables("tblInvoiceDetail").Rows(i)("Tax")), 0, dsInvoice.Tables("tblInvoiceDetail").Rows(i)("Tax")) * dblCurrencyRate

                    ElseIf Me.TaxRuleID = 2 Then ' line level

                        dgvDetail.Rows(i).Cells("ExchangeTax").Value = mCommon.GetUnitVAT(dsInvoice.Tables("tblInvoiceDetail").Rows(i)("Price") * dblCurrencyRate, IIf(IsDBNull(dsInvoice.Tables("tblInvoiceDetail").Rows(i)("TaxRate")), 0, dsInvoice.Tables("tblInvoiceDetail").Rows(i)("TaxRate")), IIf(IsDBNull(dsInvoice.Tables("tblInvoiceDetail").Rows(i)("Discount")), 0, dsInvoice.Tables("tblInvoiceDetail").Rows(i)("Discount")) * dblCurrencyRate, IIf(IsDBNull(dsInvoice.Tables("tblInvoiceDetail").Rows(i)("RestockingFee")), 0, dsInvoice.Tables("tblInvoiceDetail").Rows(i)("RestockingFee")) * dblCurrencyRate)

                    End If

                    dgvDetail.Rows(i).Cells("ExchangeRestockingFee").Value = IIf(IsDBNull(dsInvoice.Tables("tblInvoiceDetail").Rows(i)("RestockingFee")), 0, dsInvoice.Tables("tblInvoiceDetail").Rows(i)("RestockingFee")) * dblCurrencyRate
                    ' Taken from the stored foreign total rather than worked out from the
                    ' converted price, so it can differ from Price times the rate.
                    dgvDetail.Rows(i).Cells("ExchangeTotal").Value = IIf(IsDBNull(dsInvoice.Tables("tblInvoiceDetail").Rows(i)("TotalinForiegnCurrency")), 0, dsInvoice.Tables("tblInvoiceDetail").Rows(i)("TotalinForiegnCurrency"))
                    dgvDetail.Rows(i).Cells("bAppliedReverseVATRule").Value = IIf(IsDBNull(dsInvoice.Tables("tblInvoiceDetail").Rows(i)("bAppliedReverseVATRule")), False, dsInvoice.Tables("tblInvoiceDetail").Rows(i)("bAppliedReverseVATRule"))
                    ' These values are copied as they are, so a null value is placed in the cell
                    ' as DBNull.
                    dgvDetail.Rows(i).Cells("ProductTaxRate").Value = dsInvoice.Tables("tblInvoiceDetail").Rows(i)("ProductTaxRate")

                    dgvDetail.Rows(i).Cells("TaxGroupID").Value = dsInvoice.Tables("tblInvoiceDetail").Rows(i)("TaxGroupID")

                    dgvDetail.Rows(i).Cells("TaxRate").Value = dsInvoice.Tables("tblInvoiceDetail").Rows(i)("TaxRate")
                    dgvDetail.Rows(i).Cells("TotalTax").Value = dsInvoice.Tables("tblInvoiceDetail").Rows(i)("TotalTax")
                    dgvDetail.Rows(i).Cells("ProductID").Value = dsInvoice.Tables("tblInvoiceDetail").Rows(i)("ProductID")
                    dgvDetail.Rows(i).Cells("SaleOrderDetailID").Value = IIf(IsDBNull(dsInvoice.Tables("tblInvoiceDetail").Rows(i)("SaleOrderDetailID")), 0, dsInvoice.Tables("tblInvoiceDetail").Rows(i)("SaleOrderDetailID"))

                    ' Free-text lines have a non-zero flag and are left out of Counter.
                    If dsInvoice.Tables("tblInvoiceDetail").Rows(i)("BFreeTextProduct") = 0 = True Then
                        Counter += 1
                    End If

                Next

            End If

            dgvDetail.Refresh()

            ' Return-type invoices (type 2) show the restocking column next to the description.
            ' mIsRestckColVisibal records which layout was chosen, for the rest of the form to
            ' read.
            If dsInvoice.Tables("tblInvoice").Rows(0)("invoiceTypeID") = 2 = True Then
                dgvDetail.Columns("RestockingFee").Visible = True
                mCommon.ShowOnlyThisColumns(dgvDetail, "ProductCode", "ProductDescription", "RestockingFee", "Quantity", "Price", "Discount", "Tax", "VatAmt", "Total")

                dgvDetail.Columns("ProductCode").DisplayIndex = 0
                dgvDetail.Columns("ProductDescription").DisplayIndex = 1
                dgvDetail.Columns("RestockingFee").DisplayIndex = 2
                ' Keeps the exchange restocking column next to the base one, in case the currency
                ' routines show it.
                dgvDetail.Columns("ExchangeRestockingFee").DisplayIndex = 3
                dgvDetail.Columns("Quantity").DisplayIndex = 4
                dgvDetail.Columns("Price").DisplayIndex = 5
                dgvDetail.Columns("Discount").DisplayIndex = 6
                dgvDetail.Columns("Tax").DisplayIndex = 7
                dgvDetail.Columns("Total").DisplayIndex = 8

                mIsRestckColVisibal = True
            Else

                mCommon.ShowOnlyThisColumns(dgvDetail, "ProductCode", "ProductDescription", "Quantity", "Price", "Discount", "Tax", "VatAmt", "Total")
                ' Both restocking columns are hidden explicitly, after ShowOnlyThisColumns, for
                ' non-return invoices.
                dgvDetail.Columns("RestockingFee").Visible = False
                dgvDetail.Columns("ExchangeRestockingFee").Visible = False
                dgvDetail.Columns("ProductCode").DisplayIndex = 0
                dgvDetail.Columns("ProductDescription").DisplayIndex = 1
                dgvDetail.Columns("Quantity").DisplayIndex = 2
                dgvDetail.Columns("Price").DisplayIndex = 3
                dgvDetail.Columns("Discount").DisplayIndex = 4
                dgvDetail.Columns("Tax").DisplayIndex = 5
                dgvDetail.Columns("Total").DisplayIndex = 6
                mIsRestckColVisibal = False
            End If

            ' A text invoice hides the address boxes and shows the address combo with the note
            ' below it. For example, a combo at Top 40 with Height 21 puts the note at 66, and
            ' Label13 sits just to the left of the note.
            If dsInvoice.Tables("tblInvoice").Rows(0)("IsTextInvoice") = 1 Then

                txtInvoiceAddress.Visible = False
                txtDeliveryAddress.Visible = False
                Label4.Visible = False

                txtDescription.Height = txtDeliveryAddress.Height + 20

                cmbInvoiceAddressList.Visible = True

                txtDescription.Top = cmbInvoiceAddressList.Top + cmbInvoiceAddressList.Height + 5
                txtDescription.Left = cmbInvoiceAddressList.Left

                Label13.Top = txtDescription.Top
                Label13.Left = txtDescription.Left - Label13.Width
            Else
                txtInvoiceAddress.Visible = True
                txtDeliveryAddress.Visible = True
                Label4.Visible = True
                cmbInvoiceAddressList.Visible = False

                ' Other invoices put the note to the right of the combo's position, at the top of
                ' the address boxes, with a fixed height of 117.
                txtDescription.Left = cmbInvoiceAddressList.Left + cmbInvoiceAddressList.Width + Label13.Width + 15
                txtDescription.Top = txtInvoiceAddress.Top
                txtDescription.Height = 117

                Label13.Top = cmbInvoiceAddressList.Top
                Label13.Left = cmbInvoiceAddressList.Left + cmbInvoiceAddressList.Width + 10
            End If


            ' A text invoice that is not a fulfilment invoice hides the customer reference and the
            ' dispatch fields. Other invoices show everything, except that fulfilment invoices
            ' hide sale order and dispatch and show "N/A" as the customer reference.
            If dsInvoice.Tables("tblInvoice").Rows(0)("IsTextInvoice") = 1 And dsInvoice.Tables("tblInvoice").Rows(0)("FullFilmentInvoice") = 0 Then
                lblCustPurRef.Visible = False
                lblSaleOrderRef.Visible = True
                lblDispatchRef.Visible = False
                lnkDispatchRef.Visible = False
                lnkSaleOrderRef.Visible = True

                btnSaleOrderSerch.Visible = True
                lblCustPurRefTitle.Visible = False
            Else
                lblCustPurRef.Visible = True
                lblSaleOrderRef.Visible = True
                btnSaleOrderSerch.Visible = True
                lblDispatchRef.Visible = True
                lnkDispatchRef.Visible = True
                lnkSaleOrderRef.Visible = True
                lblCustPurRefTitle.Visible = True
                lblCustPurRef.Text = IIf(IsDBNull(drvInvoice("CustomerSaleOrderRef")) = True, "", drvInvoice("CustomerSaleOrderRef"))

                If dsInvoice.Tables("tblInvoice").Rows(0)("FullFilmentInvoice") = 1 = True Then

                    lblCustPurRef.Text = "N/A"
                    lblSaleOrderRef.Visible = False : lnkSaleOrderRef.Visible = False
                    lblDispatchRef.Visible = False : lnkDispatchRef.Visible = False : btnSaleOrderSerch.Visible = False

                End If

            End If

            ' These checks run after the flag-based hiding and override it. For example, a
            ' fulfilment invoice with a non-empty SaleOrderRef shows its sale order link again.
            lnkDispatchRef.Text = IIf(IsDBNull(drvInvoice("Referance")) = True, "", drvInvoice("Referance"))
            lnkSaleOrderRef.Text = IIf(IsDBNull(drvInvoice("SaleOrderRef")) = True, "", drvInvoice("SaleOrderRef"))

            If lnkDispatchRef.Text <> "" Then
                lblDispatchRef.Visible = True
                lnkDispatchRef.Visible = True
            End If

            If lnkSaleOrderRef.Text <> "" Then
                lblSaleOrderRef.Visible = True
                lnkSaleOrderRef.Visible = True
            End If

            ' "N/A" is not empty, so on fulfilment invoices the customer reference title and label
            ' stay visible.
            If lblCustPurRef.Text <> "" Then
                lblCustPurRefTitle.Visible = True
                lblCustPurRef.Visible = True
            End If

            ' After these renames, later code must use "Description", "Qty" and "Vat". The names
            ' "ProductDescription", "Quantity" and "Tax" no longer find these columns.
            dgvDetail.Columns("ProductCode").HeaderText = "Product Code"
            dgvDetail.Columns("ProductDescription").Name = "Description"
            dgvDetail.Columns("Description").HeaderText = "Description"
            dgvDetail.Columns("Quantity").Name = "Qty"
            dgvDetail.Columns("Tax").Name = "Vat"
            ' This reads the invoice status directly, as the status block has not updated the label
            ' yet. For a complete invoice the count is every grid row; otherwise it is Counter, the
            ' number of lines with BFreeTextProduct = 0.
            DisplayRowCount = IIf(Not IsDBNull(drvInvoice("invoiceStatusID")) AndAlso drvInvoice("invoiceStatusID") = 2, dgvDetail.Rows.Count, Counter)
            ' Always the non-free-text count, whatever the status.
            iNonFreeTextItems = Counter

            ' Only channels 3 and 4 change the reverse-charge label. It is shown when any detail
            ' row has bAppliedReverseVATRule = 1. For other channels the label keeps its previous
            ' state.
            If txtChannel.SelectedValue = 4 Or txtChannel.SelectedValue = 3 Then  'credit

                Dim revsrows() As DataRow = dsInvoice.Tables("tblInvoiceDetail").Select("bAppliedReverseVATRule=1")
                If revsrows.Length > 0 Then
                    lblReversCharge.Visible = True
                Else
                    lblReversCharge.Visible = False
                End If
            End If

            dgvDetail.Columns("ProductCode").ReadOnly = True
            dgvDetail.Columns("Total").ReadOnly = True

            ' Runs after the read-only flags on the columns are set, so the styling can reflect
            ' them.
            mCommon.GridStylingSetEditableColor(dgvDetail)

            ' The customer or dealer of a displayed invoice cannot be changed from this form.
            btnCustomerSearch.Enabled = False
            btnDealerSearch.Enabled = False

            Dim bEditPermission As Boolean = False
            ' The date buttons are shown or hidden here on every call. invoiceStatusID is compared
            ' here without a DBNull check.
            If mCommon.CheckUserRight(1146, bEditPermission, False) AndAlso dsInvoice.Tables("tblInvoice").Rows(0)("invoiceStatusID") = 2 Then
                btnEditDate.Visible = True
                btnSaveDate.Visible = True
            Else
                btnEditDate.Visible = False
                btnSaveDate.Visible = False
            End If

            ' Status 2 shows the complete text and status 3 the cancelled text. Both lock the
            ' grid, the date, the note, the address combo and print/send. Any other status, null
            ' included, is shown as incomplete and editable, with the date still subject to
            ' bEditInvoiceDate.
            If Not IsDBNull(dsInvoice.Tables("tblInvoice").Rows(0)("invoiceStatusID")) AndAlso dsInvoice.Tables("tblInvoice").Rows(0)("invoiceStatusID") = 2 Then
                dgvDetail.ReadOnly = True 'prevents the user from changing the cells values
                lblCompleteStatus.Visible = True
                lblCompleteStatus.Text = mCommon.mstrCompleteText

                blnReadOnly = True
                dtpDate.Enabled = False
                btnPrtOrSend.Enabled = False
                btnSaleOrderSerch.Enabled = False
                cmbInvoiceAddressList.Enabled = False
                txtDescription.ReadOnly = True
            ElseIf Not IsDBNull(dsInvoice.Tables("tblInvoice").Rows(0)("invoiceStatusID")) AndAlso dsInvoice.Tables("tblInvoice").Rows(0)("invoiceStatusID") = 3 Then
                dgvDetail.ReadOnly = True 'prevents the user from changing the cells values
                lblCompleteStatus.Visible = True
                lblCompleteStatus.Text = mCommon.mstrCancelText

                blnReadOnly = True
                dtpDate.Enabled = False
                btnPrtOrSend.Enabled = False
                btnSaleOrderSerch.Enabled = False
                cmbInvoiceAddressList.Enabled = False
                txtDescription.ReadOnly = True
            Else
                btnSaleOrderSerch.Enabled = True
                cmbInvoiceAddressList.Enabled = True
                lblCompleteStatus.Visible = True
                lblCompleteStatus.Text = mCommon.mstrIncompleteText
                blnReadOnly = False
                dtpDate.Enabled = True
                If bEditInvoiceDate = False Then
                    dtpDate.Enabled = bEditInvoiceDate
                End If

                btnPrtOrSend.Enabled = True
                txtDescription.ReadOnly = False
            End If

            'reset the read only properties not any other cell types
            dgvDetail.ReadOnly = True 'prevents the user from changing the cells values

            ' Panel10 is hidden only when none of the customer reference, status and fulfilment
            ' labels is visible.
            If lblCustPurRef.Visible = False And lblCompleteStatus.Visible = False And lblFulfilREf.Visible = False Then
                Panel10.Visible = False
            End If

            ' Moves the fulfilment reference into Panel11, into the slot of whichever of sale
            ' order or dispatch is hidden. When both are visible it goes to the customer reference
            ' row in Panel10.
            If lblSaleOrderRef.Visible = False Then
                lblFulfilREf.Parent = Panel11
                lnkFullFilmentRef.Parent = Panel11
                lblFulfilREf.Top = lblSaleOrderRef.Top
                lnkFullFilmentRef.Top = lnkSaleOrderRef.Top
            ElseIf lblDispatchRef.Visible = False Then
                lblFulfilREf.Parent = Panel11
                lnkFullFilmentRef.Parent = Panel11
                lblFulfilREf.Top = lblDispatchRef.Top
                lnkFullFilmentRef.Top = lnkDispatchRef.Top
            Else
                lblFulfilREf.Parent = Panel10
                lnkFullFilmentRef.Parent = Panel10
                lblFulfilREf.Top = lblCustPurRef.Top
                lnkFullFilmentRef.Top = lblCustPurRef.Top
            End If

            btnPreview.Enabled = True

            ' Only the first detail line's SaleorderdetailID is checked. An invoice with no detail
            ' rows is treated as not linked to a sale order.
            If dsInvoice.Tables("tblInvoice").Rows(0)("InvoiceStatusID") = 1 = True AndAlso (dsInvoice.Tables("tblInvoiceDetail").Rows.Count = 0 OrElse IsDBNull(dsInvoice.Tables("tblInvoiceDetail").Rows(0)("SaleorderdetailID"))) Then
                btnCancelInvoice.Enabled = True

            ElseIf dsInvoice.Tables("tblInvoice").Rows(0)("InvoiceStatusID") = 2 = True AndAlso (dsInvoice.Tables("tblInvoiceDetail").Rows.Count = 0 OrElse IsDBNull(dsInvoice.Tables("tblInvoiceDetail").Rows(0)("SaleorderdetailID"))) Then

                If frmUserRightsValidate.VerifyUserRight(1189, 2, cSession.LogedInEmployeeID, False) Then

                    If IIf(IsDBNull(dsInvoice.Tables("tblInvoice").Rows(0)("PaidAmount")), 0, dsInvoice.Tables("tblInvoice").Rows(0)("PaidAmount")) <> 0 Then
                        btnCancelInvoice.Enabled = False
                    Else
                        btnCancelInvoice.Enabled = True
                    End If

                Else
                    btnCancelInvoice.Enabled = False
                End If
            Else
                btnCancelInvoice.Enabled = False
            End If


            ' In the session currency the currency group is hidden. Otherwise the currency details
            ' are set with today's date and the stored rate, and then the conversion and totals
            ' run, after the grid and the stored totals are filled.
            If cSession.CurrencyID.Equals(CustCurrancyID) Then
                grCurrency.Visible = False
            Else
                If Not intSelectedinvoiceID = 0 Then
                    setCurrencyDetails(CustCurrancyID, Date.Today, dblCurrencyRate, False)
                    ConvertTOForienCurrency()
                Else
                    setCurrencyDetails(CustCurrancyID, Date.Today, dblCurrencyRate, False)
                    ConvertTOForienCurrency()
                End If

                setTotals(True)
            End If

            ' Any line linked to a sale order detail hides the free-text employee search. It stays
            ' visible only when every line has a null SaleOrderDetailID, which includes an invoice
            ' with no lines.
            Dim drFreeText() As DataRow = dsInvoice.Tables("tblInvoiceDetail").Select("SaleOrderDetailID is not null")
            btnEmployeeSearchForFreeText.Visible = True

            If drFreeText.Length > 0 Then
                btnEmployeeSearchForFreeText.Visible = False
            End If

            ' Recorded last, so if an earlier step throws, both fields keep their values from the
            ' previous invoice.
            initialInvoiceStatus = dsInvoice.Tables("tblInvoice").Rows(0)("InvoiceStatusID")
            iInvoiceID = dsInvoice.Tables("tblInvoice").Rows(0)("InvoiceID")

        Catch ex As Exception
            ' Shows the message and stack trace and does not rethrow. The caller cannot tell that
            ' the display was only partly done.
            mCommon.MsgBox(ex.Message & ex.StackTrace, MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Sub

End Class
