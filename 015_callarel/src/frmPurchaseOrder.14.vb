' Builds a purchase-order report for the order in iPurchaseOrderID, then either shows it in a
' report viewer or, for suppliers set up for it, exports it to PDF and mails it. System setting
' 101 with value 2 switches every stage to an alternative layout: a different report class,
' numeric-month dates, detail rows padded to blocks of 22, and addresses passed as report
' parameters instead of text objects. Data comes from one web-service call for the order, plus the
' form's supplier lookups, the session company data and optional site data. It is pushed into the
' report by walking each section and matching text-object and subreport names. Option Compare Text
' makes those Select Case name matches ignore letter case.
Option Compare Text

Imports BelraTix

Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports Calritro.View.Common.cSession
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient

Partial Public Class frmPurchaseOrder

    Inherits ReportPageBase

    ''' <summary>
    ''' bGetUserConfirmation asks the user before viewing, but only when bEmail is False. With
    ''' bEmail True the report is mailed when the supplier's send method allows it, and otherwise
    ''' falls through to the viewer. The steps run in a fixed order: choose the report class,
    ''' replace the viewer, fetch data, fill sections, set parameters, then mail or show. oReport,
    ''' oReportView, objText, objSubReport and crdSubReportDocument are not declared here, so each
    ''' step overwrites what the previous one left in them.
    ''' </summary>
    Private Sub PrintPO(ByVal bGetUserConfirmation As Boolean, Optional ByVal bEmail As Boolean = False)
        ' Starts as False and is set True only when setting 101 exists and equals 2. Only the
        ' report-class choice reads it; later steps repeat the setting lookup themselves.
        Dim sUseAlternativePurchaseOrder As Boolean
        Try
            ' The Length test runs first so that indexing row 0 is never tried when no
            ' SystemSettingID 101 row exists. A Value that CInt cannot convert raises an
            ' exception, which the Catch below shows as a message.
            If SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101").Length > 0 _
                    AndAlso CInt(SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101")(0)("Value")) = 2 Then
                sUseAlternativePurchaseOrder = True
            End If
            ' Both report classes are filled by the same name-matching loops, so any object or
            ' subreport name without a matching Case keeps its design-time content.
            If sUseAlternativePurchaseOrder Then
                oReport = New Calritro.Reports.crptPurchaseOrderAlternative
            Else
                oReport = New Calritro.Reports.crptPurchaseOrder
            End If

            ' A viewer left open by an earlier call is closed first, so this form keeps at most
            ' one viewer in oReportView. The checks skip Close on a viewer that is already
            ' disposed or being disposed.
            If (IsNothing(oReportView) = False) AndAlso (oReportView.IsDisposed = False) AndAlso (oReportView.Disposing = False) Then
                oReportView.Close()
            End If
            oReportView = New frmReportViewer()
            oReportView.Owner = Me

            ' The question is skipped when mailing, so a mail run needs no user input. Answering
            ' No closes the viewer just created and leaves before any data is fetched.
            If bGetUserConfirmation = True And bEmail = False Then
                If MsgBox("Do you want to view the purchase order ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect") = DialogResult.No Then
                    oReportView.Close()
                    Exit Sub
                End If
            End If

            ' The default cursor is restored after the fill, in the Catch and in the Finally, so
            ' early exits and errors also reset it.
            Cursor.Current = Cursors.WaitCursor
            ' The returned DataSet's "PurchaseOrder" table supplies the header values, and only
            ' its row 0 is read anywhere below. Its "PurchaseOrderDetail" table holds the line
            ' items fed to the detail subreports and, in the alternative layout, to the main
            ' report.
            Dim ds As DataSet = oWS.PurchaseOrderSelect(Me.iPurchaseOrderID, dealercode)

            ' With no header row nothing is built, shown or mailed and no message appears. The
            ' viewer created above is left unshown.
            If ds.Tables("PurchaseOrder").Rows.Count > 0 Then
                Dim sSupplierName As String, sSupplierAddress As String, sBillingName As String

                ' The supplier name comes from the form's supplier lookup for the supplier chosen
                ' in the combo box, not from the order data. A non-numeric selection gives an
                ' empty string.
                sSupplierName = IIf(IsNumeric(cmbSupplier.SelectedValue) = True, dsLookups.Tables("tblSupplier").Rows.Find(cmbSupplier.SelectedValue).Item("Name"), "")

                ' Holds the same value as sSupplierName at this point. sSupplierName then gets the
                ' address appended, while sBillingName keeps only the name for the delivery blocks
                ' that put the name on its own line.
                sBillingName = IIf(IsNumeric(cmbSupplier.SelectedValue) = True, dsLookups.Tables("tblSupplier").Rows.Find(cmbSupplier.SelectedValue).Item("Name"), "")
                ' The alternative layout uses the address column that includes the post code. That
                ' address then feeds the supplier text, the page-header delivery block and the
                ' DeliveryAddress parameter.
                If SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101").Length > 0 _
                               AndAlso CInt(SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101")(0)("Value")) = 2 Then
                    sSupplierAddress = ds.Tables("PurchaseOrder").Rows(0)("SupplierAddressWithPostCode")

                Else
                    sSupplierAddress = ds.Tables("PurchaseOrder").Rows(0)("SupplierAddress")
                End If

                ' Example: name "Acme" and address "1 High St, Town" give "Acme, 1 High St, Town".
                ' An empty address leaves the name alone, with no trailing comma.
                If sSupplierAddress.Length > 0 Then
                    sSupplierName = sSupplierName & ", " & sSupplierAddress
                End If
                ' Sections are matched on the string form of their Kind. Only ReportHeader,
                ' PageHeader, Detail, ReportFooter and PageFooter are filled; any other section
                ' keeps what the report design holds.
                For x As Integer = 0 To oReport.ReportDefinition.Sections.Count - 1
                    Select Case oReport.ReportDefinition.Sections(x).Kind.ToString
                        Case "ReportHeader"
                            ' Objects are handled by kind: text objects get values chosen by
                            ' object name, and subreport objects get a data source chosen by
                            ' subreport file name.
                            For i As Integer = 0 To oReport.ReportDefinition.Sections(x).ReportObjects.Count - 1
                                Select Case oReport.ReportDefinition.Sections(x).ReportObjects(i).Kind.ToString
                                    Case "TextObject"
                                        'Report Headers
                                        objText = GetTextObject(oReport, oReport.ReportDefinition.Sections(x).ReportObjects(i).Name.ToString)
                                        ' The object name is trimmed before matching. Text objects
                                        ' with no matching Case keep their design-time text.
                                        Select Case objText.Name.Trim
                                            Case "txtoCompanyName"
                                                ' bUseSiteDetailsOnPO prints the name from the first
                                                ' row of dsSite instead of the company trading name
                                                ' from the session company data.
                                                If bUseSiteDetailsOnPO = True Then
                                                    objText.Text = IIf(IsDBNull(dsSite.Tables(0).Rows(0).Item("Name")), False, dsSite.Tables(0).Rows(0).Item("Name"))
                                                Else
                                                    objText.Text = IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0).Item("TradingName")), "", cSession.CompanyData.Tables("tblCompany").Rows(0).Item("TradingName"))
                                                End If

                                            Case "txtoStatus" : objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("OrderStatus")), "", ds.Tables("PurchaseOrder").Rows(0)("OrderStatus"))
                                            Case "txtoAddSupplier" : objText.Text = sSupplierName
                                            Case "txtoAddInvoice"
                                                ' In the alternative layout this branch is empty and
                                                ' the text object keeps its design-time text,
                                                ' because the invoice address goes through the
                                                ' "Invoice Address" parameter further down.
                                                If SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101").Length > 0 _
                                                        AndAlso CInt(SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101")(0)("Value")) = 2 Then
                                                Else
                                                    objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("InvoiceAddress")), "", ds.Tables("PurchaseOrder").Rows(0)("InvoiceAddress"))
                                                End If
                                            ' In the report header the delivery text is the
                                            ' order's own DeliveryAddress column, whereas the page
                                            ' header builds it from the supplier name and address.
                                            ' In the alternative layout both are left alone in
                                            ' favour of the DeliveryAddress parameter.
                                            Case "txtoAddDelivery"
                                                If SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101").Length > 0 _
                                                        AndAlso CInt(SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101")(0)("Value")) = 2 Then
                                                Else
                                                    objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("DeliveryAddress")), "", ds.Tables("PurchaseOrder").Rows(0)("DeliveryAddress"))

                                                End If


                                            Case "txtoRefNo" : objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("Reference")), "", ds.Tables("PurchaseOrder").Rows(0)("Reference"))
                                            Case "txtoContactPerson" : objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("ContactPerson")), "", ds.Tables("PurchaseOrder").Rows(0)("ContactPerson"))
                                            Case "txtoOrderDate"
                                                If IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("OrderDate")) = True Then
                                                    objText.Text = ""
                                                Else
                                                    ' The format gives a two-digit day, the abbreviated
                                                    ' month name and a four-digit year. The month name
                                                    ' follows the current culture.
                                                    objText.Text = CDate(ds.Tables("PurchaseOrder").Rows(0)("OrderDate")).ToString("dd/MMM/yyyy")
                                                End If
                                            ' Terms are blanked in the header; the page footer's
                                            ' txtoTerms object gets the fixed terms sentence
                                            ' instead.
                                            Case "txtoTerms" : objText.Text = ""
                                            Case "txtoRemarks" : objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("Note")), "", ds.Tables("PurchaseOrder").Rows(0)("Note"))
                                            Case "txtoShippingCost"
                                                If IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("DeliveryCost")) = True Then
                                                    objText.Text = ""
                                                Else
                                                    ' Example: a DeliveryCost of 1234.5 prints as the
                                                    ' session currency symbol followed by "1,234.50" in
                                                    ' a culture that groups thousands with commas. A
                                                    ' null cost leaves the field empty rather than
                                                    ' showing zero.
                                                    objText.Text = cSession.CurrencySymbol & CDec(ds.Tables("PurchaseOrder").Rows(0)("DeliveryCost")).ToString("N2")
                                                End If
                                            ' ToString on a DBNull value yields an empty string,
                                            ' so a missing phone, fax or email prints as a blank
                                            ' without an IsDBNull test.
                                            Case "txtoPhone" : objText.Text = cSession.CompanyData.Tables("tblCompany").Rows(0)("Phone").ToString.Trim
                                            Case "txtoFax" : objText.Text = cSession.CompanyData.Tables("tblCompany").Rows(0)("Fax").ToString.Trim
                                            Case "txtoEmail" : objText.Text = cSession.CompanyData.Tables("tblCompany").Rows(0)("Email").ToString.Trim
                                            Case "txtoAddCompany"
                                                If bUseSiteDetailsOnPO = True Then
                                                    objText.Text = IIf(IsDBNull(dsSite.Tables(0).Rows(0).Item("SiteAddressSingleLine")), False, dsSite.Tables(0).Rows(0).Item("SiteAddressSingleLine"))
                                                Else
                                                    objText.Text = IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0).Item("FullAddress")), "", cSession.CompanyData.Tables("tblCompany").Rows(0).Item("FullAddress"))
                                                End If
                                        End Select

                                    ' GetSubreportObject can return Nothing, which is checked.
                                    ' OpenSubreport opens the subreport document by its file name
                                    ' so that it can be given its own data source.
                                    Case "SubreportObject"
                                        objSubReport = GetSubreportObject(oReport, oReport.ReportDefinition.Sections(x).ReportObjects(i).Name.ToString)
                                        If Not objSubReport Is Nothing Then
                                            subreportName = objSubReport.SubreportName
                                            crdSubReportDocument = oReport.OpenSubreport(subreportName)
                                            Select Case subreportName
                                                ' In the report header both detail subreport
                                                ' variants get the unpadded detail table; only the
                                                ' Detail section pads it.
                                                Case "crptPurchaseOrderDetails.rpt" : crdSubReportDocument.SetDataSource(ds.Tables("PurchaseOrderDetail"))
                                                Case "crptPurchaseOrderDetailsAlternative.rpt" : crdSubReportDocument.SetDataSource(ds.Tables("PurchaseOrderDetail"))
                                                ' The logo subreport gets the first table of the
                                                ' session company data as it stands. The page-header
                                                ' branch clears SiteLogo first.
                                                Case "crptInvoiceCompanyLogoSub.rpt"
                                                    crdSubReportDocument.SetDataSource(cSession.CompanyData.Tables(0))
                                            End Select

                                        End If
                                End Select
                            Next
                        ' Mirrors the report header with three differences. The delivery text is
                        ' built from the billing name and supplier address, the order date uses a
                        ' numeric month in the alternative layout, and SiteLogo is cleared before
                        ' the logo subreport is bound.
                        Case "PageHeader"
                            For i As Integer = 0 To oReport.ReportDefinition.Sections(x).ReportObjects.Count - 1
                                Select Case oReport.ReportDefinition.Sections(x).ReportObjects(i).Kind.ToString
                                    Case "TextObject"
                                        'Report Headers
                                        objText = GetTextObject(oReport, oReport.ReportDefinition.Sections(x).ReportObjects(i).Name.ToString)
                                        Select Case objText.Name.Trim
                                            Case "txtoCompanyName"
                                                If bUseSiteDetailsOnPO = True Then
                                                    objText.Text = IIf(IsDBNull(dsSite.Tables(0).Rows(0).Item("Name")), False, dsSite.Tables(0).Rows(0).Item("Name"))
                                                Else
                                                    objText.Text = IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0).Item("TradingName")), "", cSession.CompanyData.Tables("tblCompany").Rows(0).Item("TradingName"))
                                                End If

                                            Case "txtoStatus" : objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("OrderStatus")), "", ds.Tables("PurchaseOrder").Rows(0)("OrderStatus"))
                                            Case "txtoAddSupplier" : objText.Text = sSupplierName
                                            Case "txtoAddInvoice"
                                                If SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101").Length > 0 _
                                                        AndAlso CInt(SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101")(0)("Value")) = 2 Then
                                                Else
                                                    objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("InvoiceAddress")), "", ds.Tables("PurchaseOrder").Rows(0)("InvoiceAddress"))

                                                End If

                                            Case "txtoAddDelivery"
                                                If SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101").Length > 0 _
                                                        AndAlso CInt(SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101")(0)("Value")) = 2 Then
                                                Else
                                                    ' Example: billing name "Acme" and address "1 High
                                                    ' St, Town" print "Acme" on one line and "1 High St,
                                                    ' Town" on the next.
                                                    objText.Text = sBillingName & vbCrLf & sSupplierAddress

                                                End If


                                            Case "txtoRefNo" : objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("Reference")), "", ds.Tables("PurchaseOrder").Rows(0)("Reference"))
                                            Case "txtoContactPerson" : objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("ContactPerson")), "", ds.Tables("PurchaseOrder").Rows(0)("ContactPerson"))
                                            Case "txtoOrderDate"
                                                If IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("OrderDate")) = True Then
                                                    objText.Text = ""
                                                Else
                                                    ' The alternative layout shows the month as two
                                                    ' digits instead of its abbreviated name.
                                                    If SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101").Length > 0 _
                                                            AndAlso CInt(SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101")(0)("Value")) = 2 Then
                                                        objText.Text = CDate(ds.Tables("PurchaseOrder").Rows(0)("OrderDate")).ToString("dd/MM/yyyy")
                                                    Else
                                                        objText.Text = CDate(ds.Tables("PurchaseOrder").Rows(0)("OrderDate")).ToString("dd/MMM/yyyy")
                                                    End If

                                                End If
                                            Case "txtoTerms" : objText.Text = ""
                                            Case "txtoRemarks" : objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("Note")), "", ds.Tables("PurchaseOrder").Rows(0)("Note"))
                                            Case "txtoShippingCost"
                                                If IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("DeliveryCost")) = True Then
                                                    objText.Text = ""
                                                Else
                                                    objText.Text = cSession.CurrencySymbol & CDec(ds.Tables("PurchaseOrder").Rows(0)("DeliveryCost")).ToString("N2")
                                                End If
                                            Case "txtoPhone" : objText.Text = cSession.CompanyData.Tables("tblCompany").Rows(0)("Phone").ToString.Trim
                                            Case "txtoFax" : objText.Text = cSession.CompanyData.Tables("tblCompany").Rows(0)("Fax").ToString.Trim
                                            Case "txtoEmail" : objText.Text = cSession.CompanyData.Tables("tblCompany").Rows(0)("Email").ToString.Trim
                                            Case "txtoAddCompany"
                                                If bUseSiteDetailsOnPO = True Then
                                                    objText.Text = IIf(IsDBNull(dsSite.Tables(0).Rows(0).Item("SiteAddressSingleLine")), False, dsSite.Tables(0).Rows(0).Item("SiteAddressSingleLine"))
                                                Else
                                                    objText.Text = IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0).Item("FullAddress")), "", cSession.CompanyData.Tables("tblCompany").Rows(0).Item("FullAddress"))
                                                End If
                                        End Select
                                    Case "SubreportObject"
                                        objSubReport = GetSubreportObject(oReport, oReport.ReportDefinition.Sections(x).ReportObjects(i).Name.ToString)
                                        If Not objSubReport Is Nothing Then
                                            subreportName = objSubReport.SubreportName
                                            crdSubReportDocument = oReport.OpenSubreport(subreportName)
                                            Select Case subreportName
                                                Case "crptPurchaseOrderDetails.rpt" : crdSubReportDocument.SetDataSource(ds.Tables("PurchaseOrderDetail"))
                                                Case "crptPurchaseOrderDetailsAlternative.rpt" : crdSubReportDocument.SetDataSource(ds.Tables("PurchaseOrderDetail"))
                                                Case "crptInvoiceCompanyLogoSub.rpt"
                                                    ' SiteLogo is set to DBNull on the company row just
                                                    ' before that table is handed to the logo subreport,
                                                    ' so this subreport gets no site logo from the row.
                                                    cSession.CompanyData.Tables(0).Rows(0).Item("SiteLogo") = DBNull.Value
                                                    crdSubReportDocument.SetDataSource(cSession.CompanyData.Tables(0))

                                            End Select
                                        End If
                                End Select
                            Next
                        ' Only subreports are handled in the Detail section; text objects there
                        ' keep their design-time content.
                        Case "Detail"
                            For i As Integer = 0 To oReport.ReportDefinition.Sections(x).ReportObjects.Count - 1
                                Select Case oReport.ReportDefinition.Sections(x).ReportObjects(i).Kind.ToString
                                    Case "SubreportObject"
                                        objSubReport = GetSubreportObject(oReport, oReport.ReportDefinition.Sections(x).ReportObjects(i).Name.ToString)
                                        If Not objSubReport Is Nothing Then
                                            subreportName = objSubReport.SubreportName
                                            crdSubReportDocument = oReport.OpenSubreport(subreportName)
                                            Select Case subreportName
                                                Case "crptPurchaseOrderDetails.rpt" : crdSubReportDocument.SetDataSource(ds.Tables("PurchaseOrderDetail"))
                                                Case "crptPurchaseOrderDetailsAlternative.rpt"
                                                    ' Padding works on a copy, so the fetched detail
                                                    ' table stays unpadded for the other subreports and
                                                    ' for the separate copy the main report gets later.
                                                    Dim dtPurchaseOrderDetail As DataTable = ds.Tables("PurchaseOrderDetail").Copy
                                                    Dim iDiv, iBlankRowsNeeded As Integer
                                                    ' DivRem returns the quotient and puts the remainder
                                                    ' in iDiv, so iDiv counts the rows on the last,
                                                    ' partly filled block of 22. Example: 30 detail rows
                                                    ' leave 8, so iBlankRowsNeeded is 14; exactly 22
                                                    ' rows leave 0, so it is 22.
                                                    Math.DivRem(dtPurchaseOrderDetail.Rows.Count, 22, iDiv)
                                                    iBlankRowsNeeded = 22 - iDiv
                                                    If iBlankRowsNeeded > 0 Then
                                                        For i2 As Integer = 0 To iBlankRowsNeeded
                                                            ' Each new row has no values set, so the subreport
                                                            ' prints it as an empty line that fills out the
                                                            ' grid.
                                                            Dim NewROW As DataRow = dtPurchaseOrderDetail.NewRow()

                                                            'Now add the row into the datatable
                                                            dtPurchaseOrderDetail.Rows.Add(NewROW)
                                                        Next
                                                    End If

                                                    crdSubReportDocument.SetDataSource(dtPurchaseOrderDetail)
                                                    ' The alternative details subreport has its own
                                                    ' remarks text object. It is filled from the order's
                                                    ' Note the same way as the header remarks, and a
                                                    ' null note prints as empty.
                                                    objText = GetTextObject(crdSubReportDocument, "txtoRemarks")
                                                    objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("Note")), "", ds.Tables("PurchaseOrder").Rows(0)("Note"))

                                            End Select
                                        End If
                                End Select
                            Next
                        ' Fills the authorising employee's name and date, and binds the signature
                        ' subreport to that employee's record fetched through the web service.
                        Case "ReportFooter"

                            For i As Integer = 0 To oReport.ReportDefinition.Sections(x).ReportObjects.Count - 1
                                Select Case oReport.ReportDefinition.Sections(x).ReportObjects(i).Kind.ToString
                                    Case "TextObject"
                                        'Report Headers
                                        objText = GetTextObject(oReport, oReport.ReportDefinition.Sections(x).ReportObjects(i).Name.ToString)
                                        Select Case objText.Name.Trim
                                            Case "txtoAuthorisedEmployee" : objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("AuthorisedEmployee")), "", ds.Tables("PurchaseOrder").Rows(0)("AuthorisedEmployee"))
                                            Case "txtoAuthorisedDate"
                                                ' ToString of DBNull is empty, so this one test
                                                ' covers both a null and an empty date before CDate
                                                ' is reached.
                                                If ds.Tables("PurchaseOrder").Rows(0)("AuthorisedDate").ToString.Length = 0 Then
                                                    objText.Text = ""
                                                Else
                                                    objText.Text = CDate(ds.Tables("PurchaseOrder").Rows(0)("AuthorisedDate")).ToString("dd/MMM/yyyy")
                                                End If
                                        End Select
                                    Case "SubreportObject"
                                        objSubReport = GetSubreportObject(oReport, oReport.ReportDefinition.Sections(x).ReportObjects(i).Name.ToString)
                                        If Not objSubReport Is Nothing Then
                                            subreportName = objSubReport.SubreportName
                                            crdSubReportDocument = oReport.OpenSubreport(subreportName)
                                            Select Case subreportName
                                                Case "crptPurchaseOrderSignatureSub.rpt"
                                                    ' When no employee authorised the order, the
                                                    ' signature subreport is given no data source in
                                                    ' this section.
                                                    If Not IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("AuthorisedEmployeeID")) Then
                                                        ' A second web-service call fetches the single
                                                        ' employee record; its "tblEmployee" table becomes
                                                        ' the signature data.
                                                        Dim dsEmployee As DataSet = oWS.GetEmployee(CInt(ds.Tables("PurchaseOrder").Rows(0)("AuthorisedEmployeeID")), dealercode)
                                                        crdSubReportDocument.SetDataSource(dsEmployee.Tables("tblEmployee"))
                                                    End If
                                            End Select
                                        End If
                                End Select
                            Next

                        ' Fills the fixed terms line, the company or site address, the VAT and
                        ' registration numbers, the note and the authorisation details. The
                        ' signature subreport here tries the cached employee data before calling
                        ' the web service.
                        Case "PageFooter"

                            For i As Integer = 0 To oReport.ReportDefinition.Sections(x).ReportObjects.Count - 1
                                Select Case oReport.ReportDefinition.Sections(x).ReportObjects(i).Kind.ToString
                                    Case "TextObject"
                                        'Report Headers
                                        objText = GetTextObject(oReport, oReport.ReportDefinition.Sections(x).ReportObjects(i).Name.ToString)
                                        Select Case objText.Name.Trim

                                            Case "txtoTerms"
                                                Dim sSiteTitle As String = IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0).Item("TradingName")), "", cSession.CompanyData.Tables("tblCompany").Rows(0).Item("TradingName"))
                                                ' The trading name is placed in the third clause.
                                                ' Example: "Acme" gives "# Acme  Terms and
                                                ' Conditions apply (Copy available upon request);"
                                                ' at the end; a null name leaves only the spaces.
                                                objText.Text = String.Format("#  Goods received without Relevant paperwork will be refused;   #  All goods are subject to Quality Control check; # {0}  Terms and Conditions apply (Copy available upon request);", sSiteTitle)
                                            Case "txtoAddCompany"

                                                ' Same choice as in the headers: the site's
                                                ' single-line address when bUseSiteDetailsOnPO is
                                                ' True, otherwise the company's full address.
                                                If bUseSiteDetailsOnPO = True Then
                                                    objText.Text = IIf(IsDBNull(dsSite.Tables(0).Rows(0).Item("SiteAddressSingleLine")), False, dsSite.Tables(0).Rows(0).Item("SiteAddressSingleLine"))
                                                Else
                                                    objText.Text = IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0).Item("FullAddress")), "", cSession.CompanyData.Tables("tblCompany").Rows(0).Item("FullAddress"))
                                                End If

                                            Case "txtoVersion"

                                            ' The VAT number comes from the order row, while the
                                            ' company registration number on the next line comes
                                            ' from the session company data.
                                            Case "txtoVATNo" : objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("VatRegNumber")), "", ds.Tables("PurchaseOrder").Rows(0)("VatRegNumber"))
                                            Case "txtRegNo" : objText.Text = IIf(IsDBNull((cSession.CompanyData.Tables("tblCompany").Rows(0)("CompanyRegNumber"))), "", (cSession.CompanyData.Tables("tblCompany").Rows(0)("CompanyRegNumber")))
                                            ' Both the remarks and the note objects show the
                                            ' order's Note, with a null note printing as empty.
                                            Case "txtoRemarks" : objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("Note")), "", ds.Tables("PurchaseOrder").Rows(0)("Note"))
                                            Case "txtoNote" : objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("Note")), "", ds.Tables("PurchaseOrder").Rows(0)("Note"))
                                            Case "txtoAuthorisedEmployee" : objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("AuthorisedEmployee")), "", ds.Tables("PurchaseOrder").Rows(0)("AuthorisedEmployee"))
                                            Case "txtoAuthorisedDate"
                                                If ds.Tables("PurchaseOrder").Rows(0)("AuthorisedDate").ToString.Length = 0 Then
                                                    objText.Text = ""
                                                Else
                                                    ' The alternative layout uses a two-digit month here
                                                    ' too, matching the page-header order date.
                                                    If SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101").Length > 0 _
                                                            AndAlso CInt(SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101")(0)("Value")) = 2 Then
                                                        objText.Text = CDate(ds.Tables("PurchaseOrder").Rows(0)("AuthorisedDate")).ToString("dd/MM/yyyy")
                                                    Else
                                                        objText.Text = CDate(ds.Tables("PurchaseOrder").Rows(0)("AuthorisedDate")).ToString("dd/MMM/yyyy")
                                                    End If
                                                End If

                                        End Select
                                    Case "SubreportObject"
                                        objSubReport = GetSubreportObject(oReport, oReport.ReportDefinition.Sections(x).ReportObjects(i).Name.ToString)
                                        If Not objSubReport Is Nothing Then
                                            subreportName = objSubReport.SubreportName
                                            crdSubReportDocument = oReport.OpenSubreport(subreportName)
                                            Select Case subreportName
                                                Case "crptPurchaseOrderSignatureSub.rpt"
                                                    If Not IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("AuthorisedEmployeeID")) Then
                                                        Dim dsEmployee As DataSet
                                                        ' The cached EmployeeData is searched first to avoid
                                                        ' a web-service call. GetEmployee is used only when
                                                        ' there is no cache or the cache has no matching
                                                        ' row.
                                                        If Not EmployeeData Is Nothing Then
                                                            ' The CInt conversion makes the filter a plain
                                                            ' integer comparison, for example "EmployeeID = 17".
                                                            Dim dtEmployee() = EmployeeData.Tables("tblEmployee").Select("EmployeeID = " & CInt(ds.Tables("PurchaseOrder").Rows(0)("AuthorisedEmployeeID")))
                                                            If dtEmployee.Length > 0 Then
                                                                Dim dtEmployee1 As DataTable
                                                                ' Clone copies only the schema, so the new table
                                                                ' holds just the one imported row. Merging it into a
                                                                ' new DataSet keeps the "tblEmployee" table name
                                                                ' that the SetDataSource call below reads.
                                                                dtEmployee1 = EmployeeData.Tables("tblEmployee").Clone()
                                                                dtEmployee1.ImportRow(dtEmployee(0))
                                                                dsEmployee = New DataSet
                                                                dsEmployee.Merge(dtEmployee1)

                                                            Else
                                                                dsEmployee = oWS.GetEmployee(CInt(ds.Tables("PurchaseOrder").Rows(0)("AuthorisedEmployeeID")), dealercode)

                                                            End If
                                                        Else
                                                            dsEmployee = oWS.GetEmployee(CInt(ds.Tables("PurchaseOrder").Rows(0)("AuthorisedEmployeeID")), dealercode)

                                                        End If
                                                        crdSubReportDocument.SetDataSource(dsEmployee.Tables("tblEmployee"))
                                                    Else
                                                        ' With no authorising employee, the subreport gets
                                                        ' an empty table with the employee schema, so it
                                                        ' binds but shows no employee details.
                                                        Dim dt As DataTable
                                                        dt = EmployeeData.Tables("tblEmployee").Clone()

                                                        crdSubReportDocument.SetDataSource(dt)
                                                    End If

                                            End Select
                                        End If
                                End Select
                            Next

                    End Select
                Next

                ' In the alternative layout the padded detail rows feed the main report itself,
                ' and the addresses, currency and VAT text are set as main-report parameters.
                ' Otherwise the currency and VAT text go to the details subreport only.
                If SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101").Length > 0 _
                         AndAlso CInt(SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101")(0)("Value")) = 2 Then
                    ' Same padding as in the Detail section, done on a separate copy for the main
                    ' report.
                    Dim dtPurchaseOrderDetail As DataTable = ds.Tables("PurchaseOrderDetail").Copy
                    Dim iDiv, iBlankRowsNeeded As Integer
                    Math.DivRem(dtPurchaseOrderDetail.Rows.Count, 22, iDiv)
                    iBlankRowsNeeded = 22 - iDiv
                    If iBlankRowsNeeded > 0 Then
                        For i As Integer = 0 To iBlankRowsNeeded
                            Dim NewROW As DataRow = dtPurchaseOrderDetail.NewRow()
                            dtPurchaseOrderDetail.Rows.Add(NewROW)
                        Next
                    End If

                    oReport.SetDataSource(dtPurchaseOrderDetail)
                    ' The "CustomCurrencySymbol" and "VatText" parameters must exist in whichever
                    ' report receives them; CurrencySymbol and sVATText are not declared in this
                    ' method.
                    oReport.SetParameterValue("CustomCurrencySymbol", CurrencySymbol)

                    Dim sSuppAddress As String


                    ' Example: "1 High St,,Town" becomes "1 High St", a blank line and "Town";
                    ' collapsing double breaks leaves "1 High St" and "Town". These are trimmed,
                    ' each followed by a comma and a line break, and the last comma is then
                    ' swapped for a full stop, giving "1 High St," and "Town.".
                    Dim sSuppAddress1 As String = Replace(sSupplierAddress, ",", vbCrLf)
                    Dim sSuppAddress2 As String = Replace(sSuppAddress1, vbCrLf & vbCrLf, vbCrLf)
                    Dim iSuppAddress As Integer
                    ' When the reformatted address is Nothing, the delivery parameter gets just
                    ' the billing name and a line break.
                    If Not sSuppAddress2 Is Nothing Then

                        Dim sSuppAddressLines() As String = sSuppAddress2.Split(vbCrLf)
                        iSuppAddress = sSuppAddressLines.Length
                        For i As Integer = 0 To sSuppAddressLines.Length - 1
                            sSuppAddress = sSuppAddress & sSuppAddressLines(i).ToString.Trim & "," & vbCrLf
                        Next

                        ' Only text after the final comma is cut, which removes the trailing comma
                        ' and line break added by the loop before the full stop is appended.
                        If sSuppAddress.LastIndexOf(",") > 0 Then
                            sSuppAddress = sSuppAddress.Substring(0, sSuppAddress.LastIndexOf(","))
                            sSuppAddress = sSuppAddress & "."
                        End If
                    Else
                        sSuppAddress = ""
                    End If

                    ' The delivery block in the alternative layout is the supplier name on the
                    ' first line, followed by the reformatted supplier address.
                    oReport.SetParameterValue("DeliveryAddress", sBillingName & vbCrLf & sSuppAddress)

                    ' A null InvoiceAddress becomes an empty string. Otherwise the address is
                    ' trimmed and goes through the same comma-to-line reformatting as the supplier
                    ' address.
                    Dim sInvoiceaddress As String = Replace(IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("InvoiceAddress")), "", ds.Tables("PurchaseOrder").Rows(0)("InvoiceAddress")).ToString.Trim, ",", vbCrLf)
                    Dim sInvoiceaddress1 As String = Replace(sInvoiceaddress, vbCrLf & vbCrLf, vbCrLf)
                    Dim sInvoiceAddressLines() As String = sInvoiceaddress1.Split(vbCrLf)
                    Dim iAddress As Integer = sInvoiceAddressLines.Length
                    Dim sInvoiceAdd As String

                    For i As Integer = 0 To sInvoiceAddressLines.Length - 1
                        sInvoiceAdd = sInvoiceAdd & sInvoiceAddressLines(i).ToString.Trim & "," & vbCrLf
                    Next
                    If sInvoiceAdd.LastIndexOf(",") > 0 Then
                        sInvoiceAdd = sInvoiceAdd.Substring(0, sInvoiceAdd.LastIndexOf(","))
                        sInvoiceAdd = sInvoiceAdd & "."
                    End If
                    ' The parameter name contains a space and must match the report's parameter
                    ' exactly.
                    oReport.SetParameterValue("Invoice Address", sInvoiceAdd)

                    oReport.SetParameterValue("VatText", sVATText)
                Else
                    ' The third argument names the subreport, so these values are set inside the
                    ' details subreport rather than on the main report.
                    oReport.SetParameterValue("CustomCurrencySymbol", CurrencySymbol, "crptPurchaseOrderDetails.rpt")
                    oReport.SetParameterValue("VatText", sVATText, "crptPurchaseOrderDetails.rpt")
                End If

                Cursor.Current = Cursors.Default

                ' Mailing only happens when the supplier's PurchaseOrderSendMethod is numeric and
                ' equals 3 or 9. Any other value falls through to showing the viewer, even though
                ' bEmail is True.
                If bEmail Then
                    SetImageSize(oReport)

                    ' The supplier row is looked up again with CInt of the combo value. Its send
                    ' method decides between mailing and viewing.
                    Dim oSupplier As DataRow = dsLookups.Tables("tblSupplier").Rows.Find(CInt(cmbSupplier.SelectedValue))
                    If IsNumeric(oSupplier("PurchaseOrderSendMethod")) Then
                        If oSupplier("PurchaseOrderSendMethod") = 3 Or oSupplier("PurchaseOrderSendMethod") = 9 Then
                            Dim omail As New Calritro.View.Common.cMail
                            ''send to default supplier email with PDF attachment
                            'export report to disk'
                            Dim s As String
                            ' Merge adds the supplier lookup table to the order DataSet. The mail
                            ' code then receives the supplier rows, including the one searched for
                            ' below, alongside the order data.
                            ds.Merge(dsLookups.Tables("tblSupplier"))

                            ' The PDF is written as PO.pdf in the application's startup folder,
                            ' and that path is given to the mail calls as the attachment.
                            s = Application.StartupPath.ToString & "\PO.pdf"
                            oReport.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, s)

                            ' For a virtual site the order goes to the supplier as usual, and a
                            ' copy goes to the Welsano supplier unless that supplier is already
                            ' the order's supplier.
                            If bVirtualSite = True Then
                                Dim iWelsanoSupplierID As Integer = GetWelsanoSupplierID
                                ' The CC and BCC variables passed to Send are passed on unchanged
                                ' to the copy, so the copy uses whatever they hold after the Send
                                ' call.
                                Dim sMailTo As String, sMailCC As String, sMailBCC As String
                                omail.Send(Calritro.View.Common.cMail.enumMailType.PurchaseOrder, ds, False, s, sMailTo, , sMailCC, , sMailBCC)
                                If cmbSupplier.SelectedValue <> iWelsanoSupplierID Then
                                    'Select WelsaNo sipplier email address from the dataset 
                                    Dim dr As DataRow() = ds.Tables("tblSupplier").Select("SupplierID=" & iWelsanoSupplierID)
                                    ' If the Welsano supplier is not in the lookup table, no copy
                                    ' is sent and no message is shown.
                                    If dr.Length > 0 Then
                                        ' The copy goes to the PurchaseOrderEmail of the matching
                                        ' supplier row, converted with CStr, and carries the same
                                        ' PDF.
                                        omail.SendEmail(CStr(dr(0)("PurchaseOrderEmail")), sMailCC, sMailBCC, s, False, Calritro.View.Common.cMail.enumMailType.PurchaseOrderWelsano)
                                    End If
                                End If
                            Else
                                omail.Send(Calritro.View.Common.cMail.enumMailType.PurchaseOrder, ds, False, s)
                            End If

                            ' After mailing the method leaves without showing the viewer; the
                            ' Finally block still restores the cursor.
                            Exit Sub
                        End If
                    End If
                End If
                ' The viewer is owned by this form through the Owner set earlier, and it is shown
                ' modeless, so the form stays usable while the report is open.
                oReportView.crvReport.ReportSource = oReport
                oReportView.Show()
            End If
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            ' Any failure in the settings, data fetch, report filling, export or mail ends here
            ' with its message. Nothing after the failing step runs, but a PDF already exported
            ' stays on disk.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            ' Runs on every exit, including the Exit Sub after a declined view or after mailing,
            ' so the cursor never stays as the wait cursor.
            Cursor.Current = Cursors.Default

        End Try

    End Sub

End Class
