' Builds the despatch connection list and the terms-and-conditions Crystal reports for a sale.
' Each report is either shown in a modal report viewer or sent straight to the configured report
' printer. Every routine gathers company details through GetComapnyDetails and wraps text values
' in ParameterDiscreteValue objects. It then binds one data table with SetDataSource and fills the
' report's named parameter fields. Connection list rows come from the web service by sale order
' and dealer code unless a print routine is handed ready-made data, while terms rows are the
' ChannelList set (or supplied data) filtered to one channel. Each routine catches its own
' exceptions and reports them in a message box instead of passing them to the caller.
Option Compare Text

Imports Calritro.Reports
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common.Common
Imports Calritro.View.UserControls
Imports Calritro.View.Presenter
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports BelraTix.Printing
Imports BelraTix.Imaging

Partial Public Class frmSaleReprint
    Inherits frmBase

    ''' <summary>
    ''' Opens the connection list for one sale order in a modal viewer, fetching its rows from the
    ''' web service for the current dealer code.
    ''' </summary>
    Public Sub PreviewConnectionList(ByVal SaleOrderID As Integer)

        ' Declared outside the Try so that the Finally block can dispose them even when
        ' construction or data loading fails partway through.
        Dim frm As frmReportViewer = Nothing
        Dim rpt As rptDespatchConnectionList = Nothing
        Try

            Dim dsConnectionList As DataSet
            frm = New frmReportViewer
            rpt = New rptDespatchConnectionList
            Dim CRParam(8) As ParameterDiscreteValue
            Dim CompanyName As String, CompanyAddress As String, CompanyRegistration As String
            Dim CompanyRegNo As String
            Dim commData As DataRow
            Dim VatReg As String

            GetComapnyDetails(CompanyName, CompanyAddress, CompanyRegistration)

            ' Registration details come from the first row of CompanyData only; when that table
            ' has no rows, both values fall back to empty strings.
            If CompanyData.Tables(0).Rows.Count > 0 Then
                commData = CompanyData.Tables(0).Rows(0)
                ' A DBNull column becomes an empty string, so the value is never DBNull.
                CompanyRegNo = IIf(IsDBNull(commData("CompanyRegNumber")), "", commData("CompanyRegNumber"))

                ' When sites are treated as companies, the VAT number belongs to the logged-in
                ' site rather than the company row.
                If ConsiderSiteAsCompany() Then
                    VatReg = GetSiteVatRegistrationNumber(LogedInSiteID)
                Else
                    VatReg = IIf(IsDBNull(commData("VatRegNumber")), "", commData("VatRegNumber"))
                End If
            Else
                CompanyRegNo = ""
                VatReg = ""
            End If

            CRParam(0) = New ParameterDiscreteValue
            CRParam(1) = New ParameterDiscreteValue
            CRParam(2) = New ParameterDiscreteValue
            CRParam(3) = New ParameterDiscreteValue
            CRParam(4) = New ParameterDiscreteValue
            CRParam(5) = New ParameterDiscreteValue
            CRParam(6) = New ParameterDiscreteValue
            CRParam(7) = New ParameterDiscreteValue
            ' The report fields below pick values by array index, so any index used in a
            ' ParameterFields call must stay aligned with these assignments.
            CRParam(0).Value = CompanyName
            CRParam(1).Value = CompanyAddress
            CRParam(2).Value = CompanyRegistration
            CRParam(3).Value = LogedInSiteName
            CRParam(4).Value = "calritro connect " & Application.ProductVersion.ToString
            CRParam(5).Value = CurrencySymbol
            CRParam(6).Value = VatReg
            CRParam(7).Value = CompanyRegNo
            dsConnectionList = oWS.DespatchConnectionListBySaleOrderID(SaleOrderID, DealerCode)

            ' OrElse stops Tables(0) from being read when the service returned Nothing. Exit Sub
            ' still runs the Finally block, so the report and viewer are disposed.
            If dsConnectionList Is Nothing OrElse dsConnectionList.Tables(0).Rows.Count <= 0 Then
                MsgBox("There's no valid records to display in connection list.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            ' The header text object is looked up by name in Section2; if the report layout no
            ' longer has "Text4", the lookup fails and the Catch block shows the error.
            Dim txtHead As TextObject = rpt.Section2.ReportObjects("Text4")
            txtHead.Text = TranslateText("Sale Reference No :", "")

            ' The data table is bound before the parameter values are added.
            rpt.SetDataSource(dsConnectionList.Tables(0))
            rpt.ParameterFields("CompanyName").CurrentValues.Add(CRParam(0))
            rpt.ParameterFields("CompanyAddress").CurrentValues.Add(CRParam(1))
            rpt.ParameterFields("CompanyRegistration").CurrentValues.Add(CRParam(2))
            rpt.ParameterFields("Version").CurrentValues.Add(CRParam(4))
            rpt.ParameterFields("Currency").CurrentValues.Add(CRParam(5))
            frm.crvReport.ReportSource = rpt
            ' ShowDialog blocks until the user closes the viewer, so disposal only happens after
            ' viewing ends.
            frm.ShowDialog()
            frm.Dispose()

        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        Finally
            If rpt IsNot Nothing Then rpt.Dispose()
            If frm IsNot Nothing Then frm.Dispose()
        End Try


    End Sub
    ''' <summary>
    ''' Prints the terms for one channel directly, with no preview. When dsReportData is given it
    ''' replaces the ChannelList set as the row source.
    ''' </summary>
    Public Sub PrintTermsAndConditions(ByVal ChannelID As Integer, Optional ByVal dsCompany As DataSet = Nothing, Optional ByVal dsReportData As DataSet = Nothing)
        Try

            Dim dsTermsAndCon As DataSet
            Dim dtTermsAndCon As DataTable
            Dim rpt As New crptTermsAndConditions
            Dim CRParam(3) As ParameterDiscreteValue
            Dim CompanyName As String, CompanyAddress As String, CompanyRegistration As String

            GetComapnyDetails(CompanyName, CompanyAddress, CompanyRegistration)

            CRParam(0) = New ParameterDiscreteValue
            CRParam(1) = New ParameterDiscreteValue
            CRParam(2) = New ParameterDiscreteValue
            CRParam(0).Value = CompanyName
            CRParam(1).Value = CompanyAddress
            CRParam(2).Value = "calritro connect " & Application.ProductVersion.ToString

            If dsReportData Is Nothing Then
                dsTermsAndCon = ChannelList
            Else
                dsTermsAndCon = dsReportData
            End If

            ' For ChannelID 12 the filter is "ChannelID = 12". It is set on the table's
            ' DefaultView, so it stays on that view after this method returns; ToTable copies only
            ' the matching rows into a new table.
            dsTermsAndCon.Tables(0).DefaultView.RowFilter = "ChannelID = " & ChannelID.ToString()
            dtTermsAndCon = dsTermsAndCon.Tables(0).DefaultView.ToTable()
            rpt.SetDataSource(dtTermsAndCon)
            rpt.ParameterFields("CompanyName").CurrentValues.Add(CRParam(0))
            rpt.ParameterFields("CompanyAddress").CurrentValues.Add(CRParam(1))
            rpt.ParameterFields("Version").CurrentValues.Add(CRParam(2))

            rpt.PrintOptions.PrinterName = ReportPrinter
            rpt.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4
            ' Prints iNoOfTermsAndCons collated copies on A4 to ReportPrinter; start and end page
            ' 0 print every page.
            rpt.PrintToPrinter(iNoOfTermsAndCons, True, 0, 0)
            rpt.Dispose()
            System.GC.Collect()

        Catch ex As Exception

            ' The exception detail is dropped here, so the user sees only this fixed text.
            MsgBox("Terms and Conditions printing failed.", MsgBoxStyle.Critical, "calritro connect")

        End Try
    End Sub
    ''' <summary>
    ''' Prints the connection list for a sale straight to ReportPrinter under a progress indicator.
    ''' When dsReportData is supplied, those rows are printed and the web service is not called.
    ''' </summary>
    Public Sub PrintConnectionList(ByVal SaleOrderID As Integer, Optional ByVal dsCompany As DataSet = Nothing, Optional ByVal dsReportData As DataSet = Nothing)

        Dim rpt As rptDespatchConnectionList = Nothing
        Try
            ' The progress indicator is stopped on every way out: when there are no rows, after
            ' printing, and in the Catch block.
            mCommon.workInit.ShowProgress("Printing Connection List")

            Dim dsConnectionList As DataSet
            rpt = New rptDespatchConnectionList
            Dim CRParam(8) As ParameterDiscreteValue
            Dim CompanyName As String, CompanyAddress As String, CompanyRegistration As String
            Dim CompanyRegNo As String
            Dim commData As DataRow
            Dim VatReg As String

            GetComapnyDetails(CompanyName, CompanyAddress, CompanyRegistration)

            If CompanyData.Tables(0).Rows.Count > 0 Then
                commData = CompanyData.Tables(0).Rows(0)
                CompanyRegNo = IIf(IsDBNull(commData("CompanyRegNumber")), "", commData("CompanyRegNumber"))

                If ConsiderSiteAsCompany() Then
                    VatReg = GetSiteVatRegistrationNumber(LogedInSiteID)
                Else
                    VatReg = IIf(IsDBNull(commData("VatRegNumber")), "", commData("VatRegNumber"))
                End If
            Else
                CompanyRegNo = ""
                VatReg = ""
            End If

            CRParam(0) = New ParameterDiscreteValue
            CRParam(1) = New ParameterDiscreteValue
            CRParam(2) = New ParameterDiscreteValue
            CRParam(3) = New ParameterDiscreteValue
            CRParam(4) = New ParameterDiscreteValue
            CRParam(5) = New ParameterDiscreteValue
            CRParam(6) = New ParameterDiscreteValue
            CRParam(7) = New ParameterDiscreteValue
            CRParam(0).Value = CompanyName
            CRParam(1).Value = CompanyAddress
            CRParam(2).Value = CompanyRegistration
            CRParam(3).Value = LogedInSiteName
            CRParam(4).Value = "calritro connect " & Application.ProductVersion.ToString
            CRParam(5).Value = CurrencySymbol
            CRParam(6).Value = VatReg
            CRParam(7).Value = CompanyRegNo

            ' When the caller supplies data, SaleOrderID plays no part in choosing the rows.
            If dsReportData IsNot Nothing Then
                dsConnectionList = dsReportData
            Else
                dsConnectionList = oWS.DespatchConnectionListBySaleOrderID(SaleOrderID, DealerCode)
            End If

            ' A null result or an empty first table ends printing early with an information
            ' message instead of printing a blank list.
            If dsConnectionList Is Nothing OrElse dsConnectionList.Tables(0).Rows.Count <= 0 Then
                mCommon.workInit.StopProg()
                MsgBox("There's no valid records to display in connection list.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            Dim txtHead As TextObject = rpt.Section2.ReportObjects("Text4")
            txtHead.Text = TranslateText("Sale Reference No :", "")

            rpt.SetDataSource(dsConnectionList.Tables(0))
            rpt.ParameterFields("CompanyName").CurrentValues.Add(CRParam(0))
            rpt.ParameterFields("CompanyAddress").CurrentValues.Add(CRParam(1))
            rpt.ParameterFields("CompanyRegistration").CurrentValues.Add(CRParam(2))
            rpt.ParameterFields("Version").CurrentValues.Add(CRParam(4))
            rpt.ParameterFields("Currency").CurrentValues.Add(CRParam(5))

            rpt.PrintOptions.PrinterName = ReportPrinter
            rpt.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4
            ' Prints iNoOfConnectionlist collated copies on A4, covering all pages.
            rpt.PrintToPrinter(iNoOfConnectionlist, True, 0, 0)
            mCommon.workInit.StopProg()

        Catch ex As Exception
            mCommon.workInit.StopProg()
            ' Any failure, including a missing header object or parameter field, ends here with
            ' this generic message.
            MsgBox("Despatch printing failed.", MsgBoxStyle.Critical, "calritro connect")

        Finally
            If rpt IsNot Nothing Then rpt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Shows the terms for one channel in a modal viewer, always using the shared ChannelList set
    ''' filtered to that channel.
    ''' </summary>
    Public Sub PreviewTermsAndConditions(ByVal ChannelID As Integer)
        Try

            Dim dsTermsAndCon As DataSet
            Dim dtTermsAndCon As DataTable
            Dim frm As New frmReportViewer
            Dim rpt As New crptTermsAndConditions
            Dim CRParam(3) As ParameterDiscreteValue
            Dim CompanyName As String, CompanyAddress As String, CompanyRegistration As String

            GetComapnyDetails(CompanyName, CompanyAddress, CompanyRegistration)

            CRParam(0) = New ParameterDiscreteValue
            CRParam(1) = New ParameterDiscreteValue
            CRParam(2) = New ParameterDiscreteValue
            CRParam(0).Value = CompanyName
            CRParam(1).Value = CompanyAddress
            CRParam(2).Value = "calritro connect " & Application.ProductVersion.ToString

            dsTermsAndCon = ChannelList
            ' Like the print path, this leaves the channel filter on ChannelList's first table's
            ' DefaultView after the call.
            dsTermsAndCon.Tables(0).DefaultView.RowFilter = "ChannelID = " & ChannelID.ToString()
            dtTermsAndCon = dsTermsAndCon.Tables(0).DefaultView.ToTable()
            rpt.SetDataSource(dtTermsAndCon)
            rpt.ParameterFields("CompanyName").CurrentValues.Add(CRParam(0))
            rpt.ParameterFields("CompanyAddress").CurrentValues.Add(CRParam(1))
            rpt.ParameterFields("Version").CurrentValues.Add(CRParam(2))
            frm.crvReport.ReportSource = rpt
            frm.ShowDialog()
            frm.Dispose()

        Catch ex As Exception

            ' Unlike the print path, the preview shows the exception's own message.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try
    End Sub

End Class
