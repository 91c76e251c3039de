' Prints three kinds of slips on the session's receipt printer: sales receipts, petty cash
' vouchers and cash drawer shift-open slips. Each public routine takes the same path. It works out
' a copy count, which comes from a system setting only when called from its own flow. Under direct
' printing it hands off to a direct-print routine once per copy. Otherwise it builds a Crystal
' report from the supplied or fetched datasets, fills the report parameters from the session's
' company data and prints. Each report object is kept in a module-level variable that is set to
' Nothing when there is no data, and any exception ends in a message box.
Option Compare Text
Option Explicit On
Option Strict Off

Imports System
Imports Calritro.Reports
Imports CrystalDecisions.Shared
Imports Calritro.View.Common
Imports System.Web
Imports Calritro.View.UserControls
Imports System.Drawing.Printing
Imports System.Data

Partial Module mInvoicePrinting
    ''' <summary>
    ''' pDS and pDSPayments are only read here, so passing them ByRef does not change them. When
    ''' they are Nothing, the invoice and payment data are fetched instead, except on the
    ''' direct-print path, which receives pDS as given.
    ''' </summary>
    Public Sub PrintReceipt(Optional ByVal bFromSale As Boolean = False, Optional ByVal iNoofCopy As Integer = -1, Optional ByRef pDS As DataSet = Nothing, Optional ByRef pDSPayments As DataSet = Nothing)
        Try
            Dim iCopies As Integer
            If bFromSale = True Then
                ' The copy count comes from system setting 5 only for a sale, and only when that
                ' setting row exists; in every other case one copy is printed. Example: setting
                ' value 2 with iNoofCopy -1 gives 2 copies; iNoofCopy 3 gives 3 copies, but only
                ' if the setting row exists.
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=5").Length > 0 Then
                    If iNoofCopy = -1 Then
                        iCopies = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=5")(0)("Value"))
                    Else
                        iCopies = iNoofCopy
                    End If
                Else : iCopies = 1
                End If
            Else : iCopies = 1
            End If

            ' Only zero is raised to one. The value is not otherwise clamped, so a negative count
            ' makes the direct-print loop below run zero times.
            If iCopies = 0 Then iCopies = 1

            Dim iAtCount As Integer
            ' Direct printing skips the Crystal report entirely and returns once the copies are
            ' sent, so g_rptInvoice is left untouched on this path.
            If cSession.bIsDirectPrinting = True Then
                For iAtCount = 0 To iCopies - 1
                    DirectPrintReceipt(bFromSale, pDS)
                Next
                Exit Sub
            End If

            GetInvoicePrintingDetails()

            Dim dsInvoiceData As DataSet
            If Not pDS Is Nothing Then
                dsInvoiceData = pDS
            Else
                dsInvoiceData = InvoiceDataSet()
            End If

            ' Clearing g_rptInvoice when there is no dataset or no rows stops a report from an
            ' earlier call being left in place.
            If dsInvoiceData Is Nothing Then
                g_rptInvoice = Nothing
                Exit Sub
            End If

            If dsInvoiceData.Tables(0).Rows.Count <= 0 Then
                g_rptInvoice = Nothing
                Exit Sub
            End If

            Dim sCompanyName As String = ""
            Dim sVatRegistrationNumber As String = ""
            Dim ReceiptGreeting As String = ""
            Dim iPromotionDiscount As Double = 0
            Dim myRow As DataRow
            ' PromotionDiscount is summed over every invoice row when the column exists; DBNull
            ' counts as zero. Example: rows 1.5, DBNull and 2 give 3.5, which the "#0.00" format
            ' below turns into "3.50". A table without the column gives "0.00".
            For Each myRow In dsInvoiceData.Tables(0).Rows
                If myRow.Table.Columns.Contains("PromotionDiscount") = True Then
                    iPromotionDiscount += IIf(IsDBNull(myRow("PromotionDiscount")) = True, 0, myRow("PromotionDiscount"))
                End If
            Next
            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                Dim myRowComp As DataRow
                myRowComp = cSession.CompanyData.Tables(0).Rows(0)
                sCompanyName = IIf(IsDBNull(myRowComp("TradingName")) = True, "", myRowComp("TradingName"))
                ' The VAT number comes from the logged-in site when sites are treated as
                ' companies; otherwise it comes from the company row, with DBNull becoming an
                ' empty string.
                If mCommon.ConsiderSiteAsCompany() = True Then
                    sVatRegistrationNumber = GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else : sVatRegistrationNumber = IIf(IsDBNull(myRowComp("VatRegNumber")) = True, "", myRowComp("VatRegNumber"))
                End If
                ReceiptGreeting = IIf(IsDBNull(myRowComp("ReceiptGreeting")) = True, "", myRowComp("ReceiptGreeting"))
            End If

            ' The six values are matched to report parameters by index below: 0 CompanyName, 1
            ' Currency, 2 VatNumber, 3 ReceiptGreeting, 4 VatText, 5 PromotionDiscount.
            Dim paramFields(5) As ParameterDiscreteValue
            paramFields(0) = New ParameterDiscreteValue
            paramFields(1) = New ParameterDiscreteValue
            paramFields(2) = New ParameterDiscreteValue
            paramFields(3) = New ParameterDiscreteValue
            paramFields(4) = New ParameterDiscreteValue
            paramFields(5) = New ParameterDiscreteValue

            paramFields(0).Value = sCompanyName
            paramFields(1).Value = cSession.CurrencySymbol
            paramFields(2).Value = sVatRegistrationNumber
            paramFields(3).Value = ReceiptGreeting
            paramFields(4).Value = sVATText
            paramFields(5).Value = iPromotionDiscount.ToString("#0.00")

            ' A new report instance is created on each call and replaces the previous one in
            ' g_rptInvoice.
            g_rptInvoice = New rptInvoicePrinting
            Dim dsPayments As DataSet
            If Not pDSPayments Is Nothing Then
                dsPayments = pDSPayments
            Else
                dsPayments = PaymentDataset()
            End If
            ' The InvoicePayments subreport gets its own data source and its own currency
            ' parameter, CurrencySub, set by subreport name. A payments dataset of Nothing raises
            ' an exception here, which ends in the Catch below.
            g_rptInvoice.OpenSubreport("InvoicePayments").SetDataSource(dsPayments.Tables(0))
            g_rptInvoice.SetDataSource(dsInvoiceData.Tables(0))
            g_rptInvoice.ParameterFields("CompanyName").CurrentValues.Add(paramFields(0))
            g_rptInvoice.ParameterFields("Currency").CurrentValues.Add(paramFields(1))
            g_rptInvoice.ParameterFields("VatNumber").CurrentValues.Add(paramFields(2))
            g_rptInvoice.ParameterFields("ReceiptGreeting").CurrentValues.Add(paramFields(3))
            g_rptInvoice.ParameterFields("VatText").CurrentValues.Add(paramFields(4))
            g_rptInvoice.SetParameterValue("CurrencySub", cSession.CurrencySymbol, "InvoicePayments")

            g_rptInvoice.ParameterFields("PromotionDiscount").CurrentValues.Add(paramFields(5))
            g_rptInvoice.PrintOptions.PrinterName = cSession.ReceiptPrinter
            g_rptInvoice.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.DefaultPaperSize
            ' Arguments 0 and 0 for the start and end pages print all pages, and True collates the
            ' iCopies copies.
            g_rptInvoice.PrintToPrinter(iCopies, True, 0, 0)
        Catch ex As Exception
            ' Every failure shows the same message and the exception details are dropped,
            ' including a non-numeric copy setting that CInt cannot convert.
            MsgBox("Receipt printing failed.", MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Public Sub PrintPettyCashVoucher(Optional ByVal bFromPettyCash As Boolean = False, Optional ByVal iNoofCopy As Integer = -1, Optional ByRef pDS As DataSet = Nothing, Optional ByRef pDSPayments As DataSet = Nothing, Optional ByVal bAddNewPettyCash As Boolean = False, Optional ByVal PrintedOnDate As String = "")
        Try
            ' For a newly added entry, pDS is replaced with data fetched again from the web
            ' service, keyed by ShiftID and ShiftPettyCashID from its first row. The caller
            ' therefore must pass a dataset holding those columns, and receives the refreshed
            ' dataset back through ByRef.
            If bAddNewPettyCash = True Then
                pDS = Common.oWS.ShiftPettyCashListForShiftPettyCashID(CInt(pDS.Tables(0).Rows(0)("ShiftID")), CInt(pDS.Tables(0).Rows(0)("ShiftPettyCashID")), cSession.DealerCode)
            End If

            Dim iCopies As Integer
            If bFromPettyCash = True Then
                ' Setting 129 controls the voucher copy count, with the same rules as the receipt:
                ' it is used only when called from petty cash, iNoofCopy -1 means use the setting,
                ' and zero becomes one.
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=129").Length > 0 Then
                    If iNoofCopy = -1 Then
                        iCopies = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=129")(0)("Value"))
                    Else
                        iCopies = iNoofCopy
                    End If
                Else : iCopies = 1
                End If
            Else : iCopies = 1
            End If

            If iCopies = 0 Then iCopies = 1

            Dim iAtCount As Integer
            If cSession.bIsDirectPrinting = True Then
                For iAtCount = 0 To iCopies - 1
                    ' The caller's PrintedOnDate is passed on, so the direct-print routine sees
                    ' the same date override as the report path.
                    DirectPrintPetty(bFromPettyCash, pDS, PrintedOnDate)
                Next
                Exit Sub
            End If

            GetInvoicePrintingDetails()
            Dim dsPettyCashData As DataSet
            ' There is no fallback fetch here, so without pDS nothing is printed and
            ' g_rptPettyCash is cleared.
            If Not pDS Is Nothing Then
                dsPettyCashData = pDS
            End If

            If dsPettyCashData Is Nothing Then
                g_rptPettyCash = Nothing
                Exit Sub
            End If

            If dsPettyCashData.Tables(0).Rows.Count <= 0 Then
                g_rptPettyCash = Nothing
                Exit Sub
            End If
            Dim sCompanyName As String = ""
            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                Dim myRowComp As DataRow
                myRowComp = cSession.CompanyData.Tables(0).Rows(0)
                sCompanyName = IIf(IsDBNull(myRowComp("TradingName")) = True, "", myRowComp("TradingName"))
            End If

            Dim paramFields(3) As ParameterDiscreteValue
            paramFields(0) = New ParameterDiscreteValue
            paramFields(1) = New ParameterDiscreteValue
            paramFields(2) = New ParameterDiscreteValue
            paramFields(3) = New ParameterDiscreteValue

            paramFields(0).Value = sCompanyName
            paramFields(1).Value = ""
            ' A non-empty PrintedOnDate from the caller overrides the value in the first data row;
            ' a DBNull value in that row becomes 0.
            If PrintedOnDate <> "" Then
                paramFields(2).Value = PrintedOnDate
            Else
                paramFields(2).Value = IIf(IsDBNull(dsPettyCashData.Tables(0).Rows(0)("PrintedOnDate")) = True, 0, dsPettyCashData.Tables(0).Rows(0)("PrintedOnDate"))
            End If
            ' The Total parameter is the sum of Amount over all rows, with DBNull counted as zero.
            ' Example: 10.00, DBNull and 2.50 give 12.50.
            Dim iTotal As Decimal = 0
            If Not dsPettyCashData.Tables(0) Is Nothing Then
                If dsPettyCashData.Tables(0).Rows.Count > 0 Then
                    Dim drRow As DataRow
                    For Each drRow In dsPettyCashData.Tables(0).Rows
                        iTotal = iTotal + IIf(IsDBNull(drRow("Amount")) = True, 0, drRow("Amount"))
                    Next
                End If
            End If
            paramFields(3).Value = iTotal

            ' Currency is sent as an empty string for vouchers, and the four values are bound in
            ' index order: CompanyName, Currency, PrintedOnDate and Total.
            g_rptPettyCash = New rptPettyCashPrinting
            g_rptPettyCash.SetDataSource(dsPettyCashData.Tables(0))
            g_rptPettyCash.ParameterFields("CompanyName").CurrentValues.Add(paramFields(0))
            g_rptPettyCash.ParameterFields("Currency").CurrentValues.Add(paramFields(1))
            g_rptPettyCash.ParameterFields("PrintedOnDate").CurrentValues.Add(paramFields(2))
            g_rptPettyCash.ParameterFields("Total").CurrentValues.Add(paramFields(3))
            g_rptPettyCash.PrintOptions.PrinterName = cSession.ReceiptPrinter
            g_rptPettyCash.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.DefaultPaperSize
            g_rptPettyCash.PrintToPrinter(iCopies, True, 0, 0)
        Catch ex As Exception
            MsgBox("Petty cash voucher printing failed.", MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' sShiftOpenBy and sWorkstationName go straight into report parameters. bFromShiftReprint is
    ''' used only on the direct-print path.
    ''' </summary>
    Public Sub PrintCashDrawerShiftOpen(ByVal sShiftOpenBy As String, ByVal sWorkstationName As String, Optional ByVal bFromShiftOpen As Boolean = False, Optional ByVal iNoofCopy As Integer = -1, Optional ByRef pDS As DataSet = Nothing, Optional ByRef pDSPayments As DataSet = Nothing, Optional ByVal bFromShiftReprint As Boolean = False)
        Try
            Dim iCopies As Integer
            If bFromShiftOpen = True Then
                ' Setting 132 controls the shift-open copy count, with the same rules as the other
                ' two routines.
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=132").Length > 0 Then
                    If iNoofCopy = -1 Then
                        iCopies = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=132")(0)("Value"))
                    Else
                        iCopies = iNoofCopy
                    End If
                Else : iCopies = 1
                End If
            Else : iCopies = 1
            End If

            If iCopies = 0 Then iCopies = 1

            Dim iAtCount As Integer
            If cSession.bIsDirectPrinting = True Then
                For iAtCount = 0 To iCopies - 1
                    DirectPrintCashDrawerShiftOpen(bFromShiftOpen, pDS, sShiftOpenBy, sWorkstationName, bFromShiftReprint)
                Next
                Exit Sub
            End If

            GetInvoicePrintingDetails()

            ' As with vouchers, only the caller's dataset is used; without it
            ' g_rptCashDrawerShiftOpen is cleared and nothing prints.
            Dim dsCashDrawerShiftData As DataSet
            If Not pDS Is Nothing Then
                dsCashDrawerShiftData = pDS
            End If

            If dsCashDrawerShiftData Is Nothing Then
                g_rptCashDrawerShiftOpen = Nothing
                Exit Sub
            End If

            If dsCashDrawerShiftData.Tables(0).Rows.Count <= 0 Then
                g_rptCashDrawerShiftOpen = Nothing
                Exit Sub
            End If
            Dim sCompanyName As String = ""
            Dim sVatRegistrationNumber As String = ""
            Dim sLastEndOfShiftTime As String = ""
            Dim sLastShiftEndedBy As String = ""
            Dim sLastClosingCash As String = ""


            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                Dim myRowComp As DataRow
                myRowComp = cSession.CompanyData.Tables(0).Rows(0)
                sCompanyName = IIf(IsDBNull(myRowComp("TradingName")) = True, "", myRowComp("TradingName"))
                If mCommon.ConsiderSiteAsCompany() = True Then
                    sVatRegistrationNumber = GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else : sVatRegistrationNumber = IIf(IsDBNull(myRowComp("VatRegNumber")) = True, "", myRowComp("VatRegNumber"))
                End If
            End If

            ' The dataset must also contain a table named tblLastShift. If it does not, the lookup
            ' fails and the Catch shows the error. Only the first row is read, and with no rows
            ' the three last-shift parameters stay empty strings.
            If dsCashDrawerShiftData.Tables("tblLastShift").Rows.Count > 0 Then
                Dim myRow As DataRow
                myRow = dsCashDrawerShiftData.Tables("tblLastShift").Rows(0)

                ' A missing closing time falls back to the current time, formatted like "05-Mar-24
                ' 18:30".
                sLastEndOfShiftTime = Format(CDate(IIf(IsDBNull(myRow("LastShiftClosedTime")) = True, Date.Now, myRow("LastShiftClosedTime"))), "dd-MMM-yy HH:mm")
                sLastShiftEndedBy = IIf(IsDBNull(myRow("ShiftCloseEmployeeFullName")) = True, "", myRow("ShiftCloseEmployeeFullName"))
                ' Decimal.Round uses banker's rounding: 125.456 becomes 125.46, but 125.445
                ' becomes 125.44. ToString then formats the result with the current culture.
                Dim dLastClosingBalance As Decimal = Decimal.Round(CDec(IIf(IsDBNull(myRow("LastClosingBalance")) = True, 0, myRow("LastClosingBalance"))), 2)
                sLastClosingCash = dLastClosingBalance.ToString
            End If

            Dim paramFields(7) As ParameterDiscreteValue
            paramFields(0) = New ParameterDiscreteValue
            paramFields(1) = New ParameterDiscreteValue
            paramFields(2) = New ParameterDiscreteValue
            paramFields(3) = New ParameterDiscreteValue
            paramFields(4) = New ParameterDiscreteValue
            paramFields(5) = New ParameterDiscreteValue
            paramFields(6) = New ParameterDiscreteValue
            paramFields(7) = New ParameterDiscreteValue

            paramFields(0).Value = sCompanyName
            paramFields(1).Value = ""
            paramFields(2).Value = sShiftOpenBy
            paramFields(3).Value = sWorkstationName
            paramFields(4).Value = sVatRegistrationNumber
            paramFields(5).Value = sLastEndOfShiftTime
            paramFields(6).Value = sLastShiftEndedBy
            paramFields(7).Value = sLastClosingCash

            ' The report's main data comes from the dataset's first table. The previous shift's
            ' details reach the report only through the parameters bound below: company, empty
            ' currency, opener, workstation, VAT number, last end time, last closer and last
            ' closing cash.
            g_rptCashDrawerShiftOpen = New rptCashDrawerShiftOpenPrinting
            g_rptCashDrawerShiftOpen.SetDataSource(dsCashDrawerShiftData.Tables(0))
            g_rptCashDrawerShiftOpen.ParameterFields("CompanyName").CurrentValues.Add(paramFields(0))
            g_rptCashDrawerShiftOpen.ParameterFields("Currency").CurrentValues.Add(paramFields(1))
            g_rptCashDrawerShiftOpen.ParameterFields("ShiftOpenBy").CurrentValues.Add(paramFields(2))
            g_rptCashDrawerShiftOpen.ParameterFields("WorkstationName").CurrentValues.Add(paramFields(3))
            g_rptCashDrawerShiftOpen.ParameterFields("VatNumber").CurrentValues.Add(paramFields(4))
            g_rptCashDrawerShiftOpen.ParameterFields("LastEndOfShiftTime").CurrentValues.Add(paramFields(5))
            g_rptCashDrawerShiftOpen.ParameterFields("LastShiftEndedBy").CurrentValues.Add(paramFields(6))
            g_rptCashDrawerShiftOpen.ParameterFields("LastClosingCash").CurrentValues.Add(paramFields(7))
            g_rptCashDrawerShiftOpen.PrintOptions.PrinterName = cSession.ReceiptPrinter
            g_rptCashDrawerShiftOpen.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.DefaultPaperSize
            ' Printing goes to the same receipt printer and follows the same copy and collation
            ' rules as the receipt and voucher reports.
            g_rptCashDrawerShiftOpen.PrintToPrinter(iCopies, True, 0, 0)
        Catch ex As Exception
            MsgBox("Cash drawer printing failed.", MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

End Module
