' Windows form that gathers a supplier, product, purchase, effective and sale date ranges and a
' price drop, then asks the web service for price protection rows and either shows them in a
' Crystal report or writes them to a CSV file. Load reads one lookup DataSet into dsLookup, binds
' suppliers from it, and PopulateHandset later filters the same DataSet for the product list. The
' mbLoading flag stops the supplier change handler from running while Load binds the combo. Print
' goes through PopulateCrystalReport_PriceProtection, which fills named header and footer text
' objects, while export goes through Export and SaveTextToFile; Option Compare Text makes every =
' and <> string test here case-insensitive.
Option Compare Text

Imports Calritro.Reports
Imports Calritro.View.Common
Imports System.IO
Imports System.Web
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Reflection


Public Class frmPriceProtectionReport

    ''' <summary>
    ''' Lookup tables read by LoadList and PopulateHandset (tblSupplier, tblSupplierAll,
    ''' tblSupplierHandset); it is filled only in Load, so PopulateHandset relies on Load having run
    ''' first.
    ''' </summary>
    Private dsLookup As DataSet
    ''' <summary>
    ''' True while Load binds the supplier combo, so the SelectedValueChanged that binding raises
    ''' does not rebuild the product list early; Load makes that call itself once the flag is
    ''' cleared.
    ''' </summary>
    Private mbLoading As Boolean

    Protected objSubReport As SubreportObject
    Protected crdSubReportDocument As ReportDocument = New ReportDocument
    ''' <summary>
    ''' Holds whichever header or footer text object the report loop is filling at the moment.
    ''' </summary>
    Protected objText As TextObject
    Protected objBox As BoxObject
    Protected objPic As PictureObject
    ''' <summary>
    ''' Replaced by a fresh crptPriceProtection on each print after the previous instance is
    ''' disposed, and kept after the viewer closes until the next print.
    ''' </summary>
    Private crdReportDocument As ReportDocument = New ReportDocument

    ''' <summary>
    ''' Sale date pickers start disabled, and the product list is built only after the supplier
    ''' combo has a selection. Any failure is shown in a message box, and the form still opens.
    ''' </summary>
    Private Sub frmPriceProtectionReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = Calritro.View.Common.mCommon.TranslateText("price protection report", "")
            mbLoading = True

            LoadList()
            SetSaleDates(False)

            mbLoading = False

            PopulateHandset(CInt(cmbSupplier.SelectedValue))
        Catch ex As Exception
            mCommon.MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' ShowDialog inside the report method blocks, so the busy cursor stays until the viewer
    ''' closes; that method catches its own errors, so the cursor is normally restored.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            Me.Cursor = cSession.BusyMousePointer

            PopulateCrystalReport_PriceProtection()

            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' A supplier value of 0 is treated as "all" by PopulateHandset and by the report header. If
    ''' tblSupplier has no rows, setting SelectedIndex to 0 throws, and Load's handler reports it.
    ''' </summary>
    Private Sub LoadList()

        dsLookup = Common.oWS.PriceProtectionLookupList(cSession.DealerCode)

        Dim dr As DataRow = dsLookup.Tables("tblSupplier").NewRow

        cmbSupplier.DataSource = dsLookup.Tables("tblSupplier").DefaultView
        cmbSupplier.DisplayMember = "Name"
        cmbSupplier.ValueMember = "SupplierID"

        cmbSupplier.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Enabling seeds the sale window from the purchased-to date, for example a purchased-to date
    ''' gives a sold-from on that day and a sold-to 30 days later. Disabling leaves the values
    ''' unchanged, and they are still passed to the service together with the checkbox flag.
    ''' </summary>
    Private Sub SetSaleDates(ByVal bEnable As Boolean)
        Me.dtpSoldFrom.Enabled = bEnable
        Me.dtpSoldTo.Enabled = bEnable

        If bEnable Then
            Me.dtpSoldFrom.Value = Me.dtpPurchasedTo.Value
            Me.dtpSoldTo.Value = Me.dtpPurchasedTo.Value.AddDays(30)
        End If
    End Sub

    ''' <summary>
    ''' Builds and shows the report. A SOAP fault while reading the employee stops it after a
    ''' message, and any other error ends up in the outer handler, so nothing propagates to the
    ''' caller.
    ''' </summary>
    Private Function PopulateCrystalReport_PriceProtection() As Boolean

        Dim frmReportViewer As New frmReportViewer
        Dim crDoc As New ReportDocument
        Dim sFromDate, sToDate, sEffectiveDate As String
        Dim sSoldFromDate, sSoldToDate, sSelectedSupplier, sSelectedProduct As String

        Try
            Dim dsPriceProtection As DataSet
            Dim dsCompany As DataSet
            Dim dsEmployee As DataSet

            ' Read once so the same amount goes both to the service query and to the TotalClaim
            ' parameter.
            Dim decPriceDrop As Decimal = txtPriceDrop.Amount
            dsPriceProtection = Common.oWS.PriceProtectionReport(CInt(cmbSupplier.SelectedValue), CInt(cmbProduct.SelectedValue), dtpPurchasedFrom.Value, dtpPurchasedTo.Value, dtpEffective.Value, chkOnlyShowSoldBetween.Checked, dtpSoldFrom.Value, dtpSoldTo.Value, decPriceDrop, cSession.DealerCode)

            'Company Details
            dsCompany = Common.oWS.CompanyList(cSession.DealerCode)

            'Employee Details
            Dim myWSHeader As New ws.cCalritroAuthentication
            ' The authentication header is assigned to the shared Common.oWS before GetEmployee,
            ' so it stays set on that object afterwards.
            Try
                myWSHeader.UserName = cSession.UserName
                myWSHeader.Password = cSession.Password
                Common.oWS.cCalritroAuthenticationValue = myWSHeader
                dsEmployee = Common.oWS.GetEmployee(cSession.LogedInEmployeeID, cSession.DealerCode)
            Catch SoapEx As System.Web.Services.Protocols.SoapException
                ' Any other SOAP fault also returns False, after its message is shown.
                If SoapEx.Message.Contains("Authentication failed") Then
                    MessageBox.Show("Authentication failed", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf SoapEx.Message.Contains("Please supply credentials") Then
                    MessageBox.Show("Please supply credentials", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show(SoapEx.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Return False
            Catch ex As Exception
                ' Non-SOAP errors go on to the outer Catch, which shows the message and skips the
                ' report.
                Throw ex
            End Try

            ' Header labels default to the translated "all" text and are replaced by the combo
            ' text only when a specific id, meaning a non-zero one, is selected.
            sSelectedSupplier = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
            sSelectedProduct = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")

            If cmbSupplier.SelectedValue <> 0 Then sSelectedSupplier = cmbSupplier.Text.ToString
            If cmbProduct.SelectedValue <> 0 Then sSelectedProduct = cmbProduct.Text.ToString

            ' The custom format gives a two-digit day, an abbreviated month name and a four-digit
            ' year. The "/" is the current culture's date separator.
            sFromDate = dtpPurchasedFrom.Value.ToString("dd/MMM/yyyy")
            sToDate = dtpPurchasedTo.Value.ToString("dd/MMM/yyyy")
            sEffectiveDate = dtpEffective.Value.ToString("dd/MMM/yyyy")

            If chkOnlyShowSoldBetween.Checked Then
                sSoldFromDate = dtpSoldFrom.Value.ToString("dd/MMM/yyyy")
                sSoldToDate = dtpSoldTo.Value.ToString("dd/MMM/yyyy")
            Else
                sSoldFromDate = ""
                sSoldToDate = ""
            End If

            ' Disposing before creating a new instance means each print starts from the report's
            ' designed text rather than text set by an earlier print.
            crdReportDocument.Dispose()
            crdReportDocument = New Calritro.Reports.crptPriceProtection()
            Dim strSectionKind As String

            ' Only ReportHeader and PageFooter sections are examined. Text objects in them are
            ' fetched by name and filled when the name matches a case below, and any other object
            ' keeps its designed text.
            For intSectionIndex = 0 To Me.crdReportDocument.ReportDefinition.Sections.Count - 1 Step 1
                strSectionKind = Me.crdReportDocument.ReportDefinition.Sections(intSectionIndex).Kind.ToString()

                If strSectionKind = "ReportHeader" Then

                    Dim strReportObjKind As String

                    For intSecReportObjIndex = 0 To Me.crdReportDocument.ReportDefinition.Sections(intSectionIndex).ReportObjects.Count - 1 Step 1
                        strReportObjKind = Me.crdReportDocument.ReportDefinition.Sections(intSectionIndex).ReportObjects(intSecReportObjIndex).Kind.ToString()
                        If strReportObjKind = "TextObject" Then

                            Me.objText = Me.GetTextObject(Me.crdReportDocument, Me.crdReportDocument.ReportDefinition.Sections(intSectionIndex).ReportObjects(intSecReportObjIndex).Name.ToString())

                            ' Matching ignores case under Option Compare Text, so "TXTOSUPPLIER"
                            ' would also hit the supplier case.
                            Select Case objText.Name.Trim()
                                Case "txtoCompanyName"
                                    ' Takes the first company row. An empty tblCompany throws
                                    ' here, and the outer Catch shows the error instead of the
                                    ' report.
                                    objText.Text = dsCompany.Tables("tblCompany").Rows(0)("TradingName")
                                Case "txtoPrintedBy"
                                    objText.Text = dsEmployee.Tables("tblEmployee").Rows(0)("FullName")
                                Case "txtoSupplier"
                                    objText.Text = sSelectedSupplier
                                Case "txtoProduct"
                                    objText.Text = sSelectedProduct
                                Case "txtoPurchaseDates"
                                    objText.Text = sFromDate + " - " + sToDate
                                Case "txtoEffectiveDate"
                                    objText.Text = sEffectiveDate
                                Case "txtoPriceDrop"
                                    objText.Text = txtPriceDrop.Text
                                Case "txtoSoldDates"
                                    ' With the sale filter off, the header shows "N/A" rather than
                                    ' an empty range.
                                    If chkOnlyShowSoldBetween.Checked Then
                                        objText.Text = sSoldFromDate + " - " + sSoldToDate
                                    Else
                                        objText.Text = "N/A"
                                    End If

                            End Select

                        End If
                    Next


                ElseIf strSectionKind = "PageFooter" Then

                    Dim strReportObjKind As String

                    For intSecReportObjIndex = 0 To Me.crdReportDocument.ReportDefinition.Sections(intSectionIndex).ReportObjects.Count - 1 Step 1
                        strReportObjKind = Me.crdReportDocument.ReportDefinition.Sections(intSectionIndex).ReportObjects(intSecReportObjIndex).Kind.ToString()
                        If strReportObjKind = "TextObject" Then

                            Me.objText = Me.GetTextObject(Me.crdReportDocument, Me.crdReportDocument.ReportDefinition.Sections(intSectionIndex).ReportObjects(intSecReportObjIndex).Name.ToString())

                            Select Case objText.Name.Trim()
                                Case "txtoAddCompany"
                                    objText.Text = dsCompany.Tables("tblCompany").Rows(0)("FullAddress")
                                Case "txtoVersion"
                                    objText.Text = "calritro connect"

                                Case "txtoVATNo"
                                    objText.Text = ""

                            End Select

                        End If
                    Next


                End If

            Next

            ' Only the first table returned by the service feeds the report body.
            crdReportDocument.SetDataSource(dsPriceProtection.Tables(0))

            crdReportDocument.SetParameterValue("CurrencySymbol", cSession.CurrencySymbol)
            ' The claim is the price drop times the number of rows, so each row counts as one
            ' unit; for example 12.50 with 8 rows gives 100.00, and TotalQty is 8.
            crdReportDocument.SetParameterValue("TotalClaim", decPriceDrop * dsPriceProtection.Tables(0).Rows.Count)
            crdReportDocument.SetParameterValue("TotalQty", dsPriceProtection.Tables(0).Rows.Count)

            ' The viewer is modal, so disposal runs only after the user closes it.
            frmReportViewer.crvReport.ReportSource = crdReportDocument
            frmReportViewer.ShowDialog()
            frmReportViewer.Dispose()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            crDoc.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Looks the name up across the whole report definition, not just the current section. The
    ''' CType throws if the object is not a TextObject, and the error goes back to the caller.
    ''' </summary>
    Protected Function GetTextObject(ByVal crdReportDoc As ReportDocument, ByVal strReportObjectName As String) As TextObject
        Try
            Return CType(crdReportDoc.ReportDefinition.ReportObjects(strReportObjectName), TextObject)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same name lookup as GetTextObject, cast to a subreport object.
    ''' </summary>
    Protected Function GetSubreportObject(ByVal crdReportDoc As ReportDocument, ByVal strReportObjectName As String) As SubreportObject
        Try
            Return CType(crdReportDoc.ReportDefinition.ReportObjects(strReportObjectName), SubreportObject)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same name lookup as GetTextObject, cast to a box object.
    ''' </summary>
    Protected Function GetBoxObject(ByVal crdReportDoc As ReportDocument, ByVal strReportObjectName As String) As BoxObject
        Try
            Return CType(crdReportDoc.ReportDefinition.ReportObjects(strReportObjectName), BoxObject)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub cmbSupplier_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSupplier.SelectedValueChanged
        If Not mbLoading Then
            PopulateHandset(CInt(cmbSupplier.SelectedValue))
        End If
    End Sub

    ''' <summary>
    ''' Supplier 0 binds the complete tblSupplierAll list. Any other id copies the matching
    ''' tblSupplierHandset rows into a new DataSet.
    ''' </summary>
    Private Sub PopulateHandset(ByVal iSupplierID As Integer)

        Dim dsHandsets As New DataSet
        Dim drSupplier As DataRow

        Try
            If iSupplierID = 0 Then
                cmbProduct.DataSource = dsLookup.Tables("tblSupplierAll").DefaultView
                cmbProduct.DisplayMember = "Name"
                cmbProduct.ValueMember = "ProductID"

                If cmbProduct.Items.Count > 0 Then cmbProduct.SelectedIndex = 0
            Else
                ' The filter is built by concatenation, for example "SupplierID=7". Merge creates
                ' the table in dsHandsets only when at least one row matches.
                dsHandsets.Merge(dsLookup.Tables("tblSupplierHandset").Select("SupplierID=" & iSupplierID))
                ' When no handsets match, an empty clone is added so the combo still binds to a
                ' table with Name and ProductID columns and simply shows no items.
                If dsHandsets.Tables("tblSupplierHandset") Is Nothing Then dsHandsets.Tables.Add(dsLookup.Tables("tblSupplierHandset").Clone())

                cmbProduct.DataSource = dsHandsets.Tables("tblSupplierHandset").DefaultView
                cmbProduct.DisplayMember = "Name"
                cmbProduct.ValueMember = "ProductID"

                If cmbProduct.Items.Count > 0 Then cmbProduct.SelectedIndex = 0
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub chkOnlyShowSoldBetween_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOnlyShowSoldBetween.CheckedChanged
        If chkOnlyShowSoldBetween.Checked Then
            SetSaleDates(True)
        Else
            SetSaleDates(False)
        End If
    End Sub

    ''' <summary>
    ''' Runs the same service query as printing and writes a comma-separated text file with only the
    ''' first five columns. Every field, header included, is followed by a comma.
    ''' </summary>
    Private Function Export(ByVal strPathtoSave As String) As Boolean
        Dim ds As DataSet
        Dim decPriceDrop As Decimal
        Dim i As Integer = 0
        Dim intColumn As Integer = 0
        Dim strStringbuilder As String = ""

        Try
            decPriceDrop = txtPriceDrop.Amount
            ds = Common.oWS.PriceProtectionReport(CInt(cmbSupplier.SelectedValue), CInt(cmbProduct.SelectedValue), dtpPurchasedFrom.Value, dtpPurchasedTo.Value, dtpEffective.Value, chkOnlyShowSoldBetween.Checked, dtpSoldFrom.Value, dtpSoldTo.Value, decPriceDrop, cSession.DealerCode)

            For Each dr As DataRow In ds.Tables(0).Rows

                ' The header is written only before the first row, because i ends at 5 after the
                ' header loop. If the table has no rows, neither a header nor data is written, and
                ' the saved file is empty.
                If i = 0 Then
                    For Each dc As DataColumn In dr.Table.Columns
                        If i < 5 Then
                            ' Column names are renamed before translation, for example
                            ' "DateDespatched" becomes "Despatch Date". String.Replace is
                            ' case-sensitive whatever Option Compare says, so only exactly
                            ' "purchase Price" is changed.
                            strStringbuilder += Calritro.View.Common.mCommon.TranslateText(dc.ColumnName.ToString.Replace("DateDespatched", "Despatch Date").Replace("SaleDate", "Sold Date").Replace("ReceivedDate", "Received Date").Replace("purchase Price", "Purchase Price"), "") & ","
                            i = i + 1
                        End If
                    Next
                End If

                strStringbuilder = strStringbuilder & vbNewLine
                For Each dc As DataColumn In dr.Table.Columns
                    If intColumn < 5 Then
                        ' Any value whose text contains "1/1/1800" has that substring removed, so
                        ' those dates appear blank or shortened in the file.
                        strStringbuilder += dr(dc.ColumnName).ToString.Replace("1/1/1800", "") & ","
                    End If
                    intColumn = intColumn + 1
                Next
                intColumn = 0
            Next

            If SaveTextToFile(strStringbuilder, strPathtoSave) Then
                MessageBox.Show("Price protection report successfully exported.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function


    ''' <summary>
    ''' StreamWriter overwrites an existing file at the path. Any error is shown here and returns
    ''' False, so Export shows its success message only when the write completed.
    ''' </summary>
    Public Shared Function SaveTextToFile(ByVal strData As String, ByVal FullPath As String) As Boolean
        Dim bAns As Boolean = False
        Try
            Using objReader As New StreamWriter(FullPath)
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
    ''' Moving the purchased-to date also moves the effective date to match. The sale dates are
    ''' reseeded only when the checkbox is next turned on.
    ''' </summary>
    Private Sub dtpPurchasedTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPurchasedTo.ValueChanged
        dtpEffective.Value = dtpPurchasedTo.Value
    End Sub

    ''' <summary>
    ''' The dialog opens in the executable's folder and accepts only .csv files. The cursor is
    ''' restored on both the normal and the error path, and errors from Export are reported here.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Try
            With SaveFileDialog1
                .InitialDirectory = Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location)
                .Filter = "csv (*.csv)|*.csv"
                .FilterIndex = 0
                .RestoreDirectory = True
            End With

            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim sPathToSave As String
                Me.Cursor = cSession.BusyMousePointer
                sPathToSave = SaveFileDialog1.FileName
                Export(sPathToSave)
            End If

            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
