' Prints two receipt slips directly to a serial printer: a petty cash voucher that lists each
' outlay row with a total and a sign-off block, and a shift-open report that pairs the previous
' shift's close with the new shift's opening figures. Both routines follow the same path. Each
' takes the passed DataSet, creates the module-level oPort, runs SetPortDetails and opens the
' port, then sends an ESC R character-set command. It writes a header from the session company row
' and the first data row, then the body and footer, resets the character set and calls PartialCut.
' Both assign and then close and dispose the shared oPort field in their Finally blocks. Any
' exception ends the print with a message box instead of being rethrown.
Option Compare Text

Imports System.IO.Ports
Imports Calritro.View.Common
Imports System.Drawing
Imports System.Data
Imports System.Math
Imports System.Windows.Forms
Imports Calritro.PDFGenarator

Partial Module mInvoicePrinting

#Region "Petty Cash"

    ''' <summary>
    ''' Prints one voucher for all rows of pDS.Tables(0), with the header taken from the first row
    ''' and a total summed over every row.
    ''' </summary>
    Public Sub DirectPrintPetty(ByVal bFromPettyCash As Boolean, Optional ByRef pDS As DataSet = Nothing, Optional ByVal PrintedOnDate As String = "")
        Try
            Dim oDS As DataSet
            ' If no DataSet is passed, oDS stays Nothing and nothing is opened or printed.
            If pDS IsNot Nothing Then
                oDS = pDS
            End If

            If oDS IsNot Nothing Then
                If oDS.Tables(0).Rows.Count > 0 Then
                    Dim i As Integer = 0
                    Dim CompanyName = ""
                    ' The new port goes through SetPortDetails before Open, and every write below
                    ' goes through this shared oPort.
                    oPort = New SerialPort
                    SetPortDetails()
                    oPort.Open()

                    ' On an ESC/POS printer, ESC R selects an international character set; the ESC
                    ' R 0 sent before the cut restores set 0.
                    oPort.WriteLine(Chr(&H1B) + "R" + Chr(3))

                    Dim sCurrencySymbol As String = ""

                    ' The company header is skipped when the session company table is empty; a
                    ' DBNull trading name is sent as an empty string.
                    If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                        Dim drCompany As DataRow = cSession.CompanyData.Tables(0).Rows(0)
                        CompanyName = IIf(IsDBNull(drCompany("TradingName")), "", drCompany("TradingName"))
                        oPort.WriteLine(LineText(CompanyName, True, False, 2, 3, 54))
                    End If
                    Dim Employee As String
                    Dim Desc As String
                    Dim lstSiteComment() As String
                    For Each dr As DataRow In oDS.Tables(0).Rows
                        i = i + 1
                        ' The site address, phone, date and column header come only from the first
                        ' row. Employee is also read only here, so the Staff footer shows the
                        ' first row's employee for the whole voucher.
                        If i = 1 Then
                            ' Each address piece is trimmed, and blank pieces are skipped, so only
                            ' non-empty address lines print.
                            lstSiteComment = CStr(dr("SiteAddress") & "").Split(vbNewLine)
                            Employee = CStr(dr("Employee") & "")
                            If lstSiteComment.GetUpperBound(0) >= 0 Then
                                For j = 0 To lstSiteComment.GetUpperBound(0)
                                    If Not lstSiteComment(j).Trim = "" Then oPort.WriteLine(LineText(lstSiteComment(j).Trim, True, False, 2, 6, 51))
                                Next
                            End If
                            If CStr(dr("SitePhone") & "").Trim = "" Then
                            Else
                                oPort.WriteLine(LineText(CStr(dr("SitePhone") & ""), True, False, 2, 3, 54))
                            End If
                            oPort.WriteLine(LineText("", False, False, 0, 1, 56))


                            ' A non-empty PrintedOnDate argument overrides the row's own
                            ' PrintedOnDate column.
                            If Not PrintedOnDate = "" Then
                                oPort.WriteLine(LineText(PrintedOnDate & "", True, False, 2, 3, 54))
                            Else
                                oPort.WriteLine(LineText(dr("PrintedOnDate") & "", True, False, 2, 3, 54))
                            End If
                            oPort.WriteLine(LineText(GetCharacterLine("-", 1, 56, 1), False, False, 0, 1, 56))
                            oPort.WriteLine(LineText(HeaderLinePettyCash("Petty Cash Outlay", "Amount"), True, False, 0, 1, 56))
                        End If
                        Desc = ""
                        ' '£' becomes '#' and '€' is removed. Under ESC/POS character set 3, the
                        ' printer renders the '#' code as a pound sign.
                        If Not dr("Description") & "" = "" Then
                            Desc = dr("Description") & ""
                            If InStr(Desc, "£", CompareMethod.Text) > 0 Then
                                Desc = Desc.Replace("£", "#")
                            Else
                                Desc = dr("Description") & ""
                            End If
                            Desc = Desc.Replace("€", "")
                        End If
                        ' Each line shows its own amount rounded to two places, with DBNull
                        ' counted as zero.
                        Dim Amount As Decimal = Round(IIf(IsDBNull(dr("Amount")), 0, dr("Amount")), 2)

                        oPort.WriteLine(LineText(DetailLinePettyCash(Desc, Amount, sCurrencySymbol), False, False, 0, 1, 56))

                    Next

                    ' The total adds the unrounded amounts and rounds once, so it can differ from
                    ' the printed lines. Under Math.Round's default to-even rounding, two rows of
                    ' 1.005 each print as 1.00, but the total of 2.010 prints as 2.01.
                    Dim TotalAmount As Decimal = 0

                    If Not oDS.Tables(0) Is Nothing Then
                        If oDS.Tables(0).Rows.Count > 0 Then
                            For Each dr As DataRow In oDS.Tables(0).Rows
                                TotalAmount = TotalAmount + IIf(IsDBNull(dr("Amount")), 0, dr("Amount"))
                            Next
                            oPort.WriteLine(LineText(PaymentLinePettyCash("Total:", Round(TotalAmount, 2), sCurrencySymbol), False, False, 0, 1, 56))

                        End If
                    End If
                    oPort.WriteLine(LineText(GetCharacterLine("-", 1, 56, 1), False, False, 0, 1, 56))

                    ' The Date footer uses today's date from the machine clock, not the
                    ' PrintedOnDate shown in the header. The padded blank entries leave room for a
                    ' handwritten approval and signature.
                    oPort.WriteLine(LineText(FooterDetails(12, "Date:", CStr(Date.Now.Date), False), True, False, 0, 1, 56))
                    oPort.WriteLine(LineText(FooterDetails(12, "Staff:", Employee, False), True, False, 0, 1, 56))
                    oPort.WriteLine(LineText(FooterDetails(12, "            ", "                      ", False), True, False, 0, 1, 56))
                    oPort.WriteLine(LineText(FooterDetails(12, "Approved By:", "......................", False), True, False, 0, 1, 56))
                    oPort.WriteLine(LineText(FooterDetails(12, "            ", "                      ", False), True, False, 0, 1, 56))
                    oPort.WriteLine(LineText(FooterDetails(12, "Signature:", ".......................", False), True, False, 0, 1, 56))
                    oPort.WriteLine(LineText("", False, False, 0, 1, 56))
                    ' The closing timestamp is the full current date and time at the moment of
                    ' printing.
                    oPort.WriteLine(LineText("Printed on      " & Date.Now, False, False, 3, 1, 56))
                    oPort.WriteLine(Chr(&H1B) + "R" + Chr(0))
                    ' The cut comes after the character-set reset, so it is the last command sent.
                    PartialCut(oPort, 1)
                End If
            End If
        Catch ex As Exception
            ' A missing column, a port that will not open or any other error stops printing
            ' partway and shows only this message.
            mCommon.MsgBox("Petty cash voucher printing failed.", MsgBoxStyle.Critical, "calritro connect")
        Finally
            ' The port is closed only if it is open, but it is always disposed when the field is
            ' set.
            If oPort IsNot Nothing Then
                If oPort.IsOpen Then oPort.Close()
                oPort.Dispose()
            End If
        End Try
    End Sub

#End Region

#Region "CashDrawer Shift Open"

    ''' <summary>
    ''' Needs pDS.Tables(0) for the shift rows and a table named tblLastShift. If tblLastShift is
    ''' absent, its lookup throws and the Catch reports the failure.
    ''' </summary>
    Public Sub DirectPrintCashDrawerShiftOpen(ByVal bFromShiftOpen As Boolean, Optional ByRef pDS As DataSet = Nothing, Optional ByVal sShiftOpenBy As String = "", Optional ByVal sWorkstationName As String = "", Optional ByVal bFromShiftReprint As Boolean = False)
        Try
            Dim oDS As DataSet
            If pDS IsNot Nothing Then
                oDS = pDS
            End If

            If oDS IsNot Nothing Then
                If oDS.Tables(0).Rows.Count > 0 Then
                    Dim i As Integer = 0
                    Dim sCompanyName As String = ""
                    Dim sVatNumber As String = ""
                    Dim sLastShiftEnded As String = ""
                    Dim sLastShiftEndedBy As String = ""
                    Dim sLastClosingBalance As String = ""
                    Dim sOpeningDateTime As String = ""
                    Dim sOpeningCash As String = ""
                    Dim sOpenComment As String = ""
                    Dim sShiftOpenSiteName As String = ""

                    oPort = New SerialPort
                    SetPortDetails()
                    oPort.Open()

                    oPort.WriteLine(Chr(&H1B) + "R" + Chr(3))

                    Dim sCurrencySymbol As String = ""

                    If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                        Dim drCompany As DataRow = cSession.CompanyData.Tables(0).Rows(0)
                        sCompanyName = IIf(IsDBNull(drCompany("TradingName")), "", drCompany("TradingName"))
                        ' The VAT number comes from the logged-in site when sites act as
                        ' companies; otherwise it comes from the company row's VatRegNumber, with
                        ' DBNull shown as blank.
                        If mCommon.ConsiderSiteAsCompany() Then
                            sVatNumber = mCommon.GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                        Else
                            sVatNumber = IIf(IsDBNull(drCompany("VatRegNumber")), "", drCompany("VatRegNumber"))
                        End If

                        oPort.WriteLine(LineText(sCompanyName, True, False, 2, 3, 54))
                    End If

                    ' When there is no previous shift row, the last-shift time, employee and
                    ' closing cash all print blank.
                    If oDS.Tables("tblLastShift").Rows.Count > 0 Then
                        Dim drLastShift As DataRow = oDS.Tables("tblLastShift").Rows(0)
                        ' A null close time prints the current time instead.
                        sLastShiftEnded = Format(CDate(IIf(IsDBNull(drLastShift("LastShiftClosedTime")), Date.Now, drLastShift("LastShiftClosedTime"))), "dd-MMM-yy HH:mm")
                        sLastShiftEndedBy = IIf(IsDBNull(drLastShift("ShiftCloseEmployeeFullName")), "", drLastShift("ShiftCloseEmployeeFullName"))

                        ' A null closing balance is treated as 0 before rounding to two places.
                        sLastClosingBalance = Decimal.Round(CDec(IIf(IsDBNull(drLastShift("LastClosingBalance")), 0, drLastShift("LastClosingBalance"))), 2).ToString
                    End If

                    For Each dr As DataRow In oDS.Tables(0).Rows
                        i = i + 1
                        If i = 1 Then
                            Dim lstSiteComment() As String = CStr(IIf(IsDBNull(dr("SiteAddress")), "", dr("SiteAddress")) & "").Split(vbNewLine)
                            ' ShiftStartedTime must not be null. CDate on DBNull throws, which
                            ' sends the report to the Catch message.
                            sOpeningDateTime = Format(CDate(dr("ShiftStartedTime")), "dd-MMM-yy HH:mm")
                            sOpeningCash = CDec(Round(IIf(IsDBNull(dr("OpeningBalanceActual")), 0, dr("OpeningBalanceActual")), 2)).ToString
                            sOpenComment = IIf(IsDBNull(dr("ShiftOpenComment")), "", dr("ShiftOpenComment"))

                            ' A reprint takes the site name from the row's Site column; a fresh
                            ' open uses the session's logged-in site name.
                            If bFromShiftReprint Then
                                sShiftOpenSiteName = IIf(IsDBNull(dr("Site")), "", dr("Site"))
                            Else
                                sShiftOpenSiteName = cSession.LogedInSiteName
                            End If

                            If lstSiteComment.GetUpperBound(0) >= 0 Then
                                For j = 0 To lstSiteComment.GetUpperBound(0)
                                    If Not lstSiteComment(j).Trim = "" Then oPort.WriteLine(LineText(lstSiteComment(j).Trim, True, False, 2, 6, 51))
                                Next
                            End If
                            If CStr(dr("SitePhone") & "").Trim = "" Then
                            Else
                                oPort.WriteLine(LineText(CStr(dr("SitePhone") & ""), True, False, 2, 3, 54))
                            End If
                            ' The VAT line is printed even when the number is empty, leaving just
                            ' the label.
                            oPort.WriteLine(LineText("Vat Reg No:" & sVatNumber, True, False, 2, 3, 54))
                            oPort.WriteLine(LineText("", False, False, 0, 1, 56))
                            oPort.WriteLine(LineText("Cash Drawer Report-Shift Open", True, False, 2, 3, 54))
                            oPort.WriteLine(LineText(GetCharacterLine("-", 1, 56, 1), False, False, 0, 1, 56))

                        End If

                    Next


                    ' Everything from here uses values captured from the first row, from
                    ' tblLastShift or from the arguments, so rows after the first add nothing to
                    ' the report.
                    oPort.WriteLine(LineText(FooterDetails(20, "Site:", sShiftOpenSiteName, False), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(FooterDetails(20, "Workstation:", sWorkstationName, False), False, False, 0, 1, 56))

                    oPort.WriteLine(LineText(GetCharacterLine("-", 1, 56, 1), False, False, 0, 1, 56))

                    oPort.WriteLine(LineText(FooterDetails(20, "Last End Of Shift:", sLastShiftEnded, False), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(FooterDetails(20, "Shift Ended By:", sLastShiftEndedBy, False), False, False, 0, 1, 56))
                    ' The currency symbol is passed in place of the Boolean used by the other
                    ' footer lines; sCurrencySymbol is an empty string here.
                    oPort.WriteLine(LineText(FooterDetails(20, "Last Closing Cash:", sLastClosingBalance, sCurrencySymbol), False, False, 0, 1, 56))

                    oPort.WriteLine(LineText(FooterDetails(20, "Opening Time:", sOpeningDateTime, False), False, False, 0, 1, 56))
                    ' The Open By name comes from the caller's sShiftOpenBy argument, not from the
                    ' data.
                    oPort.WriteLine(LineText(FooterDetails(20, "Open By:", sShiftOpenBy, False), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(FooterDetails(20, "Opening Cash:", sOpeningCash, sCurrencySymbol), False, False, 0, 1, 56))

                    oPort.WriteLine(LineText(GetCharacterLine("-", 1, 56, 1), False, False, 0, 1, 56))

                    oPort.WriteLine(LineText(FooterDetails(20, "Comment:", "", False), False, False, 0, 1, 56))
                    ' The open comment prints on its own line under the Comment label, passed with
                    ' a zero width and True.
                    oPort.WriteLine(LineText(FooterDetails(0, "", sOpenComment, True), False, False, 0, 1, 56))

                    oPort.WriteLine(LineText("", False, False, 0, 1, 56))

                    ' The print time is appended to the label text, so its placement depends on
                    ' how FooterDetails handles width 50 with an empty value.
                    oPort.WriteLine(LineText(FooterDetails(50, "Printed On: " & Date.Now, "", False), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(FooterDetails(12, "            ", "                      ", False), False, False, 0, 1, 56))
                    oPort.WriteLine(LineText(FooterDetails(50, "Signature:.........................", "", False), False, False, 0, 1, 56))

                    ' This resets the character set chosen at the start before the paper is cut.
                    oPort.WriteLine(Chr(&H1B) + "R" + Chr(0))
                    PartialCut(oPort, 1)
                End If
            End If
        Catch ex As Exception
            ' Any error, such as a missing table or column or a port failure, ends printing with
            ' this message, and the exception is not passed on.
            mCommon.MsgBox("Cash drawer printing failed.", MsgBoxStyle.Critical, "calritro connect")
        Finally
            ' This runs on every path, including the no-data path, and releases whatever oPort
            ' currently holds.
            If oPort IsNot Nothing Then
                If oPort.IsOpen Then oPort.Close()
                oPort.Dispose()
            End If
        End Try
    End Sub


#End Region


End Module
