' Builds a purchase order report and either shows it or emails it. PrintPO loads one order through
' the web service and picks one of two Crystal report layouts from system setting 101. It then
' walks every section of that report, writing order, supplier and company values into text objects
' and binding subreport data sources, each chosen by object name. The alternative layout also gets
' padded detail rows and formatted address parameters on its main report, while the standard
' layout gets its parameters on the details subreport. Text comparison is on for the file, so
' every Select Case on section kinds, object names and subreport names ignores letter case.
Option Compare Text

Imports Salestar.Reports
Imports Calritro.View
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmGlobalPurchaseOrder
    Inherits ReportPageBase


    ''' <summary>
    ''' Uses class-level fields (report, viewer, text object, subreport and lookup dataset) as
    ''' working variables and overwrites them on each call. iSupplierID must be a key of the
    ''' supplier lookup table. bEmail only changes the outcome when that supplier's send method is 3
    ''' or 9.
    ''' </summary>
    Private Sub PrintPO(ByVal bGetUserConfirmation As Boolean, ByVal iPurchaseOrderID As Integer, ByVal iSupplierID As Integer, Optional ByVal bEmail As Boolean = False)
        ' Any exception from loading, filling, exporting or mailing reaches the Catch, which shows
        ' its message. The Finally resets the cursor on every exit path, including the early
        ' return after emailing.
        Try

            ' Setting 101 equal to 2 selects the alternative layout; a missing row or any other
            ' value gives the standard one. The same test is repeated below wherever the two
            ' layouts need different values, so a change to this rule must be made in each copy.
            If Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101").Length > 0 AndAlso CInt(Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101")(0)("Value")) = 2 Then
                oReport = New Calritro.Reports.crptPurchaseOrderAlternative()
            Else
                oReport = New Calritro.Reports.crptPurchaseOrder()
            End If


            ' Owning the viewer by this form keeps the modal dialog in front of it.
            oReportView = New frmReportViewer()
            oReportView.Owner = Me
            ' The wait cursor stays on through loading and filling and is reset just before
            ' mailing or showing the viewer.
            Cursor.Current = Cursors.WaitCursor

            ' Two tables are read from the returned dataset: PurchaseOrder, whose first row
            ' supplies every header field, and PurchaseOrderDetail, the line items bound to
            ' subreports.
            Dim ds As DataSet = Common.Common.oWS.PurchaseOrderSelect(iPurchaseOrderID, Common.cSession.DealerCode)

            ' With no header row nothing is built or shown, and the method returns without a
            ' message.
            If ds.Tables("PurchaseOrder").Rows.Count > 0 Then
                ' iSupplierID is an Integer, so IsNumeric always passes. IIf evaluates both
                ' branches anyway, so Find always runs, and a supplier missing from the lookup
                ' table raises an exception that the Catch reports. sSupplier is extended with the
                ' address below, while sSupplierName keeps the bare name.
                Dim sSupplier As String = IIf(IsNumeric(iSupplierID), dsLookups.Tables("tblSupplier").Rows.Find(iSupplierID)("Name"), "")
                Dim sSupplierName As String = IIf(IsNumeric(iSupplierID), dsLookups.Tables("tblSupplier").Rows.Find(iSupplierID)("Name"), "")
                Dim sSupplierAddress As String

                If Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101").Length > 0 AndAlso CInt(Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101")(0)("Value")) = 2 Then
                    ' The alternative layout reads the address column that includes the postcode,
                    ' and the standard layout reads the plain one.
                    sSupplierAddress = ds.Tables("PurchaseOrder").Rows(0)("SupplierAddressWithPostCode")
                Else
                    sSupplierAddress = ds.Tables("PurchaseOrder").Rows(0)("SupplierAddress")
                End If

                ' For example, name "Supplier A" with address "1 Mill Lane, Town" gives "Supplier
                ' A, 1 Mill Lane, Town". An empty address leaves just the name.
                If sSupplierAddress.Length > 0 Then
                    sSupplier += ", " + sSupplierAddress
                End If

                ' Sections are dispatched by kind name, and each kind handles its own list of
                ' object names. An object that the template places in a section other than the one
                ' whose case names it keeps its designed text.
                For i As Integer = 0 To oReport.ReportDefinition.Sections.Count - 1

                    Select Case oReport.ReportDefinition.Sections(i).Kind.ToString()
                        Case "ReportHeader"

                            For j As Integer = 0 To oReport.ReportDefinition.Sections(i).ReportObjects.Count - 1
                                Select Case oReport.ReportDefinition.Sections(i).ReportObjects(j).Kind.ToString()
                                    Case "TextObject"
                                        ' Text objects are fetched by name and matched on the
                                        ' trimmed name. Any name not listed keeps the text
                                        ' designed in the report.
                                        objText = GetTextObject(oReport, oReport.ReportDefinition.Sections(i).ReportObjects(j).Name.ToString())
                                        Select Case objText.Name.Trim()
                                            Case "txtoCompanyName"
                                                ' Null columns become empty strings throughout.
                                                ' Because IIf evaluates both operands, the column is
                                                ' read twice.
                                                objText.Text = IIf(IsDBNull(Common.cSession.CompanyData.Tables("tblCompany").Rows(0)("TradingName")), "", Common.cSession.CompanyData.Tables("tblCompany").Rows(0)("TradingName"))
                                            Case "txtoStatus"
                                                objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("OrderStatus")), "", ds.Tables("PurchaseOrder").Rows(0)("OrderStatus"))
                                            Case "txtoAddSupplier"
                                                'sSupplier added to the variable at the top of the procedure
                                                objText.Text = sSupplier
                                            Case "txtoAddInvoice"
                                                objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("InvoiceAddress")), "", ds.Tables("PurchaseOrder").Rows(0)("InvoiceAddress"))
                                            Case "txtoAddDelivery"
                                                objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("DeliveryAddress")), "", ds.Tables("PurchaseOrder").Rows(0)("DeliveryAddress"))
                                            Case "txtoRefNo"
                                                objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("Reference")), "", ds.Tables("PurchaseOrder").Rows(0)("Reference"))
                                            Case "txtoContactPerson"
                                                objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("ContactPerson")), "", ds.Tables("PurchaseOrder").Rows(0)("ContactPerson"))
                                            Case "txtoOrderDate"
                                                If (IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("OrderDate"))) Then
                                                    objText.Text = ""
                                                Else
                                                    ' Day, abbreviated month name and four-digit year;
                                                    ' the month name follows the current culture.
                                                    objText.Text = CDate(ds.Tables("PurchaseOrder").Rows(0)("OrderDate")).ToString("dd/MMM/yyyy")
                                                End If
                                            Case "txtoTerms"
                                                objText.Text = ""
                                            Case "txtoRemarks"
                                                objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("Note")), "", ds.Tables("PurchaseOrder").Rows(0)("Note"))
                                            Case "txtoShippingCost"
                                                If (IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("DeliveryCost"))) Then
                                                    objText.Text = ""
                                                Else
                                                    ' For example, a DeliveryCost of 1234.5 prints as
                                                    ' the session currency symbol followed by 1,234.50,
                                                    ' with the culture's group and decimal separators.
                                                    objText.Text = Common.cSession.CurrencySymbol & CDec(ds.Tables("PurchaseOrder").Rows(0)("DeliveryCost")).ToString("N2")
                                                End If
                                        End Select

                                    Case "SubreportObject"

                                        ' Objects for which GetSubreportObject returns Nothing are
                                        ' skipped.
                                        objSubReport = GetSubreportObject(oReport, oReport.ReportDefinition.Sections(i).ReportObjects(j).Name.ToString())
                                        If Not objSubReport Is Nothing Then

                                            subreportName = objSubReport.SubreportName

                                            ' OpenSubreport returns the embedded subreport
                                            ' document, whose data source is set separately from
                                            ' the main report's.
                                            crdSubReportDocument = oReport.OpenSubreport(subreportName)
                                            Select Case subreportName
                                                ' Subreports are told apart by their file name.
                                                Case "crptPurchaseOrderDetails.rpt"
                                                    crdSubReportDocument.SetDataSource(ds.Tables("PurchaseOrderDetail"))
                                                Case "crptInvoiceCompanyLogoSub.rpt"
                                                    ' The logo subreport binds to the first table of the
                                                    ' session company data.
                                                    crdSubReportDocument.SetDataSource(Common.cSession.CompanyData.Tables(0))
                                            End Select
                                        End If
                                End Select
                            Next

                        ' Repeats the report header handling, and adds company contact fields plus
                        ' address and date values that differ by layout.
                        Case "PageHeader"
                            For j As Integer = 0 To oReport.ReportDefinition.Sections(i).ReportObjects.Count - 1
                                Select Case oReport.ReportDefinition.Sections(i).ReportObjects(j).Kind.ToString()
                                    Case "TextObject"
                                        objText = GetTextObject(oReport, oReport.ReportDefinition.Sections(i).ReportObjects(j).Name.ToString())
                                        Select Case objText.Name.Trim()
                                            Case "txtoCompanyName"
                                                objText.Text = IIf(IsDBNull(Common.cSession.CompanyData.Tables("tblCompany").Rows(0)("TradingName")), "", Common.cSession.CompanyData.Tables("tblCompany").Rows(0)("TradingName"))
                                            Case "txtoStatus"
                                                objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("OrderStatus")), "", ds.Tables("PurchaseOrder").Rows(0)("OrderStatus"))
                                            Case "txtoAddSupplier"
                                                'sSupplier added to the variable at the top of the procedure
                                                objText.Text = sSupplier
                                            Case "txtoAddInvoice"
                                                ' In the alternative layout the empty Then branch
                                                ' leaves the designed text, because the invoice
                                                ' address reaches that layout through the Invoice
                                                ' Address parameter set after the loop.
                                                If Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101").Length > 0 AndAlso CInt(Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101")(0)("Value")) = 2 Then
                                                Else
                                                    objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("InvoiceAddress")), "", ds.Tables("PurchaseOrder").Rows(0)("InvoiceAddress"))
                                                End If
                                            Case "txtoAddDelivery"
                                                If Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101").Length > 0 AndAlso CInt(Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101")(0)("Value")) = 2 Then
                                                Else
                                                    ' In the standard layout this page-header object
                                                    ' shows the supplier name and supplier address on
                                                    ' separate lines. The report-header object of the
                                                    ' same name shows the order's DeliveryAddress column
                                                    ' instead. The alternative layout receives the same
                                                    ' name-and-address pair through the DeliveryAddress
                                                    ' parameter.
                                                    objText.Text = sSupplierName & vbCrLf & sSupplierAddress
                                                End If
                                            Case "txtoRefNo"
                                                objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("Reference")), "", ds.Tables("PurchaseOrder").Rows(0)("Reference"))
                                            Case "txtoContactPerson"
                                                objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("ContactPerson")), "", ds.Tables("PurchaseOrder").Rows(0)("ContactPerson"))
                                            Case "txtoOrderDate"
                                                If (IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("OrderDate"))) Then
                                                    objText.Text = ""
                                                Else
                                                    If Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101").Length > 0 AndAlso CInt(Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101")(0)("Value")) = 2 Then
                                                        ' The alternative layout prints a numeric month, and
                                                        ' the standard layout prints the abbreviated month
                                                        ' name.
                                                        objText.Text = CDate(ds.Tables("PurchaseOrder").Rows(0)("OrderDate")).ToString("dd/MM/yyyy")
                                                    Else
                                                        objText.Text = CDate(ds.Tables("PurchaseOrder").Rows(0)("OrderDate")).ToString("dd/MMM/yyyy")
                                                    End If

                                                End If

                                            Case "txtoTerms"
                                                objText.Text = ""
                                            Case "txtoRemarks"
                                                objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("Note")), "", ds.Tables("PurchaseOrder").Rows(0)("Note"))
                                            Case "txtoShippingCost"
                                                If (IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("DeliveryCost"))) Then
                                                    objText.Text = ""
                                                Else
                                                    objText.Text = Common.cSession.CurrencySymbol & CDec(ds.Tables("PurchaseOrder").Rows(0)("DeliveryCost")).ToString("N2")
                                                End If
                                            Case "txtoPhone"
                                                ' These use ToString instead of an IIf null test.
                                                ' DBNull converts to an empty string, so null
                                                ' contact fields print blank.
                                                objText.Text = Common.cSession.CompanyData.Tables("tblCompany").Rows(0).Item("Phone").ToString().Trim
                                            Case "txtoFax"
                                                objText.Text = Common.cSession.CompanyData.Tables("tblCompany").Rows(0).Item("Fax").ToString().Trim
                                            Case "txtoEmail"
                                                objText.Text = Common.cSession.CompanyData.Tables("tblCompany").Rows(0).Item("Email").ToString().Trim
                                            Case "txtoAddCompany"
                                                objText.Text = IIf(IsDBNull(Common.cSession.CompanyData.Tables("tblCompany").Rows(0)("FullAddress")), "", Common.cSession.CompanyData.Tables("tblCompany").Rows(0)("FullAddress"))
                                        End Select
                                    Case "SubreportObject"

                                        objSubReport = GetSubreportObject(oReport, oReport.ReportDefinition.Sections(i).ReportObjects(j).Name.ToString())
                                        If Not objSubReport Is Nothing Then
                                            subreportName = objSubReport.SubreportName
                                            crdSubReportDocument = oReport.OpenSubreport(subreportName)
                                            Select Case subreportName
                                                Case "crptPurchaseOrderDetails.rpt"
                                                    crdSubReportDocument.SetDataSource(ds.Tables("PurchaseOrderDetail"))
                                                Case "crptPurchaseOrderDetailsAlternative.rpt"
                                                    ' Both detail subreport names bind the same unpadded
                                                    ' detail table in the page header.
                                                    crdSubReportDocument.SetDataSource(ds.Tables("PurchaseOrderDetail"))
                                                Case "crptInvoiceCompanyLogoSub.rpt"
                                                    ' Writes DBNull into SiteLogo on the session's own
                                                    ' company row, not on a copy, so this logo subreport
                                                    ' prints without a picture. Later code reading that
                                                    ' session row also sees the empty logo unless it
                                                    ' reloads the data.
                                                    Common.cSession.CompanyData.Tables(0).Rows(0).Item("SiteLogo") = DBNull.Value
                                                    crdSubReportDocument.SetDataSource(Common.cSession.CompanyData.Tables(0))
                                            End Select
                                        End If
                                End Select
                            Next

                        ' Only subreports are handled in the detail section; text objects there
                        ' keep their designed text.
                        Case "Detail"

                            For j As Integer = 0 To oReport.ReportDefinition.Sections(i).ReportObjects.Count - 1
                                Select Case oReport.ReportDefinition.Sections(i).ReportObjects(j).Kind.ToString()

                                    Case "SubreportObject"

                                        objSubReport = GetSubreportObject(oReport, oReport.ReportDefinition.Sections(i).ReportObjects(j).Name.ToString())
                                        If Not objSubReport Is Nothing Then
                                            subreportName = objSubReport.SubreportName
                                            crdSubReportDocument = oReport.OpenSubreport(subreportName)

                                            Select Case subreportName
                                                Case "crptPurchaseOrderDetails.rpt"
                                                    crdSubReportDocument.SetDataSource(ds.Tables("PurchaseOrderDetail"))

                                                Case "crptPurchaseOrderDetailsAlternative.rpt"
                                                    Dim dtPurchaseOrderDetailAlternativeclone As DataTable
                                                    ' Copy duplicates schema and rows, so the padding
                                                    ' below leaves ds unchanged for the other subreports
                                                    ' and for the emailed dataset.
                                                    dtPurchaseOrderDetailAlternativeclone = ds.Tables("PurchaseOrderDetail").Copy

                                                    Dim remainder As Integer = 0
                                                    ' The row count is padded with blank rows for a
                                                    ' 22-row page. For example, 5 detail rows give
                                                    ' remainder 5 and iBlankRowCount 17, and the
                                                    ' inclusive loop from 0 to 17 adds 18 rows, for 23
                                                    ' in total. With 0 or 22 rows the remainder is 0, so
                                                    ' 23 rows are added. Because the remainder is 0 to
                                                    ' 21, iBlankRowCount is 1 to 22.
                                                    Math.DivRem(dtPurchaseOrderDetailAlternativeclone.Rows.Count, 22, remainder)
                                                    Dim iBlankRowCount As Integer = 22 - remainder
                                                    If iBlankRowCount > 0 Then
                                                        For iRowIndex As Integer = 0 To iBlankRowCount
                                                            ' NewRow follows the table's schema, with each
                                                            ' column at its default, normally DBNull, so padded
                                                            ' lines print empty.
                                                            Dim dr As DataRow = dtPurchaseOrderDetailAlternativeclone.NewRow
                                                            dtPurchaseOrderDetailAlternativeclone.Rows.Add(dr)
                                                        Next
                                                    End If
                                                    crdSubReportDocument.SetDataSource(dtPurchaseOrderDetailAlternativeclone)

                                                    ' Here GetTextObject is given the subreport
                                                    ' document, so the order note also fills the
                                                    ' alternative details subreport's own remarks field.
                                                    objText = GetTextObject(crdSubReportDocument, "txtoRemarks")

                                                    objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("Note")), "", ds.Tables("PurchaseOrder").Rows(0)("Note"))
                                            End Select

                                        End If
                                End Select
                            Next


                        Case "ReportFooter"

                            ' Report footer objects are matched by name like the other sections;
                            ' only the authorising employee, the authorising date and the
                            ' signature subreport are filled.
                            For j As Integer = 0 To oReport.ReportDefinition.Sections(i).ReportObjects.Count - 1

                                Select Case oReport.ReportDefinition.Sections(i).ReportObjects(j).Kind.ToString()
                                    Case "TextObject"
                                        objText = GetTextObject(oReport, oReport.ReportDefinition.Sections(i).ReportObjects(j).Name.ToString())
                                        Select Case objText.Name.Trim()
                                            Case "txtoAuthorisedEmployee"
                                                objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("AuthorisedEmployee")), "", ds.Tables("PurchaseOrder").Rows(0)("AuthorisedEmployee"))
                                            Case "txtoAuthorisedDate"
                                                ' The length test on ToString treats DBNull, which
                                                ' converts to an empty string, the same as an empty
                                                ' value.
                                                If (ds.Tables("PurchaseOrder").Rows(0)("AuthorisedDate").ToString().Length = 0) Then
                                                    objText.Text = ""
                                                Else
                                                    objText.Text = CDate(ds.Tables("PurchaseOrder").Rows(0)("AuthorisedDate")).ToString("dd/MMM/yyyy")
                                                End If
                                        End Select
                                    Case "SubreportObject"
                                        objSubReport = GetSubreportObject(oReport, oReport.ReportDefinition.Sections(i).ReportObjects(j).Name.ToString())
                                        If Not objSubReport Is Nothing Then
                                            subreportName = objSubReport.SubreportName

                                            crdSubReportDocument = oReport.OpenSubreport(subreportName)
                                            Select Case subreportName
                                                Case "crptPurchaseOrderSignatureSub.rpt"
                                                    ' In the report footer the signature subreport binds
                                                    ' to the session's employee table, not to the
                                                    ' authorising employee fetched in the page footer
                                                    ' case.
                                                    crdSubReportDocument.SetDataSource(Common.cSession.EmployeeData.Tables("tblEmployee"))
                                            End Select
                                        End If
                                End Select
                            Next
                        Case "PageFooter"
                            For j As Integer = 0 To oReport.ReportDefinition.Sections(i).ReportObjects.Count - 1
                                Select Case oReport.ReportDefinition.Sections(i).ReportObjects(j).Kind.ToString()
                                    Case "TextObject"
                                        objText = GetTextObject(oReport, oReport.ReportDefinition.Sections(i).ReportObjects(j).Name.ToString())
                                        Select Case objText.Name.Trim()
                                            Case "txtoTerms"
                                                Dim sTradingName As String = IIf(IsDBNull(Common.cSession.CompanyData.Tables("tblCompany").Rows(0)("TradingName")), "", Common.cSession.CompanyData.Tables("tblCompany").Rows(0)("TradingName"))
                                                ' {0} receives the trading name, which is blank when
                                                ' the column is null.
                                                objText.Text = String.Format("#  Goods received without Relevant paperwork will be refused; " & _
                                                "  #  All goods are subject to Quality Control check; " & _
                                                "# {0}  Terms and Conditions apply (Copy available upon request);", sTradingName)

                                            Case "txtoAddCompany"
                                                objText.Text = IIf(IsDBNull(Common.cSession.CompanyData.Tables("tblCompany").Rows(0)("FullAddress")), "", Common.cSession.CompanyData.Tables("tblCompany").Rows(0)("FullAddress"))
                                            ' An empty case: the object keeps its designed text,
                                            ' the same as an unlisted name.
                                            Case "txtoVersion"
                                            Case "txtoVATNo"
                                                ' The VAT number comes from the order row, while the
                                                ' company registration number below comes from
                                                ' session company data.
                                                objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("VatRegNumber")), "", ds.Tables("PurchaseOrder").Rows(0)("VatRegNumber"))
                                            Case "txtRegNo"
                                                objText.Text = IIf(IsDBNull(Common.cSession.CompanyData.Tables("tblCompany").Rows(0)("CompanyRegNumber")), "", Common.cSession.CompanyData.Tables("tblCompany").Rows(0)("CompanyRegNumber"))
                                            Case "txtoRemarks"
                                                objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("Note")), "", ds.Tables("PurchaseOrder").Rows(0)("Note"))
                                            Case "txtoNote"
                                                objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("Note")), "", ds.Tables("PurchaseOrder").Rows(0)("Note"))
                                            Case "txtoAuthorisedEmployee"
                                                objText.Text = IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("AuthorisedEmployee")), "", ds.Tables("PurchaseOrder").Rows(0)("AuthorisedEmployee"))
                                            ' The same DBNull-as-empty test as in the report
                                            ' footer, but here the date format follows the layout
                                            ' choice.
                                            Case "txtoAuthorisedDate"
                                                If (ds.Tables("PurchaseOrder").Rows(0)("AuthorisedDate").ToString().Length = 0) Then
                                                    objText.Text = ""
                                                Else
                                                    If Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101").Length > 0 AndAlso CInt(Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101")(0)("Value")) = 2 Then
                                                        objText.Text = CDate(ds.Tables("PurchaseOrder").Rows(0)("AuthorisedDate")).ToString("dd/MM/yyyy")
                                                    Else
                                                        objText.Text = CDate(ds.Tables("PurchaseOrder").Rows(0)("AuthorisedDate")).ToString("dd/MMM/yyyy")
                                                    End If
                                                End If
                                        End Select

                                    Case "SubreportObject"

                                        objSubReport = GetSubreportObject(oReport, oReport.ReportDefinition.Sections(i).ReportObjects(j).Name.ToString())
                                        If Not objSubReport Is Nothing Then
                                            subreportName = objSubReport.SubreportName

                                            crdSubReportDocument = oReport.OpenSubreport(subreportName)
                                            Select Case subreportName
                                                Case "crptPurchaseOrderSignatureSub.rpt"
                                                    ' With an authorising employee, that employee's
                                                    ' record is fetched through the web service and
                                                    ' bound. With none, Clone gives an empty table with
                                                    ' the same columns, so the subreport still binds but
                                                    ' prints no employee row.
                                                    If Not IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("AuthorisedEmployeeID")) Then
                                                        Dim employeeDataSet = Common.Common.oWS.GetEmployee(ds.Tables("PurchaseOrder").Rows(0)("AuthorisedEmployeeID"), Common.cSession.DealerCode)
                                                        crdSubReportDocument.SetDataSource(employeeDataSet.Tables("tblEmployee"))
                                                    Else
                                                        Dim dTable As DataTable
                                                        dTable = Common.cSession.EmployeeData.Tables("tblEmployee").Clone()
                                                        crdSubReportDocument.SetDataSource(dTable)
                                                    End If
                                            End Select
                                        End If
                                End Select
                            Next

                    End Select
                Next


                ' Runs once all sections are filled. The alternative layout binds its main report
                ' to a freshly padded copy of the detail rows, padded exactly as for the detail
                ' subreport (e.g. 5 rows become 23).
                If Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101").Length > 0 AndAlso CInt(Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101")(0)("Value")) = 2 Then

                    Dim dtPurchaseOrderDetailAlternativeclone As DataTable
                    dtPurchaseOrderDetailAlternativeclone = ds.Tables("PurchaseOrderDetail").Copy

                    Dim remainder As Integer = 0
                    Math.DivRem(dtPurchaseOrderDetailAlternativeclone.Rows.Count, 22, remainder)
                    Dim iBlankRowCount As Integer = 22 - remainder
                    If iBlankRowCount > 0 Then
                        For iRowIndex As Integer = 0 To iBlankRowCount
                            Dim dr As DataRow = dtPurchaseOrderDetailAlternativeclone.NewRow
                            dtPurchaseOrderDetailAlternativeclone.Rows.Add(dr)
                        Next
                    End If

                    oReport.SetDataSource(dtPurchaseOrderDetailAlternativeclone)

                    ' Without a subreport name the parameter is set on the main report. The
                    ' standard branch below passes the details subreport name so the value lands
                    ' there instead.
                    oReport.SetParameterValue("CustomCurrencySymbol", Common.cSession.CurrencySymbol)

                    Dim instrDeliveryAddress As String

                    Dim strDeliveryaddress As String
                    Dim strDeliveryaddress1 As String
                    Dim strDeliveryaddress2 As String

                    ' Builds one address part per line. Commas become line breaks, double breaks
                    ' left by empty parts are collapsed once, and each part is trimmed (which also
                    ' drops leftover line-break characters) and ended with a comma. The final
                    ' comma is then replaced by a full stop. For example, "1 Mill Lane, Town, AB1
                    ' 2CD" becomes "1 Mill Lane," then "Town," then "AB1 2CD." on three lines.
                    strDeliveryaddress = Replace(sSupplierAddress, ",", vbCrLf)
                    strDeliveryaddress1 = Replace(strDeliveryaddress, vbCrLf & vbCrLf, vbCrLf)

                    ' VB's Replace returns Nothing for an empty input, so an empty supplier
                    ' address ends as an empty string here.
                    If Not strDeliveryaddress1 Is Nothing Then
                        Dim astrArrayAddress1() As String = strDeliveryaddress1.Split(vbCrLf)
                        Dim iLength As Integer = astrArrayAddress1.Length
                        For k As Integer = 0 To astrArrayAddress1.Length - 1
                            instrDeliveryAddress += astrArrayAddress1(k).ToString.Trim & "," & vbCrLf
                        Next
                        ' Cutting at the last comma removes the trailing comma and line break
                        ' added to the final part.
                        If instrDeliveryAddress.LastIndexOf(",") > 0 Then
                            instrDeliveryAddress = instrDeliveryAddress.Substring(0, instrDeliveryAddress.LastIndexOf(","))
                            instrDeliveryAddress = instrDeliveryAddress + "."
                        End If
                    Else
                        instrDeliveryAddress = ""
                    End If
                    ' The supplier name goes on the first line, followed by the formatted address
                    ' lines.
                    oReport.SetParameterValue("DeliveryAddress", sSupplierName + vbCrLf + instrDeliveryAddress)

                    Dim instrinvoiceAddress As String
                    Dim strSiteaddress As String


                    ' The invoice address gets the same formatting, starting from the order's
                    ' InvoiceAddress column with null treated as empty and outer spaces trimmed.
                    strSiteaddress = Replace(IIf(IsDBNull(ds.Tables("PurchaseOrder").Rows(0)("InvoiceAddress")), "", ds.Tables("PurchaseOrder").Rows(0)("InvoiceAddress")).ToString.Trim, ",", vbCrLf)
                    strDeliveryaddress2 = Replace(strSiteaddress, vbCrLf & vbCrLf, vbCrLf)


                    If Not strDeliveryaddress2 Is Nothing Then
                        Dim astrArrayAddress2() As String = strDeliveryaddress2.Split(vbCrLf)
                        Dim iLength2 As Integer = astrArrayAddress2.Length
                        For j As Integer = 0 To astrArrayAddress2.Length - 1
                            instrinvoiceAddress += astrArrayAddress2(j).ToString.Trim & "," & vbCrLf
                        Next
                        If instrinvoiceAddress.LastIndexOf(",") > 0 Then
                            instrinvoiceAddress = instrinvoiceAddress.Substring(0, instrinvoiceAddress.LastIndexOf(","))
                            instrinvoiceAddress = instrinvoiceAddress + "."
                        End If

                    End If

                    ' The parameter name includes a space and must match the name defined in the
                    ' report.
                    oReport.SetParameterValue("Invoice Address", instrinvoiceAddress)

                    oReport.SetParameterValue("VatText", mCommon.sVATText)
                Else
                    ' The third argument sends each value to the named details subreport instead
                    ' of the main report.
                    oReport.SetParameterValue("CustomCurrencySymbol", Common.cSession.CurrencySymbol, "crptPurchaseOrderDetails.rpt")

                    oReport.SetParameterValue("VatText", mCommon.sVATText, "crptPurchaseOrderDetails.rpt")
                End If


                Cursor.Current = Cursors.Default

                ' The email path applies only when bEmail is set. SetImageSize is called on the
                ' report before the send method is checked.
                If bEmail Then
                    mCommon.SetImageSize(oReport)
                    Dim Salesman As DataRow = dsLookups.Tables("tblSupplier").Rows.Find(iSupplierID)
                    ' Send method 3 or 9 triggers mail. Any other or non-numeric value falls
                    ' through to the on-screen viewer even when bEmail is True. Or evaluates both
                    ' comparisons, but only after IsNumeric has passed.
                    If IsNumeric(Salesman("PurchaseOrderSendMethod")) AndAlso (Salesman("PurchaseOrderSendMethod") = 3 Or Salesman("PurchaseOrderSendMethod") = 9) Then
                        Dim mail As New Common.cMail()

                        ' Merge adds the supplier lookup table to ds, so the mail call receives
                        ' order, detail and supplier data in one dataset.
                        ds.Merge(dsLookups.Tables("tblSupplier"))

                        ' The export uses a fixed file name in the application folder, overwritten
                        ' by each emailed order.
                        Dim path As String = Application.StartupPath.ToString() + "\PO.pdf"
                        oReport.ExportToDisk(ExportFormatType.PortableDocFormat, path)
                        mail.Send(Common.cMail.enumMailType.PurchaseOrder, ds, False, path, "", Nothing, "", Nothing, "", False, False, "", False)
                        ' Returning here skips the viewer; the Finally still resets the cursor.
                        Exit Sub
                    End If
                End If

                ' ShowDialog blocks until the viewer is closed, and Dispose then releases that
                ' form.
                oReportView.crvReport.ReportSource = oReport
                oReportView.ShowDialog()
                oReportView.Dispose()

            End If
        Catch ex As Exception
            ' Resets the cursor before the modal message box.
            Cursor.Current = Cursors.Default
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

End Class
