' Supports the invoice form's printer checks, invoice preview, customer, sale-order and product
' lookups, header panel toggling and form reset. The preview handler gets a print dataset from
' GetInvoicePrint. When the status label shows the incomplete text, it also rewrites the totals
' from the form and appends grid rows before passing the data to PrintInvoice. Totals are read
' back from display labels by removing cSession.CurrencySymbol and parsing the rest, so those
' labels must keep the symbol-plus-number form that ClearForm gives them. Option Compare Text
' makes every string comparison with = or <> here case-insensitive, including the status-label and
' button Tag checks.
Option Compare Text

Imports System.Web
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports Calritro.View
Imports Calritro.View.Common
Imports Calritro.View.UserControls


Partial Public Class frmInvoice
    Inherits frmBase


    ''' <summary>
    ''' Reports whether a server printer setting exists for the current invoice's sign. A
    ''' non-negative net value checks system setting 82 and a negative one checks setting 83. A
    ''' matching row with a non-null Value gives True. If an exception is caught, the message is
    ''' shown and the function falls through to the Boolean default, False.
    ''' </summary>
    Private Function CheckServerPrinters() As Boolean
        Try
            Dim lngNetAmount As Integer
            ' Val reads the label text once the currency symbol is removed. For example, "£-12.50"
            ' becomes -12.5 and selects case 2, while "£0.00" gives 0 and selects case 1.
            lngNetAmount = IIf(Val(lblNetVal.Text.Replace(cSession.CurrencySymbol, "")) >= 0, 1, 2)
            Select Case lngNetAmount
                Case 1
                    ' Both parts of the AndAlso are needed. Indexing (0) on an empty Select result
                    ' would throw, so the row count is checked before the Value is read.
                    If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82").Length > 0 AndAlso Not IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82")(0)("Value")) Then
                        Return True
                    End If
                Case 2
                    If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83").Length > 0 AndAlso Not IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=83")(0)("Value")) Then
                        Return True
                    End If
            End Select
            Return False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "calritro connect")
        End Try
    End Function
    ''' <summary>
    ''' Makes sure the session's report printer is set and installed. If it is not set, the user may
    ''' open the system setup dialog and the setting is checked again afterwards. Returns False if
    ''' the user declines, if the name is still blank, if no installed printer matches, or if an
    ''' exception is caught.
    ''' </summary>
    Private Function CheckSysPrinters() As Boolean

        Try
            Dim blnPrinterFound As Boolean
            If cSession.ReportPrinter Is Nothing OrElse cSession.ReportPrinter.Trim() = "" Then
                If MsgBox(mCommon.GetResourceString("frmSale_Printers_Not_Setup"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = DialogResult.Yes Then
                    Dim oSetup As New frmSystem
                    oSetup.CalritroOwner = Me
                    oSetup.StartPosition = FormStartPosition.CenterParent
                    oSetup.ShowDialog()
                    oSetup.Dispose()
                    ' The setup dialog may have changed cSession.ReportPrinter, so it is read
                    ' again here instead of reusing the earlier result.
                    If cSession.ReportPrinter Is Nothing OrElse cSession.ReportPrinter.Trim() = "" Then
                        blnPrinterFound = False
                    Else
                        blnPrinterFound = True
                    End If
                Else
                    blnPrinterFound = False
                End If
            Else
                blnPrinterFound = True
            End If
            If blnPrinterFound Then
                ' The flag is reset so that a configured name only counts if it actually appears
                ' in the installed printer list.
                blnPrinterFound = False
                Dim strPrinteNameinPrinterList As String
                For Each strPrinteNameinPrinterList In PrinterSettings.InstalledPrinters
                    ' Both sides are upper-cased so that a name differing only in letter case
                    ' still matches. The loop keeps going after a match, and the result stays True
                    ' once set.
                    If strPrinteNameinPrinterList.ToUpper = IIf(cSession.ReportPrinter Is Nothing, "", cSession.ReportPrinter.ToString.ToUpper) Then
                        blnPrinterFound = True
                    End If
                Next
                If Not blnPrinterFound Then
                    MsgBox("Please set a valid printer to continue.", MsgBoxStyle.Information, "calritro connect")
                End If
            End If
            Return blnPrinterFound
        Catch ex As Exception
            MsgBox(ex.Message + ex.StackTrace, MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Function
    ''' <summary>
    ''' Builds and shows the invoice preview. A selected invoice is loaded by its ID. Otherwise
    ''' GetInvoicePrint() is called with no ID, and iInvoiceID becomes -1. The empty Catch ends the
    ''' preview without any message when an exception occurs, for example when DsSelectedInvoice has
    ''' a table but no rows.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Try

            Dim blnDisplayInCustomoerCurrency As Boolean = False
            Dim blnDisplayInBaseCurrency As Boolean = False
            Dim blnIsStockItemAdded As Boolean

            ' The radio states are captured here only while the currency group is shown. They are
            ' written back at the end of the handler.
            If grCurrency.Visible Then
                blnDisplayInBaseCurrency = rdoCurrecyBase.Checked
                blnDisplayInCustomoerCurrency = rdoCurrecyCustomer.Checked
            End If
            If blnDisplayInCustomoerCurrency Then
                bCustomerCurrenceyUncheckedWhenPreview = True
            End If
            Dim dsPreview As DataSet

            Dim iInvoiceID As Integer
            Dim sLetterTitle As String = ""

            If DsSelectedInvoice IsNot Nothing Then
                If DsSelectedInvoice.Tables.Count > 0 Then
                    iInvoiceID = DsSelectedInvoice.Tables(0).Rows(0)("invoiceid")
                    dsPreview = GetInvoicePrint(iInvoiceID)
                End If
            End If

            ' This fallback also covers the case where DsSelectedInvoice has tables but
            ' GetInvoicePrint(iInvoiceID) returned Nothing.
            If dsPreview Is Nothing Then
                dsPreview = GetInvoicePrint()
                iInvoiceID = -1
            End If

            'added code for complete fulfilment
            If lblCompleteStatus.Text = mstrIncompleteText Then
                If dsPreview.Tables.Count > 0 Then
                    If dsPreview.Tables(0).Rows.Count > 0 Then
                        For i As Int16 = 0 To dsPreview.Tables(0).Rows.Count - 1
                            If grCurrency.Visible Then
                                dsPreview.Tables(0).Rows(i)("InvoiceAmount") = mInvoiceAmountinForiegnCurrency
                                dsPreview.Tables(0).Rows(i)("InvoiceDiscount") = mInvoiceDiscountinForiegnCurrency
                                dsPreview.Tables(0).Rows(i)("InvoiceTax") = mInvoiceTaxinForiegnCurrency
                                dsPreview.Tables(0).Rows(i)("InvoiceTotal") = mInvoiceTotalinForiegnCurrency
                            Else
                                dsPreview.Tables(0).Rows(i)("InvoiceAmount") = lblNetVal.Text.Replace(cSession.CurrencySymbol, "")

                                dsPreview.Tables(0).Rows(i)("InvoiceDiscount") = lblDiscount.Text.Replace(cSession.CurrencySymbol, "")

                                dsPreview.Tables(0).Rows(i)("InvoiceTax") = lblVat.Text.Replace(cSession.CurrencySymbol, "")

                                dsPreview.Tables(0).Rows(i)("InvoiceTotal") = lblGross.Text.Replace(cSession.CurrencySymbol, "")
                            End If
                            dsPreview.Tables(0).Rows(i)("Note") = txtDescription.Text
                        Next
                    End If
                End If

                blnIsStockItemAdded = False
                ' Grid rows whose SaleOrderDetailID is 0 are appended to the print table as extra
                ' lines.
                For I As Int16 = 0 To dgvDetail.RowCount - 1
                    If dgvDetail.Rows(I).Cells("SaleOrderDetailID").Value = 0 Then 'Stock Item
                        Dim drStockItem As DataRow
                        drStockItem = dsPreview.Tables(0).NewRow
                        ' When the table already has rows, all columns are copied from row 0 so
                        ' that the invoice header fields match. Only the product and line fields
                        ' are then overwritten.
                        If dsPreview.Tables(0).Rows.Count > 0 Then
                            For c As Int16 = 0 To dsPreview.Tables(0).Columns.Count - 1
                                drStockItem(c) = dsPreview.Tables(0).Rows(0)(c)
                            Next c

                            drStockItem("ProductID") = dgvDetail.Rows(I).Cells("ProductID").Value
                            drStockItem("ProductCode") = IIf(dgvDetail.Columns("ProductCode").Visible, dgvDetail.Rows(I).Cells("productcode").Value, "")
                            drStockItem("ProductName") = dgvDetail.Rows(I).Cells("Description").Value
                            ' The Qty cell has the currency symbol removed in the same way as the
                            ' money cells.
                            drStockItem("Quantity") = dgvDetail.Rows(I).Cells("Qty").Value.ToString.Replace(cSession.CurrencySymbol, "")

                            drStockItem("ProductPrice") = dgvDetail.Rows(I).Cells("Price").Value.ToString.Replace(cSession.CurrencySymbol, "")

                            drStockItem("LineDiscount") = dgvDetail.Rows(I).Cells("Discount").Value.ToString.Replace(cSession.CurrencySymbol, "")

                            drStockItem("LineTax") = dgvDetail.Rows(I).Cells("Vat").Value.ToString.Replace(cSession.CurrencySymbol, "")


                            If grCurrency.Visible Then

                                drStockItem("LineTotal") = dgvDetail.Rows(I).Cells("ExchangeTotal").Value.ToString.Replace(cSession.CurrencySymbol, "")

                            Else

                                drStockItem("LineTotal") = dgvDetail.Rows(I).Cells("Total").Value.ToString.Replace(cSession.CurrencySymbol, "")

                            End If
                            ' Both detail IDs are set to 999999999. This value is non-zero, so
                            ' these rows pass the SaleOrderDetailID <> 0 filter applied before
                            ' printing.
                            drStockItem("SaleOrderDetailID") = 999999999
                            drStockItem("InvoiceDetailID") = 999999999
                            drStockItem("TrackableFormats") = ""
                            drStockItem("LineRestockingFee") = dgvDetail.Rows(I).Cells("RestockingFee").Value.ToString.Replace(cSession.CurrencySymbol, "")
                            ' LineAmount is quantity times price, each parsed by Val. For example,
                            ' Qty "3" and Price "£2.50" give 3 * 2.5 = 7.5. Val stops at the first
                            ' non-numeric character, so "1,200" is read as 1.
                            drStockItem("LineAmount") = Val(dgvDetail.Rows(I).Cells("Qty").Value.ToString.Replace(cSession.CurrencySymbol, "")) * Val(dgvDetail.Rows(I).Cells("Price").Value.ToString.Replace(cSession.CurrencySymbol, ""))
                        Else
                            blnIsStockItemAdded = True
                            drStockItem("InvoiceID") = iInvoiceID
                            ' InvoiceDetailID is set to 0 here and then overwritten with 999999999
                            ' further down in this branch.
                            drStockItem("InvoiceDetailID") = 0
                            drStockItem("InvoiceReference") = lblInvRef.Text
                            If grCurrency.Visible Then
                                drStockItem("InvoiceAmount") = mInvoiceAmountinForiegnCurrency
                                drStockItem("InvoiceDiscount") = mInvoiceDiscountinForiegnCurrency
                                drStockItem("InvoiceTax") = mInvoiceTaxinForiegnCurrency
                                drStockItem("InvoiceTotal") = mInvoiceTotalinForiegnCurrency

                                ' This branch reads the TotalinForiegnCurrency cell, while the
                                ' copy branch above reads ExchangeTotal when the currency group is
                                ' visible.
                                drStockItem("LineTotal") = dgvDetail.Rows(I).Cells("TotalinForiegnCurrency").Value.ToString.Replace(cSession.CurrencySymbol, "")
                            Else
                                drStockItem("InvoiceAmount") = lblNetVal.Text.Replace(cSession.CurrencySymbol, "")
                                drStockItem("InvoiceDiscount") = lblDiscount.Text.Replace(cSession.CurrencySymbol, "")
                                drStockItem("InvoiceTax") = lblVat.Text.Replace(cSession.CurrencySymbol, "")
                                drStockItem("InvoiceTotal") = lblGross.Text.Replace(cSession.CurrencySymbol, "")

                                drStockItem("LineTotal") = dgvDetail.Rows(I).Cells("Total").Value.ToString.Replace(cSession.CurrencySymbol, "")
                            End If
                            drStockItem("InvoiceDate") = dtpDate.Value
                            drStockItem("Note") = txtDescription.Text
                            drStockItem("Customer") = txtCustOrDealer.Text
                            drStockItem("Employee") = txtEmployee.Text
                            drStockItem("ProductID") = dgvDetail.Rows(I).Cells("ProductID").Value
                            drStockItem("ProductCode") = IIf(dgvDetail.Columns("ProductCode").Visible, dgvDetail.Rows(I).Cells("productcode").Value, "")
                            drStockItem("ProductName") = dgvDetail.Rows(I).Cells("Description").Value
                            drStockItem("Quantity") = dgvDetail.Rows(I).Cells("Qty").Value.ToString.Replace(cSession.CurrencySymbol, "")

                            drStockItem("ProductPrice") = dgvDetail.Rows(I).Cells("Price").Value.ToString.Replace(cSession.CurrencySymbol, "")

                            drStockItem("LineDiscount") = dgvDetail.Rows(I).Cells("Discount").Value.ToString.Replace(cSession.CurrencySymbol, "")

                            drStockItem("LineTax") = dgvDetail.Rows(I).Cells("Vat").Value.ToString.Replace(cSession.CurrencySymbol, "")

                            drStockItem("SaleOrderDetailID") = 999999999
                            drStockItem("InvoiceDetailID") = 999999999
                            drStockItem("TrackableFormats") = ""
                            drStockItem("LineRestockingFee") = dgvDetail.Rows(I).Cells("RestockingFee").Value.ToString.Replace(cSession.CurrencySymbol, "")
                            drStockItem("LineAmount") = Val(dgvDetail.Rows(I).Cells("Qty").Value.ToString.Replace(cSession.CurrencySymbol, "")) * Val(dgvDetail.Rows(I).Cells("Price").Value.ToString.Replace(cSession.CurrencySymbol, ""))
                        End If
                        ' The position is past the last row, so DataRowCollection.InsertAt adds
                        ' the new row at the end.
                        dsPreview.Tables(0).Rows.InsertAt(drStockItem, dsPreview.Tables(0).Rows.Count + 1)
                    End If
                Next
            End If

            Dim MyDataSet As New DataSet

            If dsPreview.Tables.Count > 0 Then
                If dsPreview.Tables(0).Rows.Count > 0 Then
                    ' Any earlier report viewer is disposed before PrintInvoice is given the
                    ' oReportView reference again.
                    If oReportView IsNot Nothing Then
                        oReportView.Dispose()
                    End If
                    If lblCompleteStatus.Text = mstrIncompleteText Then
                        ' The table was empty before the appended rows were added, so every row is
                        ' printed as is.
                        If blnIsStockItemAdded Then
                            PrintInvoice(dsPreview, oReportView)
                        Else
                            ' Only rows whose SaleOrderDetailID is non-zero are kept. These are
                            ' the original lines plus the appended rows marked 999999999. The
                            ' selected rows are merged into a new DataSet, and that copy is
                            ' printed.
                            Dim CustomedRows() As DataRow = dsPreview.Tables(0).Select("SaleOrderDetailID <> 0")
                            MyDataSet.Merge(CustomedRows)
                            PrintInvoice(MyDataSet, oReportView)
                        End If
                    Else
                        PrintInvoice(dsPreview, oReportView)
                    End If

                End If
            End If

            ' The radio selections captured at the start are put back after printing.
            If grCurrency.Visible Then
                rdoCurrecyBase.Checked = blnDisplayInBaseCurrency
                rdoCurrecyCustomer.Checked = blnDisplayInCustomoerCurrency
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Stores the invoice ID and shows the form modally. Visible is set to False first because
    ''' ShowDialog throws when called on a form that is already visible.
    ''' </summary>
    Public Sub ShowInvoice(ByVal invoiceID As Integer)
        Me.SelectedInvoiceID = invoiceID
        Me.Visible = False
        Me.ShowDialog()
    End Sub


    ''' <summary>
    ''' Opens the sale-order search across all channels for the selected customer or dealer. A
    ''' customer or dealer must be chosen first, since ID 0 means none is selected.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaleOrderSerch.Click
        If iCustOrDealerID = 0 Then
            MsgBox("Please select a customer/dealer to refer a sale order", MsgBoxStyle.Information, "calritro connect")
        Else

            Dim oSaleSearch As New frmSaleSearchForChannels(Me.iCustOrDealerID, mCommon.SaleOrderChannel.All)
            oSaleSearch.StartPosition = FormStartPosition.CenterScreen

            oSaleSearch.CalritroOwner = Me
            oSaleSearch.ShowDialog()
            oSaleSearch.Dispose()

        End If
    End Sub

    ''' <summary>
    ''' Opens the product search for adding a line, but only when the invoice is not complete and
    ''' both a customer/dealer and a channel are set. Before opening it, TaxRuleID is taken from the
    ''' selected channel.
    ''' </summary>
    Private Sub btnAddFreeTextProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFreeTextProduct.Click
        Try
            If lblCompleteStatus.Text = mstrCompleteText Then Exit Sub
            If iCustOrDealerID = 0 Then
                MsgBox("Please select a customer/dealer.", vbInformation, "calritro connect")
                Exit Sub
            End If

            If txtChannel.SelectedValue <= 0 Then
                MsgBox("Please specify the sales channel", vbInformation, "calritro connect")
                Exit Sub

            End If
            Dim drTaxRule() As DataRow = cSession.ChannelList.Tables("tblChannel").Select("ChannelID = " & txtChannel.SelectedValue)
            If drTaxRule.Length > 0 Then
                ' A null TaxRuleID on the channel defaults to 2. If no channel row matches,
                ' TaxRuleID keeps its previous value.
                TaxRuleID = IIf(IsDBNull(drTaxRule(0)("TaxRuleID")), 2, drTaxRule(0)("TaxRuleID"))
            End If
            ' The product search is only opened while btnPrtOrSend is enabled. The advance link is
            ' disabled on that search form.
            If btnPrtOrSend.Enabled Then
                Dim oPrdSearch As New frmProductSearch(17)
                oPrdSearch.CalritroOwner = Me
                oPrdSearch.lnkAdvance.Enabled = False
                oPrdSearch.StartPosition = FormStartPosition.CenterParent
                oPrdSearch.ShowDialog()
                oPrdSearch.Dispose()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbInformation, "calritro connect")
        End Try
    End Sub
    Private Sub Panel8_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub


    ''' <summary>
    ''' Toggles between the two header panels. btnShowHide.Tag holds the label currently shown, and
    ''' both buttons' Text and Tag are updated together so that either button can tell the current
    ''' state.
    ''' </summary>
    Private Sub btnShowHide_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If btnShowHide.Tag = "<<Main" Then
            pnlMainHeader2.Visible = False
            pnlMainHeader1.Visible = True
            btnShowHide.Text = "<<More"
            btnShowHide2.Text = "More>>"
            btnShowHide.Tag = "<<More"
            btnShowHide2.Tag = "More>>"
        Else
            pnlMainHeader2.Visible = True
            pnlMainHeader1.Visible = False
            btnShowHide.Text = "<<Main"
            btnShowHide2.Text = "Main>>"
            btnShowHide.Tag = "<<Main"
            btnShowHide2.Tag = "Main>>"
        End If
    End Sub

    ''' <summary>
    ''' The search mode is set before the dealer search opens. When the search closes, the reverse
    ''' VAT status goes back to 0 and the totals are recalculated by setTotals.
    ''' </summary>
    Private Sub btnDealerSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDealerSearch.Click
        CustermerSearchMODE = "DEALER_SEARCH"
        Dim oFrmDealerSearch As New frmDealerSearch()
        oFrmDealerSearch.CalritroOwner = Me
        oFrmDealerSearch.ShowDialog()
        oFrmDealerSearch.Dispose()

        miReversVATStatus = 0
        setTotals()
    End Sub

    ''' <summary>
    ''' Does the same toggle as btnShowHide_Click_1 but reads btnShowHide2.Tag. Both handlers write
    ''' the same pair of states, so they stay consistent.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If btnShowHide2.Tag = "Main>>" Then
            pnlMainHeader2.Visible = False
            pnlMainHeader1.Visible = True
            btnShowHide2.Text = "More>>"
            btnShowHide.Text = "<<More"
            btnShowHide2.Tag = "More>>"
            btnShowHide.Tag = "<<More"
        Else
            pnlMainHeader2.Visible = True
            pnlMainHeader1.Visible = False
            btnShowHide2.Text = "Main>>"
            btnShowHide.Text = "<<Main"
            btnShowHide2.Tag = "Main>>"
            btnShowHide.Tag = "<<Main"
        End If
    End Sub

    ''' <summary>
    ''' Opens the edit form that matches the selected party's type. The web service call carries the
    ''' session credentials as its authentication value. Row 0 of the result is used without
    ''' checking the row count.
    ''' </summary>
    Private Sub txtCustOrDealer_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles txtCustOrDealer.LinkClicked

        If iCustOrDealerID <> 0 Then
            Dim oSAL As New Calritro.View.Common.ws.cCalritroAuthentication
            oSAL.UserName = cSession.UserName
            oSAL.Password = cSession.Password

            oWS.cCalritroAuthenticationValue = oSAL

            Dim ds As DataSet = oWS.CustomerSearchSaleForID(iCustOrDealerID, cSession.DealerCode)
            Dim dr As DataRow = ds.Tables(0).Rows(0)

            ' Type 1 opens the customer form with the fetched row, type 6 opens the dealer form,
            ' and type 2 goes through mCommon's B2B opener. Any other type does nothing.
            If iCustTypeID = 1 Then
                Dim oFrmEditCust As New frmCustomer
                oFrmEditCust.CustomerID = iCustOrDealerID
                oFrmEditCust.CalritroOwner = Me
                oFrmEditCust.CustomerDataRow = dr
                oFrmEditCust.StartPosition = FormStartPosition.CenterParent
                oFrmEditCust.ShowDialog()
                oFrmEditCust.Dispose()
            ElseIf iCustTypeID = 6 Then

                Dim blnIsCustomer As Boolean = True
                ' The flag is checked after the form is constructed. The dealer form is only shown
                ' and disposed while the flag is still True.
                Dim oCustomer As frmDealer = New frmDealer(iCustOrDealerID, blnIsCustomer)
                If blnIsCustomer Then
                    oCustomer.DealerID = iCustOrDealerID
                    oCustomer.CalritroOwner = Me
                    oCustomer.StartPosition = FormStartPosition.CenterParent
                    oCustomer.ShowDialog()
                    oCustomer.Dispose()
                Else
                    oCustomer = Nothing
                End If

            ElseIf iCustTypeID = 2 Then
                Dim blnIsb2bCustomer As Boolean = True
                mCommon.OpenB2BCustomerFromWebApplication(iCustOrDealerID, Me)
            Else
            End If
        End If
    End Sub

    ''' <summary>
    ''' When the list has more than one item and the selected value is 0, the first row of the bound
    ''' DataTable is removed. A single-item list is left untouched, so it never becomes empty here.
    ''' The cast assumes the DataSource is a DataTable.
    ''' </summary>
    Private Sub txtChannel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtChannel.Click
        If txtChannel.Items.Count = 1 Then

        Else
            If txtChannel.SelectedValue = 0 Then
                If txtChannel.Items.Count > 0 Then
                    CType(txtChannel.DataSource, DataTable).Rows.RemoveAt(0)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets the form's invoice state, grid, text fields and totals for a new invoice.
    ''' </summary>
    Private Sub ClearForm()
        drSeletedCustOrDealer = Nothing
        drSeletedSaleOrder = Nothing
        intSelectedinvoiceID = 0

        drAddedProduct = Nothing
        DisplayRowCount = 0
        dsInvoice = New DataSet
        DsSelectedInvoice = New DataSet
        blnReadOnly = False
        iCustOrDealerID = 0
        iCustTypeID = 0
        blnPrinterNotSet = False
        blnIsCancelBtnPress = False
        iNonFreeTextItems = 0

        dgvDetail.Rows.Clear()
        cmbInvoiceAddressList.DataSource = Nothing
        txtInvoiceAddress.Text = ""
        txtDeliveryAddress.Text = ""
        lblImported.Text = ""
        txtDescription.Text = ""
        lblInvRef.Text = ""
        txtCustOrDealer.Text = ""
        txtDealerAccNo.Text = ""

        dtpDate.Value = Date.Today
        ' The date picker is only disabled when date editing is not allowed. Otherwise its current
        ' Enabled state is kept.
        If Not bEditInvoiceDate Then
            dtpDate.Enabled = bEditInvoiceDate
        End If
        lblCustPurRef.Text = ""
        ' Items.Clear throws while a DataSource is bound, so a bound combo is unbound instead of
        ' cleared.
        If txtChannel.DataSource Is Nothing Then
            txtChannel.Items.Clear()
        Else
            txtChannel.DataSource = Nothing
        End If
        txtEmployee.Text = ""

        lnkSaleOrderRef.Text = ""
        lnkFullFilmentRef.Text = ""
        lnkDispatchRef.Text = ""

        ' The totals labels go back to symbol plus "0.00". Other methods remove the symbol and
        ' parse these labels, so this format must be kept.
        lblNetVal.Text = cSession.CurrencySymbol & "0.00"
        lblDiscount.Text = cSession.CurrencySymbol & "0.00"
        lblVat.Text = cSession.CurrencySymbol & "0.00"
        lblGross.Text = cSession.CurrencySymbol & "0.00"
        grCurrency.Visible = False

        mInvoiceAmount = 0
        mInvoiceTax = 0
        mInvoiceTotal = 0
        mInvoiceDiscount = 0
        mInvoiceTotalinForiegnCurrency = 0
        mInvoiceAmountinForiegnCurrency = 0
        mInvoiceTaxinForiegnCurrency = 0
        mInvoiceDiscountinForiegnCurrency = 0
        mIsRestckColVisibal = False

    End Sub
End Class
