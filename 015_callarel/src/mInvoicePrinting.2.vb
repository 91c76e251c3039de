' Prints a sales receipt straight to a serial receipt printer, line by line, from invoice rows
' supplied by the caller or fetched by InvoiceDataSet. The first row supplies the header and the
' customer and sale details, every row becomes a detail line, and then come the summary totals,
' the payments from PaymentDataset, any promotion discount, the footer fields, the note and the
' greeting. The module-level oPort is created, opened and written here, and the Finally block
' always closes and disposes it. Option Compare Text makes the string comparisons below, such as
' the one against "£", case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports Calritro.View.Common.InputMask
Imports System.Drawing.Printing
Imports System.IO.Ports
Imports System.Web
Imports Calritro.View
Imports Spire.Pdf
Imports BarTender

Partial Module mInvoicePrinting

    ''' <summary>
    ''' bFromSale opens the cash drawer after the cut. pDS, when given, replaces the InvoiceDataSet
    ''' lookup.
    ''' </summary>
    Public Sub DirectPrintReceipt(ByVal bFromSale As Boolean, Optional ByRef pDS As DataSet = Nothing)
        Dim ds As DataSet
        Dim lngInvoiceID As Integer
        Dim i As Integer
        Dim dblTotalDiscount As Double
        Dim strCompanyTradingName As String
        Dim strCompanyVatRegNumber As String
        Dim strCompanyGreeting As String
        Dim strCurrencySymbol As String
        Dim dtmInvoiceDate As Date
        Dim strCustomer As String
        Dim strCustomerNo As String
        Dim strSaleNo As String
        Dim strStaff As String
        Dim strExVat As String
        Dim strVat As String
        Dim strIncVat As String
        Dim strNewBalance As String
        Dim strShortNote As String
        Dim strNote1 As String
        Dim strNote2 As String
        Dim QTY As Integer
        Dim strProductDescription As String
        Dim strTrackableFormats As String
        Dim strTrackableFormatsDescription As String
        Dim decLineAmount As Decimal
        Dim decPaidAmount As Decimal
        Dim dsPayment As DataSet
        Dim decAmountAllocated As Decimal
        Dim decInvoiceTotal As Decimal
        Dim decOutstandingAmt As Decimal
        Dim dblRestockFee As Double
        Dim bShowDecimalPlace As Boolean
        Dim dsDecimalSetting As DataSet

        Try

            If Not pDS Is Nothing Then
                ds = pDS
            Else
                ds = InvoiceDataSet()
            End If
            ' When there is no dataset, the sub leaves before a port is created, so nothing is
            ' printed.
            If ds Is Nothing Then
                Exit Sub
            End If

            ' With no invoice rows, nothing is sent to the printer and no port is opened.
            If ds.Tables(0).Rows.Count > 0 Then
                i = 0
                strCompanyTradingName = ""
                strCompanyVatRegNumber = ""
                strCompanyGreeting = ""
                dblRestockFee = 0
                strShortNote = ""
                dblTotalDiscount = 0
                ' Promotion discounts from all rows are summed only when the column exists, with
                ' DBNull counted as 0. For example, rows of 2.50, DBNull and 1.00 give 3.50, which
                ' is printed later as its own section.
                For Each row As DataRow In ds.Tables(0).Rows
                    If row.Table.Columns.Contains("PromotionDiscount") Then
                        dblTotalDiscount = dblTotalDiscount + IIf(IsDBNull(row("PromotionDiscount")), 0, row("PromotionDiscount"))
                    End If
                Next
                bShowDecimalPlace = False
                ' System setting 36 for the dealer decides currency formatting. Its Value is
                ' converted to Boolean through a string, so a value that does not convert raises
                ' an exception and ends in the failure message.
                dsDecimalSetting = oWS.SystemSettingList(36, cSession.DealerCode)
                If Not dsDecimalSetting.Tables(0) Is Nothing Then
                    If dsDecimalSetting.Tables(0).Rows.Count > 0 Then
                        bShowDecimalPlace = dsDecimalSetting.Tables(0).Rows(0)("Value") & ""
                    End If
                End If

                ' A fresh port is built on each call, and SetPortDetails must configure it before
                ' Open.
                oPort = New SerialPort

                SetPortDetails()
                oPort.Open()
                ' This escape sequence is sent before any text and is paired with the one sent
                ' just before the cut, so the whole receipt prints under one printer mode.
                oPort.WriteLine(Chr(27) & Chr(82) & Chr(3))

                ' When decimals are off, "£" is printed as "#" and any other symbol is used as it
                ' is. When they are on, amounts carry no symbol at all.
                If bShowDecimalPlace = False Then
                    If cSession.CurrencySymbol = "£" Then
                        strCurrencySymbol = "#"
                    Else
                        strCurrencySymbol = cSession.CurrencySymbol
                    End If
                Else
                    strCurrencySymbol = ""
                End If

                ' The trading name is the first text line. The VAT number comes from the logged-in
                ' site instead of the company row when sites are treated as companies.
                If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                    With cSession.CompanyData.Tables(0).Rows(0)
                        strCompanyTradingName = IIf(IsDBNull(.Item("TradingName")), "", .Item("TradingName"))

                        If mCommon.ConsiderSiteAsCompany = True Then
                            strCompanyVatRegNumber = mCommon.GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                        Else
                            strCompanyVatRegNumber = IIf(IsDBNull(.Item("VatRegNumber")), "", .Item("VatRegNumber"))
                        End If
                        strCompanyGreeting = IIf(IsDBNull(.Item("ReceiptGreeting")), "", .Item("ReceiptGreeting"))

                        oPort.WriteLine(LineText(strCompanyTradingName, True, False, 2, 3, 54))

                    End With
                End If

                For Each row As DataRow In ds.Tables(0).Rows
                    i = i + 1
                    With row
                        ' Only the first row fills the header and the footer values, because these
                        ' columns repeat on every row of the invoice.
                        If i = 1 Then
                            'store common details
                            Dim addLines As String() = (.Item("SiteAddress") & "").Split(vbCrLf)

                            ' These strings hold, in order, InvoiceAmount, InvoiceDiscount,
                            ' InvoiceTax and InvoiceTotal, each rounded to 2 places and prefixed
                            ' by the chosen symbol. strNewBalance prints under the "Ex." label,
                            ' and the other three fill the summary row.
                            strNewBalance = strCurrencySymbol & Math.Round(IIf(IsDBNull(.Item("InvoiceAmount")), 0, .Item("InvoiceAmount")), 2)
                            strIncVat = strCurrencySymbol & Math.Round(IIf(IsDBNull(.Item("InvoiceDiscount")), 0, .Item("InvoiceDiscount")), 2)
                            strVat = strCurrencySymbol & Math.Round(IIf(IsDBNull(.Item("InvoiceTax")), 0, .Item("InvoiceTax")), 2)
                            strExVat = strCurrencySymbol & Math.Round(IIf(IsDBNull(.Item("InvoiceTotal")), 0, .Item("InvoiceTotal")), 2)
                            ' SaleOrderTypeID later selects the summary layout: 1 leaves out the
                            ' restocking fee column.
                            lngInvoiceID = .Item("SaleOrderTypeID")
                            ' A null invoice date is replaced by a fixed early date, so the footer
                            ' still prints a date.
                            dtmInvoiceDate = IIf(IsDBNull(.Item("InvoiceDate")), "01/01/1800", .Item("InvoiceDate"))
                            strCustomer = .Item("Customer") & ""
                            strCustomerNo = .Item("CustomerNo") & ""
                            strSaleNo = .Item("SaleNo") & ""
                            strStaff = .Item("Employee") & ""

                            If addLines.GetUpperBound(0) >= 0 Then
                                For index = 0 To addLines.GetUpperBound(0)
                                    If Not addLines(index).Trim = "" Then oPort.WriteLine(LineText(addLines(index).Trim(), True, False, 2, 6, 51))
                                Next
                            End If

                            If Not (.Item("SitePhone") & "").Trim() = "" Then oPort.WriteLine(LineText((.Item("SitePhone") & ""), True, False, 2, 3, 54))
                            ' The VAT line prints even when the number is empty.
                            oPort.WriteLine(LineText("Vat Reg No:" & strCompanyVatRegNumber, True, False, 2, 3, 54))
                            oPort.WriteLine(LineText("", False, False, 0, 1, 56))
                            oPort.WriteLine(LineText((.Item("InvoiceReference") & ""), True, False, 2, 3, 54))

                            oPort.WriteLine(LineText(GetCharacterLine("-", 1, 56, 1), False, False, 0, 1, 56))
                        End If
                        ' Restocking fees accumulate over all rows for the summary's "Rest. Fee"
                        ' column.
                        dblRestockFee += IIf(IsDBNull(.Item("LineRestockingFee")), 0, .Item("LineRestockingFee"))
                        If Not (.Item("ProductName") & "" = "") Then
                            strProductDescription = .Item("ProductName") & ""
                            ' The description gets the same currency mapping as the amounts: "£"
                            ' becomes "#" and "€" is dropped.
                            If InStr(strProductDescription, "£", vbTextCompare) > 0 Then
                                strProductDescription = strProductDescription.Replace("£", "#")
                            Else
                                strProductDescription = .Item("ProductName") & ""
                            End If
                            strProductDescription = strProductDescription.Replace("€", "")
                        End If

                        ' shortNote is overwritten on every row, so the note printed near the end
                        ' is the last row's.
                        strShortNote = .Item("shortNote") & ""
                        strTrackableFormats = .Item("TrackableFormats") & ""
                        QTY = IIf(IsDBNull(.Item("Quantity")), 0, .Item("Quantity"))
                        decLineAmount = Math.Round(IIf(IsDBNull(.Item("LineAmount")), 0, .Item("LineAmount")), 2)

                        oPort.WriteLine(LineText(DetailLine(QTY, strProductDescription, decLineAmount, strCurrencySymbol), False, False, 0, 1, 56))
                        ' Trackable formats print on an indented line under their detail line,
                        ' only when not blank.
                        If Not strTrackableFormats.Trim = "" Then oPort.WriteLine(LineText(strTrackableFormats, False, False, 1, 5, 45))
                    End With
                Next

                oPort.WriteLine(LineText("Ex. " & sVATText, False, False, 3, 1, 56))
                oPort.WriteLine(LineText(strNewBalance, False, False, 3, 1, 56))


                strTrackableFormatsDescription = strCurrencySymbol & Math.Round(dblRestockFee, 2)

                ' Type 1 prints a four-column summary with an empty first column. Other types show
                ' the summed restocking fee there.
                If lngInvoiceID = 1 Then
                    oPort.WriteLine(LineText(SummaryLine("", "Discount", sVATText, "Inc. " & sVATText), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(SummaryLine("", strIncVat, strVat, strExVat), False, False, 0, 1, 56))
                Else
                    oPort.WriteLine(LineText(SummaryLine("Rest. Fee", "Discount", sVATText, "Inc. " & sVATText), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(SummaryLine(strTrackableFormatsDescription, strIncVat, strVat, strExVat), False, False, 0, 1, 56))
                End If

                decPaidAmount = 0
                decOutstandingAmt = 0
                decInvoiceTotal = 0
                dsPayment = PaymentDataset()

                If Not dsPayment.Tables(0) Is Nothing Then

                    If dsPayment.Tables(0).Rows.Count > 0 Then

                        ' A positive PaymentID on the first row means payments exist. Each payment
                        ' row prints its allocation, and the payments are summed into
                        ' decPaidAmount.
                        If dsPayment.Tables(0).Rows(0)("PaymentID") > 0 Then

                            oPort.WriteLine(LineText("Paid Amount:", False, False, 1, 3, 56))

                            For Each Rows As DataRow In dsPayment.Tables(0).Rows
                                decPaidAmount = decPaidAmount + IIf(IsDBNull(Rows("TotalAmountAllocated")), 0, Rows("TotalAmountAllocated"))
                                decAmountAllocated = Math.Round(IIf(IsDBNull(Rows("TotalAmountAllocated")), 0, Rows("TotalAmountAllocated")), 2)
                                ' The invoice total is taken from each payment row in turn, so the
                                ' last row's value is the one used.
                                decInvoiceTotal = IIf(IsDBNull(Rows("InvoiceTotal")), 0, Rows("InvoiceTotal"))
                                oPort.WriteLine(LineText(PaymentLine(Rows("InvoiceName") & "", decAmountAllocated, strCurrencySymbol), False, False, 0, 1, 56))

                            Next

                            oPort.WriteLine(LineText(PaymentLine("Total Amount:", Math.Round(decInvoiceTotal, 2), strCurrencySymbol), False, False, 0, 1, 56))
                            ' The outstanding line appears only for a nonzero difference. For
                            ' example, a total of 100 with payments of 60 prints 40; a total of
                            ' 100 paid in full prints nothing.
                            If Not decInvoiceTotal - decPaidAmount = 0 Then

                                decOutstandingAmt = decInvoiceTotal - decPaidAmount
                                oPort.WriteLine(LineText(PaymentLine("Outstanding Amount:", Math.Round(decOutstandingAmt, 2), strCurrencySymbol), False, False, 0, 1, 56))

                            End If

                        Else

                            ' Without payments, the whole invoice total is shown as both the total
                            ' and the outstanding amount.
                            decInvoiceTotal = IIf(IsDBNull(dsPayment.Tables(0).Rows(0).Item("InvoiceTotal")), 0, dsPayment.Tables(0).Rows(0).Item("InvoiceTotal"))

                            oPort.WriteLine(LineText(PaymentLine("Total Amount:", Math.Round(decInvoiceTotal, 2), strCurrencySymbol), False, False, 0, 1, 56))
                            oPort.WriteLine(LineText(PaymentLine("Outstanding Amount:", Math.Round(decInvoiceTotal, 2), strCurrencySymbol), False, False, 0, 1, 56))

                        End If

                    End If
                End If

                oPort.WriteLine(LineText(GetCharacterLine("-", 1, 56, 1), False, False, 0, 1, 56))
                ' The discount block is printed only when the promotion sum is positive.
                If dblTotalDiscount > 0 Then
                    oPort.WriteLine(LineText("Discount", True, False, 2, 3, 54))

                    oPort.WriteLine(LineText(DetailLine(0, "Promotion Discount", dblTotalDiscount, strCurrencySymbol), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(GetCharacterLine("-", 1, 56, 1), False, False, 0, 1, 56))
                End If
                ' Footer labels are padded to width 12 so their values line up.
                oPort.WriteLine(LineText(FooterDetails(12, "Date:", CStr(dtmInvoiceDate), False), True, False, 0, 1, 56))
                oPort.WriteLine(LineText(FooterDetails(12, "Customer:", strCustomer, False), True, False, 0, 1, 56))
                oPort.WriteLine(LineText(FooterDetails(12, "Customer No:", strCustomerNo, False), True, False, 0, 1, 56))
                oPort.WriteLine(LineText(FooterDetails(12, "Sale No:", strSaleNo, False), True, False, 0, 1, 56))
                oPort.WriteLine(LineText(FooterDetails(12, "Staff:", strStaff, False), True, False, 0, 1, 56))

                strNote1 = ""
                strNote2 = ""

                If Not strShortNote.Trim = "" Then

                    ' A note of up to 54 characters prints on one line. A longer note is cut at
                    ' the last space within its first 55 characters: with that space at position
                    ' 50, the first line is characters 1–50 and the second is the rest. With no
                    ' space, InStr returns 0, Math.Max makes it 1, and the first line takes all 55
                    ' characters.
                    If strShortNote.Length <= 54 Then
                        oPort.WriteLine(LineText(strShortNote, False, False, 0, 1, 56))
                    Else
                        strNote1 = StrReverse(Mid(StrReverse(Mid(strShortNote, 1, 55)), Math.Max(1, InStr(StrReverse(Mid(strShortNote, 1, 55)), " "))))
                        strNote2 = Mid(strShortNote, strNote1.Length + 1)
                        oPort.WriteLine(LineText(strNote1, False, False, 0, 1, 56))
                        oPort.WriteLine(LineText(strNote2, False, False, 0, 1, 56))
                    End If


                End If

                oPort.WriteLine(LineText("", False, False, 0, 1, 56))

                If Not strCompanyGreeting.Trim = "" Then oPort.WriteLine(LineText(strCompanyGreeting, True, False, 2, 3, 54))
                ' The print time comes from the local clock, not from the invoice date.
                oPort.WriteLine(LineText("Printed on      " & Date.Now, False, False, 3, 1, 56))
                ' This restores the printer mode set at the start, before the paper is cut.
                oPort.WriteLine(Chr(27) & Chr(82) & Chr(0))
                PartialCut(oPort, 1)
                ' The drawer opens only for receipts printed from a sale, after the cut.
                If bFromSale = True Then OpenCashDrawer(oPort)
            End If
        Catch ex As Exception
            ' Any failure, from data lookup to port I/O, shows one message and is not rethrown.
            ' Lines already sent stay printed.
            mCommon.MsgBox("Receipt printing failed.", MsgBoxStyle.Critical, "salestar connect")
        Finally
            ' The port is closed only if it is open, but it is disposed either way, so a later
            ' call always starts with a new port.
            If Not oPort Is Nothing Then
                If oPort.IsOpen = True Then
                    oPort.Close()
                End If
                oPort.Dispose()
            End If
        End Try
    End Sub

End Module
