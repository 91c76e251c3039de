' Option Compare Text makes every string comparison in this file case-insensitive, including the
' search-mode checks, the "Main" link text and form-name matching. The write-only properties are
' the entry points that fill the invoice form from a selected customer or dealer row, a product
' row, a sale order row, or one or more invoice IDs. They write into shared form fields such as
' iCustOrDealerID, drSeletedSaleOrder and intSelectedinvoiceID, which later steps and other
' members read. The button handlers start a new invoice, delete grid lines and open the customer
' search dialog.
Option Compare Text

Imports System.Data.SqlTypes
Imports Calritro.View.Common
Imports Calritro.View.UserControls

Imports System.Runtime.InteropServices
Imports Calritro.View.UserControls.RenameClick
Partial Public Class frmInvoice

    Inherits frmBase

#Region "Global Variables"

#End Region

#Region "Properties"
    ''' <summary>
    ''' Fills the customer fields, address list, channel list and account number from the chosen
    ''' row, and for a dealer in another currency also fills the converted grid columns.
    ''' CustermerSearchMODE must already be set, because it decides how the name is shown.
    ''' </summary>
    Public WriteOnly Property SelectedCustOrDealer() As DataRow
        Set(ByVal value As DataRow)

            drSeletedCustOrDealer = value

            Dim dsAddress As DataSet, dsBank As DataSet, ExchangeRate As Decimal, mStatus As Short, mSymbol As String

            Try

                ' A different customer drops any linked sale order, since that order belonged to
                ' the previous customer; selecting the same customer again keeps it.
                If iCustOrDealerID <> drSeletedCustOrDealer.Item("CustomerID") Then
                    drSeletedSaleOrder = Nothing
                    lblSaleOrderRef.Visible = False
                    lnkSaleOrderRef.Text = ""
                End If

                iCustOrDealerID = drSeletedCustOrDealer.Item("CustomerID")

                'Search customer invoice address list
                dsAddress = oWS.CustomerAddressList(iCustOrDealerID, cSession.DealerCode)

                cmbInvoiceAddressList.DataSource = dsAddress.Tables(0)
                cmbInvoiceAddressList.DisplayMember = "FullAddress"
                cmbInvoiceAddressList.ValueMember = "AddressID"

                If cmbInvoiceAddressList.Items.Count > 0 Then
                    ' A null InvoiceAddressID becomes 0. If the customer's own invoice address is
                    ' in the list it is selected, otherwise the first address is selected; an
                    ' empty list leaves nothing selected.
                    If dsAddress.Tables(0).Select("AddressID=" & IIf(IsDBNull(drSeletedCustOrDealer.Item("InvoiceAddressID")), 0, drSeletedCustOrDealer.Item("InvoiceAddressID"))).Length > 0 Then
                        cmbInvoiceAddressList.SelectedValue = IIf(IsDBNull(drSeletedCustOrDealer.Item("InvoiceAddressID")), 0, drSeletedCustOrDealer.Item("InvoiceAddressID"))
                    Else
                        cmbInvoiceAddressList.SelectedIndex = 0
                    End If
                End If


                'Assign Cust OR Dealer Type ID
                iCustTypeID = drSeletedCustOrDealer.Item("CustomerTypeID")

                'Display Cust OR Dealer Name
                If CustermerSearchMODE = "DEALER_SEARCH" Then

                    txtCustOrDealer.Text = drSeletedCustOrDealer.Item("OrganisationName")
                    ' When the dealer uses the session currency, only the base-currency columns
                    ' are shown and the totals are formatted with the session symbol, e.g. 12.5
                    ' becomes the symbol followed by 12.50.
                    If cSession.CurrencyID.Equals(drSeletedCustOrDealer.Item("CurrencyID")) Then
                        grCurrency.Visible = False
                        dgvDetail.Columns("Price").Visible = True
                        dgvDetail.Columns("Discount").Visible = True
                        dgvDetail.Columns("Vat").Visible = True
                        ' The restocking fee column is shown only when an invoice is already
                        ' loaded and its first tblInvoice row has invoiceTypeID 2.
                        If ((Not (dsInvoice Is Nothing)) AndAlso dsInvoice.Tables("tblInvoice").Rows.Count > 0) AndAlso (dsInvoice.Tables("tblInvoice").Rows(0).Item("invoiceTypeID") = 2) Then
                            dgvDetail.Columns("RestockingFee").Visible = True
                        End If
                        dgvDetail.Columns("Total").Visible = True

                        dgvDetail.Columns("ExchangePrice").Visible = False
                        dgvDetail.Columns("ExchangeDiscount").Visible = False
                        dgvDetail.Columns("ExchangeTax").Visible = False
                        dgvDetail.Columns("ExchangeTotal").Visible = False
                        dgvDetail.Columns("ExchangeRestockingFee").Visible = False

                        dgvDetail.Columns("AverageCost").Visible = False

                        lblNetVal.Text = Format(mInvoiceAmount, cSession.CurrencySymbol & "#######0.00")
                        lblVat.Text = Format(mInvoiceTax, cSession.CurrencySymbol & "#######0.00")
                        lblGross.Text = Format(mInvoiceTotal, cSession.CurrencySymbol & "#######0.00")
                        lblDiscount.Text = Format(mInvoiceDiscount, cSession.CurrencySymbol & "#######0.00")
                    Else
                        ' Currency conversion runs only for a new invoice (intSelectedinvoiceID
                        ' 0); a loaded invoice keeps the exchange values it was displayed with.
                        If intSelectedinvoiceID = 0 Then
                            setCurrencyDetails(drSeletedCustOrDealer.Item("CurrencyID"), dtpDate.Value.Date, 0D, True)
                            ConvertTOForienCurrency()
                            If rdoCurrecyCustomer.Checked AndAlso dgvDetail.Rows.Count > 0 Then
                                ' The rate and symbol come from the CurrencyDetails object stored
                                ' in the customer-currency radio button's Tag, which
                                ' setCurrencyDetails is expected to have filled just above.
                                ExchangeRate = CType(rdoCurrecyCustomer.Tag, frmInvoice.CurrencyDetails).ExchangeRate
                                mSymbol = CType(rdoCurrecyCustomer.Tag, frmInvoice.CurrencyDetails).Symbol
                                For mStatus = 0 To dgvDetail.Rows.Count - 1
                                    ' Each base value has the session symbol stripped before it is
                                    ' parsed and multiplied, e.g. a Price of 10.00 at rate 1.25
                                    ' gives 12.5, shown as a space, the customer symbol, then
                                    ' 12.50.
                                    dgvDetail.Rows(mStatus).Cells("ExchangePrice").Value = Format(CDbl(dgvDetail.Rows(mStatus).Cells("Price").Value.ToString.Replace(cSession.CurrencySymbol, "")) * ExchangeRate, " " & mSymbol & "###0.#0")
                                    dgvDetail.Rows(mStatus).Cells("ExchangeDiscount").Value = Format(CDbl(dgvDetail.Rows(mStatus).Cells("discount").Value.ToString.Replace(cSession.CurrencySymbol, "")) * ExchangeRate, " " & mSymbol & "###0.#0")
                                    dgvDetail.Rows(mStatus).Cells("ExchangeTax").Value = Format(CDbl(dgvDetail.Rows(mStatus).Cells("Vat").Value.ToString.Replace(cSession.CurrencySymbol, "")) * ExchangeRate, " " & mSymbol & "###0.#0")
                                    dgvDetail.Rows(mStatus).Cells("ExchangeTotal").Value = Format(CDbl(dgvDetail.Rows(mStatus).Cells("Total").Value.ToString.Replace(cSession.CurrencySymbol, "")) * ExchangeRate, " " & mSymbol & "###0.#0")
                                    ' Val is used here rather than CDbl, so an empty restocking
                                    ' fee cell counts as 0 instead of throwing.
                                    dgvDetail.Rows(mStatus).Cells("ExchangeRestockingFee").Value = Format(Val(dgvDetail.Rows(mStatus).Cells("RestockingFee").Value.ToString.Replace(cSession.CurrencySymbol, "")) * ExchangeRate, " " & mSymbol & "###0.#0")
                                Next
                            End If
                        End If
                    End If

                End If

                If CustermerSearchMODE = "CUST_SEARCH" Then

                    If drSeletedCustOrDealer.Item("CustomerTypeID") = 2 Then  '' Organisation
                        txtCustOrDealer.Text = drSeletedCustOrDealer.Item("OrganisationName")
                    ElseIf drSeletedCustOrDealer.Item("CustomerTypeID") = 1 Then
                        ' Any other CustomerTypeID leaves the name box unchanged in customer
                        ' search mode.
                        txtCustOrDealer.Text = drSeletedCustOrDealer.Item("Title") + " " + drSeletedCustOrDealer.Item("FirstName") + " " + drSeletedCustOrDealer.Item("LastName")
                    End If

                End If

                loadChanneListForCustomerType(drSeletedCustOrDealer.Item("CustomerTypeID"))

                ' The first bank account number, if there is one, is a default only; the Select
                ' Case below overwrites it for customer types 6, 1 and 2.
                dsBank = oWS.ListCustomerBankAccount(iCustOrDealerID, cSession.DealerCode)

                If dsBank.Tables("tblCustomerBankAccount").Rows.Count > 0 Then
                    txtDealerAccNo.Text = (IIf(IsDBNull(dsBank.Tables("tblCustomerBankAccount").Rows(0).Item("AccountNumber")), "", dsBank.Tables("tblCustomerBankAccount").Rows(0).Item("AccountNumber")))
                End If

                Select Case drSeletedCustOrDealer.Item("CustomerTypeId")

                    Case 6
                        txtDealerAccNo.Text = (IIf(IsDBNull(drSeletedCustOrDealer.Item("ExternalReference")), "", drSeletedCustOrDealer.Item("ExternalReference")))
                    Case 1, 2
                        txtDealerAccNo.Text = (IIf(IsDBNull(drSeletedCustOrDealer.Item("AccountCode")), "", drSeletedCustOrDealer.Item("AccountCode")))

                End Select
                ' A null date becomes Nothing before Check_LastAccountStatementPrintDate reads the
                ' field.
                LastAccountStatementPrintDate = IIf(IsDBNull(drSeletedCustOrDealer.Item("LastAccountStatementPrintDate")), Nothing, drSeletedCustOrDealer.Item("LastAccountStatementPrintDate"))

                Check_LastAccountStatementPrintDate()
            Catch ex As Exception

            End Try

            ' This runs in its own Try, so the purchase reference is still set after a failure
            ' above; a missing column is caught and gives an empty label, and a DBNull value gives
            ' an empty string through ToString.
            Try
                lblCustPurRef.Text = drSeletedCustOrDealer.Item("CustomerRef").ToString
            Catch ex As Exception
                lblCustPurRef.Text = ""
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Adds one grid line for the product with quantity 1 and no discount, derives tax and totals
    ''' from SellingPrice and the TotalTax percentage, then recalculates the invoice totals.
    ''' </summary>
    Public WriteOnly Property SelectedProduct() As DataRow
        Set(ByVal value As DataRow)
            drAddedProduct = value

            Dim iAddedRow As Integer = dgvDetail.Rows.Add()
            ' iAddedRow is the row just added by Rows.Add.
            dgvDetail.Rows(iAddedRow).Cells("ProductCode").Value = drAddedProduct.Item("ProductCode")
            dgvDetail.Rows(iAddedRow).Cells("Description").Value = drAddedProduct.Item("Name")
            dgvDetail.Rows(iAddedRow).Cells("Price").Value = drAddedProduct.Item("SellingPrice")
            dgvDetail.Rows(iAddedRow).Cells("Qty").Value = 1
            dgvDetail.Rows(iAddedRow).Cells("Discount").Value = 0
            ' Worked example: TotalTax 20 and price 12.345 give 2.469, shown as 2.47, while the
            ' Tag keeps the unrounded 2.469.
            dgvDetail.Rows(iAddedRow).Cells("Vat").Value = Math.Round((drAddedProduct.Item("TotalTax") * drAddedProduct.Item("SellingPrice")) / 100, 2)
            dgvDetail.Rows(iAddedRow).Cells("Vat").Tag = ((drAddedProduct.Item("TotalTax") * drAddedProduct.Item("SellingPrice")) / 100)
            dgvDetail.Rows(iAddedRow).Cells("RestockingFee").Value = 0
            dgvDetail.Rows(iAddedRow).Cells("TotalTax").Value = IIf(IsDBNull(drAddedProduct.Item("TotalTax")), 0, drAddedProduct.Item("TotalTax"))

            ' Price and tax are added before rounding, so the example gives 14.814, stored as
            ' 14.81.
            dgvDetail.Rows(iAddedRow).Cells("Total").Value = Math.Round(drAddedProduct.Item("SellingPrice") + ((drAddedProduct.Item("TotalTax") * drAddedProduct.Item("SellingPrice")) / 100), 2)
            dgvDetail.Rows(iAddedRow).Cells("ProductID").Value = drAddedProduct.Item("ProductID")
            dgvDetail.Rows(iAddedRow).Cells("SaleOrderDetailID").Value = 0

            ' The exchange columns use the rate held in the customer-currency radio button's Tag,
            ' so that Tag must contain a CurrencyDetails object before a product is added.
            dgvDetail.Rows(iAddedRow).Cells("ExchangePrice").Value = drAddedProduct.Item("SellingPrice") * CType(rdoCurrecyCustomer.Tag, frmInvoice.CurrencyDetails).ExchangeRate
            dgvDetail.Rows(iAddedRow).Cells("ExchangeDiscount").Value = 0
            dgvDetail.Rows(iAddedRow).Cells("ExchangeRestockingFee").Value = 0
            dgvDetail.Rows(iAddedRow).Cells("ExchangeTax").Value = Math.Round((((drAddedProduct.Item("TotalTax") * drAddedProduct.Item("SellingPrice")) / 100) * CType(rdoCurrecyCustomer.Tag, frmInvoice.CurrencyDetails).ExchangeRate), 2)
            ' Price and tax are rounded separately here, e.g. at rate 2 the values 24.69 and 4.94
            ' sum to 29.63.
            dgvDetail.Rows(iAddedRow).Cells("ExchangeTotal").Value = Math.Round(drAddedProduct.Item("SellingPrice") * CType(rdoCurrecyCustomer.Tag, frmInvoice.CurrencyDetails).ExchangeRate, 2) + Math.Round((((drAddedProduct.Item("TotalTax") * drAddedProduct.Item("SellingPrice")) / 100) * CType(rdoCurrecyCustomer.Tag, frmInvoice.CurrencyDetails).ExchangeRate), 2)

            ' ActualPrice keeps the catalogue selling price next to the editable Price cell.
            dgvDetail.Rows(iAddedRow).Cells("ActualPrice").Value = drAddedProduct.Item("SellingPrice")
            setTotals(False)

        End Set
    End Property

    ''' <summary>
    ''' Links a sale order to the invoice and shows its reference; SelectedCustOrDealer clears this
    ''' link again when the customer changes.
    ''' </summary>
    Public WriteOnly Property SelectedSaleOrder() As DataRow
        Set(ByVal value As DataRow)
            drSeletedSaleOrder = value
            lblSaleOrderRef.Visible = True
            lnkSaleOrderRef.Text = drSeletedSaleOrder.Item("SaleOrderRef")
        End Set
    End Property

    ''' <summary>
    ''' Loads one invoice through the web service and displays it; the form is shown first unless
    ''' DoNotShow is passed or FormLoaded finds a form named frmInvoice among the forms this
    ''' instance owns.
    ''' </summary>
    Public WriteOnly Property SelectedInvoiceID(Optional ByVal DoNotShow As Boolean = False) As Integer
        Set(ByVal Value As Integer)
            If Not DoNotShow Then
                If Not FormLoaded("frmInvoice") Then
                    Me.Show()
                End If
            End If
            intSelectedinvoiceID = Value


            DsSelectedInvoice = Common.oWS.InvoiceList(intSelectedinvoiceID, cSession.DealerCode)
            DisplayInvoice(DsSelectedInvoice)
        End Set
    End Property


    ''' <summary>
    ''' Set the Selected Invoice ID array
    ''' Load the first selected invoice
    ''' </summary>
    Public WriteOnly Property SelectedInvoiceIDs(Optional ByVal DoNotShow As Boolean = False) As Integer()
        Set(ByVal Value As Integer())
            If Not DoNotShow Then
                If Not FormLoaded("frmInvoice") Then
                    Me.Show()
                End If
            End If

            iSelectedInvoiceIDs = Value
            ' Navigation starts at the first ID; an empty array makes the index 0 lookup throw,
            ' and nothing here catches it.
            miCurrentElement = 0

            intSelectedinvoiceID = iSelectedInvoiceIDs(miCurrentElement)

            DsSelectedInvoice = Common.oWS.InvoiceList(intSelectedinvoiceID, cSession.DealerCode)
            DisplayInvoice(DsSelectedInvoice)

            ' The next and previous buttons are enabled only when the array holds more than two
            ' IDs.
            If iSelectedInvoiceIDs.Length > 2 Then
                btnNavigateNext.Enabled = True
                btnNavigatePrevious.Enabled = True
            Else
                btnNavigateNext.Enabled = False
                btnNavigatePrevious.Enabled = False
            End If

        End Set
    End Property

    Private Property Value() As String
        Get

        End Get
        Set(ByVal Value As String)

        End Set

    End Property
    ''' <summary>
    ''' Plain get and set on miPrice.
    ''' </summary>
    Public Property SellingPrice() As Decimal
        Get
            Return miPrice
        End Get
        Set(ByVal Value As Decimal)
            miPrice = Value
        End Set
    End Property
#End Region


#Region "Form Controls"

    ''' <summary>
    ''' The link text names the panel the next click will show: with "Main" the first header panel
    ''' is shown and the text changes to "Advanced", and the other way round.
    ''' </summary>
    Private Sub lnkLblShowHide_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If lnkLblShowHide.Text = "Main" Then
            pnlMainHeader2.Visible = False
            pnlMainHeader1.Visible = True

            lnkLblShowHide.Text = "Advanced"
        Else
            pnlMainHeader2.Visible = True
            pnlMainHeader1.Visible = False
            lnkLblShowHide.Text = "Main"
        End If
    End Sub


    Private Sub btnShowHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowHide.Click

    End Sub
    Private Sub btnAddNewLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Clears and resets the form for a new invoice owned by the logged-in employee, with no
    ''' preview and no invoice navigation.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        btnPreview.Enabled = False
        ClearForm()
        ResetForm()
        btnNavigateNext.Enabled = False
        btnNavigatePrevious.Enabled = False
        btnEmployeeSearchForFreeText.Visible = True
        initialInvoiceStatus = 1 'Invoice Status - Pending Order
        iInvoiceID = 0 'PSP-120
        iEmployeeID = cSession.LogedInEmployeeID

    End Sub

    ''' <summary>
    ''' Removes the current grid line unless the invoice is complete or the line came from a sale
    ''' order; failures are caught without a message.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Try
            If lblCompleteStatus.Text = mCommon.mstrCompleteText Then Exit Sub
            Dim miGetCount As Short

            If Not dgvDetail.CurrentCell Is Nothing Then

                If Not dgvDetail.CurrentCell.RowIndex = dgvDetail.Rows.Count Then

                    ' Lines added through SelectedProduct have SaleOrderDetailID 0 and can be
                    ' removed; any other value keeps the line.
                    If dgvDetail.Rows(dgvDetail.CurrentCell.RowIndex).Cells("SaleOrderDetailID").Value <> 0 Then Exit Sub

                    ' The row count is taken before removal so the code can tell whether the
                    ' removal had any effect; if the count is unchanged, the row at the current
                    ' cell is removed a second time.
                    miGetCount = dgvDetail.Rows.Count
                    dgvDetail.Rows.Remove(dgvDetail.Rows(dgvDetail.CurrentCell.RowIndex))
                    dgvDetail.Refresh()

                    If miGetCount = dgvDetail.Rows.Count Then
                        dgvDetail.Rows.Remove(dgvDetail.Rows(dgvDetail.CurrentCell.RowIndex))
                    End If
                    ' Invoice totals are recalculated only after a line has been removed.
                    setTotals(False)
                End If
            Else

            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Sets the search mode that SelectedCustOrDealer reads to pick the customer naming branch,
    ''' then opens the search dialog modally with this form as its owner.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomerSearch.Click

        ''Select Search mode Customer Or Dealer

        CustermerSearchMODE = "CUST_SEARCH"
        Dim frmCustomerSearchSimpleForm As New frmCustomerSearchSimple
        frmCustomerSearchSimpleForm.CalritroOwner = Me
        frmCustomerSearchSimpleForm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
        ' explicitly here.
        frmCustomerSearchSimpleForm.Dispose()

    End Sub

    ''' <summary>
    ''' Does the same as btnSearch_Click, so it can be called from code instead of a button click.
    ''' </summary>
    Private Sub CustomerSearch()

        ''Select Search mode Customer Or Dealer

        CustermerSearchMODE = "CUST_SEARCH"
        Dim frmCustomerSearchSimpleForm As New frmCustomerSearchSimple
        frmCustomerSearchSimpleForm.CalritroOwner = Me
        frmCustomerSearchSimpleForm.ShowDialog()
        frmCustomerSearchSimpleForm.Dispose()

    End Sub

#End Region

    ''' <summary>
    ''' Checks only the forms owned by this form, by their Name, and returns False when none match
    ''' or none are owned.
    ''' </summary>
    Private Function FormLoaded(ByVal FormName As String) As Boolean
        Dim frmOwned As Form
        For Each frmOwned In Me.OwnedForms
            If FormName = frmOwned.Name Then Return True
        Next
        Return False
    End Function

End Class
