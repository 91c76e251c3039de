' Produces a commission claim report for the dealer, filtered by supplier, date range, component
' type, commission-paid choice and a disconnected-components flag, and shows it either as a
' Crystal Reports preview or saves it as a CSV file. On load the form fills the supplier and
' component-type lists from the shared web service proxy and sets the dates to the previous
' calendar month. Print and export both check the date range first. Both then call
' CommisionClaimReport with the same arguments, read from the form controls. Print fills the
' header and footer text objects of a crptCommissionClaim document and shows it in a modal viewer,
' while export turns the first result table into comma-separated text and writes it through
' SaveTextToFile. Option Compare Text makes every = and Select Case string comparison below
' case-insensitive, including the checks on section kinds, object kinds and column names.
Option Compare Text
Imports Calritro.View.Common
Imports Salestar.PDFGenarator
Imports Salestar.Reports
Imports System.Text
Public Class frmCommissionClaimReport
    Inherits callarel.frmBase
    ''' <summary>
    ''' Holds the most recent lookup data; LoadProductType replaces it, but the supplier combo keeps
    ''' its reference to the earlier supplier table it was bound to.
    ''' </summary>
    Dim mdsLookUp As DataSet
    Protected objSubReport As CrystalDecisions.CrystalReports.Engine.SubreportObject
    Protected crdSubReportDocument As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Protected objText As CrystalDecisions.CrystalReports.Engine.TextObject
    Protected objBox As CrystalDecisions.CrystalReports.Engine.BoxObject
    Protected objPic As CrystalDecisions.CrystalReports.Engine.PictureObject
    ''' <summary>
    ''' A new crptCommissionClaim instance replaces this document on each print, and the Finally
    ''' block of that method disposes it.
    ''' </summary>
    Private crdReportDocument As New CrystalDecisions.CrystalReports.Engine.ReportDocument
#Region " Form Level Event handling "
    Private Sub frmCommissionClaimReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set the window name in the application taskbar 
        Me.Text = mCommon.TranslateText("commission claim report")
        ' Load order matters only for the defaults: the supplier list is bound first, then the
        ' component types, then the dates, and finally the first commission-paid entry is
        ' selected, because its index is sent to the service as a filter.
        LoadSupplier()
        LoadProductType()
        SetDates()
        cmbCommissionPaid.SelectedIndex = 0
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region
#Region " Data Load "
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Load the details into the top left hand corner group box
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub LoadSupplier()
        Try
            mdsLookUp = New DataSet
            ' The service result is merged into a fresh DataSet, and the code expects it to
            ' contain a table named tblSupplier with Name and SupplierID columns.
            mdsLookUp.Merge(Common.oWS.ActiveServiceProviderList(cSession.DealerCode))
            With cmbReordSupplier
                .DisplayMember = "Name"
                .ValueMember = "SupplierID"
                .DataSource = mdsLookUp.Tables("tblSupplier")
                ' Preselects the first supplier whose name matches the LIKE pattern; when none
                ' matches, the combo keeps its default selection.
                If mdsLookUp.Tables("tblSupplier").Select("Name like '%O2%'").Length > 0 Then
                    .SelectedValue = mdsLookUp.Tables("tblSupplier").Select("Name like '%O2%'")(0)("SupplierID")
                End If
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub LoadProductType()
        Try
            mdsLookUp = New DataSet
            ' The first argument 0 is passed straight to ProductTypeList, and the result must
            ' contain a tblProductType table.
            mdsLookUp.Merge(Common.oWS.ProductTypeList(0, cSession.DealerCode))
            Dim mdrRow As DataRow
            mdrRow = mdsLookUp.Tables("tblProductType").NewRow
            ' Adds a synthetic "All" entry with ID 0, so a SelectedValue of 0 is sent to the
            ' report service when no single component type is chosen.
            mdrRow("Name") = mCommon.TranslateText("<< All >>")
            mdrRow("ProductTypeID") = 0
            mdsLookUp.Tables("tblProductType").Rows.InsertAt(mdrRow, 0)

            With cmbComponentType
                .DisplayMember = "Name"
                .ValueMember = "ProductTypeID"
                .DataSource = mdsLookUp.Tables("tblProductType")
            End With

            ' The combo shows the table through its default view, so this sort reorders the whole
            ' list by Name, the inserted row included.
            mdsLookUp.Tables("tblProductType").DefaultView.Sort = "Name"
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region " File menu handling "
    Private Sub SetDates()
        ' Sets the start to the first day of the previous month: on 15 Mar 2024 the string is
        ' "1/Mar" shifted back, giving "1/Feb/2024", which is then converted to a date.
        dtpFrom.Value = Now.AddMonths(-1).ToString("1/MMM/yyyy")
        ' Builds the last day of the previous month from its day count. On 15 Mar 2024 this is
        ' DaysInMonth(2024, 2) = 29, giving "29/Feb/2024". In January the year passed in is the
        ' current one but the month is December, which always has 31 days, so the result stays
        ' correct.
        dtpTo.Value = DateTime.DaysInMonth(DateTime.Now.Year, DateTime.Now.AddMonths(-1).Month).ToString & DateTime.Now.AddMonths(-1).ToString("/MMM/yyyy")
    End Sub
#End Region
#Region " Book More Report "
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            ' An end date before the start date stops the print before any service call, and the
            ' cursor is never changed.
            If dtpTo.Value < dtpFrom.Value Then
                MessageBox.Show("Please select a valid date range.", cProjectName, MessageBoxButtons.OK, _
                                                           MessageBoxIcon.Information)
                Exit Sub
            End If
            Me.Cursor = cSession.BusyMousePointer
            

            ' Any exceptions in the report method are mostly handled inside it, so this handler's
            ' catch mainly sees failures from the date check or from changing the cursor.
            PopulateCrystalReport_CommsionClaimReport()

            Me.Cursor = cSession.NormalMousePointer


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, cProjectName)
        End Try
      
    End Sub
    Private Function PopulateCrystalReport_CommsionClaimReport() As Boolean
        Dim objForm As New frmReportViewer
        Dim oRdDoc As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim odsCriteria As DataSet
        Try
            Dim odsResult As DataSet
            Dim odsCompany As DataSet
            ' The commission-paid filter is passed as the combo's index, not its text, so the
            ' order of its items must match what the service expects.
            odsResult = Common.oWS.CommisionClaimReport(cmbReordSupplier.SelectedValue, dtpFrom.Value, dtpTo.Value, cmbComponentType.SelectedValue, _
                                                        cmbCommissionPaid.SelectedIndex, chkIncDisComps.Checked, cSession.DealerCode)
            ' Company details supply the trading name for the header and the address for the
            ' footer. Row 0 must exist, or the exception is caught below and shown as a message.
            odsCompany = Common.oWS.CompanyList(cSession.DealerCode)
            Dim oAuth As New ws.cSalestarAuthentication
            ' Credentials are set on the shared service proxy before GetEmployee. A SOAP fault
            ' shows a message and ends the report. Any other failure is reported and also ends
            ' the report.
            Try
                oAuth.UserName = cSession.UserName
                oAuth.Password = cSession.Password
                Common.oWS.cSalestarAuthenticationValue = oAuth
                odsCriteria = Common.oWS.GetEmployee(cSession.LogedInEmployeeID, cSession.DealerCode)
            Catch ex As System.Web.Services.Protocols.SoapException
                If ex.Message.Contains("Authentication failed") Then
                    MessageBox.Show("Authentication failed", cProjectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf ex.Message.Contains("Please supply credentials") Then
                    MessageBox.Show("Please supply credentials", cProjectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show(ex.Message, cProjectName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Return False
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, cProjectName)
                Return False
            End Try

            Dim txtSupplier As String = mCommon.TranslateText("<< All >>")
            ' A supplier value of 0 keeps the "All" text in the header; any other value shows the
            ' supplier name as displayed in the combo.
            If cmbReordSupplier.SelectedValue <> 0 Then
                txtSupplier = cmbReordSupplier.Text
            End If
            Dim txtFrom As String = dtpFrom.Value.ToString("dd/MMM/yyyy")
            Dim txtTo As String = dtpTo.Value.ToString("dd/MMM/yyyy")
            crdReportDocument = New crptCommissionClaim
            ' Walks every section but fills text objects only in the report header and page
            ' footer, matching each object by its trimmed name; objects with other names are left
            ' as designed.
            For intSectionCount As Integer = 0 To crdReportDocument.ReportDefinition.Sections.Count - 1
                Dim strReportSectionKind As String = (crdReportDocument.ReportDefinition.Sections(intSectionCount).Kind).ToString
                If strReportSectionKind = "ReportHeader" Then
                    For intLoopCount As Integer = 0 To crdReportDocument.ReportDefinition.Sections(intSectionCount).ReportObjects.Count - 1
                        Dim str As String = (crdReportDocument.ReportDefinition.Sections(intSectionCount).ReportObjects(intLoopCount).Kind).ToString()
                        If str = "TextObject" Then
                            ' The object is looked up again by name across the whole report
                            ' definition, which gives the same object as the section entry being
                            ' iterated.
                            objText = GetTextObject(crdReportDocument, crdReportDocument.ReportDefinition.Sections(intSectionCount).ReportObjects(intLoopCount).Name.ToString)
                            Select Case objText.Name.Trim
                                Case "txtoCompanyName"
                                    objText.Text = odsCompany.Tables("tblCompany").Rows(0)("TradingName")
                                Case "txtoPrintedBy"
                                    ' Uses the FullName from the first tblEmployee row returned
                                    ' for the logged-in employee; an empty result raises an
                                    ' exception, which the outer catch reports.
                                    objText.Text = odsCriteria.Tables("tblEmployee").Rows(0)("FullName")

                                Case "txtoSupplier"
                                    objText.Text = txtSupplier
                                Case "txtoDateRange"
                                    objText.Text = txtFrom + " - " + txtTo
                                Case "txtoComponentType"
                                    objText.Text = cmbComponentType.Text.Trim
                                Case "txtoCommissionPaid"
                                    objText.Text = cmbCommissionPaid.Text.Trim
                            End Select

                        End If
                    Next
                ElseIf strReportSectionKind = "PageFooter" Then

                    For intLoopCount As Integer = 0 To crdReportDocument.ReportDefinition.Sections(intSectionCount).ReportObjects.Count - 1
                        Dim str As String = (crdReportDocument.ReportDefinition.Sections(intSectionCount).ReportObjects(intLoopCount).Kind).ToString()
                        If str = "TextObject" Then
                            objText = GetTextObject(crdReportDocument, crdReportDocument.ReportDefinition.Sections(intSectionCount).ReportObjects(intLoopCount).Name.ToString)
                            Select Case objText.Name.Trim
                                Case "txtoAddCompany"
                                    objText.Text = odsCompany.Tables("tblCompany").Rows(0)("FullAddress")
                                Case "txtoVersion"
                                    objText.Text = "salestar connect"
                                Case "txtoVATNo"
                                    objText.Text = ""
                            End Select

                        End If
                    Next
                End If
            Next
            ' Only the first table of the service result feeds the report. Both parameter names
            ' must exist in crptCommissionClaim, or SetParameterValue throws and the error is
            ' shown.
            crdReportDocument.SetDataSource(odsResult.Tables(0))
            crdReportDocument.SetParameterValue("CurrencySymbol", cSession.CurrencySymbol)
            crdReportDocument.SetParameterValue("IncludeDisconnectedComponents", chkIncDisComps.Checked)
            objForm.crvReport.ReportSource = crdReportDocument
            ' The viewer is modal, so the report documents stay alive until the user closes it and
            ' the Finally block disposes them.
            objForm.ShowDialog()
            objForm.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, cProjectName)
        Finally
            ' Runs on success and after a caught error alike, releasing the viewer form and both
            ' report documents.
            objForm.Dispose()
            oRdDoc.Dispose()
            crdReportDocument.Dispose()
        End Try
    End Function
    Protected Function GetTextObject(ByVal crdReportDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByVal strReportObjectName As String) As CrystalDecisions.CrystalReports.Engine.TextObject
        Try
            ' Looks up the object by name in the report definition and converts it to a
            ' TextObject; a name that is missing or belongs to another object kind makes the
            ' lookup or conversion throw back to the caller.
            GetTextObject = crdReportDoc.ReportDefinition.ReportObjects(strReportObjectName)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Protected Function GetSubreportObject(ByVal crdReportDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByVal strReportObjectName As String) As CrystalDecisions.CrystalReports.Engine.SubreportObject
        Try
            ' Same name lookup as GetTextObject, converted to a SubreportObject instead.
            GetSubreportObject = crdReportDoc.ReportDefinition.ReportObjects(strReportObjectName)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Protected Function GetBoxObject(ByVal crdReportDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByVal strReportObjectName As String) As CrystalDecisions.CrystalReports.Engine.BoxObject
        Try
            ' Same name lookup as GetTextObject, converted to a BoxObject instead.
            GetBoxObject = crdReportDoc.ReportDefinition.ReportObjects(strReportObjectName)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Dim filename As String
        Try
            If dtpTo.Value < dtpFrom.Value Then
                MessageBox.Show("Please select a valid date range.", cProjectName, MessageBoxButtons.OK, _
                                                           MessageBoxIcon.Information)
                Exit Sub
            End If
            With SaveFileDialog1
                ' The save dialog starts in the folder of the running executable and offers only
                ' .csv files.
                .InitialDirectory = System.IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
                .Filter = "csv (*.csv)|*.csv"
                .FilterIndex = 0
                .RestoreDirectory = True

            End With

            ' Export runs only when the user confirms a file name; cancelling skips it, and the
            ' cursor is reset either way.
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.Cursor = cSession.BusyMousePointer
                filename = Me.SaveFileDialog1.FileName
                Export(filename)
            End If
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, cProjectName)
        End Try
    End Sub

    Private Function Export(ByVal strPathtoSave As String) As Boolean
        Dim odsResult As DataSet
        ' intLoop counts header columns written; once it is above 0, the header block is skipped
        ' for every later row.
        Dim intLoop As Integer = 0  'intLoop is for the header
        Dim intLoop2 As Integer = 0
        Dim str As String = ""
        Dim sb As New System.Text.StringBuilder
        Try
            odsResult = Common.oWS.CommisionClaimReport(cmbReordSupplier.SelectedValue, dtpFrom.Value, dtpTo.Value, cmbComponentType.SelectedValue, _
                                                     cmbCommissionPaid.SelectedIndex, chkIncDisComps.Checked, cSession.DealerCode)
            ' An empty result table writes nothing to the builder, so SaveTextToFile creates an
            ' empty file.
            For Each mdrRow As DataRow In odsResult.Tables(0).Rows 'gets the rows
                If intLoop = 0 Then
                    For Each CurCol As DataColumn In mdrRow.Table.Columns 'get the columns
                        ' Only the first 18 columns get a header, matching the 18-column limit
                        ' applied to data values below. Each name ends with a trailing comma.
                        If intLoop < 18 Then 'worksout the header 
                            ' The order of the Replace calls matters: longer names come before
                            ' their suffixes. For example, "ComponentActivatedDate" becomes
                            ' "Component Activated Date" before the "ActivatedDate" rule runs, and
                            ' the spaces stop that rule from matching it again.
                            ' "CommissionReference" and "SupplierProductCode" are likewise handled
                            ' before "Reference" and "ProductCode".
                            sb.Append(mCommon.TranslateText(CurCol.ColumnName.ToString.Replace("PhoneNumber", "Phone Number").Replace("ComponentType", "Component Type") _
                                                                .Replace("ProductName", "Component Name").Replace("ComminsionClaim", "Commission Claim").Replace("ComponentActivatedDate", "Component Activated Date") _
                                                                .Replace("ActivatedDate", "Connection Date").Replace("CustomerName", "Customer Name").Replace("CustomerType", "Customer Type") _
                                                                .Replace("ConnectionType", "Connection Type").Replace("CommissionReference", "BCAD Ref No").Replace("Reference", "Agreement Number") _
                                                                .Replace("SupplierProductCode", "Supplier Component Code").Replace("ProductCode", "Component Code").Replace("Product Name", "Component Name") _
                                                                .Replace("ExpectedCommision", "Expected Total Commission").Replace("DueCommission", "Expected Due Commission").Replace("PaidCommission", "Paid Commission")) & ",")
                            intLoop += 1
                        End If
                    Next
                End If

                ' A line break is written before every data row, so the file begins with the
                ' header and does not end with a newline.
                sb.Append(vbCrLf)
                For Each CurCol As DataColumn In mdrRow.Table.Columns  'get the columns
                    ' intLoop2 counts columns within the current row and is reset after each row,
                    ' so only the first 18 values of every row are written.
                    If intLoop2 < 18 Then
                        If IsDate(mdrRow.Item(CurCol.ColumnName)) Then
                            ' Any value that IsDate accepts is written back into the DataRow
                            ' itself as a dd/MMM/yyyy string before it is formatted for output.
                            mdrRow.Item(CurCol.ColumnName) = Format(CDate(mdrRow.Item(CurCol.ColumnName)), "dd/MMM/yyyy") 'sets the date to a friendly format
                        End If
                        'workout the datarows
                        If CurCol.ColumnName = "PhoneNumber" Or CurCol.ColumnName = "IMEI" Or CurCol.ColumnName = "CreditPassReference" Then
                            ' These identifier columns are wrapped in single quotes. Commas, CR
                            ' and LF are replaced with spaces so that a value cannot split a field
                            ' or a line.
                            sb.Append("'" & mdrRow.Item(CurCol.ColumnName).ToString.Replace("00:00:00", "").Replace(vbLf, " ").Replace(vbCr, " ").Replace(",", " ") & "',")
                        ElseIf CurCol.ColumnName = "ActivatedDate" Or CurCol.ColumnName = "ComponentActivatedDate" Then
                            sb.Append(Format(mdrRow.Item(CurCol.ColumnName), "dd/MMM/yyyy").ToString.Replace("00:00:00", "") & ",") 'sets the date to a friendly format
                        ElseIf CurCol.ColumnName = "ExpectedCommision" Or CurCol.ColumnName = "DueCommission" Or CurCol.ColumnName = "PaidCommission" Then
                            ' Money columns get the session currency symbol in front and two
                            ' decimals from "#.00". For example, 12.5 becomes "12.50", while 0
                            ' becomes ".00" because # drops a leading zero.
                            sb.Append(cSession.CurrencySymbol & Format(mdrRow.Item(CurCol.ColumnName), "#.00").ToString & ",")
                        Else
                            ' Other values have midnight time parts removed and have commas and
                            ' line breaks turned into spaces, so each row stays on one CSV line.
                            sb.Append(mdrRow.Item(CurCol.ColumnName).ToString.Replace("00:00:00", "").Replace("00:00", "").Replace(vbLf, " ").Replace(vbCr, " ").Replace(",", " ") & ",")
                        End If


                    End If
                    intLoop2 += 1
                Next
                intLoop2 = 0
            Next
            ' The whole file is built in memory and written in one call; the Boolean result of the
            ' save is not checked here.
            SaveTextToFile(sb.ToString, strPathtoSave)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, cProjectName)
        End Try
    End Function
    Public Shared Function SaveTextToFile(ByVal strData As String, ByVal FullPath As String) As Boolean
        Dim blnResult As Boolean = False
        Try
            ' StreamWriter with only a path replaces any existing file at that location. The Using
            ' block closes the writer even if Write throws.
            Using objReader As New System.IO.StreamWriter(FullPath)
                objReader.Write(strData)
                objReader.Close()
            End Using
            ' The result becomes True only after the text has been written and the file closed;
            ' any failure shows a message and returns False.
            blnResult = True
        Catch Ex As Exception
            MsgBox(Ex.Message, MsgBoxStyle.Critical, cProjectName)
        End Try
        Return blnResult
    End Function
End Class
