' Builds and shows a printable goods received note for the GRN whose ID (and optional delivery
' reference) the caller sets before the form loads. Loading the form triggers
' PopulateCrystalReport, which fetches the GRN, its delivery site and the company through
' Common.oWS. It picks one of four Crystal report classes from whether the GRN has a purchase
' order and from system setting 101. It then walks the report's sections to fill named text
' objects and bind the detail subreport's data, sets subreport parameters and hands the report to
' the viewer. Option Compare Text makes every string comparison here case-insensitive, including
' the Select Case matches on object and subreport names.
Option Compare Text

Imports Calritro.View.Common
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmGRNPrint
    ''' <summary>
    ''' GRN to print; read by every web-service call that fetches GRN header or detail rows, so it
    ''' must be set before Load fires.
    ''' </summary>
    Private iGRNID As Integer
    ''' <summary>
    ''' Fallback delivery reference, used for the txtDelRef text only when the GRN row's own
    ''' DeliveryRef is null or empty.
    ''' </summary>
    Private sDeliveryRef As String = ""

    ''' <summary>
    ''' Untyped (Object) property; with implicit conversion a value assigned here is converted to
    ''' Integer on storage, so a non-numeric value throws at assignment.
    ''' </summary>
    Public Property GRNID()
        Get
            Return iGRNID
        End Get
        Set(ByVal Value)
            iGRNID = Value
        End Set
    End Property


    ''' <summary>
    ''' Caller-supplied delivery reference, read back through this property when txtDelRef is
    ''' filled.
    ''' </summary>
    Public Property DeliveryRef()
        Get
            Return sDeliveryRef
        End Get
        Set(ByVal Value)
            sDeliveryRef = Value
        End Set
    End Property
    ''' <summary>
    ''' The report is built once, when the form first loads, so GRNID and DeliveryRef set after this
    ''' point have no effect on what is shown.
    ''' </summary>
    Private Sub frmGRNPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            PopulateCrystalReport()
        Catch ex As Exception
            ' PopulateCrystalReport catches its own exceptions, so this handler only reports
            ' failures that escape that inner Try.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Control flows through four stages: fetch data, choose the report class, fill each section's
    ''' objects, then set subreport parameters and assign the viewer source. Any exception, such as
    ''' an empty tblGRN making Rows(0) fail, is shown in a message box and the viewer is then left
    ''' without this report.
    ''' </summary>
    Private Sub PopulateCrystalReport()
        Dim blnIsInvoice As Boolean = False
        Dim dstGRN As DataSet
        Dim dstDespatch As DataSet
        Dim dstPurchaseOrder As DataSet
        Dim dstGRNDetail As DataSet
        Dim dstCompany As DataSet
        Dim dstDeliverySite As DataSet
        Dim dstDespatchSite As DataSet
        Dim intSupplierID As Integer
        Dim intPurchaseOrderID As Integer
        Dim sSupplierName As String


        Try
            ' Every later lookup reads only row 0 of tblGRN, so the GRN is taken to be the first
            ' returned row.
            dstGRN = Common.oWS.GRNList(iGRNID, cSession.DealerCode)

            ' The receiving site's address comes from the GRN's SiteID and later fills
            ' txtoAddDelivery.
            dstDeliverySite = Common.oWS.SiteList(dstGRN.Tables("tblGRN").Rows(0).Item("SiteID"), cSession.DealerCode)

            dstCompany = Common.oWS.CompanyList(cSession.DealerCode)

            ' True when the GRN has no purchase order, either a null PurchaseOrderID or one whose
            ' text is empty; this flag selects the despatch-based layouts instead of the supplier
            ' and tax layouts.
            blnIsInvoice = (dstGRN.Tables("tblGRN").Rows(0).IsNull("PurchaseOrderID") OrElse String.Compare(CStr(dstGRN.Tables("tblGRN").Rows(0).Item("PurchaseOrderID")), "") = 0)

            Dim isInvoice As Boolean = False
            ' Setting 101 switches to the alternative layouts only when it exists and its Value
            ' converts to 2; the Length check keeps the (0) index from failing when the setting is
            ' absent, and AndAlso stops the second Select from running in that case.
            If (cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101").Length > 0 AndAlso CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=101")(0)("Value")) = 2) Then
                isInvoice = True
            End If

            If (blnIsInvoice) Then

                ' Without a purchase order the goods are traced through the GRN's despatch, whose
                ' sending site supplies the address shown against the "Site :" label.
                dstDespatch = Common.oWS.DespatchList(dstGRN.Tables("tblGRN").Rows(0).Item("DespatchID"), 0, 1, cSession.DealerCode)

                dstDespatchSite = Common.oWS.SiteList(dstDespatch.Tables("tblDespatch").Rows(0).Item("SendingSiteID"), cSession.DealerCode)
                ' With setting 101 equal to 2 this branch gives crptGRNAlternative, otherwise
                ' crptGRN.
                If isInvoice Then
                    crdReportDocument = New Calritro.Reports.crptGRNAlternative
                Else
                    crdReportDocument = New Calritro.Reports.crptGRN
                End If
            Else
                ' Purchase-order path: the order supplies the supplier address, and the IDs read
                ' below feed the received-product query and subreport parameters.
                dstPurchaseOrder = Common.oWS.PurchaseOrderSelect(dstGRN.Tables("tblGRN").Rows(0).Item("PurchaseOrderID"), cSession.DealerCode)

                ' These three values are assigned only on this branch; on the despatch path they
                ' keep their defaults, and every use of them is guarded by blnIsInvoice or by the
                ' tax subreport names.
                intSupplierID = dstGRN.Tables("tblGRN").Rows(0).Item("SupplierID")
                intPurchaseOrderID = dstGRN.Tables("tblGRN").Rows(0).Item("PurchaseOrderID")
                sSupplierName = dstGRN.Tables("tblGRN").Rows(0).Item("SupplierName")
                ' Setting 101 equal to 2 gives crptGRNWithTaxAlternative, otherwise
                ' crptGRNWithTax.
                If isInvoice Then
                    crdReportDocument = New Calritro.Reports.crptGRNWithTaxAlternative
                Else
                    crdReportDocument = New Calritro.Reports.crptGRNWithTax
                End If
            End If
            ' Sections are matched by the text of their Kind; sections of any other kind, and
            ' objects of kinds not handled below, keep their design-time content.
            For intLoop As Integer = 0 To crdReportDocument.ReportDefinition.Sections.Count - 1
                Select Case crdReportDocument.ReportDefinition.Sections(intLoop).Kind.ToString()
                    Case "ReportHeader"
                        For intReportObjectLoop As Integer = 0 To crdReportDocument.ReportDefinition.Sections(intLoop).ReportObjects.Count - 1
                            Select Case crdReportDocument.ReportDefinition.Sections(intLoop).ReportObjects(intReportObjectLoop).Kind.ToString()
                                Case "TextObject"
                                    ' The text object is fetched by its name from the report
                                    ' definition, and its trimmed name decides which value it
                                    ' receives; names not listed keep their designed text.
                                    objText = GetTextObject(crdReportDocument, crdReportDocument.ReportDefinition.Sections(intLoop).ReportObjects(intReportObjectLoop).Name.ToString())
                                    Select Case objText.Name.Trim()
                                        Case "txtoCompanyName"
                                            ' Company fields always come from row 0 of tblCompany,
                                            ' so an empty company table raises an exception
                                            ' reported by the catch below.
                                            objText.Text = dstCompany.Tables("tblCompany").Rows(0).Item("TradingName")
                                        Case "txtoStatus"
                                            objText.Text = dstGRN.Tables("tblGRN").Rows(0).Item("GRNStatus")
                                        Case "txtoAddSupplierLabel"
                                            ' The address label follows the same split as the
                                            ' report choice: sending site for despatch-based GRNs,
                                            ' supplier for purchase-order GRNs.
                                            If blnIsInvoice Then
                                                objText.Text = "Site :"
                                            Else
                                                objText.Text = "Supplier :"
                                            End If
                                        Case "txtoSupplier"
                                            ' On the despatch path txtoSupplier is not assigned,
                                            ' because no supplier name was read.
                                            If Not blnIsInvoice Then
                                                objText.Text = sSupplierName
                                            End If
                                        Case "txtoAddSupplier"
                                            If blnIsInvoice Then
                                                ' Each address is written only when its lookup
                                                ' returned rows; otherwise the object keeps its
                                                ' design-time text.
                                                If dstDespatchSite.Tables("tblSite").Rows.Count > 0 Then
                                                    objText.Text = dstDespatchSite.Tables("tblSite").Rows(0).Item("SiteAddress")
                                                End If
                                            Else
                                                If dstPurchaseOrder.Tables("PurchaseOrder").Rows.Count > 0 Then
                                                    objText.Text = dstPurchaseOrder.Tables("PurchaseOrder").Rows(0).Item("SupplierAddress")
                                                End If
                                            End If
                                        Case "txtoAddDelivery"
                                            If dstDeliverySite.Tables("tblSite").Rows.Count > 0 Then
                                                objText.Text = dstDeliverySite.Tables("tblSite").Rows(0).Item("SiteAddress")
                                            End If
                                        Case "txtoOrderNo"
                                            ' This test checks only for DBNull, so a GRN with a
                                            ' null PurchaseOrderID shows its stock-transfer
                                            ' reference and any other shows the PO reference.
                                            If (dstGRN.Tables("tblGRN").Rows(0).Item("purchaseOrderID") Is DBNull.Value) Then
                                                objText.Text = dstGRN.Tables("tblGRN").Rows(0).Item("StockTransferRef")
                                            Else
                                                objText.Text = dstGRN.Tables("tblGRN").Rows(0).Item("POReference")
                                            End If
                                        Case "txtoRefNo"
                                            objText.Text = dstGRN.Tables("tblGRN").Rows(0).Item("Reference")
                                        Case "txtoContactPerson"
                                            objText.Text = dstGRN.Tables("tblGRN").Rows(0).Item("EmployeeName")
                                        Case "txtoOrderDate"
                                            ' Only the date part is kept, formatted as a two-digit
                                            ' day, abbreviated month name and four-digit year
                                            ' separated by slashes.
                                            objText.Text = Format(CDate(dstGRN.Tables("tblGRN").Rows(0).Item("DateReceived")).Date, "dd/MMM/yyyy")
                                        Case "txtoDespatchedDate"
                                            objText.Text = Format(CDate(dstGRN.Tables("tblGRN").Rows(0).Item("datedespatched")).Date, "dd/MMM/yyyy")
                                        Case "txtoTerms"
                                            ' Terms and shipping cost are deliberately blanked so
                                            ' the designed placeholder text does not print.
                                            objText.Text = ""
                                        Case "txtoRemarks"
                                            objText.Text = dstGRN.Tables("tblGRN").Rows(0).Item("Note")
                                        Case "txtoShippingCost"
                                            objText.Text = ""
                                        Case "txtDelRef"

                                            ' Concatenating with "" turns a DBNull column into an
                                            ' empty string, so both null and empty fall back to
                                            ' the form's DeliveryRef; for example a blank column
                                            ' with DeliveryRef set to "DR-7" prints "DR-7".
                                            objText.Text = IIf((dstGRN.Tables("tblGRN").Rows(0).Item("DeliveryRef") & "") = "", DeliveryRef, dstGRN.Tables("tblGRN").Rows(0).Item("DeliveryRef"))
                                    End Select
                            End Select
                        Next
                    Case "PageHeader"
                        ' The page header is filled only for the alternative layouts selected by
                        ' setting 101; for the standard layouts it keeps its designed content.
                        If isInvoice Then
                            For intReportObjectLoop As Integer = 0 To crdReportDocument.ReportDefinition.Sections(intLoop).ReportObjects.Count - 1
                                Select Case crdReportDocument.ReportDefinition.Sections(intLoop).ReportObjects(intReportObjectLoop).Kind.ToString()
                                    Case "TextObject"
                                        objText = GetTextObject(crdReportDocument, crdReportDocument.ReportDefinition.Sections(intLoop).ReportObjects(intReportObjectLoop).Name.ToString())
                                        Select Case objText.Name.Trim()
                                            Case "txtoCompanyName"
                                                objText.Text = dstCompany.Tables("tblCompany").Rows(0).Item("TradingName")
                                            Case "txtoStatus"
                                                objText.Text = dstGRN.Tables("tblGRN").Rows(0).Item("GRNStatus")
                                            Case "txtoAddSupplierLabel"
                                                If blnIsInvoice Then
                                                    objText.Text = "Site :"
                                                Else
                                                    objText.Text = "Supplier :"
                                                End If
                                            Case "txtoSupplier"
                                                If Not blnIsInvoice Then
                                                    objText.Text = sSupplierName
                                                End If
                                            ' txtoSupplierPage and txtoVatText exist only in this
                                            ' page-header pass; the other names repeat the
                                            ' report-header assignments so the same values print
                                            ' on every page.
                                            Case "txtoSupplierPage"
                                                If Not blnIsInvoice Then
                                                    objText.Text = sSupplierName
                                                End If
                                            Case "txtoAddSupplier"
                                                If blnIsInvoice Then
                                                    If dstDespatchSite.Tables("tblSite").Rows.Count > 0 Then
                                                        objText.Text = dstDespatchSite.Tables("tblSite").Rows(0).Item("SiteAddress")
                                                    End If
                                                Else
                                                    If dstPurchaseOrder.Tables("PurchaseOrder").Rows.Count > 0 Then
                                                        objText.Text = dstPurchaseOrder.Tables("PurchaseOrder").Rows(0).Item("SupplierAddress")
                                                    End If
                                                End If
                                            Case "txtoAddDelivery"
                                                If dstDeliverySite.Tables("tblSite").Rows.Count > 0 Then
                                                    objText.Text = dstDeliverySite.Tables("tblSite").Rows(0).Item("SiteAddress")
                                                End If
                                            Case "txtoOrderNo"
                                                If (dstGRN.Tables("tblGRN").Rows(0).Item("purchaseOrderID") Is DBNull.Value) Then
                                                    objText.Text = dstGRN.Tables("tblGRN").Rows(0).Item("StockTransferRef")
                                                Else
                                                    objText.Text = dstGRN.Tables("tblGRN").Rows(0).Item("POReference")
                                                End If
                                            Case "txtoRefNo"
                                                objText.Text = dstGRN.Tables("tblGRN").Rows(0).Item("Reference")
                                            Case "txtoContactPerson"
                                                objText.Text = dstGRN.Tables("tblGRN").Rows(0).Item("EmployeeName")
                                            Case "txtoOrderDate"
                                                objText.Text = Format(CDate(dstGRN.Tables("tblGRN").Rows(0).Item("DateReceived")).Date, "dd/MMM/yyyy")
                                            Case "txtoDespatchedDate"
                                                objText.Text = Format(CDate(dstGRN.Tables("tblGRN").Rows(0).Item("datedespatched")).Date, "dd/MMM/yyyy")
                                            Case "txtoTerms"
                                                objText.Text = ""
                                            Case "txtoRemarks"
                                                objText.Text = dstGRN.Tables("tblGRN").Rows(0).Item("Note")
                                            Case "txtoShippingCost"
                                                objText.Text = ""
                                            Case "txtoVatText"
                                                ' sVATText is the same text later passed to the tax
                                                ' subreports as their VatText parameter.
                                                objText.Text = sVATText
                                            Case "txtDelRef"

                                                objText.Text = IIf((dstGRN.Tables("tblGRN").Rows(0).Item("DeliveryRef") & "") = "", DeliveryRef, dstGRN.Tables("tblGRN").Rows(0).Item("DeliveryRef"))
                                        End Select
                                End Select
                            Next
                        End If
                    ' In the detail section only subreport objects matter; each is opened by its
                    ' subreport name and given its own data table.
                    Case "Detail"
                        For intReportObjectLoop As Integer = 0 To crdReportDocument.ReportDefinition.Sections(intLoop).ReportObjects.Count - 1
                            Select Case crdReportDocument.ReportDefinition.Sections(intLoop).ReportObjects(intReportObjectLoop).Kind.ToString()
                                Case "SubreportObject"
                                    objSubReport = GetSubreportObject(crdReportDocument, crdReportDocument.ReportDefinition.Sections(intLoop).ReportObjects(intReportObjectLoop).Name.ToString())

                                    ' A lookup that returns Nothing is skipped, leaving that
                                    ' subreport unbound.
                                    If Not objSubReport Is Nothing Then
                                        subreportName = objSubReport.SubreportName

                                        crdSubReportDocument = crdReportDocument.OpenSubreport(subreportName)
                                        Select Case subreportName
                                            ' The standard detail subreports are bound only when
                                            ' the GRN type matches, while the alternative ones are
                                            ' bound whenever they appear in the chosen report.
                                            Case "crptGRNDetails.rpt"
                                                If blnIsInvoice Then
                                                    ' Despatch-based detail lines come from
                                                    ' GRNDetailList as tblGRNDetail.
                                                    dstGRNDetail = Common.oWS.GRNDetailList(iGRNID, 0, cSession.DealerCode)
                                                    crdSubReportDocument.SetDataSource(dstGRNDetail.Tables("tblGRNDetail"))
                                                End If
                                            Case "crptGRNDetailsAlternative.rpt"
                                                dstGRNDetail = Common.oWS.GRNDetailList(iGRNID, 0, cSession.DealerCode)
                                                crdSubReportDocument.SetDataSource(dstGRNDetail.Tables("tblGRNDetail"))
                                            Case "crptGRNDetailsWithTax.rpt"
                                                If Not blnIsInvoice Then
                                                    ' Purchase-order detail lines come from the
                                                    ' received-product query, filtered by this GRN, its
                                                    ' purchase order and supplier, and returned as
                                                    ' tblProductList.
                                                    dstGRNDetail = Common.oWS.GRNReportReceivedProduct(iGRNID, True, intPurchaseOrderID, intSupplierID, cSession.DealerCode)
                                                    crdSubReportDocument.SetDataSource(dstGRNDetail.Tables("tblProductList"))
                                                End If
                                            Case "crptGRNDetailsWithTaxAlternative.rpt"
                                                dstGRNDetail = Common.oWS.GRNReportReceivedProduct(iGRNID, True, intPurchaseOrderID, intSupplierID, cSession.DealerCode)
                                                crdSubReportDocument.SetDataSource(dstGRNDetail.Tables("tblProductList"))
                                        End Select
                                    End If

                            End Select
                        Next
                    Case "PageFooter"
                        For intReportObjectLoop As Integer = 0 To crdReportDocument.ReportDefinition.Sections(intLoop).ReportObjects.Count - 1
                            Select Case crdReportDocument.ReportDefinition.Sections(intLoop).ReportObjects(intReportObjectLoop).Kind.ToString()
                                Case "TextObject"
                                    objText = GetTextObject(crdReportDocument, crdReportDocument.ReportDefinition.Sections(intLoop).ReportObjects(intReportObjectLoop).Name.ToString())
                                    Select Case objText.Name.Trim()
                                        Case "txtoAddCompany"
                                            ' The page footer carries the company's full address
                                            ' and registered name from the same row 0 used in the
                                            ' headers.
                                            objText.Text = dstCompany.Tables("tblCompany").Rows(0).Item("FullAddress")
                                        Case "txtRegistration"
                                            objText.Text = dstCompany.Tables("tblCompany").Rows(0).Item("RegisteredName")

                                        Case "txtoVersion"
                                            ' The footer shows "calritro connect " followed by the
                                            ' running application's product version.
                                            objText.Text = "calritro connect " & System.Windows.Forms.Application.ProductVersion.ToString
                                        Case "txtoVATNo"
                                            objText.Text = ""
                                    End Select
                            End Select
                        Next
                End Select
            Next

            ' Parameters are set after the section loop and are addressed by subreport file name,
            ' so each name must match the subreport embedded in the report class chosen above for
            ' the same two flags.
            If blnIsInvoice Then
                If isInvoice Then
                    crdReportDocument.SetParameterValue("CustomCurrencySymbol", cSession.CurrencySymbol, "crptGRNDetailsAlternative.rpt")
                    ' bShowCost is passed as 1 or 0 depending on IsCostShow.
                    crdReportDocument.SetParameterValue("bShowCost", IIf(IsCostShow(), 1, 0), "crptGRNDetailsAlternative.rpt")
                Else
                    crdReportDocument.SetParameterValue("CustomCurrencySymbol", cSession.CurrencySymbol, "crptGRNDetails.rpt")
                    crdReportDocument.SetParameterValue("bShowCost", IIf(IsCostShow(), 1, 0), "crptGRNDetails.rpt")
                End If
            Else
                If isInvoice Then
                    crdReportDocument.SetParameterValue("CustomCurrencySymbol", cSession.CurrencySymbol, "crptGRNDetailsWithTaxAlternative.rpt")
                    crdReportDocument.SetParameterValue("VatText", sVATText, "crptGRNDetailsWithTaxAlternative.rpt")
                    ' Only the tax alternative subreport also receives the purchase order,
                    ' supplier, GRN ID and an all-rows flag as parameters, alongside its bound
                    ' data table.
                    crdReportDocument.SetParameterValue("@PurchaseOrderID", intPurchaseOrderID, "crptGRNDetailsWithTaxAlternative.rpt")
                    crdReportDocument.SetParameterValue("@SupplierID", intSupplierID, "crptGRNDetailsWithTaxAlternative.rpt")
                    crdReportDocument.SetParameterValue("@GRNID", iGRNID, "crptGRNDetailsWithTaxAlternative.rpt")
                    crdReportDocument.SetParameterValue("@bAll", True, "crptGRNDetailsWithTaxAlternative.rpt")
                    crdReportDocument.SetParameterValue("bShowCost", IIf(IsCostShow(), 1, 0), "crptGRNDetailsWithTaxAlternative.rpt")
                Else
                    crdReportDocument.SetParameterValue("CustomCurrencySymbol", cSession.CurrencySymbol, "crptGRNDetailsWithTax.rpt")
                    crdReportDocument.SetParameterValue("VatText", sVATText, "crptGRNDetailsWithTax.rpt")
                    crdReportDocument.SetParameterValue("bShowCost", IIf(IsCostShow(), 1, 0), "crptGRNDetailsWithTax.rpt")
                End If
            End If


            ' Assigning the source last means the viewer renders only a fully populated report; if
            ' an earlier step throws, this line is never reached.
            CrystalReportViewer1.ReportSource = crdReportDocument
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub
End Class
