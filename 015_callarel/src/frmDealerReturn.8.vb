' Option Compare Text makes string comparisons in this file, such as the blank-text checks,
' case-insensitive. LoadReport builds the printable dealer return report. It first collects
' company details through GetComapnyDetails, which fills three ByRef strings. It then passes
' those, a version string and the currency symbol as five Crystal Reports parameters. It loads the
' return through GetRptDS, writes header fields from the first tblDealerReturn row into named text
' objects, binds tblDealerReturnDetail as row data and shows the viewer modally. Separately, the
' dealer search button is enabled only while the dealer link label is blank.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common.CommonFunctions
Imports System.Web.Mail

Partial Public Class frmDealerReturn
    Inherits callarel.frmBase

#Region "Properites"

#Region "Dealer"
    ''' <summary>
    ''' Only the first two members have explicit values, so the rest count on from them: CancelGRA
    ''' is 3, Authorized is 4 and Rejected is 5.
    ''' </summary>
    Public Enum DealerReturnStatus
        OpenReturn = 1
        IssueGRA = 2
        CancelGRA
        Authorized
        Rejected
    End Enum


    ''' <summary>
    ''' With no explicit values, members number from zero: NewReturn is 0 and CancelReturn is 6.
    ''' </summary>
    Private Enum Level
        NewReturn
        OpenReturn
        SaveReturn
        ComformReturn
        OpenComformReturn
        CloseReturn
        CancelReturn
    End Enum
    'Dealer Stock Returns start here 
    Public Enum Selection
        Selected = 1
        NotSelected = 0
    End Enum

#End Region


#End Region
#Region "Functions"
#Region "Report"
    Private Sub LoadReport()
        Try
            Dim oFrm As New frmReportViewer
            Dim oRpt As New Calritro.Reports.rptDealerReturn
            Dim oDS As DataSet
            Dim CompanyName As String
            Dim CompanyAddress As String
            Dim Registration As String
            Dim oDr As DataRow
            Dim oTextObj As CrystalDecisions.CrystalReports.Engine.TextObject
            ' If the company lookup throws before assigning, the three strings stay Nothing and
            ' the report parameters receive Nothing.
            GetComapnyDetails(CompanyName, CompanyAddress, Registration)
            Dim param(5) As CrystalDecisions.Shared.ParameterField
            Dim dvalues(5) As CrystalDecisions.Shared.ParameterDiscreteValue
            Dim oParams As New CrystalDecisions.Shared.ParameterFields

            param(0) = New CrystalDecisions.Shared.ParameterField
            dvalues(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
            param(1) = New CrystalDecisions.Shared.ParameterField
            dvalues(1) = New CrystalDecisions.Shared.ParameterDiscreteValue
            param(2) = New CrystalDecisions.Shared.ParameterField
            dvalues(2) = New CrystalDecisions.Shared.ParameterDiscreteValue
            param(3) = New CrystalDecisions.Shared.ParameterField
            dvalues(3) = New CrystalDecisions.Shared.ParameterDiscreteValue
            param(4) = New CrystalDecisions.Shared.ParameterField
            dvalues(4) = New CrystalDecisions.Shared.ParameterDiscreteValue



            param(0).ParameterFieldName = "CompanyName"
            dvalues(0).Value = CompanyName
            param(0).CurrentValues.Add(dvalues(0))


            param(1).ParameterFieldName = "CompanyAddress"
            dvalues(1).Value = CompanyAddress
            param(1).CurrentValues.Add(dvalues(1))

            param(2).ParameterFieldName = "CompanyRegistration"
            dvalues(2).Value = Registration
            param(2).CurrentValues.Add(dvalues(2))

            param(3).ParameterFieldName = "Version"
            ' The version shown on the report joins a fixed product label with the running
            ' application's ProductVersion.
            dvalues(3).Value = "salestar connect " & Application.ProductVersion.ToString
            param(3).CurrentValues.Add(dvalues(3))

            param(4).ParameterFieldName = "Currency"
            dvalues(4).Value = CurrencySymbol
            param(4).CurrentValues.Add(dvalues(4))

            oParams.Add(param(0))
            oParams.Add(param(1))
            oParams.Add(param(2))
            oParams.Add(param(3))
            oParams.Add(param(4))
            ' GetRptDS ends without a Return when the service call throws, so it yields Nothing;
            ' the report and viewer are then disposed and nothing is shown.
            oDS = GetRptDS()
            If oDS Is Nothing Then
                oRpt.Dispose()
                oFrm.Dispose()
                Exit Sub
            End If
            ' Header values come from the first row only; an empty table throws here and the outer
            ' handler shows the message.
            oDr = oDS.Tables("tblDealerReturn").Rows(0)

            oTextObj = oRpt.Section2.ReportObjects("txtoReference")
            oTextObj.Text = CStr(oDr("Reference"))

            oTextObj = oRpt.Section2.ReportObjects("txtoDealer")
            oTextObj.Text = CStr(oDr("Dealer"))

            oTextObj = oRpt.Section2.ReportObjects("txtoRequestSubmittedOn")
            ' A DBNull date becomes empty text; otherwise the value is converted to a DateTime and
            ' printed as day, abbreviated month and four-digit year.
            oTextObj.Text = IIf(IsDBNull(oDr("RequestSubmittedDate")), "", Format(Convert.ToDateTime(oDr("RequestSubmittedDate")), "dd/MMM/yyyy"))

            oTextObj = oRpt.Section2.ReportObjects("txtoRequestSubmittedBy")
            ' Appending an empty string turns DBNull into "" instead of throwing, as CStr would.
            oTextObj.Text = oDr("RequestSubmittedBy") & ""

            oTextObj = oRpt.Section2.ReportObjects("txtoAuthorisationIssuedOn")
            oTextObj.Text = IIf(IsDBNull(oDr("AuthorizationIssuedDate")), "", Format(Convert.ToDateTime(oDr("AuthorizationIssuedDate")), "dd/MMM/yyyy"))

            oTextObj = oRpt.Section2.ReportObjects("txtoDeliveryMethod")
            oTextObj.Text = oDr("DespatchMethod") & ""

            oTextObj = oRpt.Section2.ReportObjects("txtNote")
            oTextObj.Text = oDr("notes") & ""


            oTextObj = oRpt.Section2.ReportObjects("txtoCourier")
            ' When the stored courier name is null or empty, the report falls back to the form:
            ' typed courier text if any, otherwise the combo box selection.
            If oDr("CourierName") Is System.DBNull.Value Or oDr("CourierName") & "" = "" Then
                oTextObj.Text = IIf(txtCourier.Text = "", cmbCourier.Text, txtCourier.Text)
            Else
                oTextObj.Text = CStr(oDr("CourierName"))
            End If


            ' Parameters go to the viewer control, while header text was set directly on report
            ' objects; only the detail table is the data source.
            oFrm.crvReport.ParameterFieldInfo = oParams
            oRpt.SetDataSource(oDS.Tables("tblDealerReturnDetail"))
            oFrm.crvReport.ReportSource = oRpt

            ' ShowDialog blocks until the viewer is closed, so disposal happens only after the
            ' user finishes with the report.
            oFrm.ShowDialog(Me)
            oFrm.Dispose()
            oRpt.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Function GetRptDS() As DataSet
        Try

            Dim oDS, oDSResult As DataSet
            oDS = New DataSet
            ' Merging the service result into a new DataSet keeps its table names, which
            ' LoadReport looks up as tblDealerReturn and tblDealerReturnDetail.
            oDSResult = Common.oWS.DealerReturnSelect(DealerCode, DealerReturnRef, 0)
            oDS.Merge(oDSResult)
            Return oDS
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Sub GetComapnyDetails(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)
        Try


            Dim ods As DataSet
            Dim odr As DataRow
            ' Company details are taken from the first row returned for DealerCode; each null
            ' column becomes "", and an empty result sets all three strings to "".
            ods = Common.oWS.CompanyList(DealerCode)
            If ods.Tables(0).Rows.Count > 0 Then
                odr = ods.Tables(0).Rows(0)
                CompanyName = IIf(IsDBNull(odr("TradingName")), "", odr("TradingName"))
                CompanyAddress = IIf(IsDBNull(odr("FullAddress")), "", odr("FullAddress"))
                Registration = IIf(IsDBNull(odr("RegisteredName")), "", odr("RegisteredName"))
            Else
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#End Region
#Region "Dealer Events"

    Private Sub lnklblDealer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnklblDealer.TextChanged
        ' Trim means a label holding only spaces still counts as blank and keeps the search button
        ' enabled.
        If Trim(lnklblDealer.Text) = "" Then
            btnDealersearch.Enabled = True
        Else
            btnDealersearch.Enabled = False
        End If
    End Sub
#End Region
    Private Sub dgvAuthorize_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAuthorize.CellContentClick
    End Sub

    Private Sub dgvAuthorize_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvAuthorize.KeyDown
        Try

        Catch ex As Exception

        End Try
    End Sub

End Class
