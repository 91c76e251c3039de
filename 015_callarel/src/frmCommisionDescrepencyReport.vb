' Windows form that lets the user choose a service provider, network, channel and date range,
' fetches matching records through the web service in oWS, and previews one of two reports in a
' modal frmReportViewer. On load, the lookup tables are merged into mdsLookUp, the network and
' channel tables each get an '<< All >>' row with ID 0 at the top, and all three tables are bound
' to combo boxes. Each print button disposes its earlier report object, reloads mdsReportData from
' the service, and only if the main table has rows does it bind the data, fill the report
' parameters and show the viewer. Both report paths rebuild the shared mdsReportData, so it holds
' whatever the last load fetched.
Imports Calritro.View.Common.Common
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common.mCommon
Public Class frmCommisionDescrepencyReport
    Dim mdsLookUp As DataSet
    ''' <summary>
    ''' Rebuilt by whichever load function ran last; SetParameterValues reads tblDescrepencyHeader
    ''' and tblDescrepencyHeader1 from it, so it must run after LoadReportData.
    ''' </summary>
    Dim mdsReportData As DataSet
    ''' <summary>
    ''' Kept between clicks so the next print can close and dispose the previous instance before
    ''' making a new one.
    ''' </summary>
    Dim oReport As Salestar.Reports.rptCommissionDescrepency

    Dim oReportUn As Salestar.Reports.rptCommissionDisputeUnrecognized

    Private Sub frmCommissionDisputeReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' DateAdd steps back one calendar month and clamps to the month's last day, so the
            ' 31st becomes the 30th or earlier; dtpTo keeps its designer value.
            dtpFrom.Value = DateAdd(DateInterval.Month, -1, Now.Date)

            ' Must run before BindLooUps, which binds the combo boxes to tables it expects in
            ' mdsLookUp.
            LoadLookUps()
            BindLooUps()
            ' vbCrLf splits the caption over two lines, and each half is translated separately.
            btnPrintUnrecognized.Text = TranslateText("Preview", "") & vbCrLf & TranslateText("Payments", "")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            ' The ':' keeps both Close and Dispose under the single-line If, so they only run when
            ' an earlier report exists.
            If oReport IsNot Nothing Then oReport.Close() : oReport.Dispose()
            oReport = New Salestar.Reports.rptCommissionDescrepency
            ' The viewer is disposed when the Using block ends, after the modal ShowDialog
            ' returns.
            Using oView As New frmReportViewer
            If LoadReportData() Then
                ' Tables are picked by position here: table 1 feeds the subreport and table 0 the
                ' main report, so this relies on the order of tables in the merged result.
                oReport.OpenSubreport("rptCommissionDescrepencySub").SetDataSource(mdsReportData.Tables(1))
                oReport.SetDataSource(mdsReportData.Tables(0))

                ' Parameters are set after the data sources are attached.
                SetParameterValues()
                oView.crvReport.ReportSource = oReport
                oView.ShowDialog()
            Else
                MessageBox.Show("No records found for the selected criteria.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnPrintUnrecognized_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintUnrecognized.Click
        Try

            ' Forces the first network item, the '<< All >>' row with NetworkID 0, so this report
            ' always covers every network and its Network parameter shows that text; the selection
            ' stays changed for later main-report prints.
            If cmbNetwork.Items.Count > 0 Then
                cmbNetwork.SelectedIndex = 0 '- changed to allow all network
            End If

            If oReportUn IsNot Nothing Then oReportUn.Close() : oReportUn.Dispose()
            oReportUn = New Salestar.Reports.rptCommissionDisputeUnrecognized
            Using oView As New frmReportViewer
            If LoadReportDataUnrecognized() Then
                ' Unlike the main report, the data table is picked by name here.
                oReportUn.SetDataSource(mdsReportData.Tables("tblDisputeUnrecognized"))
                SetParameterValuesUnrecognized()

                oView.crvReport.ReportSource = oReportUn
                oView.ShowDialog()
            Else
                MessageBox.Show("No records found for the selected criteria.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            End Using

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function LoadLookUps() As Boolean
        Try
            mdsLookUp = New DataSet
            ' Merge adds tables under their own names; later code finds tblSupplier, tblNetwork
            ' and tblChannel by name, so the service results must carry those names.
            mdsLookUp.Merge(oWS.ActiveServiceProviderList(DealerCode))
            mdsLookUp.Merge(oWS.NetworkSelect(0, DealerCode))
            mdsLookUp.Merge(ChannelList)

            Dim dr As DataRow

            'allow all networks in dispute report
            dr = mdsLookUp.Tables("tblNetwork").NewRow
            dr("Name") = TranslateText("<< All >>", "")
            dr("NetworkID") = 0
            mdsLookUp.Tables("tblNetwork").Rows.InsertAt(dr, 0)
            dr = Nothing

            ' The same '<< All >>' row is added for channels; 'channelID' resolves to the
            ' ChannelID column because DataTable column lookup falls back to a case-insensitive
            ' match.
            dr = mdsLookUp.Tables("tblChannel").NewRow
            dr("Name") = TranslateText("<< All >>", "")
            dr("channelID") = 0
            mdsLookUp.Tables("tblChannel").Rows.InsertAt(dr, 0)
            dr = Nothing

        Catch ex As Exception
            ' Errors reach the Load handler, which shows them in a message box.
            Throw ex
        End Try
    End Function

    Private Function BindLooUps() As Boolean
        Try
            ' DisplayMember and ValueMember are set before DataSource so the list uses them as
            ' soon as it binds.
            With cmbServiceProvider
                .DisplayMember = "Name"
                .ValueMember = "SupplierID"
                .DataSource = mdsLookUp.Tables("tblSupplier")
            End With

            With cmbNetwork
                .DisplayMember = "Name"
                .ValueMember = "NetworkID"
                .DataSource = mdsLookUp.Tables("tblNetwork")
            End With

            With cboChannel
                .DisplayMember = "Name"
                .ValueMember = "ChannelID"
                .DataSource = mdsLookUp.Tables("tblChannel")
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function SetParameterValues() As Boolean
        Try
            Dim sCompnayNamel As String
            Dim sCompanyAddress As String
            Dim sRegistration As String
            ' Both dates are formatted as day, abbreviated month name and four-digit year, joined
            ' by ' - ', with month names from the current culture.
            Dim sPeriod As String = Format(dtpFrom.Value.Date, "dd MMM yyyy") & " - " & Format(dtpTo.Value.Date, "dd MMM yyyy")
            ' The three company strings are filled ByRef; they come back empty when no company row
            ' exists.
            GetComapnyDetails(sCompnayNamel, sCompanyAddress, sRegistration)

            ' Parameters are set by position, 0 to 13, so the indexes must match the report's
            ' parameter order; index 9 always gets an empty string.
            oReport.SetParameterValue(0, cmbServiceProvider.Text)
            oReport.SetParameterValue(1, cmbNetwork.Text)
            oReport.SetParameterValue(2, sPeriod)

            ' The statement reference comes from the first header row, or is blank when the header
            ' table is empty.
            If Not mdsReportData.Tables("tblDescrepencyHeader").Rows.Count = 0 Then
                oReport.SetParameterValue(3, mdsReportData.Tables("tblDescrepencyHeader").Rows(0)("StatementReference"))
            Else
                oReport.SetParameterValue(3, "")
            End If

            ' modify code to include information about supplier instead of dealer
            If Not mdsReportData.Tables("tblDescrepencyHeader1").Rows.Count = 0 Then
                ' The four contact fields come from the first row of tblDescrepencyHeader1, and
                ' all four are blank when it has no rows.
                oReport.SetParameterValue(4, mdsReportData.Tables("tblDescrepencyHeader1").Rows(0)("DisplayName"))
                oReport.SetParameterValue(5, mdsReportData.Tables("tblDescrepencyHeader1").Rows(0)("Phone"))
                oReport.SetParameterValue(6, mdsReportData.Tables("tblDescrepencyHeader1").Rows(0)("Fax"))
                oReport.SetParameterValue(7, mdsReportData.Tables("tblDescrepencyHeader1").Rows(0)("Email"))
            Else
                oReport.SetParameterValue(4, "")
                oReport.SetParameterValue(5, "")
                oReport.SetParameterValue(6, "")
                oReport.SetParameterValue(7, "")
            End If
            oReport.SetParameterValue(8, sCompnayNamel)
            oReport.SetParameterValue(9, "")
            oReport.SetParameterValue(10, sCompanyAddress)
            oReport.SetParameterValue(11, "salestar connect " & Application.ProductVersion.ToString)
            oReport.SetParameterValue(12, sRegistration)
            oReport.SetParameterValue(13, CurrencySymbol)

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Sets parameters by name rather than position; the statement and contact parameters are
    ''' always blank for this report.
    ''' </summary>
    Private Function SetParameterValuesUnrecognized() As Boolean
        Try
            Dim sCompnayNamel As String
            Dim sCompanyAddress As String
            Dim sRegistration As String
            Dim sPeriod As String = Format(dtpFrom.Value.Date, "dd MMM yyyy") & " - " & Format(dtpTo.Value.Date, "dd MMM yyyy")
            GetComapnyDetails(sCompnayNamel, sCompanyAddress, sRegistration)

            oReportUn.SetParameterValue("ServiceProvider", cmbServiceProvider.Text)
            oReportUn.SetParameterValue("Network", cmbNetwork.Text)
            oReportUn.SetParameterValue("Period", sPeriod)
            oReportUn.SetParameterValue("LastStatement", "")
            oReportUn.SetParameterValue("Contact", "")
            oReportUn.SetParameterValue("Phone", "")
            oReportUn.SetParameterValue("Fax", "")
            oReportUn.SetParameterValue("Email", "")
            oReportUn.SetParameterValue("Dealer", sCompnayNamel)
            oReportUn.SetParameterValue("DealerAddress", sCompanyAddress)
            oReportUn.SetParameterValue("CompanyRegistration", sRegistration)
            oReportUn.SetParameterValue("Version", "salestar connect " & Application.ProductVersion.ToString)
            oReportUn.SetParameterValue("CustomCurrencySymbol", CurrencySymbol)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function LoadReportData() As Boolean
        Try

            mdsReportData = New DataSet
            ' CInt turns each combo's SelectedValue into the service arguments, so an '<< All >>'
            ' selection sends 0.
            mdsReportData.Merge(oWS.ReconciliationDescrepencyReport(CInt(cmbServiceProvider.SelectedValue), CInt(cmbNetwork.SelectedValue), CInt(cboChannel.SelectedValue), dtpFrom.Value.Date, dtpTo.Value.Date, DealerCode))
            ' Only tblDescrepency decides whether there is anything to show; empty header tables
            ' are handled later in SetParameterValues. If the service returns no table with this
            ' name, the lookup gives Nothing and the click handler shows the resulting error.
            If mdsReportData.Tables("tblDescrepency").Rows.Count = 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function LoadReportDataUnrecognized() As Boolean
        Try

            mdsReportData = New DataSet
            ' No channel argument is passed, so the channel selection does not filter this report.
            mdsReportData.Merge(oWS.ReconciliationDisputeReport(CInt(cmbServiceProvider.SelectedValue), CInt(cmbNetwork.SelectedValue), dtpFrom.Value.Date, dtpTo.Value.Date, DealerCode))
            If mdsReportData.Tables("tblDisputeUnrecognized").Rows.Count = 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub GetComapnyDetails(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)
        Try
            Dim drCompany As DataRow
            ' Only the first row of the company list is used.
            Dim ds As DataSet = oWS.CompanyList(DealerCode)
            If ds.Tables(0).Rows.Count > 0 Then
                drCompany = ds.Tables(0).Rows(0)
                ' DBNull columns become empty strings, so no report parameter receives DBNull.
                CompanyName = IIf(IsDBNull(drCompany(("TradingName"))), "", drCompany(("TradingName")))
                CompanyAddress = IIf(IsDBNull(drCompany(("FullAddress"))), "", drCompany(("FullAddress")))
                Registration = IIf(IsDBNull(drCompany(("RegisteredName"))), "", drCompany(("RegisteredName")))
            Else
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub rdoSpecialDealer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDetails.CheckedChanged

    End Sub
End Class
