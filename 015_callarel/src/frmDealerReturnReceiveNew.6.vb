' Sets which controls of the dealer return receive form are enabled, cleared and labelled for each
' form status, fills the company fields used by the printed receipt, builds and shows that
' receipt, and switches the product grid and totals between base and customer currency. The status
' method sets a full control layout for four pairs of statuses. The Boolean overload only turns
' the item-editing controls on or off. The report path runs GetRptDS and then fills the Crystal
' report from its tables, reading the company fields that GetComapnyDetails sets. Option Strict
' Off is what lets DataRow values and Object results be assigned straight to strings, booleans and
' Math.Abs below.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports Calritro.View.Common

Partial Public Class frmDealerReturnReceiveNew
    Inherits frmBase

#Region "Variables"


#End Region


    ''' <summary>
    ''' Applies one full layout per status pair. ClearAll/Initial disables nearly everything and
    ''' also blanks the text fields, the totals and the grid binding. The Incomplete and Saved
    ''' layouts enable the same editing controls and differ only in that New and Open are available
    ''' once saved. Completed locks all editing but keeps printing, currency view, the product
    ''' filter, Cancel, Close and navigation. Print is enabled only in the Completed layout.
    ''' </summary>
    Private Sub SetControlStatus(ByVal Status As FormStatus)
        Try
#Region "Buttons"

            ' A status outside the four listed pairs matches no Case, so every control keeps
            ' whatever state it already had.
            Select Case Status
                Case FormStatus.ClearAll, FormStatus.Initial
                    btnNew.Enabled = True
                    btnOpen.Enabled = True
                    btnPrint.Enabled = False
                    btnPrintItemList.Enabled = False
                    btnNavPrevious.Enabled = False
                    btnNavNext.Enabled = False


                    txtNote.Enabled = False
                    txtNote.Text = ""
                    lblRONumber.Enabled = False
                    lblRONumber.Text = ""
                    lblGRAnumber.Enabled = False
                    lblGRAnumber.Text = ""
                    txtCourier.Text = ""
                    dtpAuthorizationIssued.Enabled = False
                    dtpReceivedDate.Enabled = False
                    lblDealer.Enabled = False
                    lblDealer.Text = ""
                    cmbDespatchMethod.Enabled = False
                    cmbCourier.Enabled = False
                    ' The courier combo is reset by value, not by text. txtCourier is cleared just
                    ' above, and that matters because LoadReport prints txtCourier in preference
                    ' to the combo text whenever it is not empty.
                    cmbCourier.SelectedValue = CInt(0)

                    lblSite.Enabled = False
                    rdoCurrecyBase.Enabled = False
                    rdoCurrecyCustomer.Enabled = False
                    btnCurrencyEdit.Enabled = False
                    chkShowAllProducts.Enabled = False
                    btnIncreaseQty.Enabled = False
                    btnDecreaseQty.Enabled = False
                    btnProductdelivery.Enabled = False
                    btnReceiveAll.Enabled = False
                    dgvDealerReturnReceive.DataSource = Nothing
                    dgvDealerReturnReceive.ReadOnly = True
                    cmbLocation.Enabled = False
                    txtScanItem.Enabled = False
                    optBinLocation.Enabled = False
                    optBulkArea.Enabled = False
                    cmbBinLocation.Enabled = False
                    cmbBulkArea.Enabled = False
                    btnCancelGRN.Enabled = False
                    btnRejectReturn.Enabled = False
                    btnUndoRejectReturn.Enabled = False
                    btnComplete.Enabled = False
                    btnSave.Enabled = False
                    btnCancel.Enabled = False
                    BtnClose.Enabled = True

                    ' Only this branch blanks the totals labels. In the other states they keep
                    ' whatever ConvertToForienCurrency last wrote.
                    lblStatus.Text = ""
                    lblReceivedProducts.Text = ""
                    lblDelivaryCost.Text = ""
                    lblTax.Text = ""
                    lblReceivedValue.Text = ""

                Case FormStatus.IncomDealerReturnRec, FormStatus.NewReturn
                    btnNew.Enabled = False
                    btnOpen.Enabled = False
                    btnPrint.Enabled = False
                    btnPrintItemList.Enabled = False
                    btnNavPrevious.Enabled = True
                    btnNavNext.Enabled = True


                    txtNote.Enabled = True
                    lblRONumber.Enabled = True
                    lblGRAnumber.Enabled = True
                    dtpAuthorizationIssued.Enabled = True
                    dtpReceivedDate.Enabled = True
                    lblDealer.Enabled = True
                    cmbDespatchMethod.Enabled = True
                    cmbCourier.Enabled = True
                    lblSite.Enabled = True
                    rdoCurrecyBase.Enabled = True
                    rdoCurrecyCustomer.Enabled = True

                    btnCurrencyEdit.Enabled = True
                    chkShowAllProducts.Enabled = True
                    btnIncreaseQty.Enabled = True
                    btnDecreaseQty.Enabled = True
                    btnProductdelivery.Enabled = True
                    btnReceiveAll.Enabled = True
                    dgvDealerReturnReceive.ReadOnly = False
                    cmbLocation.Enabled = True
                    txtScanItem.Enabled = True
                    optBinLocation.Enabled = True
                    optBulkArea.Enabled = True
                    cmbBinLocation.Enabled = True
                    cmbBulkArea.Enabled = True
                    ' Each non-initial layout sets the location back to DefaultLocationID. Any
                    ' location the user picked is therefore replaced whenever the status is
                    ' applied again.
                    cmbLocation.SelectedValue = DefaultLocationID
                    btnCancelGRN.Enabled = True
                    btnRejectReturn.Enabled = True
                    btnUndoRejectReturn.Enabled = True
                    btnComplete.Enabled = True
                    btnSave.Enabled = True
                    btnCancel.Enabled = True
                    BtnClose.Enabled = True


                    ' The status caption is written only here and in the Saved and Completed
                    ' branches. ClearAll/Initial blanks it.
                    lblStatus.Text = "Incomplete"

                Case FormStatus.SavedDealerReturnRec, FormStatus.SavedReturn
                    btnNew.Enabled = True
                    btnOpen.Enabled = True
                    btnPrint.Enabled = False
                    btnPrintItemList.Enabled = False
                    btnNavPrevious.Enabled = True
                    btnNavNext.Enabled = True


                    txtNote.Enabled = True
                    lblRONumber.Enabled = True
                    lblGRAnumber.Enabled = True
                    dtpAuthorizationIssued.Enabled = True
                    dtpReceivedDate.Enabled = True
                    lblDealer.Enabled = True
                    cmbDespatchMethod.Enabled = True
                    cmbCourier.Enabled = True
                    lblSite.Enabled = True
                    rdoCurrecyBase.Enabled = True
                    rdoCurrecyCustomer.Enabled = True
                    btnCurrencyEdit.Enabled = True
                    chkShowAllProducts.Enabled = True
                    btnIncreaseQty.Enabled = True
                    btnDecreaseQty.Enabled = True
                    btnProductdelivery.Enabled = True
                    btnReceiveAll.Enabled = True
                    dgvDealerReturnReceive.ReadOnly = False
                    cmbLocation.Enabled = True
                    txtScanItem.Enabled = True
                    optBinLocation.Enabled = True
                    optBulkArea.Enabled = True
                    cmbBinLocation.Enabled = True
                    cmbBulkArea.Enabled = True
                    cmbLocation.SelectedValue = DefaultLocationID
                    btnCancelGRN.Enabled = True
                    btnRejectReturn.Enabled = True
                    btnUndoRejectReturn.Enabled = True
                    btnComplete.Enabled = True
                    btnSave.Enabled = True
                    btnCancel.Enabled = True
                    BtnClose.Enabled = True


                    lblStatus.Text = "Saved"

                ' In the completed layout the grid becomes read-only and the receipt, scan and
                ' location controls are disabled. Cancel stays enabled, and the currency radios
                ' and currency edit stay usable so totals can still be viewed in either currency.
                Case FormStatus.CompDealerReturnRec, FormStatus.CompletedReturn
                    btnNew.Enabled = False
                    btnOpen.Enabled = False
                    btnPrint.Enabled = True
                    btnPrintItemList.Enabled = True
                    btnNavPrevious.Enabled = True
                    btnNavNext.Enabled = True


                    txtNote.Enabled = False
                    lblRONumber.Enabled = False
                    lblGRAnumber.Enabled = False
                    dtpAuthorizationIssued.Enabled = False
                    dtpReceivedDate.Enabled = False
                    lblDealer.Enabled = False
                    cmbDespatchMethod.Enabled = False
                    cmbCourier.Enabled = False
                    lblSite.Enabled = False
                    rdoCurrecyBase.Enabled = True
                    rdoCurrecyCustomer.Enabled = True
                    btnCurrencyEdit.Enabled = True
                    chkShowAllProducts.Enabled = True
                    btnIncreaseQty.Enabled = False
                    btnDecreaseQty.Enabled = False
                    btnProductdelivery.Enabled = False
                    btnReceiveAll.Enabled = False
                    dgvDealerReturnReceive.ReadOnly = True
                    cmbLocation.Enabled = False
                    txtScanItem.Enabled = False
                    optBinLocation.Enabled = False
                    optBulkArea.Enabled = False
                    cmbBinLocation.Enabled = False
                    cmbBulkArea.Enabled = False
                    cmbLocation.SelectedValue = DefaultLocationID
                    btnCancelGRN.Enabled = False
                    btnRejectReturn.Enabled = False
                    btnUndoRejectReturn.Enabled = False
                    btnComplete.Enabled = False
                    btnSave.Enabled = False
                    btnCancel.Enabled = True
                    BtnClose.Enabled = True


                    lblStatus.Text = "Completed"
            End Select
#End Region

        Catch ex As Exception
            ' An exception stops the Select part-way through. Controls set before the failing line
            ' keep their new state and the rest keep their old state, then the message is shown.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Turns only the item-receiving controls on or off, without touching the navigation, print,
    ''' save or status caption. The despatch method is left disabled whatever the argument. The
    ''' bin/bulk panel changes only when bShowBinBulk is True; otherwise it keeps its current state.
    ''' </summary>
    Private Sub SetControlStatus(ByVal status As Boolean)
        txtScanItem.Enabled = status

        cmbDespatchMethod.Enabled = False
        cmbCourier.Enabled = status
        dtpReceivedDate.Enabled = status
        cmbLocation.Enabled = status
        If bShowBinBulk Then
            pnlBinBulk.Enabled = status
        End If

        btnIncreaseQty.Enabled = status
        btnDecreaseQty.Enabled = status
        chkShowAllProducts.Enabled = status
        btnProductdelivery.Enabled = status

        ' The note is locked through ReadOnly rather than Enabled, so its text stays selectable
        ' while editing is off. The If is the same as ReadOnly = Not status.
        If status = False Then
            txtNote.ReadOnly = True
        Else
            txtNote.ReadOnly = False
        End If
        btnReceiveAll.Enabled = status

    End Sub
    ''' <summary>
    ''' Copies company name, address, registered name, registration number and VAT number from the
    ''' first row of the session company data into form-level fields. LoadReport passes the first
    ''' three to the report as parameters, so they must be filled before a receipt is printed. A
    ''' null column gives an empty string.
    ''' </summary>
    Private Sub GetComapnyDetails()
        Try
            Dim row As DataRow
            Dim ds As DataSet

            ds = cSession.CompanyData

            ' With no company row every field is set to "". A missing data set or table throws
            ' instead, is reported below, and leaves the fields as they were.
            If ds.Tables(0).Rows.Count > 0 Then
                row = ds.Tables(0).Rows(0)     ' Current row

                sCompanyName = IIf(IsDBNull(row.Item("TradingName")), "", row.Item("TradingName"))
                sCompanyAddress = IIf(IsDBNull(row.Item("FullAddress")), "", row.Item("FullAddress"))
                sRegistration = IIf(IsDBNull(row.Item("RegisteredName")), "", row.Item("RegisteredName"))
                sCompanyRegNumber = IIf(IsDBNull(row.Item("CompanyRegNumber")), "", row.Item("CompanyRegNumber"))
                ' When sites are treated as companies, the VAT number comes from the logged-in
                ' site rather than the company row. If a site data set with at least one table is
                ' held in the session, the number is read from row 0 of tblSite. Otherwise it is
                ' looked up by site ID.
                If mCommon.ConsiderSiteAsCompany Then
                    ' The If(..., True, False) returns the condition itself. It is True only when
                    ' LoggedInSite exists and holds at least one table.
                    Dim CreateInvoiceOnly As Boolean = If(cSession.LoggedInSite IsNot Nothing AndAlso cSession.LoggedInSite.Tables.Count > 0, True, False)
                    If CreateInvoiceOnly Then
                        sVatNumber = cSession.LoggedInSite.Tables("tblSite").Rows(0).Item("VatRegNumber")
                    Else
                        sVatNumber = mCommon.GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                    End If
                Else
                    sVatNumber = IIf(IsDBNull(row.Item("VatRegNumber")), "", row.Item("VatRegNumber"))
                End If

            Else
                sCompanyName = ""
                sCompanyAddress = ""
                sRegistration = ""
                sCompanyRegNumber = ""
                sVatNumber = ""
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, _
             MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Builds five report parameters, loads the return through GetRptDS, writes the header text
    ''' objects from the first tblSaleOrder row, makes delivery-cost quantities positive, binds
    ''' tblSaleOrderDetail and shows the viewer modally. The Finally block releases the viewer and
    ''' the report on every exit, including the early return when no data comes back.
    ''' </summary>
    Private Sub LoadReport()
        Dim rptSalesOrder As Calritro.Reports.rptDealerReturnReceive = Nothing
        Dim frmReportViewer As frmReportViewer = Nothing
        Dim ds As DataSet
        Dim rowSO As DataRow
        Dim uFields(5) As CrystalDecisions.Shared.ParameterField
        Dim dVals(5) As CrystalDecisions.Shared.ParameterDiscreteValue
        Dim uGrantFields As New CrystalDecisions.Shared.ParameterFields
        Dim objTxtReportObject As CrystalDecisions.CrystalReports.Engine.TextObject
        Try

            'retrieve report details.
            frmReportViewer = New frmReportViewer
            rptSalesOrder = New Calritro.Reports.rptDealerReturnReceive()

            'set parameters for main report

            uFields(0) = New CrystalDecisions.Shared.ParameterField
            dVals(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
            uFields(1) = New CrystalDecisions.Shared.ParameterField
            dVals(1) = New CrystalDecisions.Shared.ParameterDiscreteValue
            uFields(2) = New CrystalDecisions.Shared.ParameterField
            dVals(2) = New CrystalDecisions.Shared.ParameterDiscreteValue
            uFields(3) = New CrystalDecisions.Shared.ParameterField
            dVals(3) = New CrystalDecisions.Shared.ParameterDiscreteValue
            uFields(4) = New CrystalDecisions.Shared.ParameterField
            dVals(4) = New CrystalDecisions.Shared.ParameterDiscreteValue

            ' Each ParameterFieldName has to match a parameter defined in rptDealerReturnReceive.
            ' Each field carries one discrete value.
            uFields(0).ParameterFieldName = "CompanyName"
            dVals(0).Value = sCompanyName
            uFields(0).CurrentValues.Add(dVals(0))

            uFields(1).ParameterFieldName = "CompanyAddress"
            dVals(1).Value = sCompanyAddress
            uFields(1).CurrentValues.Add(dVals(1))

            uFields(2).ParameterFieldName = "CompanyRegistration"
            dVals(2).Value = sRegistration
            uFields(2).CurrentValues.Add(dVals(2))

            uFields(3).ParameterFieldName = "Version"
            ' The version parameter is the product name followed by a space and the running
            ' application's ProductVersion.
            dVals(3).Value = "calritro connect " & Application.ProductVersion.ToString()
            uFields(3).CurrentValues.Add(dVals(3))

            uFields(4).ParameterFieldName = "Currency"
            dVals(4).Value = cSession.CurrencySymbol
            uFields(4).CurrentValues.Add(dVals(4))

            uGrantFields.Add(uFields(0))
            uGrantFields.Add(uFields(1))
            uGrantFields.Add(uFields(2))
            uGrantFields.Add(uFields(3))
            uGrantFields.Add(uFields(4))

            ' GetRptDS has already shown its own error when it returns Nothing, so this exits
            ' silently. Because the Return is inside Try, the Finally block still disposes the
            ' viewer and the report.
            ds = GetRptDS()
            If ds Is Nothing Then
                Return
            End If
            ' Only the first order row feeds the header. An empty tblSaleOrder makes this line
            ' throw, and the error is shown by the Catch below.
            rowSO = ds.Tables("tblSaleOrder").Rows(0)

            objTxtReportObject = CType(rptSalesOrder.Section2.ReportObjects("txtoRONumber"), CrystalDecisions.CrystalReports.Engine.TextObject)
            objTxtReportObject.Text = rowSO.Item("SaleOrderRef")

            objTxtReportObject = CType(rptSalesOrder.Section2.ReportObjects("txtoGRANumber"), CrystalDecisions.CrystalReports.Engine.TextObject)
            objTxtReportObject.Text = rowSO.Item("GRANumber")

            objTxtReportObject = CType(rptSalesOrder.Section2.ReportObjects("txtoDealer"), CrystalDecisions.CrystalReports.Engine.TextObject)
            objTxtReportObject.Text = rowSO.Item("Dealer")

            objTxtReportObject = CType(rptSalesOrder.Section2.ReportObjects("txtoIssuedDate"), CrystalDecisions.CrystalReports.Engine.TextObject)
            ' The dates are guarded against DBNull and printed as a two-digit day, an abbreviated
            ' month name and a four-digit year, separated by slashes. The other header fields are
            ' assigned without a null check.
            objTxtReportObject.Text = If(IsDBNull(rowSO.Item("AuthorizationIssuedDate")), "", Format(Convert.ToDateTime(rowSO.Item("AuthorizationIssuedDate")), "dd/MMM/yyyy"))

            objTxtReportObject = CType(rptSalesOrder.Section2.ReportObjects("txtoReceivedAt"), CrystalDecisions.CrystalReports.Engine.TextObject)
            ' The "received at" site is taken from the session, not from the return data.
            objTxtReportObject.Text = cSession.LogedInSiteName

            objTxtReportObject = CType(rptSalesOrder.Section2.ReportObjects("txtoReceivedOn"), CrystalDecisions.CrystalReports.Engine.TextObject)
            objTxtReportObject.Text = If(IsDBNull(rowSO.Item("SaleDate")), "", Format(Convert.ToDateTime(rowSO.Item("SaleDate")), "dd/MMM/yyyy"))

            objTxtReportObject = CType(rptSalesOrder.Section2.ReportObjects("txtoDeliveryMethod"), CrystalDecisions.CrystalReports.Engine.TextObject)
            objTxtReportObject.Text = rowSO.Item("DespatchMethod")

            objTxtReportObject = CType(rptSalesOrder.Section2.ReportObjects("txtoCourier"), CrystalDecisions.CrystalReports.Engine.TextObject)
            ' Typed courier text wins. When txtCourier is empty, the text currently shown in the
            ' courier combo is printed instead.
            objTxtReportObject.Text = IIf(txtCourier.Text = "", cmbCourier.Text, txtCourier.Text)

            frmReportViewer.crvReport.ParameterFieldInfo = uGrantFields
            If ds.Tables("tblSaleOrderDetail").Rows.Count > 0 Then
                ' Delivery-cost rows are stored with signed quantities. Math.Abs turns, for
                ' example, a ReceivedQty of -1 into 1 so those rows print as positive. This
                ' changes only the data set fetched for this report.
                Dim drrs() As DataRow = ds.Tables("tblSaleOrderDetail").Select("isDeliveryCost=1")
                For i As Integer = 0 To drrs.Length - 1
                    Dim dr As DataRow = drrs(i)
                    dr("ReceivedQty") = Math.Abs(dr("ReceivedQty"))
                Next
            End If
            ' The data source is bound after the quantity change so that the report prints the
            ' adjusted values.
            rptSalesOrder.SetDataSource(ds.Tables("tblSaleOrderDetail"))
            frmReportViewer.crvReport.ReportSource = rptSalesOrder
            ' ShowDialog blocks until the user closes the viewer, so the disposal in Finally
            ' happens only after the report has been viewed.
            frmReportViewer.ShowDialog()
        Catch ex As Exception

            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, _
             MessageBoxIcon.Error)
        Finally
            If frmReportViewer IsNot Nothing Then
                frmReportViewer.Dispose()
            End If
            If rptSalesOrder IsNot Nothing Then
                rptSalesOrder.Close()
                rptSalesOrder.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Merges the service result into a new DataSet. The caller looks up its tables by the names
    ''' the service returns (tblSaleOrder and tblSaleOrderDetail). The order loaded is chosen by
    ''' iSaleOrderID together with the session dealer code.
    ''' </summary>
    Private Function GetRptDS() As DataSet
        Try

            Dim ds As New DataSet
            ' If the service call fails, the message is shown and the function ends without a
            ' return, so the caller gets Nothing. LoadReport then stops without showing a second
            ' message.
            ds.Merge(oWS.DealerReturnReceiveOpenSelected(iSaleOrderID, cSession.DealerCode))
            Return ds

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, _
             MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Switches the grid columns and the three totals labels between base currency and the customer
    ''' currency. The customer currency is taken from the CurrencyDetails held in
    ''' rdoCurrecyCustomer.Tag, which supplies both the symbol and the exchange rate. Nothing
    ''' changes while the grid has no columns, for example after the ClearAll layout unbinds it.
    ''' </summary>
    Private Sub ConvertToForienCurrency()

        Dim oCurrencyDetails As CurrencyDetails

        Try
            If dgvDealerReturnReceive.ColumnCount > 0 Then
                If rdoCurrecyBase.Checked Then

                    ' In base view the original, selling and restocking columns are shown, and
                    ' their foreign-currency twins and the exchange-rate column are hidden.
                    dgvDealerReturnReceive.Columns("OrginalPrice").Visible = True
                    dgvDealerReturnReceive.Columns("SellingPrice").Visible = True
                    dgvDealerReturnReceive.Columns("RestockingFee").Visible = True
                    dgvDealerReturnReceive.Columns("FCOrginalPrice").Visible = False
                    dgvDealerReturnReceive.Columns("FCSellingPrice").Visible = False
                    dgvDealerReturnReceive.Columns("FCRestockingFee").Visible = False

                    dgvDealerReturnReceive.Columns("SOEXRate").Visible = False

                    ' In base currency the received value label includes delivery cost, e.g.
                    ' 100.00 of goods plus 10.00 delivery shows 110.00. The "#0.00" format keeps a
                    ' leading zero, so 0 shows as "0.00" and 0.5 as "0.50".
                    lblReceivedValue.Text = cSession.CurrencySymbol & Format((TotalReceivedValue + DeliveryCost), "#0.00")
                    ' Base labels put the session currency symbol directly in front of the number
                    ' with no space. Customer-currency labels below insert a space after the
                    ' symbol.
                    lblTax.Text = cSession.CurrencySymbol & Format(TotalReceivedTax, "#0.00")
                    lblDelivaryCost.Text = cSession.CurrencySymbol & Format(DeliveryCost, "#0.00")


                Else

                    dgvDealerReturnReceive.Columns("FCOrginalPrice").Visible = True
                    dgvDealerReturnReceive.Columns("FCSellingPrice").Visible = True
                    dgvDealerReturnReceive.Columns("FCRestockingFee").Visible = True

                    dgvDealerReturnReceive.Columns("SOEXRate").Visible = True

                    ' The cell format is the symbol, a space and "#0.00". For example, a symbol of
                    ' "€" and a value of 12.5 displays as "€ 12.50".
                    dgvDealerReturnReceive.Columns("FCOrginalPrice").DefaultCellStyle.Format = CType(If(rdoCurrecyCustomer.Tag Is Nothing, oCurrencyDetails, rdoCurrecyCustomer.Tag), CurrencyDetails).Symbol + " #0.00"
                    dgvDealerReturnReceive.Columns("FCSellingPrice").DefaultCellStyle.Format = CType(If(rdoCurrecyCustomer.Tag Is Nothing, oCurrencyDetails, rdoCurrecyCustomer.Tag), CurrencyDetails).Symbol + " #0.00"
                    dgvDealerReturnReceive.Columns("FCRestockingFee").DefaultCellStyle.Format = CType(If(rdoCurrecyCustomer.Tag Is Nothing, oCurrencyDetails, rdoCurrecyCustomer.Tag), CurrencyDetails).Symbol + " #0.00"

                    dgvDealerReturnReceive.Columns("OrginalPrice").Visible = False
                    dgvDealerReturnReceive.Columns("SellingPrice").Visible = False
                    dgvDealerReturnReceive.Columns("RestockingFee").Visible = False

                    ' The grid is repainted after the format change so that visible cells pick up
                    ' the new currency symbol.
                    dgvDealerReturnReceive.Refresh()

                    ' Received value and tax use foreign-currency totals that are already
                    ' computed. Only the delivery cost is converted here.
                    lblReceivedValue.Text = CType(If(rdoCurrecyCustomer.Tag Is Nothing, oCurrencyDetails, rdoCurrecyCustomer.Tag), CurrencyDetails).Symbol & " " & Format((FCTotalReceivedValue), "#0.00")
                    lblTax.Text = CType(If(rdoCurrecyCustomer.Tag Is Nothing, oCurrencyDetails, rdoCurrecyCustomer.Tag), CurrencyDetails).Symbol & " " & Format((FCTotalReceivedTax), "#0.00")
                    ' The delivery cost is converted at display time by multiplying by the
                    ' exchange rate. For example, 10.00 at a rate of 1.25 shows as the symbol
                    ' followed by " 12.50".
                    lblDelivaryCost.Text = CType(If(rdoCurrecyCustomer.Tag Is Nothing, oCurrencyDetails, rdoCurrecyCustomer.Tag), CurrencyDetails).Symbol & " " & Format((DeliveryCost * CType(If(rdoCurrecyCustomer.Tag Is Nothing, oCurrencyDetails, rdoCurrecyCustomer.Tag), CurrencyDetails).ExchangeRate), "#0.00")

                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub
    ''' <summary>
    ''' Replaces the receive and currency data sets with new empty ones before GetSessionData runs.
    ''' Calling this after a return has been loaded drops whatever those data sets held.
    ''' </summary>
    Private Sub InitializeData()
        Try
            dsDealerReturnReceive = New DataSet
            dsCurrencyInfo = New DataSet
            GetSessionData()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
