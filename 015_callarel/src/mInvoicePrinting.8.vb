' Builds and outputs two Crystal Reports documents, a repair token and an invoice receipt, from
' web-service or caller-supplied datasets plus company header values read from cSession.
' PrintRepairToken fills a local report and sends copies to the repair token printer.
' ExportReceiptToDisk either hands off to DirectPrintReceipt once per copy, or fills the
' module-level g_rptInvoice and writes it to a PDF. Both routines take their copy counts from rows
' of cSession.SystemSettings. Both build header parameters the same way: trading name, currency
' symbol, VAT number, greeting and sVATText. Option Compare Text makes string comparisons in this
' file case-insensitive.
Option Compare Text

Imports Calritro.Reports
Imports Calritro.View.Common
Imports BelraTix
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BarTender

Partial Module mInvoicePrinting


    ''' <summary>
    ''' Copies the first company row for the session dealer into the three ByRef strings, turning
    ''' DBNull into "". With no rows, all three become "". Registration is taken from the
    ''' RegisteredName column. Any exception is swallowed, so arguments not yet assigned keep the
    ''' values the caller passed in.
    ''' </summary>
    Private Sub GetComapnyDetails(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)
        Try
            Dim dr As DataRow
            Dim dsCompany As DataSet = Common.oWS.CompanyList(cSession.DealerCode)

            If dsCompany.Tables(0).Rows.Count > 0 Then
                dr = dsCompany.Tables(0).Rows(0)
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
    ''' <summary>
    ''' When intInvoiceID is omitted, -1 is sent to the web service along with the session dealer
    ''' code. The returned dataset is passed back unchanged, and exceptions propagate to the caller.
    ''' </summary>
    Public Function GetInvoicePrint(Optional ByVal intInvoiceID = -1) As DataSet
        Try
            Return Common.oWS.InvoicePrinting(intInvoiceID, cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Table 0 of dsTokenPrint feeds the main report, and tables 1 to 3, when present, feed
    ''' subreports by position. Nothing prints when dsTokenPrint is Nothing or table 0 is empty. Any
    ''' failure shows a message box instead of propagating.
    ''' </summary>
    Public Sub PrintRepairToken(ByVal dsTokenPrint As DataSet)
        Dim dsPrintDetails As DataSet
        Dim g_rptRepairToken As rptRepairToken = Nothing
        Dim NoSaleCopy As Integer = 1
        Dim iColIndex As Integer = 0
        Dim bSCheck As Boolean
        Dim ParamInvoiceDetails(0 To 5) As CrystalDecisions.Shared.ParameterDiscreteValue
        Dim sComapnayName As String = ""
        Dim sRegistration As String = ""
        Dim sAddress As String = ""
        Dim sAddressLines As String = ""
        Dim dtrComapny As DataRow
        Try  'Set No of Sale copies from System Setting.
            ' The copy count comes from system setting 1023 when that row exists, otherwise 1. A
            ' stored 0 also becomes 1, so a value of "3" prints three copies. A non-numeric value
            ' makes CType throw, which ends in the failure message with nothing printed.
            bSCheck = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1023").Length > 0
            If bSCheck Then
                NoSaleCopy = CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1023")(0)("Value"), Integer)
            Else : NoSaleCopy = 1
            End If
            If NoSaleCopy = 0 Then NoSaleCopy = 1

            If Not dsTokenPrint Is Nothing Then
                If dsTokenPrint.Tables(0).Rows.Count > 0 Then
                    '------------------------------------------------------------------------
                    'company details
                    '------------------------------------------------------------------------
                    sComapnayName = ""
                    sRegistration = ""
                    sAddress = ""
                    sAddressLines = ""
                    ' Header values come only from the first row of cSession.CompanyData; with an
                    ' empty table, all four stay "". When ConsiderSiteAsCompany is true, the VAT
                    ' number is taken from the logged-in site instead of the VatRegNumber column.
                    If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                        dtrComapny = cSession.CompanyData.Tables(0).Rows(0)
                        sComapnayName = IIf(IsDBNull(dtrComapny("TradingName")) = True, "", dtrComapny("TradingName"))
                        
                        If ConsiderSiteAsCompany() Then
                            sRegistration = GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                        Else
                            sRegistration = IIf(IsDBNull(dtrComapny("VatRegNumber")) = True, "", dtrComapny("VatRegNumber"))
                        End If
                        
                        sAddress = IIf(IsDBNull(dtrComapny("ReceiptGreeting")) = True, "", dtrComapny("ReceiptGreeting"))
                        sAddressLines = IIf(IsDBNull(dtrComapny("FullAddressLines")) = True, "", dtrComapny("FullAddressLines"))
                    End If
                    '------------------------------------------------------------------------
                    ParamInvoiceDetails(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
                    ParamInvoiceDetails(1) = New CrystalDecisions.Shared.ParameterDiscreteValue
                    ParamInvoiceDetails(2) = New CrystalDecisions.Shared.ParameterDiscreteValue
                    ParamInvoiceDetails(3) = New CrystalDecisions.Shared.ParameterDiscreteValue
                    ParamInvoiceDetails(4) = New CrystalDecisions.Shared.ParameterDiscreteValue
                    ParamInvoiceDetails(5) = New CrystalDecisions.Shared.ParameterDiscreteValue

                    ' Slot order must match the ParameterFields calls below: 0 CompanyName, 1
                    ' Currency, 2 VatNumber, 3 ReceiptGreeting, 4 VatText, 5 AddressFull.
                    ParamInvoiceDetails(0).Value = sComapnayName
                    ParamInvoiceDetails(1).Value = cSession.CurrencySymbol
                    ParamInvoiceDetails(2).Value = sRegistration
                    ParamInvoiceDetails(3).Value = sAddress
                    ParamInvoiceDetails(4).Value = sVATText
                    ParamInvoiceDetails(5).Value = sAddressLines

                    g_rptRepairToken = New rptRepairToken
                    ' Subreports are bound by table position, not by name. A dataset with two
                    ' tables binds only crptRepairItems and leaves the loan-items and charges
                    ' subreports without data.
                    If dsTokenPrint.Tables.Count > 1 Then
                        g_rptRepairToken.OpenSubreport("crptRepairItems").SetDataSource(dsTokenPrint.Tables(1))
                    End If
                    If dsTokenPrint.Tables.Count > 2 Then
                        g_rptRepairToken.OpenSubreport("crptRepairLoanItems").SetDataSource(dsTokenPrint.Tables(2))
                    End If
                    If dsTokenPrint.Tables.Count > 3 Then
                        g_rptRepairToken.OpenSubreport("crptRepairCharges").SetDataSource(dsTokenPrint.Tables(3))
                    End If
                    g_rptRepairToken.SetDataSource(dsTokenPrint.Tables(0))

                    g_rptRepairToken.ParameterFields("CompanyName").CurrentValues.Add(ParamInvoiceDetails(0))
                    g_rptRepairToken.ParameterFields("Currency").CurrentValues.Add(ParamInvoiceDetails(1))
                    g_rptRepairToken.ParameterFields("VatNumber").CurrentValues.Add(ParamInvoiceDetails(2))
                    g_rptRepairToken.ParameterFields("ReceiptGreeting").CurrentValues.Add(ParamInvoiceDetails(3))
                    g_rptRepairToken.ParameterFields("VatText").CurrentValues.Add(ParamInvoiceDetails(4))
                    g_rptRepairToken.ParameterFields("AddressFull").CurrentValues.Add(ParamInvoiceDetails(5))
                    ' PrintToPrinter sends NoSaleCopy collated copies, and start and end pages of
                    ' 0 mean every page.
                    g_rptRepairToken.PrintOptions.PrinterName = cSession.RepairTokenPrinter
                    g_rptRepairToken.PrintOptions.PaperSize = PaperSize.DefaultPaperSize
                    g_rptRepairToken.PrintToPrinter(NoSaleCopy, True, 0, 0)

                Else : g_rptRepairToken = Nothing
                End If
            Else : g_rptRepairToken = Nothing
            End If


        Catch ex As Exception
            MsgBox("Receipt printing failed.", MsgBoxStyle.Critical, "calritro connect")
        Finally
            ' Runs whether printing succeeded or threw. g_rptRepairToken is still Nothing when no
            ' data was present, so only a report actually created is closed and disposed.
            If Not g_rptRepairToken Is Nothing Then
                g_rptRepairToken.Close()
                g_rptRepairToken.Dispose()
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Despite the receipt printer being set, this path never calls PrintToPrinter; the receipt is
    ''' only exported as a PDF. If pDS is Nothing, the loaded invoice dataset is written back
    ''' through the ByRef argument. The report is kept in the module-level g_rptInvoice, which is
    ''' not closed here.
    ''' </summary>
    Public Sub ExportReceiptToDisk(Optional ByVal bFromSale As Boolean = False, Optional ByVal iNoofCopy As Integer = -1, Optional ByRef pDS As DataSet = Nothing, Optional ByRef pDSPayments As DataSet = Nothing, Optional ByVal bForEmailReciept As Boolean = False)
        Dim dsPrintDetails As DataSet
        Dim NoSaleCopy As Integer = 0
        Dim iColIndex As Integer = 0
        Dim ParamInvoiceDetails(0 To 5) As CrystalDecisions.Shared.ParameterDiscreteValue
        Dim sComapnayName As String = ""
        Dim sRegistration As String = ""
        Dim sAddress As String = ""
        Dim dtrComapny As DataRow
        Dim dPromotionDis As Double
        Dim drRow As DataRow
        Dim sRECIEPTPATH As String = String.Empty
        Dim dsInvoicePayments As DataSet
        Try

            ' Only sales use setting 5, and a non -1 iNoofCopy overrides it. For example,
            ' bFromSale True with iNoofCopy -1 and a setting of "2" gives 2 copies. Non-sale calls
            ' always give 1, whatever iNoofCopy is, and 0 in any case becomes 1.
            If bFromSale Then 'Check is this printing from sale.
                'Set No of Sale copies from System Setting.
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=5").Length > 0 Then
                    If iNoofCopy = -1 Then
                        NoSaleCopy = CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=5")(0)("Value"), Integer)
                    Else
                        NoSaleCopy = iNoofCopy
                    End If
                Else : NoSaleCopy = 1
                End If
            Else
                NoSaleCopy = 1
            End If
            If NoSaleCopy = 0 Then NoSaleCopy = 1

            ' Direct printing, unless an email receipt was requested, calls DirectPrintReceipt
            ' once per copy with pDS as received and returns at once. No report is built, no PDF
            ' is written, and pDS is not filled by this routine.
            If cSession.bIsDirectPrinting And bForEmailReciept = False Then
                For iColIndex = 0 To NoSaleCopy - 1
                    DirectPrintReceipt(bFromSale, pDS)
                Next
                Exit Sub
            End If


            Call GetInvoicePrintingDetails()

            ' A caller-supplied dataset is reused as is. Otherwise the InvoiceDataSet result is
            ' stored back into pDS, so the caller holds the same data afterwards.
            If Not pDS Is Nothing Then
                dsPrintDetails = pDS
            Else
                dsPrintDetails = InvoiceDataSet()
                pDS = dsPrintDetails
            End If

            If Not (dsPrintDetails Is Nothing) Then

                If dsPrintDetails.Tables(0).Rows.Count > 0 Then
                    '------------------------------------------------------------------------
                    'company details
                    '------------------------------------------------------------------------
                    sComapnayName = ""
                    sRegistration = ""
                    sAddress = ""
                    dPromotionDis = 0
                    ' Sums PromotionDiscount over every row of table 0, counting DBNull as 0; rows
                    ' of 1.5, DBNull and 2.25 give 3.75. Without the column the total stays 0.
                    For Each drRow In dsPrintDetails.Tables(0).Rows
                        If drRow.Table.Columns.Contains("PromotionDiscount") Then
                            dPromotionDis += IIf(IsDBNull(drRow("PromotionDiscount")) = True, 0, drRow("PromotionDiscount"))
                        End If
                    Next

                    ' Same company lookup as the repair token, except that no full address is
                    ' read, because slot 5 carries the discount here.
                    If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                        dtrComapny = cSession.CompanyData.Tables(0).Rows(0)
                        sComapnayName = IIf(IsDBNull(dtrComapny("TradingName")) = True, "", dtrComapny("TradingName"))
                        
                        If ConsiderSiteAsCompany() Then
                            sRegistration = GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                        Else
                            sRegistration = IIf(IsDBNull(dtrComapny("VatRegNumber")) = True, "", dtrComapny("VatRegNumber"))
                        End If
                        
                        sAddress = IIf(IsDBNull(dtrComapny("ReceiptGreeting")) = True, "", dtrComapny("ReceiptGreeting"))
                    End If
                    '------------------------------------------------------------------------
                    ParamInvoiceDetails(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
                    ParamInvoiceDetails(1) = New CrystalDecisions.Shared.ParameterDiscreteValue
                    ParamInvoiceDetails(2) = New CrystalDecisions.Shared.ParameterDiscreteValue
                    ParamInvoiceDetails(3) = New CrystalDecisions.Shared.ParameterDiscreteValue
                    ParamInvoiceDetails(4) = New CrystalDecisions.Shared.ParameterDiscreteValue
                    ParamInvoiceDetails(5) = New CrystalDecisions.Shared.ParameterDiscreteValue

                    ParamInvoiceDetails(0).Value = sComapnayName
                    ParamInvoiceDetails(1).Value = cSession.CurrencySymbol
                    ParamInvoiceDetails(2).Value = sRegistration
                    ParamInvoiceDetails(3).Value = sAddress
                    ParamInvoiceDetails(4).Value = sVATText
                    ' "#0.00" always gives two decimals and at least one integer digit, so 0
                    ' becomes "0.00" and 12.5 becomes "12.50".
                    ParamInvoiceDetails(5).Value = dPromotionDis.ToString("#0.00")


                    g_rptInvoice = New rptInvoicePrinting
                    ' Payment rows come from pDSPayments when supplied, otherwise from
                    ' PaymentDataset. Only table 0 is bound, and unlike pDS the loaded payments
                    ' are not passed back to the caller.
                    If Not pDSPayments Is Nothing Then
                        dsInvoicePayments = pDSPayments
                    Else
                        dsInvoicePayments = PaymentDataset()
                    End If

                    g_rptInvoice.OpenSubreport("InvoicePayments").SetDataSource(dsInvoicePayments.Tables(0))
                    g_rptInvoice.SetDataSource(dsPrintDetails.Tables(0))


                    g_rptInvoice.ParameterFields("CompanyName").CurrentValues.Add(ParamInvoiceDetails(0))
                    g_rptInvoice.ParameterFields("Currency").CurrentValues.Add(ParamInvoiceDetails(1))
                    g_rptInvoice.ParameterFields("VatNumber").CurrentValues.Add(ParamInvoiceDetails(2))
                    g_rptInvoice.ParameterFields("ReceiptGreeting").CurrentValues.Add(ParamInvoiceDetails(3))
                    g_rptInvoice.ParameterFields("VatText").CurrentValues.Add(ParamInvoiceDetails(4))

                    ' CurrencySub belongs to the InvoicePayments subreport, so it is set by name
                    ' with the subreport name rather than through the main report's
                    ' ParameterFields.
                    g_rptInvoice.SetParameterValue("CurrencySub", cSession.CurrencySymbol, "InvoicePayments")
                    g_rptInvoice.ParameterFields("PromotionDiscount").CurrentValues.Add(ParamInvoiceDetails(5))


                    ' Every call targets the same RECIEPT.pdf in the application startup folder,
                    ' whether the receipt is meant for printing or email.
                    sRECIEPTPATH = Application.StartupPath.ToString() + "\RECIEPT.pdf"

                    ' Email receipts skip the printer name; both kinds set envelope 10 paper size
                    ' before the PDF export.
                    If bForEmailReciept = False Then
                        g_rptInvoice.PrintOptions.PrinterName = cSession.ReceiptPrinter
                    End If
                    g_rptInvoice.PrintOptions.PaperSize = PaperSize.PaperEnvelope10
                    g_rptInvoice.ExportToDisk(ExportFormatType.PortableDocFormat, sRECIEPTPATH)

                Else : g_rptInvoice = Nothing
                End If
            Else : g_rptInvoice = Nothing
            End If

        Catch ex As Exception
            ' Shows the fixed failure text, then a second message box given the exception object
            ' itself.
            MsgBox("Receipt printing failed.", MsgBoxStyle.Critical, "calritro connect")
            MsgBox(ex)
        End Try
    End Sub
End Module
