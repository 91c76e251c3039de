' Previews three kinds of commission dispute report: a summary, a per-connection detail report and
' a report of unrecognized items. The user filters by service provider, network, date range or
' commission statement. Radio buttons and the statement checkbox enable or disable those filters
' and call BindLooUps, which reloads the provider and network lookups from oWS and rebinds the
' combos; rebinding the provider combo in turn refreshes the statement combo. On print, the
' checked option picks the report: data is fetched into mdsReportData, parameters are set, the
' report is shown modally in frmReportViewer, and the viewer and report are then disposed. Option
' Compare Text makes string comparisons in this form case-insensitive.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Salestar.Reports
Imports Calritro.View.Common
Public Class frmCommissionDisputeReport

    Private mdsLookUp As DataSet            'Local dataset to hold the control data required to poplaute the look ups
    Private mdsReportData As DataSet        'Local dataset that will hold the data that is displayed in the report
    ''' <summary>
    ''' Connection detail report, created anew on each print and closed and disposed once the viewer
    ''' returns. SetParameterValues writes to it, so it must be assigned before that call.
    ''' </summary>
    Private oReport As rptCommissionDispute
    ''' <summary>
    ''' Unrecognized-items report, with the same per-print lifetime as oReport.
    ''' SetParameterValuesUnrecognized depends on it being assigned first.
    ''' </summary>
    Private oReportUn As rptCommissionDisputeUnrecognized
    ''' <summary>
    ''' Statement chosen through the search or property path. It is reset to 0 when the statement
    ''' checkbox is cleared or the combo option is chosen, and it is passed to the service only when
    ''' the typed-reference option is active.
    ''' </summary>
    Private iCommissionStatementID As Integer
    ''' <summary>
    ''' Result of the last LoadCommissionStatement call; ShowStatementDetails reads its
    ''' tblCommissionStatement table.
    ''' </summary>
    Private mdsCommissionStatment As DataSet


    ''' <summary>
    ''' Setting the ID also fetches that statement from the service at once and overwrites
    ''' txtStatementRef, and any service exception reaches the code that assigned it.
    ''' </summary>
    Public Property CommissionStatementID() As Integer
        Get
            Return iCommissionStatementID
        End Get
        Set(ByVal value As Integer)
            iCommissionStatementID = value
            LoadCommissionStatement(iCommissionStatementID)
        End Set
    End Property

    ''' <summary>
    ''' Switches between filtering by a single statement and filtering by provider, network and
    ''' dates; the two sets of controls are always enabled opposite to each other.
    ''' </summary>
    Private Sub chkStatement_CheckedChanged(sender As Object, e As EventArgs) Handles chkStatement.CheckedChanged
        Try
            If chkStatement.Checked Then
                cmbNetwork.Enabled = False
                cmbServiceProvider.Enabled = False
                dtpFrom.Enabled = False
                dtpTo.Enabled = False
                ' Unchecked pickers make LoadReportData send its wide sentinel bounds, so a
                ' statement-based query is not narrowed by dates.
                dtpFrom.Checked = False
                dtpTo.Checked = False
                ' Value 0 selects the "<< All >>" rows that BindLooUps inserts at index 0.
                cmbServiceProvider.SelectedValue = 0
                cmbNetwork.SelectedValue = 0
                cmbStatement.Enabled = True
                optStatmentCMB.Enabled = True
                optStatmenttxt.Enabled = True
                btnSearchStatement.Enabled = True
            Else
                cmbNetwork.Enabled = True
                cmbServiceProvider.Enabled = True
                dtpFrom.Enabled = True
                dtpTo.Enabled = True
                dtpFrom.Checked = True
                dtpTo.Checked = True
                cmbStatement.Enabled = False
                optStatmentCMB.Enabled = False
                optStatmenttxt.Enabled = False
                btnSearchStatement.Enabled = False
                ' Clearing the combo, ID and text keeps a statement picked earlier from leaking
                ' into the next date-based query.
                cmbStatement.SelectedValue = 0
                iCommissionStatementID = 0
                txtStatementRef.Text = ""

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A radio change raises CheckedChanged on both the button leaving and the button entering, so
    ''' each option handler tests every option rather than only its own sender. The handler that
    ''' runs last decides the final control state.
    ''' </summary>
    Private Sub optCommissionDisputeDetailConnections_CheckedChanged(sender As Object, e As EventArgs) Handles optCommissionDisputeDetailConnections.CheckedChanged
        Try
            If optCommissionDisputeDetail.Checked Then
                cmbNetwork.Enabled = True
                cmbServiceProvider.Enabled = True
                dtpFrom.Enabled = True
                dtpTo.Enabled = True
                optStatmentCMB.Checked = True
                cmbStatement.Enabled = True
                ' Passing False keeps the "<< All >>" row in the service provider list.
                BindLooUps(False)
                chkStatement.Enabled = False
                chkStatement.Checked = False
            ElseIf optCommissionDisputeDetailConnections.Checked Then
                cmbNetwork.Enabled = True
                cmbServiceProvider.Enabled = True
                dtpFrom.Enabled = True
                dtpTo.Enabled = True
                grStatment.Enabled = False
                ' Passing True leaves out the "<< All >>" provider row, so the connections report
                ' is always run for one specific provider; the first provider becomes selected
                ' when the combo is rebound.
                BindLooUps(True)
                chkStatement.Enabled = False
                chkStatement.Checked = False
            Else
                cmbNetwork.Enabled = False
                cmbServiceProvider.Enabled = True
                dtpFrom.Enabled = False
                dtpTo.Enabled = False
                BindLooUps(False)
                chkStatement.Enabled = True
                chkStatement.Checked = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Chooses how the statement is picked: from cmbStatement or by typing a reference and
    ''' searching.
    ''' </summary>
    Private Sub optStatmentCMB_CheckedChanged(sender As Object, e As EventArgs) Handles optStatmentCMB.CheckedChanged
        Try
            If optStatmentCMB.Checked Then
                txtStatementRef.Enabled = False
                txtStatementRef.Text = ""
                btnSearchStatement.Enabled = False
                cmbStatement.Enabled = True
                ' Resetting the ID means only the combo's value identifies the statement from now
                ' on; LoadReportData reads cmbStatement whenever this option is checked.
                iCommissionStatementID = 0
            Else
                txtStatementRef.Enabled = True
                txtStatementRef.Text = ""
                btnSearchStatement.Enabled = True
                cmbStatement.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Mirror of optStatmentCMB_CheckedChanged; both handlers run on any switch and each clears the
    ''' typed reference.
    ''' </summary>
    Private Sub optStatmenttxt_CheckedChanged(sender As Object, e As EventArgs) Handles optStatmenttxt.CheckedChanged
        Try
            If optStatmenttxt.Checked Then
                txtStatementRef.Enabled = True
                txtStatementRef.Text = ""
                btnSearchStatement.Enabled = True
                cmbStatement.Enabled = False
            Else
                txtStatementRef.Enabled = False
                txtStatementRef.Text = ""
                btnSearchStatement.Enabled = False
                cmbStatement.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds the statement combo to recent statements of the chosen provider. It also fires when
    ''' BindLooUps resets the provider combo's DataSource, so each lookup rebind refreshes
    ''' statements too.
    ''' </summary>
    Private Sub cmbServiceProvider_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbServiceProvider.SelectedIndexChanged
        Try
            ' Works because BindLooUps sets ValueMember before DataSource, so SelectedValue is
            ' already the SupplierID integer when the binding raises this event.
            Dim ds As DataSet = oWS.CommissionRecentStatementSearch("", CInt(cmbServiceProvider.SelectedValue), 10, cSession.DealerCode)

            ' Adds an "<< All >>" row with ID 0 ahead of the server rows. For example, three
            ' returned statements give four combo entries, with index 0 meaning no specific
            ' statement.
            Dim drNew As DataRow = ds.Tables("tblCommissionStatementSearch").NewRow
            drNew("StatementReference") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
            drNew("CommissionStatementID") = 0
            ds.Tables("tblCommissionStatementSearch").Rows.InsertAt(drNew, 0)
            drNew = Nothing

            With cmbStatement
                ' Display and value members are set before DataSource so the first selection
                ' already carries the ID.
                .DisplayMember = "StatementReference"
                .ValueMember = "CommissionStatementID"
                .DataSource = ds.Tables("tblCommissionStatementSearch")
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Opens the statement search modally and passes this form as SalestarOwner. The dialog is
    ''' disposed explicitly because a form shown with ShowDialog is hidden, not disposed, when it
    ''' closes.
    ''' </summary>
    Private Sub btnSearchStatement_Click(sender As Object, e As EventArgs) Handles btnSearchStatement.Click
        Try
            Dim oStatementSearch As New frmCommissionStatementSearch
            oStatementSearch.SalestarOwner = Me
            oStatementSearch.Screen = 5
            oStatementSearch.StartPosition = FormStartPosition.CenterScreen
            oStatementSearch.ShowDialog()
            oStatementSearch.Dispose()
        Catch ex As Exception

            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCommissionDisputeReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            ' The default From date is one month before today; To keeps its designer default.
            dtpFrom.Value = DateAdd(DateInterval.Month, -1, Now.Date)
            ' Caption is two translated words on separate lines.
            btnPrintUnrecognized.Text = Calritro.View.Common.mCommon.TranslateText("Preview", "") & vbNewLine & Calritro.View.Common.mCommon.TranslateText("Payments", "")
            ' Checking the summary option raises its CheckedChanged, which performs the first
            ' lookup binding; the form has no other load-time call to BindLooUps.
            optCommissionDisputeSummary.Checked = True

            cmbServiceProvider.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        Try
            ' The checked option picks the report: summary, connection detail, or, failing both,
            ' the unrecognized-items report.
            If optCommissionDisputeSummary.Checked Then
                ViewCommissionDisputeSummary()
            ElseIf optCommissionDisputeDetailConnections.Checked Then
                oReport = New rptCommissionDispute
                Dim oReportViewer As New frmReportViewer

                ' LoadReportData returns False when tblDispute is empty, and the user then gets a
                ' warning instead of an empty preview.
                If LoadReportData() Then
                    ' Tables are taken by position: the first table feeds the main report and the
                    ' second feeds the subreport.
                    oReport.SetDataSource(mdsReportData.Tables(0))
                    oReport.OpenSubreport("rptCommissionDisputeSub").SetDataSource(mdsReportData.Tables(1))
                    ' Parameters are set after the data sources are attached.
                    SetParameterValues()

                    oReportViewer.crvReport.ReportSource = oReport
                    oReportViewer.ShowDialog()
                Else
                    MessageBox.Show("No records found for the selected criteria.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                ' Viewer and report are released on both the found and not-found paths.
                oReportViewer.Dispose()
                oReport.Close()
                oReport.Dispose()
            Else
                ' Forces the network filter to index 0, the "<< All >>" row with value 0 that
                ' LoadLookUps always inserts, so this report is never narrowed by network.
                If cmbNetwork.Items.Count > 0 Then
                    cmbNetwork.SelectedIndex = 0
                End If

                oReportUn = New rptCommissionDisputeUnrecognized
                Dim oReportViewer As New frmReportViewer

                If LoadReportDataUnrecognized() Then
                    ' Binds the unrecognized table by name, the same table
                    ' LoadReportDataUnrecognized checked for rows.
                    oReportUn.SetDataSource(mdsReportData.Tables("tblDisputeUnrecognized"))
                    SetParameterValuesUnrecognized()
                    oReportViewer.crvReport.ReportSource = oReportUn
                    oReportViewer.ShowDialog()
                Else
                    MessageBox.Show("No records found for the selected criteria.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                oReportViewer.Dispose()
                oReportUn.Close()
                oReportUn.Dispose()

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnPrintUnrecognized_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintUnrecognized.Click

        Try

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Summary mode disables network and dates because LoadCommissionDisputeSummary sends only the
    ''' provider and today's date.
    ''' </summary>
    Private Sub optCommissionDisputeSummary_CheckedChanged(sender As Object, e As EventArgs) Handles optCommissionDisputeSummary.CheckedChanged
        Try
            If optCommissionDisputeSummary.Checked Then
                cmbNetwork.Enabled = False
                cmbServiceProvider.Enabled = True
                dtpFrom.Enabled = False
                dtpTo.Enabled = False
                ' The statement group is off here; statement filtering is reached only through
                ' chkStatement.
                grStatment.Enabled = False
                chkStatement.Enabled = True
                BindLooUps(False)
            ElseIf optCommissionDisputeDetailConnections.Checked Then
                cmbNetwork.Enabled = True
                cmbServiceProvider.Enabled = True
                dtpFrom.Enabled = True
                dtpTo.Enabled = True
                grStatment.Enabled = False
                BindLooUps(True)
                chkStatement.Enabled = False
            Else
                cmbNetwork.Enabled = True
                cmbServiceProvider.Enabled = True
                dtpFrom.Enabled = True
                dtpTo.Enabled = True
                grStatment.Enabled = True
                BindLooUps(False)
                chkStatement.Enabled = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Detail mode enables the statement group but leaves its inner options and combo off until
    ''' chkStatement is ticked.
    ''' </summary>
    Private Sub optCommissionDisputeDetail_CheckedChanged(sender As Object, e As EventArgs) Handles optCommissionDisputeDetail.CheckedChanged
        Try
            If optCommissionDisputeDetail.Checked Then
                cmbNetwork.Enabled = True
                cmbServiceProvider.Enabled = True
                dtpFrom.Enabled = True
                dtpTo.Enabled = True
                optStatmentCMB.Enabled = False
                optStatmenttxt.Enabled = False
                cmbStatement.Enabled = False
                grStatment.Enabled = True
                BindLooUps(False)
                chkStatement.Enabled = True
                chkStatement.Checked = False
            ElseIf optCommissionDisputeDetailConnections.Checked Then
                cmbNetwork.Enabled = True
                cmbServiceProvider.Enabled = True
                dtpFrom.Enabled = True
                dtpTo.Enabled = True
                grStatment.Enabled = False
                BindLooUps(True)
                chkStatement.Enabled = False
            Else
                cmbNetwork.Enabled = False
                cmbServiceProvider.Enabled = True
                dtpFrom.Enabled = False
                dtpTo.Enabled = False
                BindLooUps(False)
                chkStatement.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a fresh lookup dataset on every call by merging the provider list and the network
    ''' list for the dealer. An "&lt;&lt; All &gt;&gt;" network row with ID 0 is inserted at index 0
    ''' so network selection can stay unfiltered.
    ''' </summary>
    Private Function LoadLookUps() As Boolean
        Try
            mdsLookUp = New DataSet
            mdsLookUp.Merge(oWS.ActiveServiceProviderList(cSession.DealerCode))
            mdsLookUp.Merge(oWS.NetworkSelect(0, cSession.DealerCode))
            Dim drNew As DataRow = mdsLookUp.Tables("tblNetwork").NewRow
            drNew("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
            drNew("NetworkID") = 0
            mdsLookUp.Tables("tblNetwork").Rows.InsertAt(drNew, 0)
            drNew = Nothing
        Catch ex As Exception
            ' Failures propagate to BindLooUps and from there to the handler's message box.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reloads lookups from the service on every call. When isConnectionDetail is False it adds an
    ''' "&lt;&lt; All &gt;&gt;" provider row with ID 0. Reassigning DataSource moves each combo to
    ''' its first row, so the selection becomes "&lt;&lt; All &gt;&gt;", or the first provider in
    ''' connection mode.
    ''' </summary>
    Private Function BindLooUps(Optional ByVal isConnectionDetail As Boolean = False) As Boolean
        Try
            LoadLookUps()


            If Not isConnectionDetail Then
                Dim drNew1 As DataRow = mdsLookUp.Tables("tblSupplier").NewRow
                drNew1("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
                drNew1("SupplierID") = 0
                mdsLookUp.Tables("tblSupplier").Rows.InsertAt(drNew1, 0)
                drNew1 = Nothing
            End If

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
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Fills the connection report's parameters by position, from 0 to 13; their order must match
    ''' the report definition.
    ''' </summary>
    Private Function SetParameterValues() As Boolean
        Try
            Dim CompanyName, CompanyAddress, sPeriod, Dealer, CompanyRegistration As String

            ' Four-way period text. With only From checked, the result is "From   " followed by
            ' the date as two-digit day, abbreviated month and four-digit year; with neither
            ' checked it is "Not selected".
            If dtpFrom.Checked And dtpTo.Checked Then
                sPeriod = Format(dtpFrom.Value.Date, "dd MMM yyyy") & " - " & Format(dtpTo.Value.Date, "dd MMM yyyy")
            ElseIf dtpFrom.Checked And dtpTo.Checked = False Then
                sPeriod = "From   " & Format(dtpFrom.Value.Date, "dd MMM yyyy")
            ElseIf dtpFrom.Checked = False And dtpTo.Checked Then
                sPeriod = "To     " & Format(dtpTo.Value.Date, "dd MMM yyyy")
            ElseIf dtpFrom.Checked = False And dtpTo.Checked = False Then
                sPeriod = "Not selected"
            End If

            ' The ByRef arguments receive trading name, full address and registered name, in that
            ' order.
            GetComapnyDetails(Dealer, CompanyAddress, CompanyRegistration)

            oReport.SetParameterValue(0, cmbServiceProvider.Text)
            oReport.SetParameterValue(1, cmbNetwork.Text)
            oReport.SetParameterValue(2, sPeriod)

            ' Header tables may be empty, and blank strings are then sent so every parameter still
            ' gets a value.
            If mdsReportData.Tables("tblDisputeHeader").Rows.Count <> 0 Then
                oReport.SetParameterValue(3, mdsReportData.Tables("tblDisputeHeader").Rows(0).Item("StatementReference"))
            Else
                oReport.SetParameterValue(3, "")
            End If

            If mdsReportData.Tables("tblDisputeHeader1").Rows.Count <> 0 Then
                oReport.SetParameterValue(4, mdsReportData.Tables("tblDisputeHeader1").Rows(0).Item("DisplayName"))
                oReport.SetParameterValue(5, mdsReportData.Tables("tblDisputeHeader1").Rows(0).Item("Phone"))
                oReport.SetParameterValue(6, mdsReportData.Tables("tblDisputeHeader1").Rows(0).Item("Fax"))
                oReport.SetParameterValue(7, mdsReportData.Tables("tblDisputeHeader1").Rows(0).Item("Email"))
            Else
                oReport.SetParameterValue(4, "")
                oReport.SetParameterValue(5, "")
                oReport.SetParameterValue(6, "")
                oReport.SetParameterValue(7, "")
            End If

            oReport.SetParameterValue(8, Dealer)
            oReport.SetParameterValue(9, "")
            oReport.SetParameterValue(10, CompanyAddress)
            ' Version text is the fixed caption plus the running application's ProductVersion.
            oReport.SetParameterValue(11, "salestar connect" & " " & Application.ProductVersion.ToString)
            oReport.SetParameterValue(12, CompanyRegistration)
            oReport.SetParameterValue(13, cSession.CurrencySymbol)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same period and company logic as SetParameterValues, but it sets parameters by name and
    ''' leaves every statement and contact field blank.
    ''' </summary>
    Private Function SetParameterValuesUnrecognized() As Boolean
        Try
            Dim CompanyName, CompanyAddress, sPeriod, Dealer, CompanyRegistration As String

            If dtpFrom.Checked And dtpTo.Checked Then
                sPeriod = Format(dtpFrom.Value.Date, "dd MMM yyyy") & " - " & Format(dtpTo.Value.Date, "dd MMM yyyy")
            ElseIf dtpFrom.Checked And dtpTo.Checked = False Then
                sPeriod = "From   " & Format(dtpFrom.Value.Date, "dd MMM yyyy")
            ElseIf dtpFrom.Checked = False And dtpTo.Checked Then
                sPeriod = "To     " & Format(dtpTo.Value.Date, "dd MMM yyyy")
            ElseIf dtpFrom.Checked = False And dtpTo.Checked = False Then
                sPeriod = "Not selected"
            End If

            GetComapnyDetails(Dealer, CompanyAddress, CompanyRegistration)

            oReportUn.SetParameterValue("ServiceProvider", cmbServiceProvider.Text)
            oReportUn.SetParameterValue("Network", cmbNetwork.Text)
            oReportUn.SetParameterValue("Period", sPeriod)
            oReportUn.SetParameterValue("LastStatement", "")
            oReportUn.SetParameterValue("Contact", "")
            oReportUn.SetParameterValue("Phone", "")
            oReportUn.SetParameterValue("Fax", "")
            oReportUn.SetParameterValue("Email", "")
            oReportUn.SetParameterValue("Dealer", Dealer)
            oReportUn.SetParameterValue("DealerAddress", CompanyAddress)
            oReportUn.SetParameterValue("CompanyRegistration", CompanyRegistration)
            oReportUn.SetParameterValue("Version", "salestar connect" & " " & Application.ProductVersion.ToString)
            oReportUn.SetParameterValue("CustomCurrencySymbol", cSession.CurrencySymbol)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Unchecked date pickers are replaced by a very early and a far-future bound, so the service
    ''' receives the widest range. Returns True only when tblDispute has rows.
    ''' </summary>
    Private Function LoadReportData() As Boolean
        Dim dtpActualTo As Date
        Dim dtpActualFrom As Date
        Try
            If Not dtpFrom.Checked Then
                dtpActualFrom = CDate("1/1/1900")
            Else
                dtpActualFrom = dtpFrom.Value.Date
            End If

            If Not dtpTo.Checked Then
                dtpActualTo = CDate("1/1/2999")
            Else
                dtpActualTo = dtpTo.Value.Date
            End If

            ' A new dataset replaces any earlier results, so tables from a previous report never
            ' mix in.
            mdsReportData = New DataSet
            ' The connection option uses the reconciliation query; otherwise the statement ID
            ' comes from the combo or from iCommissionStatementID, depending on the statement
            ' option.
            If optCommissionDisputeDetailConnections.Checked Then
                mdsReportData.Merge(oWS.ReconciliationDisputeReport(CInt(cmbServiceProvider.SelectedValue),
                                                    CInt(cmbNetwork.SelectedValue),
                                                    dtpActualFrom,
                                                    dtpActualTo,
                                                        cSession.DealerCode))
            Else
                If optStatmentCMB.Checked Then
                    mdsReportData.Merge(oWS.ListCommissionDisputeReportUnrecognized(CInt(cmbServiceProvider.SelectedValue),
                                                       CInt(cmbNetwork.SelectedValue),
                                                       dtpActualFrom,
                                                       dtpActualTo,
                                                       CInt(cmbStatement.SelectedValue),
                                                           cSession.DealerCode))
                Else
                    mdsReportData.Merge(oWS.ListCommissionDisputeReportUnrecognized(CInt(cmbServiceProvider.SelectedValue),
                                                       CInt(cmbNetwork.SelectedValue),
                                                       dtpActualFrom,
                                                       dtpActualTo,
                                                       iCommissionStatementID,
                                                       cSession.DealerCode))
                End If
            End If


            If mdsReportData.Tables("tblDispute").Rows.Count = 0 Then
                Return False
            End If

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same date substitution as LoadReportData. The query depends only on the statement option,
    ''' and the result counts as found when tblDisputeUnrecognized has rows.
    ''' </summary>
    Private Function LoadReportDataUnrecognized() As Boolean
        Dim dtpActualTo As Date
        Dim dtpActualFrom As Date
        Try
            If Not dtpFrom.Checked Then
                dtpActualFrom = CDate("1/1/1900")
            Else
                dtpActualFrom = dtpFrom.Value.Date
            End If

            If Not dtpTo.Checked Then
                dtpActualTo = CDate("1/1/2999")
            Else
                dtpActualTo = dtpTo.Value.Date
            End If

            mdsReportData = New DataSet
            ' The combo's value is used when the combo option is on; otherwise the searched ID is
            ' sent, which is 0 if nothing was searched.
            If optStatmentCMB.Checked Then
                mdsReportData.Merge(oWS.ListCommissionDisputeReportUnrecognized(CInt(cmbServiceProvider.SelectedValue),
                                                   CInt(cmbNetwork.SelectedValue),
                                                   dtpActualFrom,
                                                   dtpActualTo,
                                                   CInt(cmbStatement.SelectedValue),
                                                       cSession.DealerCode))
            Else
                mdsReportData.Merge(oWS.ListCommissionDisputeReportUnrecognized(CInt(cmbServiceProvider.SelectedValue),
                                                   CInt(cmbNetwork.SelectedValue),
                                                   dtpActualFrom,
                                                   dtpActualTo,
                                                   iCommissionStatementID,
                                                   cSession.DealerCode))
            End If

            If mdsReportData.Tables("tblDisputeUnrecognized").Rows.Count = 0 Then
                Return False
            End If

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reads the first company row for the dealer and turns DBNull fields into empty strings.
    ''' Errors are shown here and not rethrown, so the ByRef values keep whatever the caller passed.
    ''' </summary>
    Private Sub GetComapnyDetails(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)
        Try
            Dim drCompany As DataRow
            Dim dsComp As DataSet

            dsComp = oWS.CompanyList(cSession.DealerCode)
            If dsComp.Tables(0).Rows.Count > 0 Then
                drCompany = dsComp.Tables(0).Rows(0)
                CompanyName = CStr(IIf(IsDBNull(drCompany("TradingName")), "", drCompany("TradingName")))
                CompanyAddress = CStr(IIf(IsDBNull(drCompany("FullAddress")), "", drCompany("FullAddress")))
                Registration = CStr(IIf(IsDBNull(drCompany("RegisteredName")), "", drCompany("RegisteredName")))
            Else
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function LoadCommissionDisputeSummary() As DataSet
        Try
            ' Filters by the chosen provider and today's date. On error the message is shown and
            ' the function returns Nothing, which the caller treats as a silent exit.
            Return oWS.ListCommissionDisputeSummary(CInt(cmbServiceProvider.SelectedValue), CDate(Date.Today), cSession.DealerCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Builds and shows the summary report. It exits early when the service call failed or returned
    ''' no rows.
    ''' </summary>
    Private Sub ViewCommissionDisputeSummary()
        Try
            Dim oReportCommissionSummary As New rptCommissionDisputeSummary
            Dim oReportViewer As New frmReportViewer

            Dim Values(5) As ParameterDiscreteValue
            Dim dsCommissionSummary As DataSet = LoadCommissionDisputeSummary()
            If dsCommissionSummary Is Nothing Then Exit Sub
            Dim sMessage As String = ""
            Dim sCompany As String
            Dim sRegistrationNo As String
            Dim sServiceProvider As String
            Dim iNumberDecimals As Integer

            If dsCommissionSummary.Tables(0).Rows.Count = 0 Then
                MessageBox.Show("No records found for the selected criteria.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' Argument order puts trading name in sServiceProvider, full address in sCompany and
            ' registered name in sRegistrationNo.
            GetComapnyDetails(sServiceProvider, sCompany, sRegistrationNo)
            ' Reads the setting row whose SystemSettingID is 6. A missing row or a stored 0 both
            ' end up as 1.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6").Length > 0 Then
                iNumberDecimals = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6")(0)("Value"))
            Else
                iNumberDecimals = 1
            End If
            If iNumberDecimals = 0 Then iNumberDecimals = 1

            Dim sRegNumber As String
            Dim sVatRegNumber As String
            Dim drCompany As DataRow

            ' The registration number comes from the session company row. The VAT number comes
            ' from the logged-in site when mCommon.ConsiderSiteAsCompany is set, otherwise from
            ' that same row.
            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                drCompany = cSession.CompanyData.Tables(0).Rows(0)
                sRegNumber = CStr(IIf(IsDBNull(drCompany("CompanyRegNumber")), "", drCompany("CompanyRegNumber")))
                If mCommon.ConsiderSiteAsCompany Then
                    sVatRegNumber = mCommon.GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    sVatRegNumber = CStr(IIf(IsDBNull(drCompany("VatRegNumber")), "", drCompany("VatRegNumber")))
                End If
            Else
                sRegNumber = ""
                sVatRegNumber = ""
            End If

            Values(0) = New ParameterDiscreteValue()
            Values(1) = New ParameterDiscreteValue()
            Values(2) = New ParameterDiscreteValue()
            Values(3) = New ParameterDiscreteValue()
            Values(4) = New ParameterDiscreteValue()

            Values(0).Value = sServiceProvider
            Values(1).Value = sCompany
            ' Combines the registered name and the address, separated by four spaces.
            Values(2).Value = sRegistrationNo & "    " & sCompany
            Values(3).Value = cmbServiceProvider.Text
            Values(4).Value = cSession.CurrencySymbol

            ' The data source is attached before the parameter values are added.
            oReportCommissionSummary.SetDataSource(dsCommissionSummary.Tables(0))
            oReportViewer.crvReport.ReportSource = oReportCommissionSummary
            ' Three parameter fields are filled: CurrencySymbol, ServiceProvider and Companydtl.
            oReportCommissionSummary.ParameterFields("CurrencySymbol").CurrentValues.Add(CType(Values(4), ParameterValue))
            oReportCommissionSummary.ParameterFields("ServiceProvider").CurrentValues.Add(CType(Values(3), ParameterValue))
            oReportCommissionSummary.ParameterFields("Companydtl").CurrentValues.Add(CType(Values(2), ParameterValue))

            ' Once the modal viewer closes, the viewer and the report are released.
            oReportViewer.ShowDialog()
            oReportViewer.Dispose()
            oReportCommissionSummary.Close()
            oReportCommissionSummary.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The parameter shadows the field of the same name. The statement is fetched into a new
    ''' dataset and its reference is shown right away.
    ''' </summary>
    Private Function LoadCommissionStatement(ByVal iCommissionStatementID As Integer)

        Try
            mdsCommissionStatment = New DataSet
            mdsCommissionStatment.Merge(oWS.CommissionStatementWithNetworkList(iCommissionStatementID, cSession.DealerCode))
            ShowStatementDetails()
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Copies the first statement's reference into txtStatementRef. With no rows, Exit Try leaves
    ''' the text unchanged, and any exception here is caught without a message.
    ''' </summary>
    Private Function ShowStatementDetails()
        Try
            With mdsCommissionStatment.Tables("tblCommissionStatement")
                If .Rows.Count = 0 Then Exit Try

                txtStatementRef.Text = .Rows(0)("StatementReference")

            End With

        Catch ex As Exception

        End Try
    End Function

End Class
