' Prints the cash drawer shift-end report and prepares the invoice report for export, using
' Crystal Reports documents held in module-level fields. PrintCashDrawerShiftEnd works out a copy
' count from its arguments and system setting 132. It then either calls
' DirectPrintCashDrawerShiftEnd once per copy, or loads the caller's dataset into a new shift-end
' report and sends it to the receipt printer. ExportReport fetches invoice and payment data
' through oWS for the current g_InvoiceID and binds them to a new invoice report that has a
' payments subreport. A missing or empty dataset leaves the matching report field set to Nothing.
Imports System


Imports calritro.cardtransaction

Imports System.Drawing.Printing

Imports Calritro.View.Common
Imports System.Math

Partial Friend Module mInvoicePrinting

    ''' <summary>
    ''' Prints only from the dataset passed in pDS; if pDS is Nothing, nothing is printed and the
    ''' report field is cleared. Every exception is caught and shown as a message box, so callers
    ''' never see a failure.
    ''' </summary>
    Public Sub PrintCashDrawerShiftEnd(Optional ByVal bFromShiftEnd As Boolean = False, Optional ByVal iNoofCopy As Integer = -1, Optional ByRef pDS As DataSet = Nothing, Optional ByRef pDSPayments As DataSet = Nothing, Optional ByVal bAddNewPettyCash As Boolean = False)
        Dim _ds As DataSet
        Dim _ii As Integer = 0
        Dim _iNoofCopy As Integer
        Dim CashExpected, CashCounted, CashDiscrepancy As String
        Dim ChequeExpected, ChequeCounted, ChequeDiscrepancy As String
        Dim vCashExpected, vCashCounted, vCashDiscrepancy As String
        Dim FloatExpected, FloatCounted, FloatDiscrepancy As String

        Dim ds() As CrystalDecisions.Shared.ParameterDiscreteValue

        Dim strCompanyName, strCurrency, strVatNumber As String


        Try
            ' Copy count rules: when not called from shift end, it is always 1. Otherwise an
            ' explicit iNoofCopy wins, and -1 means "use setting 132 if that row exists, else 1".
            ' For example, a call with bFromShiftEnd and -1, where setting 132 holds 3, prints 3
            ' copies.
            If bFromShiftEnd Then
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=132").Length > 0 Then
                    If iNoofCopy = -1 Then
                        _iNoofCopy = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=132")(0)("Value")
                    Else
                        _iNoofCopy = iNoofCopy
                    End If
                Else
                    _iNoofCopy = IIf(iNoofCopy = -1, 1, iNoofCopy)
                End If
            Else
                _iNoofCopy = 1
            End If

            ' A copy count of zero, from the setting or the caller, is raised to one so that at
            ' least one copy prints.
            If _iNoofCopy = 0 Then
                _iNoofCopy = 1
            End If

            ' Direct printing skips the Crystal report entirely. Each copy is a separate
            ' DirectPrintCashDrawerShiftEnd call with the same dataset, and the sub returns here.
            If cSession.bIsDirectPrinting = True Then
                For _ii = 0 To _iNoofCopy - 1
                    DirectPrintCashDrawerShiftEnd(bFromShiftEnd, pDS)
                Next
                Exit Sub

            End If
            ' This is for getting invoice header and invoice footer text from Settings
            GetInvoicePrintingDetails()

            ' _ds is set only here, so without pDS the check below fails and
            ' g_rptCashDrawerShiftEnd is set to Nothing.
            If Not pDS Is Nothing Then
                _ds = pDS
            End If

            ' Check dataset is valid

            If Not _ds Is Nothing Then
                If _ds.Tables(0).Rows.Count > 0 Then

                    ' Every figure starts empty, so a payment method with no row in tblShiftDetail
                    ' is passed to the report as an empty value rather than zero.
                    strCompanyName = ""
                    strVatNumber = ""
                    vCashExpected = ""
                    vCashCounted = ""
                    vCashDiscrepancy = ""
                    CashExpected = ""
                    CashCounted = ""
                    CashDiscrepancy = ""
                    ChequeExpected = ""
                    ChequeCounted = ""
                    ChequeDiscrepancy = ""
                    FloatExpected = ""
                    FloatCounted = ""
                    FloatDiscrepancy = ""

                    If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                        Dim drCom As DataRow
                        drCom = cSession.CompanyData.Tables(0).Rows(0)
                        strCompanyName = IIf(IsDBNull(drCom("TradingName")), "", drCom("TradingName"))
                        ' The VAT number comes from the logged-in site when sites are treated as
                        ' companies; otherwise it comes from the company row. A DBNull trading
                        ' name or VAT number becomes empty.
                        If ConsiderSiteAsCompany() Then
                            strVatNumber = GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                        Else
                            strVatNumber = IIf(IsDBNull(drCom("VatRegNumber")), "", drCom("VatRegNumber"))
                        End If
                    End If


                    ' Only the first row for each PaymentMethodID (1, 2, 4 and 7) is read. Each
                    ' amount has DBNull replaced by 0, is rounded to two places and is turned into
                    ' text. For example, an ExpectedAmount of 7.126 becomes "7.13", and DBNull
                    ' becomes "0".
                    If (Not _ds.Tables("tblShiftDetail") Is Nothing) AndAlso _ds.Tables("tblShiftDetail").Rows.Count > 0 Then
                        If _ds.Tables("tblShiftDetail").Select("PaymentMethodID=1").Length > 0 Then
                            Dim drow As DataRow
                            drow = _ds.Tables("tblShiftDetail").Select("PaymentMethodID=1")(0)
                            vCashExpected = CDec(Round(IIf(IsDBNull(drow.Item("ExpectedAmount")), 0, drow.Item("ExpectedAmount")), 2)).ToString
                            vCashCounted = CDec(Round(IIf(IsDBNull(drow.Item("CountedAmount")), 0, drow.Item("CountedAmount")), 2)).ToString
                            vCashDiscrepancy = CDec(Round(IIf(IsDBNull(drow.Item("DiscrepancyAmount")), 0, drow.Item("DiscrepancyAmount")), 2)).ToString
                        End If
                        If _ds.Tables("tblShiftDetail").Select("PaymentMethodID=2").Length > 0 Then
                            Dim drow As DataRow
                            drow = _ds.Tables("tblShiftDetail").Select("PaymentMethodID=2")(0)
                            CashExpected = CDec(Round(IIf(IsDBNull(drow.Item("ExpectedAmount")), 0, drow.Item("ExpectedAmount")), 2)).ToString
                            CashCounted = CDec(Round(IIf(IsDBNull(drow.Item("CountedAmount")), 0, drow.Item("CountedAmount")), 2)).ToString
                            CashDiscrepancy = CDec(Round(IIf(IsDBNull(drow.Item("DiscrepancyAmount")), 0, drow.Item("DiscrepancyAmount")), 2)).ToString
                        End If

                        If _ds.Tables("tblShiftDetail").Select("PaymentMethodID=4").Length > 0 Then
                            Dim drow As DataRow
                            drow = _ds.Tables("tblShiftDetail").Select("PaymentMethodID=4")(0)
                            ChequeExpected = CDec(Round(IIf(IsDBNull(drow.Item("ExpectedAmount")), 0, drow.Item("ExpectedAmount")), 2)).ToString
                            ChequeCounted = CDec(Round(IIf(IsDBNull(drow.Item("CountedAmount")), 0, drow.Item("CountedAmount")), 2)).ToString
                            ChequeDiscrepancy = CDec(Round(IIf(IsDBNull(drow.Item("DiscrepancyAmount")), 0, drow.Item("DiscrepancyAmount")), 2)).ToString
                        End If


                        If _ds.Tables("tblShiftDetail").Select("PaymentMethodID=7").Length > 0 Then
                            Dim drow As DataRow
                            drow = _ds.Tables("tblShiftDetail").Select("PaymentMethodID=7")(0)
                            FloatExpected = CDec(Round(IIf(IsDBNull(drow.Item("ExpectedAmount")), 0, drow.Item("ExpectedAmount")), 2)).ToString
                            FloatCounted = CDec(Round(IIf(IsDBNull(drow.Item("CountedAmount")), 0, drow.Item("CountedAmount")), 2)).ToString
                            FloatDiscrepancy = CDec(Round(IIf(IsDBNull(drow.Item("DiscrepancyAmount")), 0, drow.Item("DiscrepancyAmount")), 2)).ToString
                        End If
                    End If
                    ' Fifteen discrete values, indexes 0 to 14, one for each report parameter
                    ' added below. The array size and the parameter list must change together.
                    ds = New CrystalDecisions.Shared.ParameterDiscreteValue(14) {}
                    ds(0) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                    ds(1) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                    ds(2) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                    ds(3) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                    ds(4) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                    ds(5) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                    ds(6) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                    ds(7) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                    ds(8) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                    ds(9) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                    ds(10) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                    ds(11) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                    ds(12) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                    ds(13) = New CrystalDecisions.Shared.ParameterDiscreteValue()
                    ds(14) = New CrystalDecisions.Shared.ParameterDiscreteValue()

                    ds(0).Value = strCompanyName
                    ' The Currency parameter is always sent empty.
                    ds(1).Value = ""
                    ds(2).Value = strVatNumber
                    ds(3).Value = vCashExpected
                    ds(4).Value = vCashCounted
                    ds(5).Value = vCashDiscrepancy
                    ds(6).Value = CashExpected
                    ds(7).Value = CashCounted
                    ds(8).Value = CashDiscrepancy
                    ds(9).Value = ChequeExpected
                    ds(10).Value = ChequeCounted
                    ds(11).Value = ChequeDiscrepancy
                    ds(12).Value = FloatExpected
                    ds(13).Value = FloatCounted
                    ds(14).Value = FloatDiscrepancy

                    ' The previous report document is closed and disposed before it is replaced,
                    ' so repeated prints do not keep old documents open.
                    If Not g_rptCashDrawerShiftEnd Is Nothing Then
                        g_rptCashDrawerShiftEnd.Close()
                        g_rptCashDrawerShiftEnd.Dispose()
                    End If
                    g_rptCashDrawerShiftEnd = New Calritro.Reports.rptCashDrawerShiftEndPrinting

                    ' Only the first table of the dataset feeds the report body; the totals reach
                    ' it through parameters.
                    g_rptCashDrawerShiftEnd.SetDataSource(_ds.Tables(0))
                    g_rptCashDrawerShiftEnd.ParameterFields("CompanyName").CurrentValues.Add(ds(0))
                    g_rptCashDrawerShiftEnd.ParameterFields("Currency").CurrentValues.Add(ds(1))
                    g_rptCashDrawerShiftEnd.ParameterFields("VatNumber").CurrentValues.Add(ds(2))
                    ' Parameter mapping follows the array order: PaymentMethodID 1 values fill the
                    ' Cash parameters, 2 fill Cheque, 4 fill Card and 7 fill Voucher.
                    g_rptCashDrawerShiftEnd.ParameterFields("CashExpected").CurrentValues.Add(ds(3))
                    g_rptCashDrawerShiftEnd.ParameterFields("CashCounted").CurrentValues.Add(ds(4))
                    g_rptCashDrawerShiftEnd.ParameterFields("CashDiscrepancy").CurrentValues.Add(ds(5))
                    g_rptCashDrawerShiftEnd.ParameterFields("ChequeExpected").CurrentValues.Add(ds(6))
                    g_rptCashDrawerShiftEnd.ParameterFields("ChequeCounted").CurrentValues.Add(ds(7))
                    g_rptCashDrawerShiftEnd.ParameterFields("ChequeDiscrepancy").CurrentValues.Add(ds(8))
                    g_rptCashDrawerShiftEnd.ParameterFields("CardExpected").CurrentValues.Add(ds(9))
                    g_rptCashDrawerShiftEnd.ParameterFields("CardCounted").CurrentValues.Add(ds(10))
                    g_rptCashDrawerShiftEnd.ParameterFields("CardDiscrepancy").CurrentValues.Add(ds(11))
                    g_rptCashDrawerShiftEnd.ParameterFields("VoucherExpected").CurrentValues.Add(ds(12))
                    g_rptCashDrawerShiftEnd.ParameterFields("VoucherCounted").CurrentValues.Add(ds(13))
                    g_rptCashDrawerShiftEnd.ParameterFields("VoucherDiscrepancy").CurrentValues.Add(ds(14))


                    ' Printing goes to the session's receipt printer with collation on. Start and
                    ' end pages of 0 print all pages, and the copy count is handled by Crystal
                    ' instead of a loop.
                    g_rptCashDrawerShiftEnd.PrintOptions.PrinterName = cSession.ReceiptPrinter
                    g_rptCashDrawerShiftEnd.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.DefaultPaperSize
                    g_rptCashDrawerShiftEnd.PrintToPrinter(_iNoofCopy, True, 0, 0)

                Else
                    ' An empty first table clears the report field instead of printing a blank
                    ' report.
                    g_rptCashDrawerShiftEnd = Nothing
                End If
            Else
                g_rptCashDrawerShiftEnd = Nothing
            End If
        Catch ex As Exception

            ' The error is not logged or rethrown; the user only sees this fixed message.
            MsgBox("Cash drawer printing failed.", MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Fetches invoice data for the current g_InvoiceID and the session dealer code through the oWS
    ''' service. Any failure is passed back to the caller.
    ''' </summary>
    Private Function InvoiceDataSet() As DataSet
        Dim ds As DataSet = Nothing

        Try
            ds = oWS.InvoicePrinting(g_InvoiceID, cSession.DealerCode)
            Return ds
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Fetches the payments for the same g_InvoiceID, which feed the InvoicePayments subreport in
    ''' ExportReport.
    ''' </summary>
    Private Function PaymentDataset() As DataSet
        Dim ds As DataSet = Nothing

        Try
            ds = oWS.InvoicePayments(g_InvoiceID, cSession.DealerCode)
            Return ds
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Builds g_rptInvoice for the invoice in g_InvoiceID without printing it. g_InvoiceID must be
    ''' set before the call, and the caller exports from the field afterwards. Web service errors
    ''' from the two fetches are not caught here.
    ''' </summary>
    Public Sub ExportReport()
        Dim _ds As DataSet
        Dim _pds As DataSet
        GetInvoicePrintingDetails()
        _ds = InvoiceDataSet()
        If Not _ds Is Nothing Then
            ' Payment data is fetched only when the invoice has rows. An empty or missing invoice
            ' result sets g_rptInvoice to Nothing.
            If _ds.Tables(0).Rows.Count > 0 Then
                g_rptInvoice = New Calritro.Reports.rptInvoicePrinting
                _pds = PaymentDataset()
                ' The subreport is bound to the first payments table before the main report gets
                ' its data source. If PaymentDataset returns Nothing, this line throws.
                g_rptInvoice.OpenSubreport("InvoicePayments").SetDataSource(_pds.Tables(0))
                g_rptInvoice.SetDataSource(_ds.Tables(0))
                g_rptInvoice.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.DefaultPaperSize
            Else
                g_rptInvoice = Nothing
            End If
        Else
            g_rptInvoice = Nothing
        End If

    End Sub

End Module
