' Prints cash-back vouchers and connection agreement documents for a sale order through Crystal
' Reports, sending each report straight to the session's report printer on A4 paper. Both routines
' load a DataSet (passed in, or fetched from the web service or a helper) and return silently when
' it has no rows. They then read company details, work out a copy count from the despatch
' arguments or the system settings, bind the data and named parameters, and print. The connection
' routine sorts rows by agreement format into separate tables and prints one report for each table
' that has rows, caching two extra settings in module-level fields across calls. Option Compare
' Text makes string comparisons case-insensitive, so equality tests such as the stack-id check
' match either case.
Option Compare Text

Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Math


Imports Spire.Pdf
Imports System.Drawing.Imaging
Imports Salestar.PDFGenarator

Imports System.Web.Security
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Salestar.Reports
Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports callarel.mCommon

Imports System.Management
Imports calritro.cardtransaction

Partial Public Module mCommon

    ''' <summary>
    ''' Prints the cash-back voucher for one sale order. A caller that already holds the voucher
    ''' data can pass it in dsReportData to skip the web-service call. bFromDespatch takes priority
    ''' over bFromSale when the copy count is chosen.
    ''' </summary>
    Public Sub PrintCashBackVoucher(ByVal SaleOrderID As Integer, Optional ByVal bFromSale As Boolean = False, Optional ByVal dsReportData As DataSet = Nothing, Optional ByVal bFromDespatch As Boolean = False, Optional ByVal iNoOfCopies As Integer = 1)

        ' Starts as False, so the plain voucher layout is used unless system setting 10 exists and
        ' is true.
        Dim bDefault As Boolean
        Dim bWithBreakdown As Boolean

        Try
            Dim iRet As Integer
            Dim iCopies As Integer
            Dim Rpt As CrystalDecisions.CrystalReports.Engine.ReportClass
            Dim DiscreteValue(5) As CrystalDecisions.Shared.ParameterDiscreteValue

            Dim dsRptData As DataSet

            Dim strLogoPath As String
            Dim strCompanyAddress As String
            Dim strRegisteredName As String
            Dim strCashBackClaimProcedure As String

            ' Data supplied by the caller wins, and SaleOrderID is then only used for nothing else
            ' here. Otherwise the voucher rows are fetched for the session's dealer.
            If Not IsNothing(dsReportData) Then
                dsRptData = dsReportData

            Else
                dsRptData = Common.oWS.CashBackVoucherRpt(SaleOrderID, cSession.DealerCode)
            End If

            If dsRptData Is Nothing Then Exit Sub
            ' An empty first table means there is nothing to print, so no report object is created
            ' and the printer is never touched.
            If dsRptData.Tables(0).Rows.Count < 1 Then Exit Sub

            ' Fills the address, logo path, registered name, claim procedure and bWithBreakdown
            ' variables, which are later bound as report parameters.
            GetComapnyDetails(strCompanyAddress, strLogoPath, strRegisteredName, bWithBreakdown, strCashBackClaimProcedure)

            ' On the despatch path the caller's count is used as given and skips the zero guard
            ' below. A value of 0 is therefore passed on to the printer unchanged.
            If bFromDespatch Then
                iCopies = iNoOfCopies
            Else
                If bFromSale Then
                    ' From a sale, the count comes from system setting 7 when present. For
                    ' example, a stored value of "2" prints two copies.
                    If Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=7").Length > 0 Then
                        iCopies = CInt(Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=7")(0)("Value"))
                    Else
                        iCopies = 1
                    End If
                Else
                    iCopies = 1
                End If
                ' Guards against a stored setting of 0. A setting value of "0" becomes 1 copy, so
                ' a voucher is always printed outside the despatch path.
                If iCopies = 0 Then iCopies = 1
            End If

            ' Setting 10 picks the breakdown layout. CBool accepts values such as "True" or "1"; a
            ' value it cannot convert throws and reaches the catch below.
            If Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=10").Length > 0 Then
                bDefault = CBool(Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=10")(0)("Value"))
            End If

            If bDefault Then
                Rpt = New Calritro.Reports.rptCashBackVoucherBreakdown
            Else
                Rpt = New Calritro.Reports.rptCashBackVoucher
            End If

            ' Each of the six slots needs its own ParameterDiscreteValue instance, because the
            ' array is declared with only empty references.
            For i As Integer = 0 To DiscreteValue.GetUpperBound(0)
                DiscreteValue(i) = New CrystalDecisions.Shared.ParameterDiscreteValue
            Next

            DiscreteValue(0).Value = strCompanyAddress
            DiscreteValue(1).Value = strLogoPath
            DiscreteValue(2).Value = Calritro.View.Common.cSession.CurrencySymbol
            DiscreteValue(3).Value = strRegisteredName
            ' Holds whatever GetComapnyDetails left in bWithBreakdown. It is bound to the
            ' bWithBreakdown report parameter independently of the bDefault layout choice.
            DiscreteValue(4).Value = bWithBreakdown
            DiscreteValue(5).Value = strCashBackClaimProcedure
            Rpt.PrintOptions.PrinterName = Calritro.View.Common.cSession.ReportPrinter
            Rpt.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4

            If bDefault Then
                ' The breakdown layout has a subreport that does not inherit the main data source.
                ' It is given the same voucher table so that its rows line up with the main
                ' report.
                Rpt.OpenSubreport("rptCashBackBreakdownSubReport.rpt").SetDataSource(dsRptData.Tables(0))
            End If

            Rpt.SetDataSource(dsRptData.Tables(0))

            ' Parameter names must match those defined in the report exactly, including spacing.
            ' An unknown name throws, which is rethrown to the caller.
            Rpt.ParameterFields("CompanyName").CurrentValues.Add(DiscreteValue(0))
            Rpt.ParameterFields("CompanyAddress").CurrentValues.Add(DiscreteValue(1))
            Rpt.ParameterFields("CurrencySymbol").CurrentValues.Add(DiscreteValue(2))
            Rpt.ParameterFields("RegisteredName").CurrentValues.Add(DiscreteValue(3))
            Rpt.ParameterFields("bWithBreakdown").CurrentValues.Add(DiscreteValue(4))
            Rpt.ParameterFields("CashBackClaimProcedure ").CurrentValues.Add(DiscreteValue(5))
            ' Prints iCopies collated copies. The 0, 0 page range is Crystal's convention for all
            ' pages.
            Rpt.PrintToPrinter(iCopies, True, 0, 0)

        Catch ex As Exception
            ' Every failure, printer errors included, is passed back to the caller; unlike the
            ' connection routine, nothing is shown to the user here.
            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' Prints connection agreements for a sale order, or for one despatch when DespatchID is
    ''' positive. Rows are grouped by ConnectionAgreementFormatID into up to four reports, and each
    ''' report with rows prints in turn. NoOfCopy, when not -1, overrides system setting 9 on the
    ''' sale path.
    ''' </summary>
    Public Sub PrintConnectionApplication(ByVal SaleOrderID As Integer, ByVal ConnectionID As Integer, Optional ByVal bFromSale As Boolean = False, Optional ByVal bFromDespatch As Boolean = False, Optional ByVal iNoOfCopies As Integer = 1, Optional ByVal DespatchID As Integer = 0, Optional ByVal NoOfCopy As Integer = -1)

        Try
            Dim p As New frmReportViewer
            Dim ds As DataSet
            ' A positive DespatchID selects the despatch data and ConnectionID is not used.
            ' Otherwise the data comes from the sale order and connection pair.
            If DespatchID > 0 Then
                ds = GetConnectionPrintDataForDespatch(SaleOrderID, DespatchID)
            Else
                ds = GetConnectionPrintData(SaleOrderID, ConnectionID)
            End If

            ' Exits quietly when no data came back or the credit-check table is empty. A missing
            ' tblCreditCheck table would throw instead.
            If ds Is Nothing OrElse ds.Tables("tblCreditCheck").Rows.Count = 0 Then Exit Sub

            ' The column is added before the four tables below are cloned. That way every clone's
            ' schema includes bShowDD, and the value set for format 3 survives ImportRow.
            If Not ds.Tables("tblCreditCheck").Columns.Contains("bShowDD") Then
                ds.Tables("tblCreditCheck").Columns.Add("bShowDD", Type.GetType("System.Int32"))
            End If

            Dim strLogoPath As String
            Dim strCompanyAddress As String
            Dim strRegisteredName As String
            GetComapnyDetails(strCompanyAddress, strLogoPath, strRegisteredName, True, "")
            ' Clone copies only the schema, so each table starts empty. Rows are copied into
            ' exactly one of them by the format switch.
            Dim ds_rptConnectionAgent As DataTable = ds.Tables("tblCreditCheck").Clone
            Dim ds_rptConnectionAgentFormat2 As DataTable = ds.Tables("tblCreditCheck").Clone
            Dim ds_rptConnectionAgentFormat3 As DataTable = ds.Tables("tblCreditCheck").Clone
            Dim ds_rptConnectionAgentFormat4 As DataTable = ds.Tables("tblCreditCheck").Clone
            Dim dt_tblConnectionAditionalDetails As DataTable

            ' A copy is taken so that lookups and reads below do not depend on the source DataSet.
            ' When the table is absent the variable stays Nothing and the lookups fall back to an
            ' empty array.
            If ds.Tables.Contains("tblConnectionAditionalDetails") Then
                dt_tblConnectionAditionalDetails = ds.Tables("tblConnectionAditionalDetails").Copy
            End If


            For Each Row As DataRow In ds.Tables("tblCreditCheck").Rows
                ' A null format id counts as 0, and together with any id outside 1 to 4 it falls
                ' into Case Else. Those rows print with the standard agent layout, the same one
                ' used for format 1.
                Select Case IIf(IsDBNull(Row("ConnectionAgreementFormatID")), 0, Row("ConnectionAgreementFormatID"))
                    Case 1
                        ds_rptConnectionAgent.ImportRow(Row)
                    Case 2
                        ds_rptConnectionAgentFormat2.ImportRow(Row)
                    Case 3
                        ' Finds the extra details for this row's connection by id. Only the first
                        ' match is used.
                        Dim DestinationAccount As DataRow() = If(dt_tblConnectionAditionalDetails Is Nothing, New DataRow() {}, dt_tblConnectionAditionalDetails.Select("ConnectionID =" & Row("ConnectionID")))
                        ' Direct-debit section is shown by default. It is switched off below only
                        ' when matching extra details say so.
                        Row("bShowDD") = 1
                        If DestinationAccount.Count > 0 Then
                            ' Joins the account number and the alternative reference with " \ ".
                            ' For example, 12345678 and REF9 become "12345678 \ REF9".
                            Row("AccountNumber") = Row("AccountNumber") + " \ " + DestinationAccount(0)("AlternativeReference")

                            Dim iConnectionTypeID As Integer = IIf(IsDBNull(DestinationAccount(0)("ConnectionTypeID")), 0, DestinationAccount(0)("ConnectionTypeID"))
                            ' For connection type 2, a stack id of "N" (either case, given Option
                            ' Compare Text) hides the direct-debit section. A null stack id is
                            ' read as empty and leaves the section shown.
                            If iConnectionTypeID = 2 Then
                                Dim strCurrentStackId As String = IIf(IsDBNull(DestinationAccount(0)("CurrentStackId")), "", DestinationAccount(0)("CurrentStackId"))
                                If strCurrentStackId = "N" Then
                                    Row("bShowDD") = 0
                                End If
                            End If

                            ' A null flag is treated as False. So once matching details exist, the
                            ' section stays shown only when bShowDDSection is explicitly true.
                            Dim bShowDDSection As Boolean = IIf(IsDBNull(DestinationAccount(0)("bShowDDSection")), False, DestinationAccount(0)("bShowDDSection"))
                            If bShowDDSection = False Then
                                Row("bShowDD") = 0
                            End If
                        End If
                        ' The source row is edited before ImportRow, so the copied row carries the
                        ' new AccountNumber and bShowDD. The source DataSet is also changed in
                        ' place.
                        ds_rptConnectionAgentFormat3.ImportRow(Row)
                    Case 4
                        ' Format 4 applies the same account-number join as format 3 but does not
                        ' set bShowDD, which keeps whatever value the source row had.
                        Dim DestinationAccount As DataRow() = If(dt_tblConnectionAditionalDetails Is Nothing, New DataRow() {}, dt_tblConnectionAditionalDetails.Select("ConnectionID =" & Row("ConnectionID")))

                        If DestinationAccount.Count > 0 Then
                            Row("AccountNumber") = Row("AccountNumber") + " \ " + DestinationAccount(0)("AlternativeReference")
                        End If
                        ds_rptConnectionAgentFormat4.ImportRow(Row)
                    Case Else
                        ds_rptConnectionAgent.ImportRow(Row)
                End Select
            Next

            Dim iCopies As Integer
            ' Copy count follows the voucher rules, except that an explicit NoOfCopy replaces
            ' setting 9 on the sale path. For example, NoOfCopy 3 prints three copies whatever the
            ' setting says. The zero guard again applies only outside the despatch path.
            If bFromDespatch Then
                iCopies = iNoOfCopies
            Else
                If bFromSale Then
                    If Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=9").Length > 0 Then

                        If NoOfCopy = -1 Then
                            iCopies = CInt(Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=9")(0)("Value"))
                        Else
                            iCopies = NoOfCopy
                        End If
                    Else
                        iCopies = 1
                    End If
                Else
                    iCopies = 1
                End If
                If iCopies = 0 Then iCopies = 1
            End If

            Dim strCompanyReg As String
            Dim strVatReg As String
            ' Registration numbers come from the first company row, with nulls read as empty
            ' strings. When sites count as companies, the VAT number comes from the logged-in site
            ' instead of the company row.
            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                Dim drCompanyRegVat As DataRow = cSession.CompanyData.Tables(0).Rows(0)
                strCompanyReg = IIf(IsDBNull(drCompanyRegVat("CompanyRegNumber")), "", drCompanyRegVat("CompanyRegNumber"))
                If ConsiderSiteAsCompany() Then
                    strVatReg = GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    strVatReg = IIf(IsDBNull(drCompanyRegVat("VatRegNumber")), "", drCompanyRegVat("VatRegNumber"))
                End If

            Else
                strCompanyReg = ""
                strVatReg = ""
            End If


            ' Each non-empty group is printed in sequence. If one print fails, the groups already
            ' printed are not undone.
            If ds_rptConnectionAgent.Rows.Count > 0 Then


                Dim rptConnectionAgent As New Calritro.Reports.rptConnectionAgent
                Dim DiscreteValue(2) As CrystalDecisions.Shared.ParameterDiscreteValue
                DiscreteValue(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
                DiscreteValue(1) = New CrystalDecisions.Shared.ParameterDiscreteValue


                DiscreteValue(0).Value = cSession.CurrencySymbol
                DiscreteValue(1).Value = cSession.DealerCode

                rptConnectionAgent.SetDataSource(ds_rptConnectionAgent)
                rptConnectionAgent.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(DiscreteValue(0))
                rptConnectionAgent.ParameterFields("DealerCode").CurrentValues.Add(DiscreteValue(1))

                rptConnectionAgent.PrintOptions.PrinterName = Calritro.View.Common.cSession.ReportPrinter
                rptConnectionAgent.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4

                rptConnectionAgent.PrintToPrinter(iCopies, True, 0, 0)

            End If

            ' Addresses and tariffs are reshaped in the cloned rows only, just before binding, so
            ' the report sees single-line addresses.
            If ds_rptConnectionAgentFormat2.Rows.Count > 0 Then
                For Each Row As DataRow In ds_rptConnectionAgentFormat2.Rows
                    If Not IsDBNull(Row("CurrentAddress")) Then
                        ' Line breaks in the current address become comma separators. For example,
                        ' "1 High St" CrLf "Town" becomes "1 High St, Town".
                        Row("CurrentAddress") = Row("CurrentAddress").ToString.Replace(vbCrLf, ", ")
                    End If
                    If Not IsDBNull(Row("PreviousAddress")) Then
                        Row("PreviousAddress") = Row("PreviousAddress").ToString.Replace(vbCrLf, ", ")
                        ' The previous address is first flattened the same way. Its "|" separators
                        ' then become line breaks, so each earlier address prints on its own line.
                        Row("PreviousAddress") = Row("PreviousAddress").ToString.Replace("|", vbCrLf)
                    End If
                    If Not IsDBNull(Row("Tariff")) Then
                        Dim strTariff As String = Row("Tariff").ToString
                        ' Removes each ",£" followed by digits and an optional decimal part. For
                        ' example, "Plan A,£12.50,Extra" becomes "Plan A,Extra".
                        strTariff = Regex.Replace(strTariff, ",£[0-9]+(?:\.[0-9]*)?", "")
                        Row("Tariff") = strTariff
                    End If
                Next
                Dim rptConnectionAgentFormat2 As New Calritro.Reports.rptConnectionAgentFormat3
                Dim DiscreteValue(2) As CrystalDecisions.Shared.ParameterDiscreteValue
                DiscreteValue(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
                DiscreteValue(1) = New CrystalDecisions.Shared.ParameterDiscreteValue

                DiscreteValue(0).Value = cSession.CurrencySymbol
                DiscreteValue(1).Value = cSession.DealerCode

                rptConnectionAgentFormat2.SetDataSource(ds_rptConnectionAgentFormat2)
                rptConnectionAgentFormat2.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(DiscreteValue(0))
                rptConnectionAgentFormat2.ParameterFields("DealerCode").CurrentValues.Add(DiscreteValue(1))

                rptConnectionAgentFormat2.PrintOptions.PrinterName = Calritro.View.Common.cSession.ReportPrinter
                rptConnectionAgentFormat2.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4

                rptConnectionAgentFormat2.PrintToPrinter(iCopies, True, 0, 0)

            End If

            If ds_rptConnectionAgentFormat3.Rows.Count > 0 Then

                ' The paper charge is fetched from the web service only while the module field is
                ' Nothing. After that it is reused for later calls; an empty result leaves it
                ' Nothing, so the fetch is repeated next time.
                If strAdditionalSettingPaperCharge Is Nothing Then
                    Dim dsEbusinessProcessAdditionalSettingValues As DataSet = Common.oWS.GetEbusinessProcessAdditionalSettings(cSession.DealerCode, 14, 7)
                    If dsEbusinessProcessAdditionalSettingValues.Tables("tblEBusinessProcessAdditionalSetting").Rows.Count > 0 Then
                        ' Takes the first column of the first row as the setting value.
                        strAdditionalSettingPaperCharge = dsEbusinessProcessAdditionalSettingValues.Tables("tblEBusinessProcessAdditionalSetting").Rows(0)(0)
                    End If
                End If
                ' The dynamic text uses the same fetch-once caching as the paper charge, with a
                ' different setting key.
                If strAdditionalSettingDynamicText1 Is Nothing Then
                    Dim dsEbusinessProcessAdditionalSettingValues As DataSet = Common.oWS.GetEbusinessProcessAdditionalSettings(cSession.DealerCode, 14, 8)
                    If dsEbusinessProcessAdditionalSettingValues.Tables("tblEBusinessProcessAdditionalSetting").Rows.Count > 0 Then
                        strAdditionalSettingDynamicText1 = dsEbusinessProcessAdditionalSettingValues.Tables("tblEBusinessProcessAdditionalSetting").Rows(0)(0)
                    End If
                End If

                ' Same address and tariff reshaping as the format 2 group, applied to this group's
                ' cloned rows.
                For Each Row As DataRow In ds_rptConnectionAgentFormat3.Rows
                    If Not IsDBNull(Row("CurrentAddress")) Then
                        Row("CurrentAddress") = Row("CurrentAddress").ToString.Replace(vbCrLf, ", ")
                    End If
                    If Not IsDBNull(Row("PreviousAddress")) Then
                        Row("PreviousAddress") = Row("PreviousAddress").ToString.Replace(vbCrLf, ", ")
                        Row("PreviousAddress") = Row("PreviousAddress").ToString.Replace("|", vbCrLf)
                    End If
                    If Not IsDBNull(Row("Tariff")) Then
                        Dim strTariff As String = Row("Tariff").ToString
                        strTariff = Regex.Replace(strTariff, ",£[0-9]+(?:\.[0-9]*)?", "")
                        Row("Tariff") = strTariff
                    End If
                Next
                Dim rptConnectionAgentFormat3 As New Calritro.Reports.rptConnectionAgentFormat2
                Dim DiscreteValue(5) As CrystalDecisions.Shared.ParameterDiscreteValue
                For i As Integer = 0 To DiscreteValue.GetUpperBound(0)
                    DiscreteValue(i) = New CrystalDecisions.Shared.ParameterDiscreteValue
                Next

                DiscreteValue(0).Value = cSession.CurrencySymbol
                DiscreteValue(1).Value = cSession.DealerCode
                DiscreteValue(2).Value = 123456789
                ' The sale branch is built from the first extra-details row, not the row matched
                ' to each connection, as DealarCode/SupplierSiteCode. It is empty when there are
                ' no extra details.
                If Not dt_tblConnectionAditionalDetails Is Nothing AndAlso dt_tblConnectionAditionalDetails.Rows.Count > 0 Then
                    DiscreteValue(3).Value = dt_tblConnectionAditionalDetails.Rows(0)("DealarCode") & "/" & dt_tblConnectionAditionalDetails.Rows(0)("SupplierSiteCode")
                Else
                    DiscreteValue(3).Value = ""
                End If

                ' An uncached setting is sent as an empty string, so the report parameter always
                ' gets a value.
                DiscreteValue(4).Value = IIf(strAdditionalSettingPaperCharge Is Nothing, "", strAdditionalSettingPaperCharge)
                DiscreteValue(5).Value = IIf(strAdditionalSettingDynamicText1 Is Nothing, "", strAdditionalSettingDynamicText1)

                rptConnectionAgentFormat3.SetDataSource(ds_rptConnectionAgentFormat3)
                rptConnectionAgentFormat3.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(DiscreteValue(0))
                rptConnectionAgentFormat3.ParameterFields("DealerCode").CurrentValues.Add(DiscreteValue(1))
                rptConnectionAgentFormat3.ParameterFields("URN").CurrentValues.Add(DiscreteValue(2))
                rptConnectionAgentFormat3.ParameterFields("SaleBranch").CurrentValues.Add(DiscreteValue(3))
                rptConnectionAgentFormat3.ParameterFields("PaperCharge").CurrentValues.Add(DiscreteValue(4))
                rptConnectionAgentFormat3.ParameterFields("DynamicText1").CurrentValues.Add(DiscreteValue(5))

                rptConnectionAgentFormat3.PrintOptions.PrinterName = Calritro.View.Common.cSession.ReportPrinter
                rptConnectionAgentFormat3.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4

                rptConnectionAgentFormat3.PrintToPrinter(iCopies, True, 0, 0)

            End If

            ' Format 4 reshapes rows like formats 2 and 3 and binds the same first four parameters
            ' as format 3, without the paper charge or dynamic text.
            If ds_rptConnectionAgentFormat4.Rows.Count > 0 Then
                For Each Row As DataRow In ds_rptConnectionAgentFormat4.Rows
                    If Not IsDBNull(Row("CurrentAddress")) Then
                        Row("CurrentAddress") = Row("CurrentAddress").ToString.Replace(vbCrLf, ", ")
                    End If
                    If Not IsDBNull(Row("PreviousAddress")) Then
                        Row("PreviousAddress") = Row("PreviousAddress").ToString.Replace(vbCrLf, ", ")
                        Row("PreviousAddress") = Row("PreviousAddress").ToString.Replace("|", vbCrLf)
                    End If
                    If Not IsDBNull(Row("Tariff")) Then
                        Dim strTariff As String = Row("Tariff").ToString
                        strTariff = Regex.Replace(strTariff, ",£[0-9]+(?:\.[0-9]*)?", "")
                        Row("Tariff") = strTariff
                    End If
                Next
                Dim rptConnectionAgentFormat4 As New Calritro.Reports.rptConnectionAgentFormat4
                Dim DiscreteValue(3) As CrystalDecisions.Shared.ParameterDiscreteValue
                For i As Integer = 0 To DiscreteValue.GetUpperBound(0)
                    DiscreteValue(i) = New CrystalDecisions.Shared.ParameterDiscreteValue
                Next

                DiscreteValue(0).Value = cSession.CurrencySymbol
                DiscreteValue(1).Value = cSession.DealerCode
                DiscreteValue(2).Value = 123456789
                ' Same sale-branch rule as format 3: it is taken from the first extra-details row,
                ' or left empty when there is none.
                If Not dt_tblConnectionAditionalDetails Is Nothing AndAlso dt_tblConnectionAditionalDetails.Rows.Count > 0 Then
                    DiscreteValue(3).Value = dt_tblConnectionAditionalDetails.Rows(0)("DealarCode") & "/" & dt_tblConnectionAditionalDetails.Rows(0)("SupplierSiteCode")
                Else
                    DiscreteValue(3).Value = ""

                End If

                rptConnectionAgentFormat4.SetDataSource(ds_rptConnectionAgentFormat4)
                rptConnectionAgentFormat4.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(DiscreteValue(0))
                rptConnectionAgentFormat4.ParameterFields("DealerCode").CurrentValues.Add(DiscreteValue(1))
                rptConnectionAgentFormat4.ParameterFields("URN").CurrentValues.Add(DiscreteValue(2))
                rptConnectionAgentFormat4.ParameterFields("SaleBranch").CurrentValues.Add(DiscreteValue(3))

                rptConnectionAgentFormat4.PrintOptions.PrinterName = Calritro.View.Common.cSession.ReportPrinter
                rptConnectionAgentFormat4.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4

                rptConnectionAgentFormat4.PrintToPrinter(iCopies, True, 0, 0)

            End If

        Catch ex As Exception
            ' Messages are upper-cased so the match ignores case. Errors containing "RPC " are
            ' shown as a printer-connection hint, and the routine then returns normally.
            If ex.Message.ToUpper.Contains("RPC ") Then
                MsgBox("Printing process generated an error." & vbCrLf & "Please check your printer(s) setup and if you are using a network printer, please check whether it is connected.", MsgBoxStyle.Information, sApplicationName)
            ElseIf ex.Message.ToUpper.Contains("invalid printer specified".ToUpper) Then
                MsgBox(ex.Message, MsgBoxStyle.Information, sApplicationName)
            Else
                ' Every other error, data and parameter errors included, is passed back to the
                ' caller.
                Throw ex
            End If
        End Try

    End Sub

End Module
