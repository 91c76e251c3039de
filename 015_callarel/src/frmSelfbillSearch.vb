' Lets a user search self bills by date range, dealer category, chosen dealers and reference, list
' them in a grid with tick boxes, and then preview, print or email the ticked bills. A search
' calls the web service, decompresses the reply into mdsSelfbill and binds its tblSelfBill view to
' the grid, while row 0 of tblSelfBill1 holds the total match count used in every status message.
' The print and email handlers walk the rows whose SelectDealer field is 1 and call PrintSelfBill
' for each bill. The export options of PrintSelfBill leave PDF paths in two form fields, which
' ExportAndEmail clears beforehand and reads afterwards. Every handler that reads mdsSelfbill
' needs a search to have run first. Option Compare Text makes the string comparisons in this file,
' including InStr and =, ignore case.
Option Compare Text
Imports Calritro.View.Common
Imports System.IO
Public Class frmSelfbillSearch

    ''' <summary>
    ''' Chooses what PrintSelfBill does. Details and Summary open a preview dialog. The two export
    ''' values write a PDF into the startup folder. Both takes the Case Else branch, which prints to
    ''' the report printer according to the Details and Summary tick boxes. ExportStatmentToPDF has
    ''' no case of its own, so it also takes the Case Else branch.
    ''' </summary>
    Private Enum ReportOption As Short
        Details
        Summary
        Both
        ExportInvoiceToPDF
        ExportStatmentToPDF
        ExportInvoiceDetailsToPDF
    End Enum
    ''' <summary>
    ''' Cleared before the dealer search dialog opens, and copied into txtSelectedDealers when that
    ''' dialog returns OK. The dialog receives this form as its owner.
    ''' </summary>
    Public mSelectedDearlerIDs As String
    ''' <summary>
    ''' This, not the text in txtSelectedDealers, is the dealer filter sent by GetSearchData. In
    ''' this file it is only ever emptied, by btnClear.
    ''' </summary>
    Public iSelectedDearlerIDs As String
    ''' <summary>
    ''' Result of the last search. Its tblSelfBill table holds the listed rows, and row 0 of
    ''' tblSelfBill1 holds RecordsCount, the total number of matches. It stays Nothing until a
    ''' search returns data.
    ''' </summary>
    Private mdsSelfbill As DataSet
    ''' <summary>
    ''' Running count of ticked rows shown in lblMsg. A search or Cancel resets it to 0, the
    ''' select-all box sets it to the row count or 0, and each tick click adds or removes 1.
    ''' </summary>
    Private intCountSelect As Integer
    Private iInvoiceFormat As Integer
    ''' <summary>
    ''' The grid's data source, and also the key used with BindingContext to find the current row
    ''' for the single-bill preview buttons.
    ''' </summary>
    Private dvSearchData As New DataView
    Private mIsFreeText As Boolean
    ''' <summary>
    ''' PDF paths written by the export branches of PrintSelfBill. ExportAndEmail empties them
    ''' before exporting, attaches whichever are non-blank, then deletes those files.
    ''' </summary>
    Private mSelfBillInvoiceFileName As String = ""
    Private mSelfBillInvoiceDetailFileName As String = ""
    ''' <summary>
    ''' Set by GetComapnyDetails to either the site VAT number or the company row's VatRegNumber.
    ''' </summary>
    Private strCompanyVatNo As String
    ''' <summary>
    ''' Set to True by PrintSelfBill whenever sending a report to the printer throws.
    ''' </summary>
    Private mPrinterNotConnect As Boolean = False
    ''' <summary>
    ''' Page size for a normal search: setting 37, or 100 if that setting is absent. btnSearch
    ''' compares it with RecordsCount to decide whether to enable Show All.
    ''' </summary>
    Private NumberOfRecordsToBeDisplayed As Integer

    'to enable/disable search criteria
    Private Sub EnableSearchCriteria(ByVal bstatus As Boolean)
        dtpFromDate.Enabled = bstatus
        dtpFromDate.Enabled = bstatus
        dtpTodate.Enabled = bstatus
        cmbDealerCategory.Enabled = bstatus
        txtSelectedDealers.Enabled = bstatus
        btnDealer.Enabled = bstatus
        btnClear.Enabled = bstatus
    End Sub

    'Create DGV columns
    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = False
            dgvResults.AllowUserToDeleteRows = False
            ' With auto-generation off, only the columns added below appear, even though the bound
            ' table carries more fields such as SelfBillID and DealerID.
            dgvResults.AutoGenerateColumns = False
            ' Single full-row selection means the current row of the CurrencyManager is the one
            ' bill that the Summary and Details buttons act on.
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True

            dgvResults.RowHeadersWidth = 22
            dgvResults.ColumnHeadersHeight = 30
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            With dgvResults.Columns
                .Clear()
                ' The tick column must be named SelectDealer, because the cell-click handler tests
                ' the column name, and select-all and the print and email filters use a
                ' SelectDealer field in the table.
                .Add(mCommon.AddDataGridViewColumn("Select", "SelectDealer", 60, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Dealer", "Dealer", 200, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Self Bill Referance", "SelfBillReferance", 150, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Self Bill Date", "SelfBillDate", 140, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' The format is the session currency symbol followed by #.00. With a $ symbol,
                ' 1234.5 would show as $1234.50 and 0.5 as $.50, because # prints no leading zero.
                .Add(mCommon.AddDataGridViewColumn("Total", "Total", 120, System.Windows.Forms.DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#" & ".00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'Get the search data 
    Private Sub GetSearchData(ByVal bShowAll As Boolean)
        Try

            Dim iTotalRows As Integer
            ' Format drops the picker's time: the from day is sent from its first second and the
            ' to day up to its last ("D 23:59:59"). The dealer filter is
            ' iSelectedDearlerIDs, not the text shown in txtSelectedDealers. bShowAll asks the
            ' service for every match instead of the limited first set.
            Dim compDSSearchData As Byte() = Common.oWS.SelfbillSearch(cSession.DealerCode, CDate(Format(dtpFromDate.Value, "dd/MMM/yyyy") & " 00:00:00"), CDate(Format(dtpTodate.Value, "dd/MMM/yyyy") & " 23:59:59"), cmbDealerCategory.SelectedValue, iSelectedDearlerIDs, txtSelfbillRef.Text, bShowAll)
            ' The service returns a compressed byte array, which DecompressDataSet turns back into
            ' the DataSet holding tblSelfBill and tblSelfBill1.
            mdsSelfbill = mCommon.DecompressDataSet(compDSSearchData, iTotalRows)

            If mdsSelfbill IsNot Nothing Then
                ' A nonzero row count converts to True here.
                If mdsSelfbill.Tables("tblSelfBill").Rows.Count Then
                    Call BindSearchResult()
                Else
                    ' Binding runs even when no rows came back, so the previous results are
                    ' replaced and the label shows 0 listed before the message appears.
                    Call BindSearchResult()

                    Me.Cursor = Cursors.Default
                    MessageBox.Show("No self bills found", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    'Bind DGV with search result
    Private Sub BindSearchResult()
        Try
            dvSearchData = Nothing
            dgvResults.DataSource = Nothing

            dvSearchData = mdsSelfbill.Tables("tblSelfBill").DefaultView
            With dvSearchData
                .AllowDelete = False
                .AllowEdit = True
                .AllowNew = False
            End With

            dgvResults.DataSource = dvSearchData

            ' The found count comes from the server total and the listed count from the rows
            ' actually returned. For example, 250 matches with a limit of 100 gives "250 Self
            ' Bill(s) found, 100 Self Bill(s) Listed / 0 Selected".
            lblMsg.Text = mdsSelfbill.Tables("tblSelfBill1").Rows(0)("RecordsCount") & Calritro.View.Common.mCommon.TranslateText(" Self Bill(s) found, ", "") & mdsSelfbill.Tables("tblSelfBill").Rows.Count & " " & Calritro.View.Common.mCommon.TranslateText("Self Bill(s) Listed / 0 Selected", "")
            chkSelect.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    'comboboxes employed by search
    Private Sub LoadAndBindLookup()
        Try

            Dim arrDataType As wsReference.ReferenceDataType() = New wsReference.ReferenceDataType(1) {wsReference.ReferenceDataType.PricingGroup, wsReference.ReferenceDataType.EmployeeRoles}
            Call Common.GetReferenceData(arrDataType)

            Dim dealerCategoryList As List(Of wsReference.ReferenceData) = Nothing
            Dim EmployeeRoleList As List(Of wsReference.ReferenceData) = Nothing

            ' TryGetValue leaves the list as Nothing if the cache has no entry for that type.
            ' CheckNullAndReturnArraySize turns that into a size of 0.
            cSession.ReferenceData.TryGetValue(wsReference.ReferenceDataType.PricingGroup, dealerCategoryList)
            cSession.ReferenceData.TryGetValue(wsReference.ReferenceDataType.EmployeeRoles, EmployeeRoleList)

            ' A VB array declared with upper bound n has n+1 slots, so the array has one slot per
            ' group plus one. With 3 groups it has 4 slots: index 0 holds Not Set and indices 1 to
            ' 3 hold the groups. With no list it holds Not Set alone.
            Dim arrDealerCategory(CheckNullAndReturnArraySize(dealerCategoryList)) As wsReference.ReferenceData
            Dim arrEmployeeRole(CheckNullAndReturnArraySize(EmployeeRoleList)) As wsReference.ReferenceData

            Dim rd As New wsReference.ReferenceData
            Dim rde As New wsReference.ReferenceData
            rd.ID = 0
            rd.Name = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            rd.DataType = wsReference.ReferenceDataType.PricingGroup

            ' Copies starting at index 1, leaving index 0 free for the Not Set entry.
            If dealerCategoryList IsNot Nothing Then dealerCategoryList.CopyTo(0, arrDealerCategory, 1, dealerCategoryList.Count)

            arrDealerCategory.SetValue(rd, 0)

            cmbDealerCategory.DataSource = arrDealerCategory
            cmbDealerCategory.DisplayMember = "Name"
            cmbDealerCategory.ValueMember = "ID"

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the list's count, or 0 when the list is Nothing. The caller uses the result as an
    ''' upper bound, which gives one spare slot.
    ''' </summary>
    Private Function CheckNullAndReturnArraySize(ByVal value As List(Of wsReference.ReferenceData)) As Integer
        Try
            If value Is Nothing Then
                Return 0
            Else
                Return value.Count
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Function
    'print self bill if required 
    Private Sub PrintSelfBill(ByVal SelfBillId As Integer, ByVal RptOption As ReportOption)
        ' This local iInvoiceFormat hides the form field of the same name.
        Dim ds As DataSet, iInvoiceFormat As Integer, iNoOfCopies As Integer
        Dim cSiteAddress As String
        Dim CompanyName As String, CompanyAddress As String, CompanyRegistration As String, CompanyRegNo As String
        Dim GroupName As String, GroupAddress As String, GroupRegistration As String
        Dim CompanyVatNo As String
        Dim myComReports As Object
        Dim strVatText As String
        Dim strVatPercent As String
        Dim FileName As String
        Dim strexportfilename As String
        Dim rptSelfBill As Calritro.Reports.rptCommissionStatmentDetails = Nothing

        Try
            rptSelfBill = New Calritro.Reports.rptCommissionStatmentDetails
            Dim RptViewer As New frmReportViewer
            Dim RptViewerForSummary As New frmReportViewer
            ' Sixteen values, indices 0 to 15. Each report type binds only the ones it names
            ' below.
            Dim paramFields(15) As CrystalDecisions.Shared.ParameterDiscreteValue

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=121").Length > 0 Then
                iInvoiceFormat = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=121")(0)("Value")
            Else
                iInvoiceFormat = 0
            End If

            ' The format is set to 2 here, whatever setting 121 holds, so the plain reprint call
            ' below is the one used.
            iInvoiceFormat = 2

            If iInvoiceFormat = 0 Then
                ' Formats 0 and 2 call the same reprint method. Format 1 calls the AF1 variant.
                ds = Common.oWS.SelfBillCommissionStatmentDetailsRePrint(cSession.DealerCode, SelfBillId, 0, CDate(Format(#1/1/1900#, "dd/MMM/yyyy")))
            ElseIf iInvoiceFormat = 1 Then
                ds = Common.oWS.SelfBillCommissionStatmentDetailsRePrintAF1(cSession.DealerCode, SelfBillId, 0, CDate(Format(#1/1/1900#, "dd/MMM/yyyy")))
            ElseIf iInvoiceFormat = 2 Then
                ds = Common.oWS.SelfBillCommissionStatmentDetailsRePrint(cSession.DealerCode, SelfBillId, 0, CDate(Format(#1/1/1900#, "dd/MMM/yyyy")))
            End If

            cSiteAddress = ""

            ' The site address is looked up only when setting 130 exists and is true. Otherwise it
            ' stays empty.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=130").Length > 0 AndAlso CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=130")(0)("Value")) Then
                Call GetSiteDetails(cSiteAddress)
            End If

            ' Two separate CompanyList calls are made. The Group values take FullAddress and the
            ' Company values take FullAddressLines. The first call also sets strCompanyVatNo.
            Call GetComapnyDetails(GroupName, GroupAddress, GroupRegistration)
            Call GetComapnyDetailsForHeader(CompanyName, CompanyAddress, CompanyRegistration)

            ' Copies printed come from setting 6. A missing setting or a value of 0 both become 1,
            ' so a print always produces at least one copy; a value of 2 prints two.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6").Length > 0 Then
                iNoOfCopies = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6")(0)("Value")
            Else
                iNoOfCopies = 1
            End If
            If iNoOfCopies = 0 Then
                iNoOfCopies = 1
            End If

            ' The VAT number comes from the site when ConsiderSiteAsCompany is true, otherwise
            ' from the company row. Both numbers are empty when there is no company row.
            If (cSession.CompanyData.Tables(0).Rows.Count) Then

                Dim dr As DataRow = cSession.CompanyData.Tables(0).Rows(0)
                CompanyRegNo = IIf(IsDBNull(dr("CompanyRegNumber")), "", dr("CompanyRegNumber"))
                If mCommon.ConsiderSiteAsCompany() Then
                    CompanyVatNo = mCommon.GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    CompanyVatNo = IIf(IsDBNull(dr("VatRegNumber")), "", dr("VatRegNumber"))
                End If
            Else
                CompanyRegNo = ""
                CompanyVatNo = ""
            End If

            ' A non-blank setting 16 is appended as a percentage. If sVATText were VAT and the
            ' setting were 20, the text would be "VAT 20%". A null or blank setting leaves the
            ' text unchanged.
            strVatPercent = ""
            strVatText = mCommon.sVATText

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=16").Length > 0 Then
                strVatPercent = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=16")(0)("Value")), "", cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=16")(0)("Value")).ToString
                If strVatPercent <> "" Then
                    strVatText = strVatText & " " & strVatPercent & "%"
                End If
            End If

            ' Each parameter needs its own ParameterDiscreteValue, because each one is added to a
            ' different parameter's CurrentValues.
            paramFields(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
            paramFields(1) = New CrystalDecisions.Shared.ParameterDiscreteValue
            paramFields(2) = New CrystalDecisions.Shared.ParameterDiscreteValue
            paramFields(3) = New CrystalDecisions.Shared.ParameterDiscreteValue
            paramFields(4) = New CrystalDecisions.Shared.ParameterDiscreteValue
            paramFields(5) = New CrystalDecisions.Shared.ParameterDiscreteValue
            paramFields(6) = New CrystalDecisions.Shared.ParameterDiscreteValue
            paramFields(7) = New CrystalDecisions.Shared.ParameterDiscreteValue
            paramFields(8) = New CrystalDecisions.Shared.ParameterDiscreteValue
            paramFields(9) = New CrystalDecisions.Shared.ParameterDiscreteValue
            paramFields(10) = New CrystalDecisions.Shared.ParameterDiscreteValue
            paramFields(11) = New CrystalDecisions.Shared.ParameterDiscreteValue
            paramFields(12) = New CrystalDecisions.Shared.ParameterDiscreteValue
            paramFields(13) = New CrystalDecisions.Shared.ParameterDiscreteValue
            paramFields(14) = New CrystalDecisions.Shared.ParameterDiscreteValue
            paramFields(15) = New CrystalDecisions.Shared.ParameterDiscreteValue
            paramFields(0).Value = GroupName
            paramFields(1).Value = CompanyAddress
            ' Joins registration and address with four spaces.
            paramFields(2).Value = CompanyRegistration & "    " & CompanyAddress
            paramFields(3).Value = "1"
            paramFields(4).Value = "1"
            paramFields(5).Value = cSession.CurrencySymbol
            paramFields(6).Value = CompanyVatNo
            paramFields(7).Value = 0
            ' Every output from this form carries the fixed copy text "Duplicate Copy".
            paramFields(8).Value = "Duplicate Copy"
            paramFields(9).Value = mIsFreeText

            paramFields(10).Value = CompanyRegNo
            paramFields(11).Value = GroupRegistration & "    " & GroupAddress
            paramFields(12).Value = cSession.LogedInSiteName
            paramFields(13).Value = cSession.UserName

            paramFields(14).Value = strVatText

            paramFields(15).Value = cSiteAddress

            ' Set to 2 again, so the detailed invoice report is the one created for myComReports.
            iInvoiceFormat = 2
            Select Case iInvoiceFormat
                Case 0
                    myComReports = New Calritro.Reports.rptSelfBilledInvoice
                Case 1
                    myComReports = New Calritro.Reports.rptSelfBilledInvoiceAlternateFormat1
                Case 2
                    myComReports = New Calritro.Reports.rptSelfBilledDetailedInvoice
            End Select


            ' Only Details and Summary show the viewer. The export and print branches still assign
            ' ReportSource but never open the dialog.
            Select Case RptOption
                Case ReportOption.Details

                    ' The logo subreport is fed the company table separately from the main data.
                    rptSelfBill.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))

                    ' The detail report uses the first table of the result. The summary report
                    ' uses the table named SelfBilledInvoice.
                    rptSelfBill.SetDataSource(ds.Tables(0))
                    RptViewer.crvReport.ReportSource = rptSelfBill

                    ' Parameter names must match those defined in the report. An unknown name
                    ' throws and ends up in the outer catch.
                    rptSelfBill.ParameterFields("CompanyName").CurrentValues.Add(paramFields(0))
                    rptSelfBill.ParameterFields("CompanyAddress").CurrentValues.Add(paramFields(1))

                    rptSelfBill.ParameterFields("VatRegNO").CurrentValues.Add(paramFields(6))

                    rptSelfBill.ParameterFields("InvoiceDate").CurrentValues.Add(paramFields(4))

                    rptSelfBill.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(paramFields(5))
                    rptSelfBill.ParameterFields("PriodEnd").CurrentValues.Add(paramFields(3))

                    'to show duplicate copy in report
                    rptSelfBill.ParameterFields("Copy").CurrentValues.Add(paramFields(8))
                    rptSelfBill.ParameterFields("CompanyRegNumber").CurrentValues.Add(paramFields(10))
                    rptSelfBill.ParameterFields("CompanyRegistration").CurrentValues.Add(paramFields(11))

                    rptSelfBill.ParameterFields("SiteName").CurrentValues.Add(paramFields(12))
                    rptSelfBill.ParameterFields("CreateName").CurrentValues.Add(paramFields(13))
                    rptSelfBill.ParameterFields("SiteAddress").CurrentValues.Add(paramFields(15))


                    ' ShowDialog blocks until the viewer closes. The report is closed afterwards
                    ' in Finally.
                    RptViewer.ShowDialog()

                Case ReportOption.Summary
                    ' The summary report also takes VatPer (fixed at 0), IsFreeTextOnly and
                    ' VatText, which the detail report is not given.
                    myComReports.SetDataSource(ds.Tables("SelfBilledInvoice"))
                    RptViewer.crvReport.ReportSource = myComReports

                    myComReports.ParameterFields("CompanyName").CurrentValues.Add(paramFields(0))
                    myComReports.ParameterFields("CompanyAddress").CurrentValues.Add(paramFields(1))

                    myComReports.ParameterFields("VatRegNO").CurrentValues.Add(paramFields(6))

                    myComReports.ParameterFields("InvoiceDate").CurrentValues.Add(paramFields(4))

                    myComReports.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(paramFields(5))
                    myComReports.ParameterFields("PriodEnd").CurrentValues.Add(paramFields(3))

                    myComReports.ParameterFields("VatPer").CurrentValues.Add(paramFields(7))

                    myComReports.ParameterFields("Copy").CurrentValues.Add(paramFields(8))
                    myComReports.ParameterFields("IsFreeTextOnly").CurrentValues.Add(paramFields(9))
                    myComReports.ParameterFields("VatText").CurrentValues.Add(paramFields(14))

                    myComReports.ParameterFields("SiteAddress").CurrentValues.Add(paramFields(15))

                    RptViewer.ShowDialog()

                ' Exports the summary invoice to a fixed file name in the startup folder. Each
                ' export overwrites the last, and the path is recorded for ExportAndEmail.
                Case ReportOption.ExportInvoiceToPDF
                    myComReports.SetDataSource(ds.Tables("SelfBilledInvoice"))
                    RptViewer.crvReport.ReportSource = myComReports

                    myComReports.ParameterFields("CompanyName").CurrentValues.Add(paramFields(0))
                    myComReports.ParameterFields("CompanyAddress").CurrentValues.Add(paramFields(1))

                    myComReports.ParameterFields("VatRegNO").CurrentValues.Add(paramFields(6))

                    myComReports.ParameterFields("InvoiceDate").CurrentValues.Add(paramFields(4))

                    myComReports.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(paramFields(5))
                    myComReports.ParameterFields("PriodEnd").CurrentValues.Add(paramFields(3))
                    myComReports.ParameterFields("VatPer").CurrentValues.Add(paramFields(7))

                    myComReports.ParameterFields("Copy").CurrentValues.Add(paramFields(8))
                    myComReports.ParameterFields("IsFreeTextOnly").CurrentValues.Add(paramFields(9))
                    myComReports.ParameterFields("VatText").CurrentValues.Add(paramFields(14))

                    myComReports.ParameterFields("SiteAddress").CurrentValues.Add(paramFields(15))
                    mCommon.SetImageSize(myComReports)

                    ' StartupPath has no trailing separator, hence the leading backslash. C:\App
                    ' becomes C:\App\SelfBillInvoice.pdf.
                    FileName = Application.StartupPath.ToString + "\SelfBillInvoice.pdf"
                    myComReports.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, FileName)
                    mSelfBillInvoiceFileName = FileName

                ' Same as the detail preview, but writes SelfBillInvoiceDetail.pdf and records its
                ' path for ExportAndEmail.
                Case ReportOption.ExportInvoiceDetailsToPDF

                    rptSelfBill.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                    rptSelfBill.SetDataSource(ds.Tables(0))
                    RptViewer.crvReport.ReportSource = rptSelfBill

                    rptSelfBill.ParameterFields("CompanyName").CurrentValues.Add(paramFields(0))
                    rptSelfBill.ParameterFields("CompanyAddress").CurrentValues.Add(paramFields(1))

                    rptSelfBill.ParameterFields("VatRegNO").CurrentValues.Add(paramFields(6))

                    rptSelfBill.ParameterFields("InvoiceDate").CurrentValues.Add(paramFields(4))

                    rptSelfBill.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(paramFields(5))
                    rptSelfBill.ParameterFields("PriodEnd").CurrentValues.Add(paramFields(3))

                    'to show duplicate copy in report
                    rptSelfBill.ParameterFields("Copy").CurrentValues.Add(paramFields(8))

                    rptSelfBill.ParameterFields("CompanyRegNumber").CurrentValues.Add(paramFields(10))
                    rptSelfBill.ParameterFields("CompanyRegistration").CurrentValues.Add(paramFields(11))

                    rptSelfBill.ParameterFields("SiteName").CurrentValues.Add(paramFields(12))
                    rptSelfBill.ParameterFields("CreateName").CurrentValues.Add(paramFields(13))
                    rptSelfBill.ParameterFields("SiteAddress").CurrentValues.Add(paramFields(15))
                    mCommon.SetImageSize(rptSelfBill)

                    strexportfilename = Application.StartupPath.ToString + "\SelfBillInvoiceDetail.pdf"
                    rptSelfBill.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, strexportfilename)
                    mSelfBillInvoiceDetailFileName = strexportfilename

                ' Prints directly to the session report printer on A4, with iNoOfCopies collated
                ' copies. Page range 0 to 0 means all pages. The detail report prints first when
                ' chkDetail is ticked, then the summary report when chkSummary is ticked.
                Case Else
                    If chkDetail.Checked Then
                        rptSelfBill.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                        rptSelfBill.SetDataSource(ds.Tables(0))
                        RptViewer.crvReport.ReportSource = rptSelfBill

                        rptSelfBill.ParameterFields("CompanyName").CurrentValues.Add(paramFields(0))
                        rptSelfBill.ParameterFields("CompanyAddress").CurrentValues.Add(paramFields(1))

                        rptSelfBill.ParameterFields("VatRegNO").CurrentValues.Add(paramFields(6))

                        rptSelfBill.ParameterFields("InvoiceDate").CurrentValues.Add(paramFields(4))

                        rptSelfBill.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(paramFields(5))
                        rptSelfBill.ParameterFields("PriodEnd").CurrentValues.Add(paramFields(3))

                        'to show duplicate copy in report
                        rptSelfBill.ParameterFields("Copy").CurrentValues.Add(paramFields(8))

                        rptSelfBill.ParameterFields("CompanyRegNumber").CurrentValues.Add(paramFields(10))
                        rptSelfBill.ParameterFields("CompanyRegistration").CurrentValues.Add(paramFields(11))

                        rptSelfBill.ParameterFields("SiteName").CurrentValues.Add(paramFields(12))
                        rptSelfBill.ParameterFields("CreateName").CurrentValues.Add(paramFields(13))
                        rptSelfBill.ParameterFields("SiteAddress").CurrentValues.Add(paramFields(15))
                        mCommon.SetImageSize(rptSelfBill)
                        ' A printer failure sets mPrinterNotConnect and shows a message but is not
                        ' rethrown, so the summary part still runs and btnPrint goes on to the
                        ' next bill.
                        Try


                            rptSelfBill.PrintOptions.PrinterName = cSession.ReportPrinter
                            rptSelfBill.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4
                            rptSelfBill.PrintToPrinter(iNoOfCopies, True, 0, 0)

                        Catch ex As Exception
                            mPrinterNotConnect = True
                            mCommon.MsgBox("Printing process generated an error." & vbCrLf & "Please check your printer(s) setup and if you are using a network printer, please check whether it is connected.", MsgBoxStyle.Information, "salestar connect")
                        End Try

                    End If

                    If chkSummary.Checked Then
                        myComReports.SetDataSource(ds.Tables("SelfBilledInvoice"))
                        RptViewerForSummary.crvReport.ReportSource = myComReports

                        myComReports.ParameterFields("CompanyName").CurrentValues.Add(paramFields(0))
                        myComReports.ParameterFields("CompanyAddress").CurrentValues.Add(paramFields(1))

                        myComReports.ParameterFields("VatRegNO").CurrentValues.Add(paramFields(6))

                        myComReports.ParameterFields("InvoiceDate").CurrentValues.Add(paramFields(4))

                        myComReports.ParameterFields("CustomCurrencySymbol").CurrentValues.Add(paramFields(5))
                        myComReports.ParameterFields("PriodEnd").CurrentValues.Add(paramFields(3))
                        myComReports.ParameterFields("VatPer").CurrentValues.Add(paramFields(7))

                        myComReports.ParameterFields("Copy").CurrentValues.Add(paramFields(8))
                        myComReports.ParameterFields("IsFreeTextOnly").CurrentValues.Add(paramFields(9))
                        myComReports.ParameterFields("VatText").CurrentValues.Add(paramFields(14))

                        myComReports.ParameterFields("SiteAddress").CurrentValues.Add(paramFields(15))
                        mCommon.SetImageSize(myComReports)

                        Try

                            myComReports.PrintOptions.PrinterName = cSession.ReportPrinter
                            myComReports.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4
                            myComReports.PrintToPrinter(iNoOfCopies, True, 0, 0)

                        Catch ex As Exception
                            mPrinterNotConnect = True
                            mCommon.MsgBox("Printing process generated an error." & vbCrLf & "Please check your printer(s) setup and if you are using a network printer, please check whether it is connected.", MsgBoxStyle.Information, "salestar connect")
                        End Try

                    End If

            End Select

            RptViewer.Dispose()
            RptViewerForSummary.Dispose()

        Catch ex As Exception
            mCommon.MsgBox("Self bill printing failed.", MsgBoxStyle.Information, "salestar connect")
            Throw ex
        Finally
            ' Finally runs on every path, so both report objects are closed whichever branch ran
            ' or failed.
            If rptSelfBill IsNot Nothing Then
                rptSelfBill.Close()
                rptSelfBill.Dispose()
            End If
            If myComReports IsNot Nothing Then
                myComReports.Close()
                myComReports.Dispose()
            End If
        End Try


    End Sub
    ''' <summary>
    ''' Reads the first company row for the dealer and returns trading name, full address and
    ''' registered name through ByRef, with DBNull mapped to "". It also sets strCompanyVatNo as a
    ''' side effect. If the call throws, the message is shown and the arguments keep their incoming
    ''' values.
    ''' </summary>
    Private Sub GetComapnyDetails(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)
        Dim dsTmp As DataSet
        Try
            dsTmp = Common.oWS.CompanyList(cSession.DealerCode)
            If dsTmp.Tables(0).Rows.Count Then
                Dim dr As DataRow = dsTmp.Tables(0).Rows(0)
                CompanyName = IIf(IsDBNull(dr("TradingName")), "", dr("TradingName"))
                CompanyAddress = IIf(IsDBNull(dr("FullAddress")), "", dr("FullAddress"))
                Registration = IIf(IsDBNull(dr("RegisteredName")), "", dr("RegisteredName"))
                If mCommon.ConsiderSiteAsCompany() Then
                    strCompanyVatNo = mCommon.GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    strCompanyVatNo = IIf(IsDBNull(dr("VatRegNumber")), "", dr("VatRegNumber"))
                End If
            Else
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
                strCompanyVatNo = ""
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the logged-in site in the session site list and returns its address lines. If no
    ''' row matches, dr(0) throws and the message is shown, leaving SiteAddress as passed in. A
    ''' Nothing site list also leaves it untouched.
    ''' </summary>
    Private Sub GetSiteDetails(ByRef SiteAddress As String)
        Try
            Dim dstmp As DataSet
            Dim dr() As DataRow

            dstmp = cSession.SiteList
            If dstmp IsNot Nothing Then
                If dstmp.Tables(0).Rows.Count > 0 Then
                    dr = dstmp.Tables(0).Select("SiteID =" & cSession.LogedInSiteID)
                    SiteAddress = IIf(IsDBNull(dr(0).Item("SiteAddressLines")), "", dr(0).Item("SiteAddressLines"))
                Else
                    SiteAddress = ""
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same lookup as GetComapnyDetails, but takes FullAddressLines and sets no VAT number.
    ''' </summary>
    Private Sub GetComapnyDetailsForHeader(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)
        Dim dsTmp As DataSet
        Try
            dsTmp = Common.oWS.CompanyList(cSession.DealerCode)
            If dsTmp.Tables(0).Rows.Count > 0 Then
                Dim dr As DataRow = dsTmp.Tables(0).Rows(0)
                CompanyName = IIf(IsDBNull(dr("TradingName")), "", dr("TradingName"))
                CompanyAddress = IIf(IsDBNull(dr("FullAddressLines")), "", dr("FullAddressLines"))
                Registration = IIf(IsDBNull(dr("RegisteredName")), "", dr("RegisteredName"))
            Else
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Gets the country's default tax group and merges that group's list into the same DataSet,
    ''' then reads Rate from the second table. Concatenating with "" and passing through Val turns a
    ''' null rate into 0. It returns 0 when there is no country row, and also after an error,
    ''' through the Function default.
    ''' </summary>
    Private Function GetVatDetails() As Decimal
        Dim ds As DataSet

        Try
            ds = Common.oWS.SelectedCountry(cSession.LogedInCountryID, cSession.DealerCode)
            If ds.Tables(0).Rows.Count Then
                ds.Merge(Common.oWS.TaxGroupList(CInt(ds.Tables(0).Rows(0).Item("DefaultTaxGroupID")), cSession.DealerCode))
                Return Val(ds.Tables(1).Rows(0).Item("Rate") & "")

            End If
            Return 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns True when a report printer is configured. Otherwise it offers the system settings
    ''' form and, once that closes, returns True only if cSession.ReportPrinter is non-blank. After
    ''' an error it returns the default, False.
    ''' </summary>
    Private Function CheckSysPrinters() As Boolean
        Try
            If mCommon.IsPrinter(mCommon.Printers.ReportPrinter) Then
                Return True
            Else
                If mCommon.MsgBox("Do you want to setup report printer now, to continue printing.", _
                                    MsgBoxStyle.YesNo + MsgBoxStyle.Question, "salestar connect") = Windows.Forms.DialogResult.Yes Then

                    Dim frm As New frmSystem
                    frm.SalestarOwner = Me
                    frm.StartPosition = FormStartPosition.CenterParent
                    frm.ShowDialog()
                    frm.Dispose()
                    If cSession.ReportPrinter Is Nothing OrElse cSession.ReportPrinter.Trim = "" Then
                        Return False
                    Else
                        Return True
                    End If
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message & ex.StackTrace, MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Function


    ''' <summary>
    ''' Emails one self bill: it writes the export rows to SelfBill.csv, optionally exports summary
    ''' and detail PDFs, sends them in one mail and deletes the temporary files. It returns False on
    ''' each early exit (no rows, ID 0, no data) and after an error, through the Function default.
    ''' </summary>
    Private Function ExportAndEmail(ByVal iDealerID As Integer, ByVal iSelfbillID As Integer, ByVal sSendAddress As String, ByVal sSelfBillReferance As String, ByVal bFreetxt As Boolean) As Boolean
        Try
            Dim bRetMail As Boolean
            If dgvResults.RowCount = 0 Then Exit Function

            Dim iRow As Integer
            Dim Row As DataRow
            Dim cmr As CurrencyManager
            cmr = BindingContext(dvSearchData)
            bRetMail = False
            Dim bError As Boolean = False

            Dim sBuff As String = ""
            Dim bFileName As String = ""
            ' Emptying both paths first keeps a PDF from an earlier bill from being attached when
            ' this bill's export is skipped.
            mSelfBillInvoiceFileName = ""

            mSelfBillInvoiceDetailFileName = ""
            ' iRow is the self bill ID, not a grid row index.
            iRow = iSelfbillID


            sBuff = "Emailing self bill " & sSelfBillReferance

            If iRow = 0 Then Exit Function

            Dim bHeading As String = ""
            Dim ds As DataSet = Common.oWS.SelfBillExport(cSession.DealerCode, iRow)
            If ds Is Nothing Then Exit Function

            Dim iColumnCount As Integer = 0
            Dim iRowCount As Integer = 0

            ' Builds the CSV. On the first row, the first two columns become "Name,Value" lines
            ' and the remaining column names form a heading line. Each row then adds a line of the
            ' values from the third column onward, each followed by a comma. For columns A,B,C,D
            ' and rows (a,b,c,d),(e,f,g,h) the result is "A,a", "B,b", "C,D,", "c,d,", "g,h,".
            ' iRowCount counts columns here and is reset for each row.
            For Each Row In ds.Tables(0).Rows
                If iColumnCount = 0 Then
                    For Each dcp As DataColumn In Row.Table.Columns
                        If iColumnCount < 2 Then
                            bHeading = bHeading & dcp.ColumnName.ToString & "," & Row(dcp.ColumnName) & vbCrLf
                            iColumnCount = iColumnCount + 1
                        Else
                            bHeading = bHeading & dcp.ColumnName.ToString & ","
                            iColumnCount = iColumnCount + 1
                        End If
                    Next
                End If
                bHeading = bHeading + vbCrLf
                For Each dcp As DataColumn In Row.Table.Columns
                    If iRowCount > 1 Then
                        bHeading = bHeading & Row(dcp.ColumnName) & ","
                    End If

                    iRowCount = iRowCount + 1
                Next
                iRowCount = 0
            Next

            ' Three slots; only indices 0 and 1 are ever filled, and any slot not filled stays
            ' Nothing.
            Dim arrDocFile(2) As String
            ' Session credentials are set on the service before the customer lookup.
            Dim wServiceLogin As New ws.cSalestarAuthentication
            wServiceLogin.UserName = cSession.UserName
            wServiceLogin.Password = cSession.Password

            Common.oWS.cSalestarAuthenticationValue = wServiceLogin

            Dim dsCustomerDetails As DataSet = Common.oWS.CustomerListAll(iDealerID, cSession.DealerCode)
            Dim m As New cMail

            ' Free-text bills get no CSV, so bFileName stays "".
            If Not bFreetxt Then
                Call SaveTextToFile(bHeading, App_Path() & "SelfBill.csv")
                bFileName = App_Path() & "SelfBill.csv"
            End If

            ' The summary PDF is made for any bill when chkSummary is ticked. The detail PDF is
            ' made only for bills that are not free text.
            If chkSummary.Checked Then
                PrintSelfBill(iRow, ReportOption.ExportInvoiceToPDF)

            End If

            If chkDetail.Checked And bFreetxt = False Then
                PrintSelfBill(iRow, ReportOption.ExportInvoiceDetailsToPDF)

            End If
            If Not mSelfBillInvoiceFileName.Trim = "" Then arrDocFile(0) = mSelfBillInvoiceFileName
            If Not mSelfBillInvoiceDetailFileName.Trim = "" Then arrDocFile(1) = mSelfBillInvoiceDetailFileName

            bRetMail = m.Send(cMail.enumMailType.SelfBilledPricelistExport, dsCustomerDetails, False, bFileName, sSendAddress, arrDocFile, sBuff, Nothing, "", False, False, "", False)
            ' The temporary files are deleted whether or not the send succeeded. DeleteFile
            ' ignores a missing CSV, as happens with free-text bills.
            Call DeleteFile(App_Path() & "SelfBill.csv")
            If mSelfBillInvoiceFileName.Length > 0 Then Call DeleteFile(mSelfBillInvoiceFileName)
            If mSelfBillInvoiceDetailFileName.Length > 0 Then Call DeleteFile(mSelfBillInvoiceDetailFileName)

            If bRetMail Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")

        End Try
    End Function
    ''' <summary>
    ''' Deletes a file and ignores any error, such as the file not existing.
    ''' </summary>
    Private Sub DeleteFile(ByVal filename As String)
        Try
            Kill(filename)
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Overwrites the file, since append is False. It returns True on success, or shows the error
    ''' and returns False. ExportAndEmail does not check the result.
    ''' </summary>
    Public Shared Function SaveTextToFile(ByVal strData As String, ByVal FullPath As String) As Boolean
        Dim bAns As Boolean = False
        Try
            Using objReader As New StreamWriter(FullPath, False)
                objReader.Write(strData)
                objReader.Close()
            End Using
            bAns = True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
        Return bAns
    End Function
    ''' <summary>
    ''' BaseDirectory ends with a separator, so callers append file names to it directly.
    ''' </summary>
    Public Function App_Path() As String
        Return System.AppDomain.CurrentDomain.BaseDirectory
    End Function
    ''' <summary>
    ''' Clearing the table's rows also empties the grid through the bound view, and resets
    ''' select-all and the status texts.
    ''' </summary>
    Private Sub Clear()
        Try
            If mdsSelfbill IsNot Nothing Then mdsSelfbill.Tables("tblSelfBill").Rows.Clear()
            chkSelect.Checked = False
            chkSelect.Enabled = False
            lblMsg.Text = Calritro.View.Common.mCommon.TranslateText("0 Self Bill(s) found, 0 Self Bills Listed / 0 Selected", "")
            lblStatus.Text = ""
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Searches with the row limit, locks the criteria, ticks both output options and resets the
    ''' selection count. Show All is enabled only when the total exceeds the limit: with a limit of
    ''' 100, 250 matches enable it and 80 do not. If the search left mdsSelfbill as Nothing, the
    ''' count check throws and is caught here.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            GetSearchData(False)
            EnableSearchCriteria(False)

            chkDetail.Checked = True
            chkSummary.Checked = True
            intCountSelect = 0

            If NumberOfRecordsToBeDisplayed < mdsSelfbill.Tables("tblSelfBill1").Rows(0)("RecordsCount") Then
                lnkShowAll.Enabled = True
            Else
                lnkShowAll.Enabled = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the dealer picker modally. Only an OK result updates the displayed dealer text.
    ''' </summary>
    Private Sub btnDealer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDealer.Click
        Try
            mSelectedDearlerIDs = ""
            Dim frm As New frmDealerSearch
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtSelectedDealers.Text = mSelectedDearlerIDs
            End If
            frm.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Empties both the dealer filter sent to the search and the displayed text.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Try
            iSelectedDearlerIDs = ""
            txtSelectedDealers.Text = ""
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads the row limit, then builds the grid columns before loading the category lookup.
    ''' </summary>
    Private Sub frmSelfbillSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.StartPosition = FormStartPosition.CenterScreen
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=37").Length > 0 Then
                NumberOfRecordsToBeDisplayed = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=37")(0)("Value")
            Else
                NumberOfRecordsToBeDisplayed = 100
            End If
            Call CreateGridColumnStyle()
            Call LoadAndBindLookup()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkSelect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelect.CheckedChanged
        Try
            If chkSelect.Checked = False Then
                chkSelect.Text = "Select All"
            Else
                chkSelect.Text = "Deselect All"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' For a check box, Checked has already toggled by the time Click is raised, so this sees the
    ''' new state. It writes 1 or 0 into SelectDealer for every row, counts the rows, and sets
    ''' intCountSelect to that count or to 0.
    ''' </summary>
    Private Sub chkSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSelect.Click
        Dim iCount As Integer
        Try

            If dgvResults.RowCount = 0 Then Exit Sub
            For Each Rows As DataRow In mdsSelfbill.Tables("tblSelfBill").Rows
                If chkSelect.Checked = False Then
                    Rows("SelectDealer") = 0
                Else
                    Rows("SelectDealer") = 1
                End If

                iCount = iCount + 1
            Next

            If chkSelect.Checked Then
                lblMsg.Text = mdsSelfbill.Tables("tblSelfBill1").Rows(0)("RecordsCount") & Calritro.View.Common.mCommon.TranslateText(" Self Bill(s) found, ", "") & CStr(iCount) & " " & Calritro.View.Common.mCommon.TranslateText("Self Bills Listed", "") & " / " & CStr(iCount) & " " & Calritro.View.Common.mCommon.TranslateText("Selected", "")
                intCountSelect = iCount
            Else
                lblMsg.Text = mdsSelfbill.Tables("tblSelfBill1").Rows(0)("RecordsCount") & Calritro.View.Common.mCommon.TranslateText(" Self Bill(s) found, ", "") & iCount & " " & Calritro.View.Common.mCommon.TranslateText("Self Bills Listed / 0 Selected", "")
                intCountSelect = 0
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' EditedFormattedValue gives the tick state after this click, before the edit is committed, so
    ''' a tick adds 1 and an untick subtracts 1. Cells(0) is the tick column because it is added
    ''' first.
    ''' </summary>
    Private Sub dgvResults_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellContentClick
        Try
            Dim iCount As Integer = mdsSelfbill.Tables("tblSelfBill").Rows.Count
            If dgvResults.Columns(e.ColumnIndex).Name = "SelectDealer" Then

                If CBool(dgvResults.Rows(e.RowIndex).Cells(0).EditedFormattedValue) Then
                    intCountSelect = intCountSelect + 1
                Else
                    intCountSelect = intCountSelect - 1
                End If

                lblMsg.Text = mdsSelfbill.Tables("tblSelfBill1").Rows(0)("RecordsCount") & Calritro.View.Common.mCommon.TranslateText(" Self Bill(s) found, ", "") & iCount & " " & Calritro.View.Common.mCommon.TranslateText("Self Bill(s) Listed", "") & " / " & CStr(intCountSelect) & " " & Calritro.View.Common.mCommon.TranslateText("Selected", "")

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Previews the summary for the grid's current row. It stops if the printer check fails, if
    ''' there are no rows, or if the row's SelfbillID is 0.
    ''' </summary>
    Private Sub btnSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSummary.Click

        Try
            lblMsg.ForeColor = Color.Black


            If CheckSysPrinters() = False Then
                Exit Sub

            End If
            If dgvResults.RowCount = 0 Then Exit Sub
            Dim cmr As CurrencyManager

            cmr = BindingContext(dvSearchData)
            Dim iSelfbill As Integer = Val(CType(cmr.Current, DataRowView)("SelfbillID"))

            If iSelfbill = 0 Then Exit Sub
            PrintSelfBill(iSelfbill, ReportOption.Summary)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Prints every ticked bill using the Both option, which prints the detail report, the summary
    ''' report or both according to the tick boxes. At least one option must be ticked, and a report
    ''' printer must be set up.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            If chkDetail.Checked = False And chkSummary.Checked = False Then
                mCommon.MsgBox("Please select an email/print option", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                Exit Sub
            End If

            If CheckSysPrinters() = False Then
                Exit Sub
            End If
            Dim iSelfbillNo As Integer
            lblStatus.Text = Calritro.View.Common.mCommon.TranslateText("Printing...", "")

            For Each dr As DataRow In mdsSelfbill.Tables("tblSelfBill").Select("SelectDealer = 1")
                iSelfbillNo = 0
                Me.Cursor = Cursors.WaitCursor
                PrintSelfBill(CInt(dr.Item("SelfBillID")), ReportOption.Both)
                Me.Cursor = Cursors.Default
            Next
            lblStatus.Text = ""
        Catch ex As Exception
            ' An error mentioning "RPC server" is shown as a network printer problem; any other
            ' error shows its own message.
            If ex.Message.Contains("RPC server") Then
                mCommon.MsgBox("Printing process generated an error.If you are using a network printer please check it is connected properly", MsgBoxStyle.Information, "salestar connect")
            Else
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            End If

            lblStatus.Text = ""
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Previews the detail report for the current row. The printer check's result is ignored, so
    ''' the preview opens even if the user declines printer setup.
    ''' </summary>
    Private Sub btnDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetails.Click

        Try
            lblMsg.ForeColor = Color.Black


            CheckSysPrinters()

            If dgvResults.RowCount = 0 Then Exit Sub
            Dim cmr As CurrencyManager

            cmr = BindingContext(dvSearchData)
            Dim iSelfbill As Integer = Val(CType(cmr.Current, DataRowView)("SelfbillID"))

            If iSelfbill = 0 Then Exit Sub

            PrintSelfBill(iSelfbill, ReportOption.Details)


        Catch ex As Exception

            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Emails each ticked bill. When a self-bill email template exists, each bill is queued instead
    ''' of sent directly. iCountPending counts both queued bills and successful direct sends.
    ''' Dealers whose send failed are collected once each, using a case-insensitive InStr, and
    ''' listed at the end.
    ''' </summary>
    Private Sub btnEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmail.Click
        Try
            Dim iCountFailed As Integer = 0
            Dim iCountPending As Integer = 0
            Dim strDealers As String

            If chkDetail.Checked = False And chkSummary.Checked = False Then
                mCommon.MsgBox("Please select an email/print option", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                Exit Sub
            End If

            Dim mPendingEmailTemplateExists As Boolean = mCommon.IsEmailTemplateExists(EmailCategoryIdenfire.SelfBill, 0, "en", 0)
            For Each drEmail As DataRow In mdsSelfbill.Tables("tblSelfBill").Select("SelectDealer = 1")

                lblStatus.Text = Calritro.View.Common.mCommon.TranslateText("Emailing...", "")
                Me.Cursor = Cursors.WaitCursor
                If mPendingEmailTemplateExists Then
                    ' Queues the bill with the detail, summary and free-text flags as 1 or 0.
                    mCommon.SaveEmailPendingQueue(drEmail.Item("SelfBillID"), EmailCategoryIdenfire.SelfBill, "", "", "", 0, 0, 0, 0, 0, 0, 0, 0, 0D, 0D, 0D, 0D, 0, CInt(IIf(chkDetail.Checked, 1, 0)), CInt(IIf(chkSummary.Checked, 1, 0)), CInt(IIf(CBool(drEmail.Item("bfreetextonly")), 1, 0)), True)
                    iCountPending += 1
                Else
                    If Not ExportAndEmail(drEmail.Item("DealerID"), drEmail.Item("SelfBillID"), IIf(IsDBNull(drEmail.Item("SendAddress")), "", drEmail.Item("SendAddress")), drEmail.Item("SelfBillReferance"), CBool(drEmail.Item("bfreetextonly"))) Then
                        iCountFailed += 1
                        If InStr(strDealers, Trim(drEmail.Item("Dealer"))) = 0 Then
                            strDealers = strDealers + drEmail.Item("Dealer") + vbCrLf
                        End If
                    Else
                        iCountPending += 1
                    End If
                End If
                ' Shows the AppStarting cursor between bills. The Default cursor is restored after
                ' the loop.
                Me.Cursor = Cursors.AppStarting
            Next

            Me.Cursor = Cursors.Default
            If iCountFailed > 0 Then

                Dim frmW As New frmWebSaleMessage
                frmW.sText = "Unable to send email(s) to the following dealers, " & vbCrLf & strDealers
                frmW.StartPosition = FormStartPosition.CenterScreen

                frmW.ShowDialog()
                frmW.Dispose()
            Else
                mCommon.MsgBox("successfully sent email(s)", MsgBoxStyle.Information, "salestar connect")
            End If

            lblStatus.Text = ""

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            lblStatus.Text = ""
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Unlocks the criteria, unticks both options and disables Show All. Clear runs only when the
    ''' grid has rows.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            EnableSearchCriteria(True)
            chkDetail.Checked = False
            chkSummary.Checked = False
            lnkShowAll.Enabled = False
            intCountSelect = 0
            If dgvResults.RowCount = 0 Then Exit Sub
            Call Clear()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Searches again without the row limit. The criteria stay disabled after a search, so this
    ''' repeats the same criteria. Show All is then disabled.
    ''' </summary>
    Private Sub lnkShowAll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkShowAll.LinkClicked
        GetSearchData(True)
        lnkShowAll.Enabled = False
    End Sub
End Class
