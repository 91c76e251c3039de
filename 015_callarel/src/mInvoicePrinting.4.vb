' Prints an end-of-shift cash drawer report straight to a serial receipt printer, using the shift
' dataset passed in by the caller. Company and site details come from the session, and
' per-payment-method expected, counted and discrepancy totals come from tblShiftDetail.
' Shift-level figures come from the first tblShift row, and every printed line is built through
' LineText, FooterDetails, HeaderLineCashDrawer and DetailLineCashDrawer. The module-level oPort
' is created, configured by SetPortDetails and opened inside the call, then closed and disposed in
' Finally whether or not printing succeeded. Any exception ends printing and shows one error
' message box instead of propagating.
Option Compare Text

Imports salestar.View.Common
Imports System.Math
Imports System.Web
Imports System.IO.Ports
Imports System.Web.Mail
Imports System.Linq
Imports calritro.cardtransaction
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports System.Management
Imports System.Drawing.Drawing2D.FillMode
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text.TextRenderingHint

Partial Module mInvoicePrinting

    'This method used to print the cash drawer shift end
    Public Sub DirectPrintCashDrawerShiftEnd(ByVal bFromShiftEnd As Boolean, Optional ByRef pDS As DataSet = Nothing)
        ' ds stays Nothing unless pDS is supplied, so a call without a dataset prints nothing and
        ' opens no port in this call.
        Dim ds As DataSet
        Try

            'Pick from here if you want to print 
            If Not pDS Is Nothing Then ds = pDS

            If Not ds Is Nothing Then
                ' Only the first table's row count gates printing. tblShift and tblShiftDetail are
                ' then looked up by name, and a missing tblShift makes the For Each below throw
                ' into the Catch.
                If ds.Tables(0).Rows.Count > 0 Then
                    Dim nCount As Integer = 0
                    Dim sTradingName As String = "" : Dim sVatRegNumber As String = ""
                    'Display the ShiftStartTime
                    Dim sShiftStartTime As String = ""
                    ' Every amount starts as an empty string, so a payment method with no row in
                    ' tblShiftDetail prints blank columns rather than zeros.
                    Dim sOpeningBalance As String = "" : Dim sClosingBalance As String = "" : Dim sPettyCash As String = "" : Dim sCashPutAway As String = ""
                    Dim sCashExpected As String = "" : Dim sCashCounted As String = "" : Dim sCashDisc As String = "" : Dim sChequeExpected As String = ""
                    Dim sChequeCounted As String = "" : Dim sChequeDisc As String = "" : Dim sCardExpected As String = "" : Dim sCardCounted As String = ""
                    Dim sCardDisc As String = "" : Dim sVoucherExpected As String = "" : Dim sVoucherCounted As String = "" : Dim sVoucherDisc As String = ""
                    Dim sClosingComment As String = "" : Dim sWorkstation As String = "" : Dim sSite As String = "" : Dim sEmpFullName As String = ""
                    Dim sShiftCloseTime As String = "" : Dim sShiftEndEmpFullName As String = ""
                    ' A new SerialPort replaces whatever oPort held. SetPortDetails has to run
                    ' before Open, because a SerialPort's port name cannot be changed once it is
                    ' open.
                    oPort = New SerialPort
                    'Check whether the priner Port details are assigned
                    SetPortDetails()
                    oPort.Open()
                    ' This escape command is sent before any text and is repeated with a final
                    ' argument of 0 just before the cut, so the printer is set back after the
                    ' report.
                    oPort.WriteLine(Chr(27) & "R" & Chr(3))
                    ' sCompany is never assigned anything else, so the amount helpers below always
                    ' receive an empty string here.
                    Dim sCompany As String = ""
                    ' With no company row, the trading name line is skipped and the later VAT line
                    ' prints the "Vat Reg No:" label with nothing after it.
                    If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                        sTradingName = IIf(IsDBNull(cSession.CompanyData.Tables(0).Rows(0)("TradingName")), "", cSession.CompanyData.Tables(0).Rows(0)("TradingName"))
                        ' The VAT number comes from the logged-in site when the site is treated as
                        ' the company, otherwise from the company row. The trading name always
                        ' comes from the company row.
                        If ConsiderSiteAsCompany() Then
                            sVatRegNumber = GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                        Else
                            sVatRegNumber = IIf(IsDBNull(cSession.CompanyData.Tables(0).Rows(0)("VatRegNumber")), "", cSession.CompanyData.Tables(0).Rows(0)("VatRegNumber"))
                        End If
                        oPort.WriteLine(LineText(sTradingName, True, False, 2, 3, 54))
                    End If
                    If ds.Tables("tblShiftDetail") IsNot Nothing AndAlso ds.Tables("tblShiftDetail").Rows.Count > 0 Then
                        ' Payment methods are matched by the fixed IDs 1, 2, 4 and 7, and only the
                        ' first matching row is used. NULL amounts become 0 and values are rounded
                        ' to two places, so an ExpectedAmount of 10.456 prints as 10.46 and a NULL
                        ' one prints as 0.
                        If ds.Tables("tblShiftDetail").Select("PaymentMethodID=1").Length > 0 Then
                            Dim oRows As DataRow = ds.Tables("tblShiftDetail").Select("PaymentMethodID=1")(0)
                            'Cash
                            sCashExpected = CDec(Math.Round(IIf(IsDBNull(oRows("ExpectedAmount")), 0, oRows("ExpectedAmount")), 2)).ToString
                            sCashCounted = CDec(Math.Round(IIf(IsDBNull(oRows("CountedAmount")), 0, oRows("CountedAmount")), 2)).ToString
                            sCashDisc = CDec(Math.Round(IIf(IsDBNull(oRows("DiscrepancyAmount")), 0, oRows("DiscrepancyAmount")), 2)).ToString
                        End If
                        If ds.Tables("tblShiftDetail").Select("PaymentMethodID=2").Length > 0 Then
                            'Cheque
                            Dim oRows As DataRow = ds.Tables("tblShiftDetail").Select("PaymentMethodID=2")(0)
                            sChequeExpected = CDec(Math.Round(IIf(IsDBNull(oRows("ExpectedAmount")), 0, oRows("ExpectedAmount")), 2)).ToString
                            sChequeCounted = CDec(Math.Round(IIf(IsDBNull(oRows("CountedAmount")), 0, oRows("CountedAmount")), 2)).ToString
                            sChequeDisc = CDec(Math.Round(IIf(IsDBNull(oRows("DiscrepancyAmount")), 0, oRows("DiscrepancyAmount")), 2)).ToString

                        End If
                        If ds.Tables("tblShiftDetail").Select("PaymentMethodID=4").Length > 0 Then
                            'Card
                            Dim oRows As DataRow = ds.Tables("tblShiftDetail").Select("PaymentMethodID=4")(0)
                            sCardExpected = CDec(Math.Round(IIf(IsDBNull(oRows("ExpectedAmount")), 0, oRows("ExpectedAmount")), 2)).ToString
                            sCardCounted = CDec(Math.Round(IIf(IsDBNull(oRows("CountedAmount")), 0, oRows("CountedAmount")), 2)).ToString
                            sCardDisc = CDec(Math.Round(IIf(IsDBNull(oRows("DiscrepancyAmount")), 0, oRows("DiscrepancyAmount")), 2)).ToString
                        End If
                        If ds.Tables("tblShiftDetail").Select("PaymentMethodID=7").Length > 0 Then
                            'Voucher
                            Dim oRows As DataRow = ds.Tables("tblShiftDetail").Select("PaymentMethodID=7")(0)
                            sVoucherExpected = CDec(Math.Round(IIf(IsDBNull(oRows("ExpectedAmount")), 0, oRows("ExpectedAmount")), 2)).ToString
                            sVoucherCounted = CDec(Math.Round(IIf(IsDBNull(oRows("CountedAmount")), 0, oRows("CountedAmount")), 2)).ToString
                            sVoucherDisc = CDec(Math.Round(IIf(IsDBNull(oRows("DiscrepancyAmount")), 0, oRows("DiscrepancyAmount")), 2)).ToString
                        End If

                    End If
                    ' Only the first tblShift row is read and prints the address block and title.
                    ' Later rows just increment nCount.
                    For Each oRow As DataRow In ds.Tables("tblShift").Rows
                        nCount = nCount + 1
                        If nCount = 1 Then
                            ' The address is split on vbCr only; Trim then strips the line feed
                            ' left by CRLF endings, and blank pieces are skipped. For example, "1
                            ' High St" CRLF CRLF "Town" yields three pieces but prints just two
                            ' lines.
                            Dim sSiteAddress() As String = (IIf(IsDBNull(oRow("SiteAddress")), "", oRow("SiteAddress")) & "").Split(vbCr)
                            ' Times print as two-digit day, abbreviated month, two-digit year and
                            ' 24-hour time. A NULL ShiftStartedTime or ShiftClosedTime makes CDate
                            ' throw, which lands in the Catch.
                            sShiftStartTime = Microsoft.VisualBasic.Strings.Format(CDate(oRow("ShiftStartedTime")), "dd-MMM-yy HH:mm")
                            sOpeningBalance = CDec(Math.Round(IIf(IsDBNull(oRow("OpeningBalanceActual")), 0, oRow("OpeningBalanceActual")), 2)).ToString
                            sClosingComment = IIf(IsDBNull(oRow("ShiftCloseComment")), "", oRow("ShiftCloseComment"))
                            sWorkstation = IIf(IsDBNull(oRow("Workstation")), "", oRow("Workstation")) & ""
                            sSite = IIf(IsDBNull(oRow("Site")), "", oRow("Site")) & ""
                            sEmpFullName = IIf(IsDBNull(oRow("EmployeeFullName")), "", oRow("EmployeeFullName"))
                            sClosingBalance = CDec(Math.Round(IIf(IsDBNull(oRow("ClosingBalance")), 0, oRow("ClosingBalance")), 2)).ToString
                            sCashPutAway = CDec(Math.Round(IIf(IsDBNull(oRow("CashPutAway")), 0, oRow("CashPutAway")), 2)).ToString
                            sPettyCash = CDec(Math.Round(IIf(IsDBNull(oRow("PettyCash")), 0, oRow("PettyCash")), 2)).ToString
                            'Display the ShiftEndTime
                            sShiftCloseTime = Microsoft.VisualBasic.Strings.Format(CDate(oRow("ShiftClosedTime")), "dd-MMM-yy HH:mm")

                            sShiftEndEmpFullName = IIf(IsDBNull(oRow("ShiftCloseEmployeeFullName")), "", oRow("ShiftCloseEmployeeFullName"))
                            If sSiteAddress.GetUpperBound(0) >= 0 Then
                                For iCnt As Integer = 0 To sSiteAddress.GetUpperBound(0)
                                    If sSiteAddress(iCnt).Trim <> "" Then
                                        oPort.WriteLine(LineText(sSiteAddress(iCnt).Trim, True, False, 2, 6, 51))
                                    End If
                                Next
                            End If
                            ' Concatenating with "" turns a DBNull phone into an empty string, so
                            ' a missing phone skips the line instead of failing.
                            If CStr(oRow("SitePhone") & "").Trim <> "" Then
                                oPort.WriteLine(LineText(oRow("SitePhone") & "", True, False, 2, 3, 54))
                            End If
                            oPort.WriteLine(LineText("Vat Reg No:" & sVatRegNumber, True, False, 2, 3, 54))
                            oPort.WriteLine(LineText("", False, False, 0, 1, 56))
                            oPort.WriteLine(LineText("Cash Drawer Report-Shift End", True, False, 2, 3, 54))
                            oPort.WriteLine(LineText(GetCharacterLine("-", 1, 56, 1), False, False, 0, 1, 56))
                        End If
                    Next
                    ' The remaining lines print after the loop, so they appear even when tblShift
                    ' has no rows, just with empty values.
                    oPort.WriteLine(LineText(FooterDetails(20, "Site:", sSite, False), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(FooterDetails(20, "Workstation:", sWorkstation, False), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(GetCharacterLine("-", 1, 56, 1), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(FooterDetails(20, "Opening Cash:", sOpeningBalance, sCompany), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(FooterDetails(20, "Opening Time:", sShiftStartTime, False), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(FooterDetails(20, "Opened By:", sEmpFullName, False), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(FooterDetails(20, "Closing Cash:", sClosingBalance, sCompany), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(FooterDetails(20, "End Of Shift:", sShiftCloseTime, False), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(FooterDetails(20, "Shift Ended By:", sShiftEndEmpFullName, False), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(GetCharacterLine("-", 1, 56, 1), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(FooterDetails(20, "Petty Cash:", sPettyCash, sCompany), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(FooterDetails(20, "Cash Put Away:", sCashPutAway, sCompany), False, False, 0, 1, 56))
                    ' The four detail rows follow in a fixed order under one header: Cash, Cheque,
                    ' Card, Voucher.
                    oPort.WriteLine(LineText(HeaderLineCashDrawer("", "Expected", "Counted", "Discrepancy", True), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(DetailLineCashDrawer("Cash:", sCashExpected, sCashCounted, sCashDisc, sCompany), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(DetailLineCashDrawer("Cheque:", sChequeExpected, sChequeCounted, sChequeDisc, sCompany), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(DetailLineCashDrawer("Card:", sCardExpected, sCardCounted, sCardDisc, sCompany), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(DetailLineCashDrawer("Voucher:", sVoucherExpected, sVoucherCounted, sVoucherDisc, sCompany), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(GetCharacterLine("-", 1, 56, 1), False, False, 0, 1, 56))
                    ' The label and the closing comment go on separate lines, and the comment is
                    ' passed with zero width and the final flag set.
                    oPort.WriteLine(LineText(FooterDetails(20, "Comment:", "", False), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(FooterDetails(0, "", sClosingComment, True), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText("", False, False, 0, 1, 56))
                    ' Date.Now is concatenated to the label, so the print time uses the current
                    ' culture's default date and time format.
                    oPort.WriteLine(LineText(FooterDetails(50, "Printed On: " & Date.Now, "", False), False, False, 0, 1, 56))
                    ' A label and value made only of spaces give a blank gap before the signature
                    ' line.
                    oPort.WriteLine(LineText(FooterDetails(12, "            ", "                      ", False), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(FooterDetails(50, "Signature:.........................", "", False), False, False, 0, 1, 56))
                    oPort.WriteLine(Chr(27) & "R" & Chr(0))
                    ' The cut is sent after the reset command so the paper is cut below the
                    ' signature line.
                    PartialCut(oPort, 1)
                End If
            End If
        Catch ex As Exception
            ' The exception details are discarded, and any lines already sent to the printer stay
            ' printed.
            MsgBox("Cash drawer printing failed.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        Finally
            ' Finally runs on every path, including when no dataset was given, so it acts on
            ' whatever oPort currently refers to: it closes the port if open, then disposes it.
            If oPort IsNot Nothing Then
                If oPort.IsOpen Then oPort.Close()
                oPort.Dispose()
            End If
        End Try
    End Sub
End Module
