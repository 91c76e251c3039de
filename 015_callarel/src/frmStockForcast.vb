' Builds a stock forecast (reordering) report from the filters on this form, and either shows it
' in a Crystal Reports viewer or writes it to a CSV file. On load, the region, site, supplier,
' department and category combo boxes are filled from web-service lists. Each list gets an extra
' ID 0 "<<Not Set>>" row in front. Changing the region or department re-queries the dependent site
' or category list. Print and Export both call StockStatusDetails_Reordering with the same filters
' and an as-of date of now minus the days in txtReorderDays; Print then fills named text objects
' in crptStockReorder, while Export writes the first nine result columns as CSV. Option Compare
' Text makes every string Select Case below case-insensitive.
Option Compare Text
Option Explicit On 

Imports System.Data
Imports System.Text
Imports Calritro.Reports
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports Calritro.View.Common

Public Class frmStockForcast
#Region "Class Variables"
    ''' <summary>
    ''' True only while LoadList runs from Load; the region and department SelectedIndexChanged
    ''' handlers test it so that binding each DataSource during load does not fire FilterSites or
    ''' FilterProductCategories.
    ''' </summary>
    Private bLoading As Boolean
    Protected objSubReport As SubreportObject
    Protected crdSubReportDocument As New ReportDocument
    ''' <summary>
    ''' Reused for each header and footer text object found while the report is being filled.
    ''' </summary>
    Protected objText As TextObject
    Protected objBox As BoxObject
    Protected objPic As PictureObject
    ''' <summary>
    ''' Holds the report shown by the last Print, kept at form level so the next Print can close and
    ''' dispose it before building a fresh crptStockReorder.
    ''' </summary>
    Private crdReportDocument As New CrystalDecisions.CrystalReports.Engine.ReportDocument
#End Region

#Region "Form Events"
    Private Sub frmStockForcast_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = mCommon.TranslateText("stock forecast report", "")
            ' Set before bLoading is raised, so the day option's change handler runs
            ' SetDateValues, which does not check bLoading, and txtReorderDays starts filled in.
            cmbReordDays.SelectedIndex = 0
            bLoading = True
            LoadList()
            bLoading = False
        Catch ex As Exception
            ' Load failures are shown, not thrown, so the form still opens with whichever combos
            ' were bound before the error.
            mCommon.MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

#Region "Controls Events"
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region

#Region "Internal Functions"
    ''' <summary>
    ''' Each list follows the same steps: fetch a DataSet, insert an ID 0 row at position 0, then
    ''' bind its DefaultView. Binding a non-empty list selects that first row, and
    ''' PopulateCrystalReport_Reorder treats a value of 0 as no choice, labelling it "&lt;&lt; All
    ''' &gt;&gt;". Errors are rethrown to Load, so a failure part-way leaves the earlier combos
    ''' bound and the later ones empty.
    ''' </summary>
    Private Sub LoadList()
        Dim oRow As DataRow
        Try
            Dim oRegionList As DataSet = Common.oWS.RegionList(0, cSession.DealerCode)
            oRow = oRegionList.Tables(0).NewRow
            oRow("RegionID") = 0
            oRow("RegionName") = mCommon.TranslateText("<<Not Set>>", "")
            oRegionList.Tables(0).Rows.InsertAt(oRow, 0)
            cmbReordRegion.DataSource = oRegionList.Tables(0).DefaultView
            cmbReordRegion.DisplayMember = "RegionName"
            cmbReordRegion.ValueMember = "RegionID"

            ' The site display column here is "Name", while FilterSites binds "SiteName" from
            ' SiteSearch; both keep SiteID as the value.
            Dim oSiteList As DataSet = Common.oWS.SiteList(0, cSession.DealerCode)
            oRow = oSiteList.Tables(0).NewRow
            oRow("SiteID") = 0
            oRow("Name") = mCommon.TranslateText("<<Not Set>>", "")
            oSiteList.Tables(0).Rows.InsertAt(oRow, 0)
            cmbReordSite.DataSource = oSiteList.Tables(0).DefaultView
            cmbReordSite.DisplayMember = "Name"
            cmbReordSite.ValueMember = "SiteID"

            Dim oSupplierList As DataSet = Common.oWS.ActiveSupplierList(cSession.DealerCode)
            oRow = oSupplierList.Tables(0).NewRow
            oRow("SupplierID") = 0
            oRow("Name") = mCommon.TranslateText("<<Not Set>>", "")
            oSupplierList.Tables(0).Rows.InsertAt(oRow, 0)
            cmbReordSupplier.DataSource = oSupplierList.Tables(0).DefaultView
            cmbReordSupplier.DisplayMember = "Name"
            cmbReordSupplier.ValueMember = "SupplierID"

            Dim oDepartmentList As DataSet = Common.oWS.DepartmentList(cSession.DealerCode)
            oRow = oDepartmentList.Tables(0).NewRow
            oRow("DepartmentID") = 0
            oRow("Name") = mCommon.TranslateText("<<Not Set>>", "")
            oDepartmentList.Tables(0).Rows.InsertAt(oRow, 0)
            cmbReordDept.DataSource = oDepartmentList.Tables(0).DefaultView
            cmbReordDept.DisplayMember = "Name"
            cmbReordDept.ValueMember = "DepartmentID"

            Dim oCategoryList As DataSet = Common.oWS.ProductCategoryList(0, cSession.DealerCode)
            oRow = oCategoryList.Tables(0).NewRow
            oRow("ProductCategoryID") = 0
            oRow("Name") = mCommon.TranslateText("<<Not Set>>", "")
            oCategoryList.Tables(0).Rows.InsertAt(oRow, 0)
            cmbReordCategory.DataSource = oCategoryList.Tables(0).DefaultView
            cmbReordCategory.DisplayMember = "Name"
            cmbReordCategory.ValueMember = "ProductCategoryID"

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' "7 Days" and "14 Days" fix the count and lock the box; any other option resets it to "0" and
    ''' lets the user type a count. A count of 0 makes the as-of date the current moment.
    ''' </summary>
    Private Sub SetDateValues()
        Try
            Select Case cmbReordDays.Text
                Case "7 Days"
                    txtReorderDays.Text = "7"
                    txtReorderDays.ReadOnly = True
                Case "14 Days"
                    txtReorderDays.Text = "14"
                    txtReorderDays.ReadOnly = True
                Case Else
                    txtReorderDays.Text = "0"
                    txtReorderDays.ReadOnly = False
            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the category list for the chosen department so that only matching categories can be
    ''' picked. DataSource is cleared before the new list is bound, and the same ID 0 placeholder is
    ''' put back first. Errors are shown here, not thrown, so a failed search leaves the combo
    ''' unbound.
    ''' </summary>
    Private Sub FilterProductCategories()
        Try
            Dim iDept As Integer
            Dim rNewRow As DataRow
            ' When the department placeholder is selected, this is 0 and is passed on to
            ' ProductCategorySearch as is.
            iDept = CInt(cmbReordDept.SelectedValue)
            cmbReordCategory.DataSource = Nothing
            Dim oProdCat As DataSet = Common.oWS.ProductCategorySearch("", iDept, 1, cSession.DealerCode)
            rNewRow = oProdCat.Tables(0).NewRow
            rNewRow("ProductCategoryID") = 0
            rNewRow("Name") = mCommon.TranslateText("<<Not Set>>", "")
            oProdCat.Tables(0).Rows.InsertAt(rNewRow, 0)
            cmbReordCategory.DataSource = oProdCat.Tables(0).DefaultView
            cmbReordCategory.DisplayMember = "Name"
            cmbReordCategory.ValueMember = "ProductCategoryID"
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the site list for the chosen region in the same way as FilterProductCategories,
    ''' with the placeholder again at position 0. Errors are shown here rather than raised.
    ''' </summary>
    Private Sub FilterSites()
        Try
            Dim iRegionID As Integer
            Dim rNewRow As DataRow
            iRegionID = CInt(cmbReordRegion.SelectedValue)
            cmbReordSite.DataSource = Nothing
            Dim oSite As DataSet = Common.oWS.SiteSearch(0, iRegionID, "", 0, True, cSession.DealerCode)
            rNewRow = oSite.Tables(0).NewRow
            rNewRow("SiteID") = 0
            rNewRow("SiteName") = mCommon.TranslateText("<<Not Set>>", "")
            oSite.Tables(0).Rows.InsertAt(rNewRow, 0)
            cmbReordSite.DataSource = oSite.Tables(0).DefaultView
            cmbReordSite.DisplayMember = "SiteName"
            cmbReordSite.ValueMember = "SiteID"
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Queries the reorder data, company, current employee and the display names of the chosen
    ''' filters, then fills crptStockReorder and shows it modally. It returns False only when the
    ''' employee lookup raises a SoapException; every other failure is rethrown to btnPrint_Click.
    ''' </summary>
    Private Function PopulateCrystalReport_Reorder() As Boolean
        Dim frmReportViewer As New frmReportViewer
        Dim crdLocalReportDocument As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Try
            Dim iMinus_AsofDays As Integer
            Dim iReorderIn As Integer
            Dim bWithCatBreakdown As Boolean
            Dim bWithBreakdown As Boolean
            ' Empty text counts as 0 days; non-numeric text makes CInt throw, which ends in
            ' btnPrint_Click's message box. Example: 14 gives an as-of date of Now.AddDays(-14),
            ' fourteen days back at the current time of day.
            iMinus_AsofDays = CInt(IIf(txtReorderDays.Text = "", 0, txtReorderDays.Text))
            iReorderIn = 0
            ' rbtYes drives both the breakdown argument sent to the service and the
            ' HideSiteBreakdown parameter, while rbtnProductCategoryYes only sets
            ' HideProductCategoryBreakDown.
            bWithCatBreakdown = CBool(IIf(rbtYes.Checked, True, False))
            bWithBreakdown = CBool(IIf(rbtnProductCategoryYes.Checked, True, False))

            Dim oProdCategory As DataSet = Common.oWS.StockStatusDetails_Reordering(Now.AddDays(-1 * iMinus_AsofDays), iReorderIn, cmbReordRegion.SelectedValue, cmbReordSite.SelectedValue, cmbReordSupplier.SelectedValue, cmbReordDept.SelectedValue, cmbReordCategory.SelectedValue, chkExcludeZeroSuggestedQty.Checked, chkExcludeZeroBackorderQty.Checked, cSession.DealerCode, bWithCatBreakdown)
            Dim oCompany As DataSet = Common.oWS.CompanyList(cSession.DealerCode)

            ' Credentials from the session are set on the shared service proxy before GetEmployee;
            ' the employee's FullName later fills the printed-by field.
            Dim cAuthentication As New ws.cCalritroAuthentication()
            Dim oCurrentUser As DataSet
            Try
                cAuthentication.UserName = cSession.UserName
                cAuthentication.Password = cSession.Password
                Common.oWS.cCalritroAuthenticationValue = cAuthentication
                oCurrentUser = Common.oWS.GetEmployee(cSession.LogedInEmployeeID, cSession.DealerCode)

            Catch ex As Web.Services.Protocols.SoapException
                ' A SoapException whose message contains neither phrase still ends the print with
                ' False, but without a message.
                If ex.Message.Contains("Authentication failed") Then
                    MessageBox.Show("Authentication failed", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf ex.Message.Contains("Please supply credentials") Then
                    MessageBox.Show("Please supply credentials", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Return False
            Catch ex As Exception
                Throw ex
            End Try

            ' Each label starts as "<< All >>" and is replaced by the looked-up name when its
            ' combo holds a non-zero ID. Each lookup reads row 0 of a named table, so Rows(0)
            ' throws if the service returns no row for that ID.
            Dim sRegion, sSite, sSupplier, sDepartment, sProductCategory As String
            sRegion = mCommon.TranslateText("<< All >>", "")
            sSite = mCommon.TranslateText("<< All >>", "")
            sSupplier = mCommon.TranslateText("<< All >>", "")
            sDepartment = mCommon.TranslateText("<< All >>", "")
            sProductCategory = mCommon.TranslateText("<< All >>", "")
            If cmbReordRegion.SelectedValue <> 0 Then
                Dim oRegionList As DataSet = Common.oWS.RegionList(cmbReordRegion.SelectedValue, cSession.DealerCode)
                sRegion = oRegionList.Tables("tblRegion").Rows(0).Item("RegionName")
            End If
            If cmbReordSite.SelectedValue <> 0 Then
                Dim oSiteList As DataSet = Common.oWS.SiteList(cmbReordSite.SelectedValue, cSession.DealerCode)
                sSite = oSiteList.Tables("tblSite").Rows(0).Item("Name")
            End If
            If cmbReordSupplier.SelectedValue <> 0 Then
                Dim oSupplier As DataSet = Common.oWS.SupplierList(cmbReordSupplier.SelectedValue, cSession.DealerCode)
                sSupplier = oSupplier.Tables("tblSupplier").Rows(0).Item("Name")
            End If
            If cmbReordDept.SelectedValue <> 0 Then
                Dim oDepartment As DataSet = Common.oWS.DepartmentSearch(cmbReordDept.SelectedValue, cSession.DealerCode)
                sDepartment = oDepartment.Tables("tblDepartment").Rows(0).Item("Name")
            End If
            If cmbReordCategory.SelectedValue <> 0 Then
                Dim oProductCat As DataSet = Common.oWS.ProductCategoryList(cmbReordCategory.SelectedValue, cSession.DealerCode)
                sProductCategory = oProductCat.Tables("tblProductCategory").Rows(0).Item("Name")
            End If

            ' The previous report is closed and disposed before being replaced, so repeated prints
            ' do not keep earlier documents open.
            If crdReportDocument IsNot Nothing Then
                crdReportDocument.Close()
                crdReportDocument.Dispose()
            End If
            crdReportDocument = New crptStockReorder
            'Update company details in report
            Dim iSectionIndex As Integer
            ' Only ReportHeader and PageFooter sections are scanned. Their text objects are
            ' matched by trimmed name, and any name not listed keeps the text set in the report
            ' design.
            For iSectionIndex = 0 To crdReportDocument.ReportDefinition.Sections.Count - 1
                Select Case crdReportDocument.ReportDefinition.Sections(iSectionIndex).Kind.ToString
                    Case "ReportHeader"
                        For iCount = 0 To crdReportDocument.ReportDefinition.Sections(iSectionIndex).ReportObjects.Count - 1
                            Select Case crdReportDocument.ReportDefinition.Sections(iSectionIndex).ReportObjects(iCount).Kind.ToString
                                Case "TextObject"
                                    ' The name found on the section object is looked up again
                                    ' through GetTextObject to get it typed as a TextObject.
                                    objText = GetTextObject(crdReportDocument, crdReportDocument.ReportDefinition.Sections(iSectionIndex).ReportObjects(iCount).Name.ToString)
                                    Select Case objText.Name.Trim
                                        Case "txtoCompanyName"
                                            objText.Text = oCompany.Tables("tblCompany").Rows(0).Item("TradingName")
                                        Case "txtoPrintedBy"
                                            objText.Text = oCurrentUser.Tables("tblEmployee").Rows(0).Item("FullName")
                                        Case "txtoRegion"
                                            objText.Text = sRegion
                                        Case "txtoSite"
                                            objText.Text = sSite
                                        Case "txtoSupplier"
                                            objText.Text = sSupplier
                                        Case "txtoProdDept"
                                            objText.Text = sDepartment
                                        Case "txtoProdCat"
                                            objText.Text = sProductCategory
                                        Case "txtoDays"
                                            ' Example: with 14 days this reads "14 [" then the
                                            ' date fourteen days back in d/MMM/yyyy form (no
                                            ' leading zero on the day, abbreviated month), then
                                            ' "]".
                                            objText.Text = iMinus_AsofDays.ToString & " [" & Now.AddDays(-1 * iMinus_AsofDays).ToString("d/MMM/yyyy") & "]"
                                        Case "txtoWithBreakdown"
                                            objText.Text = CStr(IIf(bWithCatBreakdown, "Yes", "No"))
                                        Case "txtoWithProductCategoryBreakDown"
                                            objText.Text = CStr(IIf(bWithBreakdown, "Yes", "No"))
                                        Case "txtoExcludeForecast"
                                            objText.Text = CStr(IIf(chkExcludeZeroSuggestedQty.Checked, "Yes", "No"))
                                        Case "txtoExcludeBackorder"
                                            objText.Text = CStr(IIf(chkExcludeZeroBackorderQty.Checked, "Yes", "No"))
                                    End Select
                            End Select
                        Next
                    Case "PageFooter"
                        For iCount = 0 To crdReportDocument.ReportDefinition.Sections(iSectionIndex).ReportObjects.Count - 1
                            Select Case crdReportDocument.ReportDefinition.Sections(iSectionIndex).ReportObjects(iCount).Kind.ToString
                                Case "TextObject"
                                    objText = GetTextObject(crdReportDocument, crdReportDocument.ReportDefinition.Sections(iSectionIndex).ReportObjects(iCount).Name.ToString)
                                    Select Case objText.Name.Trim
                                        Case "txtoAddCompany"
                                            ' The company fields read row 0 of tblCompany, so
                                            ' CompanyList must return at least one row.
                                            objText.Text = oCompany.Tables("tblCompany").Rows(0).Item("FullAddress")
                                        Case "txtoVersion"
                                            objText.Text = "calritro connect"
                                        Case "txtoVATNo"
                                            objText.Text = ""
                                    End Select
                            End Select
                        Next
                End Select
            Next

            'UPDATE REPORT WITH DATA
            crdReportDocument.SetDataSource(oProdCategory.Tables(0))
            ' The parameters invert the Yes/No options: choosing Yes sends hide = False, so the
            ' breakdown is shown.
            crdReportDocument.SetParameterValue("HideSiteBreakdown", Not bWithCatBreakdown)
            crdReportDocument.SetParameterValue("HideProductCategoryBreakDown", Not bWithBreakdown)
            frmReportViewer.crvReport.ReportSource = crdReportDocument
            frmReportViewer.Owner = Me
            ' ShowDialog blocks until the viewer closes, with this form as owner; the report stays
            ' in crdReportDocument afterwards.
            frmReportViewer.ShowDialog()
            frmReportViewer.Dispose()
        Catch ex As Exception
            Throw ex
        Finally
            frmReportViewer.Dispose()
            crdLocalReportDocument.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Writes the reorder data as CSV in the order the service returns rows. Only the first nine
    ''' columns appear. Header names have "Amount" removed, SuggestedOrderQty renamed to Forecast
    ''' and AllocatedQty to Allocated before translation. Every header and data line ends with a
    ''' comma, and each data line starts with CrLf, so the file has no final line break. An empty
    ''' result writes an empty file.
    ''' </summary>
    Private Function Export(ByVal strPathtoSave As String) As Boolean
        Dim intCounterRecords As Integer = 0
        Dim iMinus_AsofDays As Integer
        Dim iReorderIn As Integer
        Dim iStartColumn As Integer = 0
        Dim strDayLine As String = ""
        Dim oRecords As StringBuilder = New StringBuilder
        Dim dsVehicleList As DataSet
        Try
            iMinus_AsofDays = CInt(IIf(txtReorderDays.Text = "", 0, txtReorderDays.Text))
            iReorderIn = 0

            ' The same filters and as-of rule as the printed report, so an export matches what
            ' Print would show for the same choices.
            dsVehicleList = Common.oWS.StockStatusDetails_Reordering(Now.AddDays(-1 * iMinus_AsofDays), iReorderIn, cmbReordRegion.SelectedValue, cmbReordSite.SelectedValue, cmbReordSupplier.SelectedValue, cmbReordDept.SelectedValue, cmbReordCategory.SelectedValue, chkExcludeZeroSuggestedQty.Checked, chkExcludeZeroBackorderQty.Checked, cSession.DealerCode, IIf(rbtYes.Checked, True, False))
            For Each oRow As DataRow In dsVehicleList.Tables(0).Rows
                ' intCounterRecords counts the header names written. Once it is non-zero, later
                ' rows skip this block, so the header is written once and capped at nine names.
                If intCounterRecords = 0 Then
                    For Each dc As DataColumn In oRow.Table.Columns
                        If intCounterRecords < 9 Then
                            oRecords.Append(mCommon.TranslateText(dc.ColumnName.ToString.Replace("Amount", "").Replace("SuggestedOrderQty", "Forecast").Replace("AllocatedQty", "Allocated"), "") & ",")
                            intCounterRecords += 1
                        End If
                    Next
                End If
                oRecords.Append(vbCrLf)
                For Each dc As DataColumn In oRow.Table.Columns
                    ' iStartColumn counts the columns of the current row, so only the first nine
                    ' values are written; CsvField quotes any value that needs it.
                    If iStartColumn < 9 Then
                        oRecords.Append(CsvField(oRow(dc.ColumnName)) & ",")
                    End If
                    iStartColumn += 1
                Next
                ' Reset so the next row starts counting from its first column again.
                iStartColumn = 0
            Next
            ' A write failure is reported by SaveTextToFile's own message box and is not raised
            ' here.
            SaveTextToFile(oRecords.ToString, strPathtoSave)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Writes the whole string to FullPath, creating or overwriting the file through StreamWriter's
    ''' default encoding. It returns True only after the write completes; on error it shows the
    ''' message and returns False.
    ''' </summary>
    Public Shared Function SaveTextToFile(ByVal strData As String, ByVal FullPath As String) As Boolean
        Dim bAns As Boolean = False
        Try
            Using objReader As New System.IO.StreamWriter(FullPath)
                objReader.Write(strData)
                objReader.Close()
            End Using
            bAns = True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
        Return bAns
    End Function

    ''' <summary>
    ''' Quotes a value only if it holds a comma, double quote, CR or LF, doubling any inner quotes.
    ''' For example, a"b becomes "a""b" and 1,5 becomes "1,5", while plain values pass through
    ''' unchanged.
    ''' </summary>
    Private Shared Function CsvField(ByVal oValue As Object) As String
        Dim sValue As String = CStr(oValue & "")
        If sValue.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
            sValue = """" & sValue.Replace("""", """""") & """"
        End If
        Return sValue
    End Function

    Public Function App_Path() As String
        ' The base directory of the current application domain, i.e. the folder the application
        ' was loaded from.
        Return AppDomain.CurrentDomain.BaseDirectory
    End Function

    ''' <summary>
    ''' Looks up the object by name across the whole report definition and casts it. A name that is
    ''' not a text object makes CType throw, and that exception is rethrown to the caller.
    ''' </summary>
    Protected Function GetTextObject(ByVal crdReportDoc As ReportDocument, ByVal strReportObjectName As String) As TextObject
        Try
            Return CType(crdReportDoc.ReportDefinition.ReportObjects(strReportObjectName), TextObject)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same lookup as GetTextObject, cast to a subreport object.
    ''' </summary>
    Protected Function GetSubreportObject(ByVal crdReportDoc As ReportDocument, ByVal strReportObjectName As String) As SubreportObject
        Try
            Return CType(crdReportDoc.ReportDefinition.ReportObjects(strReportObjectName), SubreportObject)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same lookup as GetTextObject, cast to a box object.
    ''' </summary>
    Protected Function GetBoxObject(ByVal crdReportDoc As ReportDocument, ByVal strReportObjectName As String) As BoxObject
        Try
            Return CType(crdReportDoc.ReportDefinition.ReportObjects(strReportObjectName), BoxObject)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Runs on every change of the day option, including the first selection set in Load, since it
    ''' does not check bLoading.
    ''' </summary>
    Private Sub cmbReordDays_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReordDays.SelectedIndexChanged
        Try
            SetDateValues()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Cascades the department choice into the category list once loading has finished.
    ''' </summary>
    Private Sub cmbReordDept_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReordDept.SelectedIndexChanged
        Try
            If Not bLoading Then FilterProductCategories()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Cascades the region choice into the site list once loading has finished.
    ''' </summary>
    Private Sub cmbReordRegion_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReordRegion.SelectedIndexChanged
        Try
            If Not bLoading Then FilterSites()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the busy cursor for the whole query and report build, and restores it on both success
    ''' and error. The Boolean from PopulateCrystalReport_Reorder is not examined.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            Cursor = cSession.BusyMousePointer
            PopulateCrystalReport_Reorder()
            Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Cursor = cSession.NormalMousePointer
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Try
            With SaveFileDialog1
                ' The dialog opens in the folder holding the running assembly and offers only .csv
                ' files.
                .InitialDirectory = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
                .Filter = "csv (*.csv)|*.csv"
                .FilterIndex = 0
                .RestoreDirectory = True
                ' Cancelling writes nothing; only OK passes the chosen path on to Export.
                If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Me.Cursor = cSession.BusyMousePointer
                    Dim strPathtoSave As String = SaveFileDialog1.FileName
                    Export(strPathtoSave)
                End If
            End With
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try
    End Sub


End Class
