' Builds connection agreement PDFs from a sale's credit check data and prints files through the
' shell's print verb. EmailConnectionApplication loads the sale or despatch data and splits the
' credit check rows into four format tables. It then fills each Crystal report's parameters and
' exports each non-empty table to the fixed path for that format. PrintWelcomeLetter exports its
' own PDFs and passes each one through SendToPrinter to PrintFile, which starts a hidden print
' process. The module-level print process and sPDFFile carry state from one PrintFile call to the
' next, and the cached paper charge and dynamic text carry over between exports.
Option Compare Text

Imports System
Imports System.IO
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports System.Reflection
Imports System.Collections.Generic
Imports WIA
Imports System.Diagnostics
Imports System.Text.RegularExpressions
Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports Calritro.Reports
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports callarel.frmReportViewer
Imports Calritro.PDFGenerator
Imports Spire.Pdf
Imports System.Management

Partial Public Module mCommon


    ''' <summary>
    ''' The files EmailConnectionApplication exports, one for each agreement format:
    ''' ContratAgreement.pdf for format 1, ContratAgreement2.pdf to ContratAgreement4.pdf for the
    ''' others.
    ''' </summary>
    Public Function ConnectionAgreementFiles() As String()
        ' The path is rooted at the startup folder, and the names differ only in the suffix before
        ' ".pdf". Index 0 to 3 of the returned array equals the format ID minus one, so
        ' EmailConnectionApplication writes format 1 to strPDFFiles(0) and format 4 to
        ' strPDFFiles(3).
        Dim strFile As String = Application.StartupPath.ToString() + "\ContratAgreement"
        Return New String() {strFile + ".pdf", strFile + "2.pdf", strFile + "3.pdf", strFile + "4.pdf"}
    End Function

    ''' <summary>
    ''' Splits the sale's credit check rows by agreement format ID, then exports each non-empty
    ''' group to PDF with that format's Crystal report, each to its own file of
    ''' ConnectionAgreementFiles.
    ''' </summary>
    Public Sub EmailConnectionApplication(ByVal SaleOrderID As Integer, ByVal ConnectionID As Integer, Optional ByVal bFromSale As Boolean = False, Optional ByVal bFromDespatch As Boolean = False, Optional ByVal iNoOfCopies As Integer = 1, Optional ByVal DespatchID As Integer = 0, Optional ByVal NoOfCopy As Integer = -1)
        ' Errors whose message contains "RPC " or "invalid printer specified" are shown in a
        ' message box and the sub then ends normally. Every other error goes back to the caller.
        Try
            Dim tblAdditionalDetails As DataTable
            Dim strCompanyName, strSiteTelephoneNumber, strparentEmail As String
            ' Each format exports to its own file under the startup folder. Those of an earlier
            ' sale are deleted first, so that only this sale's documents are sent.
            Dim strPDFFiles() As String = ConnectionAgreementFiles()
            For Each strOldFile As String In strPDFFiles
                ' File.Delete raises no error for a file that does not exist, so on a first run
                ' with no earlier exports the loop passes straight through.
                File.Delete(strOldFile)
            Next
            Dim fc As New frmReportViewer
            Dim ds As DataSet
            ' A positive DespatchID selects the despatch data and leaves ConnectionID unused. Zero
            ' or a negative value loads by sale and connection.
            If DespatchID > 0 Then
                ds = GetConnectionPrintDataForDespatch(SaleOrderID, DespatchID)
            Else
                ds = GetConnectionPrintData(SaleOrderID, ConnectionID)
            End If

            ' Returning here comes after the old files are gone, so a sale without credit check
            ' rows leaves none of the four files on disk.
            If ds Is Nothing OrElse ds.Tables("tblCreditCheck").Rows.Count = 0 Then Exit Sub

            ' The column must be added before the Clone calls below, so that every format table
            ' carries bShowDD and format 3 rows can set it.
            If Not ds.Tables("tblCreditCheck").Columns.Contains("bShowDD") Then
                ds.Tables("tblCreditCheck").Columns.Add("bShowDD", System.Type.GetType("System.Int32"))
            End If

            GetComapnyDetails(strCompanyName, strparentEmail, strSiteTelephoneNumber, True, "")

            ' Clone copies only the schema, so each format table starts empty with the same
            ' columns. ImportRow then copies rows with their current values.
            Dim dt_Format1 As DataTable = ds.Tables("tblCreditCheck").Clone
            Dim dt_Format2 As DataTable = ds.Tables("tblCreditCheck").Clone
            Dim dt_Format3 As DataTable = ds.Tables("tblCreditCheck").Clone
            Dim dt_Format4 As DataTable = ds.Tables("tblCreditCheck").Clone

            If ds.Tables.Contains("tblConnectionAditionalDetails") Then
                ' Copy takes both schema and rows. The lookups below read this copy rather than
                ' ds.
                tblAdditionalDetails = ds.Tables("tblConnectionAditionalDetails").Copy()
            End If


            '---Files separation for different agreement formats
            For Each drv As DataRow In ds.Tables("tblCreditCheck").Rows

                ' A null format ID becomes 0 and falls to Case Else, as does any ID outside 1 to
                ' 4. A row with ID 7 or DBNull therefore lands in dt_Format1 and prints on the
                ' format 1 report.
                Select Case IIf(IsDBNull(drv("ConnectionAgreementFormatID")), 0, drv("ConnectionAgreementFormatID"))
                    Case 1
                        dt_Format1.ImportRow(drv)

                    Case 2
                        dt_Format2.ImportRow(drv)

                    Case 3
                        Dim aryAddDetails As DataRow()

                        ' The filter is built by concatenation, so ConnectionID 42 gives
                        ' "ConnectionID =42". Only the first matching row is used below.
                        aryAddDetails = tblAdditionalDetails.Select("ConnectionID =" & drv("ConnectionID"))

                        ' bShowDD starts at 1 and drops to 0 in two cases. One is connection type
                        ' 2 with stack ID "N", which under Option Compare Text also matches "n".
                        ' The other is bShowDDSection being false or null. With no matching
                        ' details row it stays 1.
                        drv("bShowDD") = 1

                        If aryAddDetails.Count > 0 Then
                            ' The row in tblCreditCheck is changed before ImportRow, so the
                            ' imported copy carries the joined value, for example "1234 \ ABC".
                            ' The source row in ds is changed too.
                            drv("AccountNumber") = drv("AccountNumber") + " \ " + aryAddDetails(0).Item("AlternativeReference")
                            Dim intConnectionTypeID As Integer = IIf(IsDBNull(aryAddDetails(0)("ConnectionTypeID")), 0, aryAddDetails(0)("ConnectionTypeID"))
                            If intConnectionTypeID = 2 Then
                                Dim strCurentStackID As String = IIf(IsDBNull(aryAddDetails(0)("CurrentStackId")), "", aryAddDetails(0)("CurrentStackId"))
                                If strCurentStackID = "N" Then drv("bShowDD") = 0
                            End If
                            Dim bShowDDSection As Boolean = IIf(IsDBNull(aryAddDetails(0)("bShowDDSection")), False, aryAddDetails(0)("bShowDDSection"))
                            If bShowDDSection = False Then drv("bShowDD") = 0
                        End If
                        dt_Format3.ImportRow(drv)

                    Case 4
                        Dim aryAddDetails As DataRow()

                        aryAddDetails = tblAdditionalDetails.Select("ConnectionID =" & drv("ConnectionID"))

                        If aryAddDetails.Count > 0 Then
                            ' Format 4 joins the alternative reference in the same way but leaves
                            ' bShowDD untouched.
                            drv("AccountNumber") = drv("AccountNumber") + " \ " + aryAddDetails(0).Item("AlternativeReference")
                        End If

                        dt_Format4.ImportRow(drv)

                    Case Else
                        dt_Format1.ImportRow(drv)
                End Select
            Next
            '----------------
            Dim intNoOfCopy As Integer
            ' From despatch, iNoOfCopies is used as given. From a sale, a NoOfCopy other than -1
            ' wins; otherwise system setting 9 is used, and 1 when that setting is absent. Outside
            ' despatch, 0 is raised to 1, so setting 9 holding "0" with NoOfCopy -1 gives one
            ' copy.
            If bFromDespatch Then
                intNoOfCopy = iNoOfCopies

            Else

                If bFromSale Then

                    If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=9").Length > 0 Then
                        If NoOfCopy = -1 Then
                            intNoOfCopy = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=9")(0)("Value"))
                        Else
                            intNoOfCopy = NoOfCopy
                        End If
                    Else
                        intNoOfCopy = 1
                    End If

                Else
                    intNoOfCopy = 1
                End If

                If intNoOfCopy = 0 Then intNoOfCopy = 1
            End If

            Dim sCompanyRegNumber As String
            Dim sCompanyVatRegNumber As String

            ' Both numbers come from the first company row. When ConsiderSiteAsCompany returns
            ' true, the logged-in site's VAT number replaces the company's own.
            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                Dim drCompany As DataRow = cSession.CompanyData.Tables(0).Rows(0)
                sCompanyRegNumber = IIf(IsDBNull(drCompany("CompanyRegNumber")), "", drCompany("CompanyRegNumber"))

                If ConsiderSiteAsCompany() Then
                    sCompanyVatRegNumber = GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    sCompanyVatRegNumber = IIf(IsDBNull(drCompany("VatRegNumber")), "", drCompany("VatRegNumber"))
                End If

            Else
                sCompanyRegNumber = ""
                sCompanyVatRegNumber = ""
            End If

            ' The format 1 report receives the currency symbol and dealer code and is exported to
            ' the first file.
            If dt_Format1.Rows.Count > 0 Then
                Dim fd As New rptConnectionAgent
                Dim cParamFieldDiscreteValue(2) As ParameterDiscreteValue
                cParamFieldDiscreteValue(0) = New ParameterDiscreteValue
                cParamFieldDiscreteValue(1) = New ParameterDiscreteValue
                cParamFieldDiscreteValue(0).Value = cSession.CurrencySymbol
                cParamFieldDiscreteValue(1).Value = cSession.DealerCode
                fd.SetDataSource(dt_Format1)
                fd.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(cParamFieldDiscreteValue(0))
                fd.ParameterFields("DealerCode").CurrentValues.Add(cParamFieldDiscreteValue(1))
                fd.PrintOptions.PrinterName = cSession.ReportPrinter
                fd.PrintOptions.PaperSize = PaperSize.PaperA4
                fd.ExportToDisk(ExportFormatType.PortableDocFormat, strPDFFiles(0))
            End If

            ' Format 2 rows are bound to rptConnectionAgentFormat3, and format 3 rows further down
            ' to rptConnectionAgentFormat2. The report class names do not follow the format
            ' numbers.
            If dt_Format2.Rows.Count > 0 Then
                For Each dr As DataRow In dt_Format2.Rows
                    If Not IsDBNull(dr("CurrentAddress")) Then
                        ' Line breaks in the current address become ", " so the address prints on
                        ' one line. In the previous address, line breaks become commas first and
                        ' each "|" becomes a line break after. Reversing the two steps would turn
                        ' the new breaks back into commas. For example, "1 High St" CRLF "Town|2
                        ' Low Rd" becomes "1 High St, Town" and then "2 Low Rd" on the next line.
                        dr("CurrentAddress") = dr("CurrentAddress").ToString.Replace(Chr(13) + Chr(10), ", ")
                    End If
                    If Not IsDBNull(dr("PreviousAddress")) Then
                        dr("PreviousAddress") = dr("PreviousAddress").ToString.Replace(Chr(13) + Chr(10), ", ")
                        dr("PreviousAddress") = dr("PreviousAddress").ToString.Replace("|", Chr(13) + Chr(10))
                    End If

                    If Not IsDBNull(dr("Tariff")) Then
                        Dim tempValue As String = dr("Tariff").ToString
                        ' Each comma followed by £ and a number with an optional decimal part is
                        ' removed, so "Plan A,£12.50,Extra" becomes "Plan A,Extra".
                        tempValue = Regex.Replace(tempValue, ",£[0-9]+(?:\.[0-9]*)?", "")
                        dr("Tariff") = tempValue
                    End If
                Next
                Dim fd As New rptConnectionAgentFormat3
                Dim cParamFieldDiscreteValue(2) As ParameterDiscreteValue
                cParamFieldDiscreteValue(0) = New ParameterDiscreteValue
                cParamFieldDiscreteValue(1) = New ParameterDiscreteValue
                cParamFieldDiscreteValue(0).Value = cSession.CurrencySymbol
                cParamFieldDiscreteValue(1).Value = cSession.DealerCode
                fd.SetDataSource(dt_Format2)
                fd.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(cParamFieldDiscreteValue(0))
                fd.ParameterFields("DealerCode").CurrentValues.Add(cParamFieldDiscreteValue(1))
                fd.PrintOptions.PrinterName = cSession.ReportPrinter
                fd.PrintOptions.PaperSize = PaperSize.PaperA4
                fd.ExportToDisk(ExportFormatType.PortableDocFormat, strPDFFiles(1))
            End If

            If dt_Format3.Rows.Count > 0 Then

                ' The paper charge and dynamic text are module-level and are fetched from the web
                ' service only while they are Nothing. Once set, they are reused for every later
                ' export in the session, whatever the sale. If the service returns no rows, the
                ' value stays Nothing and is asked for again on the next call.
                If strAdditionalSettingPaperCharge Is Nothing Then
                    Dim ds_PaperCharge As DataSet
                    ds_PaperCharge = Common.oWS.GetEbusinessProcessAdditionalSettings(cSession.DealerCode, enumEbusinessProcess.DirectDebit, enumEBProcessAdditionalSettings.paperCharge)
                    If ds_PaperCharge.Tables("tblEBusinessProcessAdditionalSetting").Rows.Count > 0 Then
                        ' Only the first column of the first row is taken as the setting's value.
                        strAdditionalSettingPaperCharge = ds_PaperCharge.Tables("tblEBusinessProcessAdditionalSetting").Rows(0).Item(0)
                    End If
                End If

                If strAdditionalSettingDynamicText1 Is Nothing Then
                    Dim ds_DynamicText1 As DataSet
                    ds_DynamicText1 = Common.oWS.GetEbusinessProcessAdditionalSettings(cSession.DealerCode, enumEbusinessProcess.DirectDebit, enumEBProcessAdditionalSettings.dynamicText1)
                    If ds_DynamicText1.Tables("tblEBusinessProcessAdditionalSetting").Rows.Count > 0 Then
                        strAdditionalSettingDynamicText1 = ds_DynamicText1.Tables("tblEBusinessProcessAdditionalSetting").Rows(0).Item(0)
                    End If
                End If

                ' Format 3 rows get the same address and tariff cleanup as format 2.
                For Each dr As DataRow In dt_Format3.Rows
                    If Not IsDBNull(dr("CurrentAddress")) Then
                        dr("CurrentAddress") = dr("CurrentAddress").ToString.Replace(Chr(13) + Chr(10), ", ")
                    End If
                    If Not IsDBNull(dr("PreviousAddress")) Then
                        dr("PreviousAddress") = dr("PreviousAddress").ToString.Replace(Chr(13) + Chr(10), ", ")
                        dr("PreviousAddress") = dr("PreviousAddress").ToString.Replace("|", Chr(13) + Chr(10))
                    End If

                    If Not IsDBNull(dr("Tariff")) Then
                        Dim tempValue As String = dr("Tariff").ToString
                        tempValue = Regex.Replace(tempValue, ",£[0-9]+(?:\.[0-9]*)?", "")
                        dr("Tariff") = tempValue
                    End If
                Next

                Dim fd As New rptConnectionAgentFormat2
                Dim cParamFieldDiscreteValue(5) As ParameterDiscreteValue
                cParamFieldDiscreteValue(0) = New ParameterDiscreteValue
                cParamFieldDiscreteValue(1) = New ParameterDiscreteValue
                cParamFieldDiscreteValue(2) = New ParameterDiscreteValue
                cParamFieldDiscreteValue(3) = New ParameterDiscreteValue
                cParamFieldDiscreteValue(4) = New ParameterDiscreteValue
                cParamFieldDiscreteValue(5) = New ParameterDiscreteValue


                cParamFieldDiscreteValue(0).Value = cSession.CurrencySymbol
                cParamFieldDiscreteValue(1).Value = cSession.DealerCode
                ' The URN parameter gets a constant, the same for every sale.
                cParamFieldDiscreteValue(2).Value = 123456789
                ' SaleBranch is "DealarCode/SupplierSiteCode" from the first additional details
                ' row, whichever connection that row belongs to. It is empty when the table is
                ' missing or has no rows.
                If Not tblAdditionalDetails Is Nothing AndAlso tblAdditionalDetails.Rows.Count > 0 Then
                    cParamFieldDiscreteValue(3).Value = tblAdditionalDetails.Rows(0)("DealarCode") & "/" & tblAdditionalDetails.Rows(0)("SupplierSiteCode")
                Else
                    cParamFieldDiscreteValue(3).Value = ""
                End If

                ' A missing setting becomes an empty string, so the report always receives a value
                ' for each parameter.
                cParamFieldDiscreteValue(4).Value = IIf(strAdditionalSettingPaperCharge Is Nothing, "", strAdditionalSettingPaperCharge)
                cParamFieldDiscreteValue(5).Value = IIf(strAdditionalSettingDynamicText1 Is Nothing, "", strAdditionalSettingDynamicText1)

                fd.SetDataSource(dt_Format3)
                fd.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(cParamFieldDiscreteValue(0))
                fd.ParameterFields("DealerCode").CurrentValues.Add(cParamFieldDiscreteValue(1))
                fd.ParameterFields("URN").CurrentValues.Add(cParamFieldDiscreteValue(2))
                fd.ParameterFields("SaleBranch").CurrentValues.Add(cParamFieldDiscreteValue(3))

                '********* paper charge and dynamic text included in Parameters
                fd.ParameterFields("PaperCharge").CurrentValues.Add(cParamFieldDiscreteValue(4))
                fd.ParameterFields("DynamicText1").CurrentValues.Add(cParamFieldDiscreteValue(5))

                fd.PrintOptions.PrinterName = cSession.ReportPrinter
                fd.PrintOptions.PaperSize = PaperSize.PaperA4

                ' The format 3 report is exported to the third file.
                fd.ExportToDisk(ExportFormatType.PortableDocFormat, strPDFFiles(2))

                '-----Adding Additional copy for Credit Check-----

                Dim lstCount As List(Of Object) = dt_Format3.AsEnumerable().Select(Function(p) p("CreditCheckID")).Distinct().ToList()

                ' The count is the number of distinct CreditCheckID values multiplied by the
                ' copies worked out above. For example, 2 credit checks at 3 copies give 6.
                Dim iNumberOfItems As Integer = lstCount.Count * intNoOfCopy
                Dim cfd As New rptConnectionAgentFormat2T_CP1
                cfd.PrintOptions.PrinterName = cSession.ReportPrinter
                cfd.PrintOptions.PaperSize = PaperSize.PaperA4
                fd.ExportToDisk(ExportFormatType.PortableDocFormat, strPDFFiles(2))
                '------------------------------------

            End If


            ' Format 4 gets the same cleanup, plus the currency, dealer, URN and SaleBranch
            ' parameters but no paper charge or dynamic text. Its report is exported to the fourth
            ' file.
            If dt_Format4.Rows.Count > 0 Then
                For Each dr As DataRow In dt_Format4.Rows
                    If Not IsDBNull(dr("CurrentAddress")) Then
                        dr("CurrentAddress") = dr("CurrentAddress").ToString.Replace(Chr(13) + Chr(10), ", ")
                    End If
                    If Not IsDBNull(dr("PreviousAddress")) Then
                        dr("PreviousAddress") = dr("PreviousAddress").ToString.Replace(Chr(13) + Chr(10), ", ")
                        dr("PreviousAddress") = dr("PreviousAddress").ToString.Replace("|", Chr(13) + Chr(10))
                    End If

                    If Not IsDBNull(dr("Tariff")) Then
                        Dim tempValue As String = dr("Tariff").ToString
                        tempValue = Regex.Replace(tempValue, ",£[0-9]+(?:\.[0-9]*)?", "")
                        dr("Tariff") = tempValue
                    End If

                Next
                Dim fd As New rptConnectionAgentFormat4
                Dim cParamFieldDiscreteValue(3) As ParameterDiscreteValue
                cParamFieldDiscreteValue(0) = New ParameterDiscreteValue
                cParamFieldDiscreteValue(1) = New ParameterDiscreteValue
                cParamFieldDiscreteValue(2) = New ParameterDiscreteValue
                cParamFieldDiscreteValue(3) = New ParameterDiscreteValue

                cParamFieldDiscreteValue(0).Value = cSession.CurrencySymbol
                cParamFieldDiscreteValue(1).Value = cSession.DealerCode
                cParamFieldDiscreteValue(2).Value = 123456789
                If Not tblAdditionalDetails Is Nothing AndAlso tblAdditionalDetails.Rows.Count > 0 Then
                    cParamFieldDiscreteValue(3).Value = tblAdditionalDetails.Rows(0)("DealarCode") & "/" & tblAdditionalDetails.Rows(0)("SupplierSiteCode")
                Else
                    cParamFieldDiscreteValue(3).Value = ""
                End If
                fd.SetDataSource(dt_Format4)
                fd.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(cParamFieldDiscreteValue(0))
                fd.ParameterFields("DealerCode").CurrentValues.Add(cParamFieldDiscreteValue(1))
                fd.ParameterFields("URN").CurrentValues.Add(cParamFieldDiscreteValue(2))
                fd.ParameterFields("SaleBranch").CurrentValues.Add(cParamFieldDiscreteValue(3))
                fd.PrintOptions.PrinterName = cSession.ReportPrinter
                fd.PrintOptions.PaperSize = PaperSize.PaperA4
                fd.ExportToDisk(ExportFormatType.PortableDocFormat, strPDFFiles(3))
            End If

        Catch ex As Exception
            ' String.Contains compares case-sensitively even under Option Compare Text, so both
            ' the message and the search text are upper-cased first.
            If ex.Message.ToUpper.Contains(("RPC ")) Then
                MsgBox("Printing process generated an error." & vbNewLine & "Please check your printer(s) setup and if you are using a network printer, please check whether it is connected.", MsgBoxStyle.Information, sApplicationName)
            ElseIf ex.Message.ToUpper.Contains(("invalid printer specified").ToUpper) Then
                MsgBox(ex.Message, MsgBoxStyle.Information, sApplicationName)
            Else
                Throw ex
            End If
        End Try


    End Sub

    ''' <summary>
    ''' ExportToPDF is given the startup folder and the sale ID and returns file names; Path.Combine
    ''' with one argument returns that folder unchanged. Each file is printed NumberOfCopies times'
    ''' worth through SendToPrinter. Before each send, the file that PrintFile last recorded in
    ''' sPDFFile is deleted if it still exists.
    ''' </summary>
    Public Sub PrintWelcomeLetter(ByVal SaleOrderID As String, ByVal NumberOfCopies As Integer)
        Dim lstOfPDF As New List(Of String)
        Dim fileName As String

        lstOfPDF = Common.ExportToPDF(IO.Path.Combine(Application.StartupPath), SaleOrderID)
        If (lstOfPDF.Count > 0) Then
            For Each fileName In lstOfPDF
                If IO.File.Exists(sPDFFile) Then
                    IO.File.Delete(sPDFFile)
                End If
                SendToPrinter(fileName, NumberOfCopies)
            Next
        End If
    End Sub

    Private Sub SendToPrinter(ByVal _FileName As Object, ByVal NumberOfCopies As Object)
        ' Code to send a file to the default printer. Passed filename must include the path.
        Dim sFileName As String
        ' Path.Combine returns _FileName unchanged when it is already rooted, so both relative
        ' names and full paths resolve. A file that does not exist is skipped without an error.
        sFileName = System.IO.Path.Combine(Application.StartupPath, _FileName)

        If IO.File.Exists(sFileName) Then
            ' PrintFile uses this setting only to decide whether printing goes ahead. A Nothing
            ' setting makes it throw "Printers not found in the system...".
            Dim defaulPrinterSetting As System.Drawing.Printing.PrinterSettings = GetDefaultPrinterSetting(NumberOfCopies)
            PrintFile(sFileName, defaulPrinterSetting)
        End If

    End Sub

    ''' <summary>
    ''' The file is printed by the shell's print verb, which runs the application associated with
    ''' its type in a hidden window. The path is stored in sPDFFile, and the started process in the
    ''' module-level print, so the next call can end it.
    ''' </summary>
    Public Function PrintFile(ByVal fileName As String, ByVal printerSetting As System.Drawing.Printing.PrinterSettings) As Boolean
        Dim bPrinted As Boolean = False
        Try
            If Not printerSetting Is Nothing Then
                Dim psiPrint As New ProcessStartInfo
                psiPrint.Verb = "print"
                psiPrint.FileName = fileName
                psiPrint.UseShellExecute = True
                psiPrint.WindowStyle = ProcessWindowStyle.Hidden

                ' Before each new print, the previous print process is killed. Any error from
                ' Kill, such as the process having already exited, is ignored.
                If Not print Is Nothing Then
                    Try
                        print.Kill()
                    Catch exKill As Exception
                    End Try
                End If

                sPDFFile = fileName
                print = Process.Start(psiPrint)
                ' WaitForInputIdle blocks until the started application is ready for input. The
                ' main window is then asked to close, and Close releases this Process object's
                ' resources without ending the process.
                print.WaitForInputIdle()
                Dim printProcess As Process = Process.GetProcessById(print.Id)
                printProcess.CloseMainWindow()
                printProcess.Close()
            Else
                Throw New Exception("Printers not found in the system...")
            End If
        Catch ex As Exception
            ' The bare Throw keeps the original stack trace and passes every error, including the
            ' missing-printer one, to the caller.
            Throw
        End Try
        Return bPrinted
    End Function

    ''' <summary>
    ''' The caller's setting is replaced only when the user presses OK and the chosen printer
    ''' settings are valid. ByRef is what lets the assignment reach the caller; otherwise its value
    ''' is left unchanged.
    ''' </summary>
    Public Sub ChangePrinterSettings(ByRef defaultPrinterSetting As System.Drawing.Printing.PrinterSettings)
        Dim dlgPrint As New PrintDialog
        If dlgPrint.ShowDialog() = DialogResult.OK Then
            If dlgPrint.PrinterSettings.IsValid Then defaultPrinterSetting = dlgPrint.PrinterSettings
        End If
    End Sub
End Module
