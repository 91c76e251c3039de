' Lists self-bill amounts that dealers still owe up to a chosen cut-off date, lets the user tick
' dealers, and settles the ticked ones through the web service before opening a dealer payments
' window. A search stores the service result in mdsInvoicePeriod, BindSearchResult binds its
' tblSelfBillList default view to the grid and colours on-stop dealers red, and CalculateTotals
' recounts ticks and sums from that table. Every handler shares that DataSet and view, and
' IsDatabind keeps grid events from recounting before a list is bound. The statement buttons fetch
' account detail per dealer and send it through PrintReport to a Crystal report. Under Option
' Compare Text, string comparisons with = ignore case, so column names such as "DealerName" match
' regardless of case.
Option Compare Text
Imports Calritro.View.Common
Public Class frmSelfBillAutoSettle

    ''' <summary>
    ''' False until BindSearchResult finishes. While it is False, CellLeave and SelectionChanged
    ''' skip CalculateTotals. CreateGridColumnStyle and Clear set it back to False.
    ''' </summary>
    Private IsDatabind As Boolean
    ''' <summary>
    ''' Holds the latest search result. Its tblSelfBillList table is both the grid's source and
    ''' where the SelectDealer ticks are kept.
    ''' </summary>
    Dim mdsInvoicePeriod As New DataSet
    ''' <summary>
    ''' Default view of tblSelfBillList. Its CurrencyManager supplies the current row for the dealer
    ''' link, preview and statement handlers, and the statement loop walks it in the grid's sort
    ''' order.
    ''' </summary>
    Private dvSearchData As DataView
    Private dsSearchData As DataSet
    ''' <summary>
    ''' Start date for the statement report. Each statement handler sets it before calling
    ''' PrintReport, which reads it for the DateFrom parameter.
    ''' </summary>
    Private fromDate As Date
    ''' <summary>
    ''' Written only through AllocationDate. The finish handler reads it after the allocation window
    ''' returns OK, both to compare with statement dates and to pass to the settle call.
    ''' </summary>
    Private mAllocationDate As Date

    Private arrSelectedDealerID As ArrayList

#Region "Data Members"
    ''' <summary>
    ''' Passed to the statement report as its ClosingBalance parameter. No code in this class
    ''' changes it from 0.
    ''' </summary>
    Private mClosingBalance As Decimal = 0
    ''' <summary>
    ''' Both statement handlers set this to True before PrintReport, which passes it as the
    ''' CalculateClosingBalance report parameter.
    ''' </summary>
    Private CalculateClosingBalance As Boolean = True
#End Region

#Region "Property"
    Public WriteOnly Property AllocationDate() As Date
        Set(ByVal value As Date)
            mAllocationDate = value
        End Set
    End Property
#End Region

#Region "samll private methods"

    ''' <summary>
    ''' Rebuilds the grid columns from scratch. AutoGenerateColumns is False, so only these columns
    ''' appear, and later code finds cells by the names given as the second argument. PrintView
    ''' swaps the two amount columns for a single "To be Paid" column and widens the dealer column.
    ''' Load and Clear call it with no argument, which gives the screen layout.
    ''' </summary>
    Private Sub CreateGridColumnStyle(Optional ByVal PrintView As Boolean = False)
        Try
            mCommon.GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = False
            dgvResults.AllowUserToDeleteRows = False
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.RowHeadersWidth = 22
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgvResults.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Select", "SelectDealer", 60, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn))
                .Add(mCommon.AddDataGridViewColumn("Code", "DealerCode", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))
                If PrintView Then
                    .Add(mCommon.AddDataGridViewColumn("Dealer", "DealerName", 300, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.LinkLabelColumn))
                    .Add(mCommon.AddDataGridViewColumn("To be Paid", "SelfBillOutstandingAmount", 100, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#.00"))
                Else
                    .Add(mCommon.AddDataGridViewColumn("Dealer", "DealerName", 200, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.LinkLabelColumn))
                    .Add(mCommon.AddDataGridViewColumn("Outstanding Total", "InvoiceOutstandingAmount", 150, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#.00"))
                    .Add(mCommon.AddDataGridViewColumn("Outstanding Self Bill Total", "SelfBillOutstandingAmount", 150, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#.00"))
                End If

                ' BindSearchResult reads this column, as "bonstop", to decide which rows to colour
                ' red, so its name has to stay in step with that lookup.
                .Add(mCommon.AddDataGridViewColumn("bOnStop", "bOnStop", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, , , , , , , , , , , False))
            End With
            ' The columns are now unbound, so grid events must not recount totals until the next
            ' bind.
            IsDatabind = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Binds the tblSelfBillList view to the grid, then colours every cell of each on-stop row red.
    ''' IsDatabind is set only at the end, so on a first bind the SelectionChanged raised by
    ''' assigning DataSource does not recount totals.
    ''' </summary>
    Private Sub BindSearchResult()
        Try
            ' Both fields refer to the same DataSet object, so ticks written through the grid, the
            ' view or the table are all seen by CalculateTotals.
            dsSearchData = mdsInvoicePeriod
            dvSearchData = dsSearchData.Tables("tblSelfBillList").DefaultView
            With dvSearchData
                .AllowDelete = False
                .AllowEdit = True
                .AllowNew = False
            End With
            dgvResults.DataSource = dvSearchData
            ' Colours are set on grid rows rather than on data, which is why the Sorted handler
            ' calls this method again.
            For Each dgv As DataGridViewRow In dgvResults.Rows
                If dgv.Cells("bonstop").Value = True Then
                    For Each col As DataGridViewColumn In dgvResults.Columns
                        If col.Name = "DealerName" Then
                            Dim mLnk As DataGridViewLinkCell = dgv.Cells("DealerName")
                            ' A link cell draws its text in LinkColor, so setting Style.ForeColor
                            ' would not turn the dealer name red.
                            mLnk.LinkColor = Color.Red
                        Else
                            dgv.Cells(col.Name).Style.ForeColor = Color.Red
                        End If
                    Next
                End If
            Next

            ' Always reports 0 selected at this point. When called from GetInvoiceListForPriod,
            ' the CalculateTotals call that follows rewrites the label with the real count.
            lblMsg.Text = mdsInvoicePeriod.Tables("tblSelfBillList").Rows.Count & " " & Calritro.View.Common.mCommon.TranslateText("Dealers Listed / 0 Selected")
            IsDatabind = True
            chkSelect.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fetches the self-bill list for the cut-off date, then rebinds and retotals. With PrintVeiw
    ''' False, the result replaces mdsInvoicePeriod. With True, only rows whose CustomerID is in
    ''' strSelectDelers are merged into the existing set. That string must be non-empty and end with
    ''' a comma, which Mid drops: "12,15," becomes "CustomerID in (12,15)".
    ''' </summary>
    Private Sub GetInvoiceListForPriod(Optional ByVal PrintVeiw As Boolean = False, Optional ByVal strSelectDelers As String = "")
        Try
            Dim dsItem As DataSet

            ' The cut-off is sent as "dd/MMM/yyyy" followed by 23:59:59, so items from any time on
            ' the cut-off day are included. The settle call uses the same form.
            dsItem = oWS.SelfBillAutoContraList(cSession.DealerCode, 0, Format(dtpCutOffDate.Value, "dd/MMM/yyyy") & " 23:59:59")
            If PrintVeiw Then
                mdsInvoicePeriod.Merge(dsItem.Tables(0).Select("CustomerID in (" & Mid(strSelectDelers, 1, Len(strSelectDelers) - 1) & ")"))
            Else
                mdsInvoicePeriod = dsItem
            End If
            BindSearchResult()
            CalculateTotals()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the form to its pre-search state. Rows are cleared only when the grid shows some, and
    ''' each button and label goes back to its starting visibility.
    ''' </summary>
    Private Sub Clear()
        Try
            If dgvResults.RowCount <> 0 Then
                mdsInvoicePeriod.Tables("tblSelfBillList").Rows.Clear()
            End If

            IsDatabind = False
            chkSelect.Checked = False
            chkSelect.Enabled = False
            ' With an empty grid this only sets the total label to zero. It also enables
            ' chkSelect, which is why the box is disabled again further down.
            CalculateTotals()
            dtpCutOffDate.Enabled = True
            pnlTool.Visible = False
            CreateGridColumnStyle()
            btnPrintLst.Visible = False
            btnPrintStatment.Visible = False
            btnDisCard.Visible = True
            ' CalculateTotals above enables the check box, so it has to be disabled again after
            ' that call.
            chkSelect.Enabled = False
            btnSearch.Enabled = True
            lblTotalDesc.Visible = False
            lblTotal.Visible = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Recounts from the table, not the view. Every row is counted and its
    ''' SelfBillOutstandingAmount is added to the total, whether or not it is ticked. For example,
    ''' three rows of 10, 20 and 5 with two ticked give "3 Dealers Listed / 2 Selected" and a total
    ''' of 35.00 after the currency symbol. The Select All box is ticked when every row is selected
    ''' and cleared when none are; otherwise it is left as it is.
    ''' </summary>
    Private Sub CalculateTotals()
        Try
            Dim mSelectedDealers, mDealersCount As Integer
            Dim dblTotal As Decimal
            chkSelect.Enabled = True
            ' With no rows, the total shows zero and lblMsg keeps its previous text.
            If dgvResults.RowCount = 0 Then
                lblTotal.Text = Format(dblTotal, cSession.CurrencySymbol & "#0.00")
                Exit Sub
            End If
            For Each dtrw As DataRow In mdsInvoicePeriod.Tables("tblSelfBillList").Rows
                ' Appending "" lets a DBNull SelectDealer reach Val as an empty string, which
                ' counts as 0. Only a value that reads as the number 1 counts as selected.
                If Val(dtrw("SelectDealer") & "") = 1 Then
                    mSelectedDealers = mSelectedDealers + 1
                End If
                mDealersCount = mDealersCount + 1
                dblTotal += Val(dtrw("SelfBillOutstandingAmount"))
            Next
            lblMsg.Text = mDealersCount & " " & Calritro.View.Common.mCommon.TranslateText("Dealers Listed") & " / " & mSelectedDealers & " " & Calritro.View.Common.mCommon.TranslateText("Selected")
            lblTotal.Text = Format(dblTotal, cSession.CurrencySymbol & "#0.00")
            If mDealersCount = mSelectedDealers Then
                chkSelect.Checked = True
            ElseIf mSelectedDealers = 0 Then
                chkSelect.Checked = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the three ByRef strings from the first row of the company list. A DBNull field, or no
    ''' row at all, gives "". If the service call throws, the error is shown and the strings keep
    ''' whatever the caller passed in.
    ''' </summary>
    Private Sub GetComapnyDetails(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)
        Try
            Dim drRow As DataRow
            Dim ds As DataSet
            ds = oWS.CompanyList(cSession.DealerCode)
            If ds.Tables(0).Rows.Count > 0 Then
                drRow = ds.Tables(0).Rows(0)
                CompanyName = IIf(IsDBNull(drRow("TradingName")) = True, "", drRow("TradingName"))
                CompanyAddress = IIf(IsDBNull(drRow("FullAddress")) = True, "", drRow("FullAddress"))
                Registration = IIf(IsDBNull(drRow("RegisteredName")) = True, "", drRow("RegisteredName"))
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
    ''' Shows the to-be-paid report for the whole current list, not just the ticked rows. It exits
    ''' quietly when the grid or the first table of mdsInvoicePeriod has no rows.
    ''' </summary>
    Private Sub PrintList()
        Try
            If dgvResults.Rows.Count = 0 Then
                Exit Sub
            End If

            If mdsInvoicePeriod.Tables(0).Rows.Count = 0 Then
                Exit Sub
            End If

            Dim rptObj As New Calritro.Reports.rptSelfBillToBePaidList
            Dim dsData As DataSet = mdsInvoicePeriod
            Dim rptView As New frmReportViewer
            Dim mGrpByCriteria As Integer
            Dim crParameterValue() As CrystalDecisions.Shared.ParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue(2) {}

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6").Length > 0 Then
                mGrpByCriteria = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6")(0).Item("Value")
            Else
                mGrpByCriteria = 1
            End If
            If mGrpByCriteria = 0 Then
                mGrpByCriteria = 1
            End If

            ' Only two parameter values are created and filled: the cut-off date for EndDate and
            ' the currency symbol.
            crParameterValue(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crParameterValue(1) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crParameterValue(0).Value = dtpCutOffDate.Value
            crParameterValue(1).Value = cSession.CurrencySymbol

            rptObj.SetDataSource(dsData.Tables(0))
            rptView.crvReport.ReportSource = rptObj
            rptObj.ParameterFields("EndDate").CurrentValues.Add(crParameterValue(0))
            rptObj.ParameterFields("CurrencySymbol").CurrentValues.Add(crParameterValue(1))
            ' The viewer is modal, so it is disposed only after the user closes it.
            rptView.ShowDialog()
            rptView.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Opens the dealer window when a dealer name link is clicked. The dealer is taken from the
    ''' CurrencyManager's current row, which relies on the click having already made that row
    ''' current.
    ''' </summary>
    Private Sub dgvResults_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellContentClick
        Try
            If dgvResults.Columns(e.ColumnIndex).Name = "DealerName" Then
                If dgvResults.RowCount = 0 Then
                    Exit Sub
                End If
                Dim cm As CurrencyManager = CType(Me.BindingContext(dvSearchData), CurrencyManager)
                Dim mDealerId As Integer = Val(CType(cm.Current, DataRowView)("CustomerID"))
                ' Val returns 0 for an empty or non-numeric CustomerID, so such rows open nothing.
                If mDealerId = 0 Then
                    Exit Sub
                End If
                ' frmDealer's constructor receives this flag, and the window is shown only if the
                ' flag is still True afterwards. Either way, the form object is disposed.
                Dim blnShowForm As Boolean = True
                Dim f As New frmDealer(mDealerId, blnShowForm)
                If blnShowForm Then
                    f.DealerID = mDealerId
                    f.SalestarOwner = Me
                    f.StartPosition = FormStartPosition.CenterParent
                    f.ShowDialog()
                End If
                f.Dispose()

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnDisCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisCard.Click
        Try
            Clear()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            GetInvoiceListForPriod()
            ' The date is locked after a search because settlement and statements reuse
            ' dtpCutOffDate.Value, which has to match the list that was fetched. Discard unlocks
            ' it.
            dtpCutOffDate.Enabled = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The grid gets its columns before any data exists, and Select All stays disabled until a list
    ''' is bound.
    ''' </summary>
    Private Sub frmSelfBillAutoSettle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CreateGridColumnStyle()
        dtpCutOffDate.Value = Date.Now
        chkSelect.Enabled = False
    End Sub

    ''' <summary>
    ''' Only swaps the caption. The ticking itself is done in the Click handler.
    ''' </summary>
    Private Sub chkSelect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelect.CheckedChanged
        Try
            If chkSelect.Checked = True Then
                chkSelect.Text = "Deselect All"
            Else
                chkSelect.Text = "Select All"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' CheckBox raises Click after Checked has already toggled, so Checked here is the new state.
    ''' Every table row is set to 1 or 0 to match it.
    ''' </summary>
    Private Sub chkSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSelect.Click
        Try
            Dim i As Integer
            If dgvResults.RowCount = 0 Then
                Exit Sub
            End If
            For Each dtrw As DataRow In mdsInvoicePeriod.Tables("tblSelfBillList").Rows
                If chkSelect.Checked = False Then
                    dtrw("SelectDealer") = 0
                Else
                    dtrw("SelectDealer") = 1
                End If
                i += 1
            Next

            ' The same numbers are rewritten by the CalculateTotals call below, which also updates
            ' the total.
            If chkSelect.Checked Then
                lblMsg.Text = i & " " & Calritro.View.Common.mCommon.TranslateText("Dealers Listed") & " / " & i & " " & Calritro.View.Common.mCommon.TranslateText("Selected")
            Else
                lblMsg.Text = i & " " & Calritro.View.Common.mCommon.TranslateText("Dealers Listed / 0 Selected")
            End If
            CalculateTotals()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Together with SelectionChanged, this recounts as the user moves around the grid, so ticks
    ''' made in the Select column show up in the label and total.
    ''' </summary>
    Private Sub dgvResults_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellLeave
        If IsDatabind = False Then Exit Sub
        CalculateTotals()
    End Sub

    Private Sub dgvResults_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvResults.SelectionChanged
        If IsDatabind = False Then Exit Sub
        CalculateTotals()
    End Sub

    ''' <summary>
    ''' Settles the ticked dealers. The steps run in this order: confirm, collect their IDs, ask for
    ''' an allocation date, optionally drop dealers whose last statement is not before that date,
    ''' call SelfBillAutoSettle, clear the list, then open the payments window for the collected
    ''' IDs. Cancelling at any prompt leaves the data untouched.
    ''' </summary>
    Private Sub btnFineshSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFineshSend.Click
        Dim mdrSelectedDealers() As DataRow
        Try
            Dim dsPrint As New DataSet
            If dgvResults.RowCount = 0 Then
                Exit Sub
            End If

            Dim mStrSelectedDealers As String
            ' A snapshot of the ticked rows. It is taken again further down if the statement-date
            ' check unticks any of them.
            mdrSelectedDealers = mdsInvoicePeriod.Tables("tblSelfBillList").Select("SelectDealer = 1")
            If mdrSelectedDealers.Length = 0 Then
                MessageBox.Show("Please select dealers", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Question)
                Exit Sub
            Else
                ' Answering No leaves the selection as it was.
                If MessageBox.Show("Are you sure to continue with this process?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
                Dim arrSelectedDealerID As ArrayList
                Dim mAllocationDateNewWindow As frmAllocationDate
                Dim mErrorString As String
                Dim mshowdealerPayment As frmDealerPayments
                mStrSelectedDealers = ""
                For Each dtRow As DataRow In mdrSelectedDealers
                    mStrSelectedDealers = mStrSelectedDealers & dtRow("CustomerID") & ","
                Next
                ' Built before the statement-date check, so this ID list, which later goes to the
                ' payments window, still includes any dealer that check unticks.
                arrSelectedDealerID = New ArrayList()
                For Each dtRow As DataRow In mdrSelectedDealers
                    arrSelectedDealerID.Add(dtRow("CustomerID"))
                Next
                'open allocation date get window
                mAllocationDateNewWindow = New frmAllocationDate()
                mAllocationDateNewWindow.SalestarOwner = Me
                mAllocationDateNewWindow.StartPosition = FormStartPosition.CenterParent
                ' The allocation window receives the cut-off date. mAllocationDate is read after
                ' it closes.
                mAllocationDateNewWindow.CutOffDate = dtpCutOffDate.Value

                ' Any result other than OK ends the process before any row is changed.
                If mAllocationDateNewWindow.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                    mAllocationDateNewWindow.Dispose()
                    Exit Sub
                End If
                mAllocationDateNewWindow.Dispose()

                mErrorString = ""
                ' The check runs only when system setting 39 exists and its value is False. A
                ' DBNull value is treated as True, which skips the check.
                Dim mdrVatWithAccountStatment() As DataRow = cSession.SystemSettings.Tables(0).Select("SystemSettingID = 39")
                If mdrVatWithAccountStatment.Length > 0 Then
                    If IIf(IsDBNull(mdrVatWithAccountStatment(0)("Value")), True, mdrVatWithAccountStatment(0)("Value")) = False Then
                        For Each mdrDealersMinimumDays As DataRow In mdsInvoicePeriod.Tables("tblSelfBillList").Select("SelectDealer = 1")
                            ' Rows with no statement date are kept. A statement printed on the
                            ' allocation date itself also excludes the dealer, because the
                            ' comparison is on or after the date part of mAllocationDate.
                            If mdrDealersMinimumDays("LastAccountStatementPrintDate") Is DBNull.Value = False AndAlso mdrDealersMinimumDays("LastAccountStatementPrintDate") >= mAllocationDate.Date Then
                                mdrDealersMinimumDays("SelectDealer") = 0
                                mErrorString = mErrorString & " - " & mdrDealersMinimumDays("DealerName").ToString & " ( " & Format(mdrDealersMinimumDays("LastAccountStatementPrintDate"), "dd - MMM - yyyy") & " ) "
                            End If
                        Next
                    End If
                End If

                If mErrorString <> "" Then
                    ' Answering No stops without settling, but the dealers unticked above stay
                    ' unticked in the grid.
                    If mCommon.MsgBox("Allocation date is earlier than the last account statement date of following dealers and cannot create self bills for these dealers. " & vbNewLine & mErrorString & vbNewLine & " Do you want to proceed with other dealers? ", MsgBoxStyle.YesNo, "salestar connect") = DialogResult.No Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                    ' The earlier snapshot still holds the rows just unticked, so the ticked rows
                    ' are selected again.
                    mdrSelectedDealers = mdsInvoicePeriod.Tables("tblSelfBillList").Select("SelectDealer = 1")
                End If

                ' The ticked rows are merged into a fresh DataSet so that only they are sent to
                ' the service.
                dsPrint.Merge(mdrSelectedDealers)
                ' Uses the same end-of-day cut-off string as the search, plus the site and
                ' employee of the session and the chosen allocation date.
                oWS.SelfBillAutoSettle(cSession.DealerCode, dsPrint, cSession.LogedInSiteID, cSession.LogedInEmployeeID, Format(dtpCutOffDate.Value, "dd/MMM/yyyy") & " 23:59:59", mAllocationDate)
                ' Clearing empties the list, which is why the dealer IDs were collected earlier
                ' for the payments window.
                Clear()

                mshowdealerPayment = New frmDealerPayments()
                mshowdealerPayment.SalestarOwner = Me
                mshowdealerPayment.StartPosition = FormStartPosition.CenterParent
                mshowdealerPayment.SelectedDealers = arrSelectedDealerID
                mshowdealerPayment.CutoffDate = dtpCutOffDate.Value
                mshowdealerPayment.ShowDialog()
                mshowdealerPayment.Dispose()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnPrintLst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintLst.Click
        PrintList()
    End Sub


    ''' <summary>
    ''' Sorting rebuilds the displayed row order, so binding again reapplies the red colouring. It
    ''' also resets lblMsg to "0 Selected" until the next recount.
    ''' </summary>
    Private Sub dgvResults_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvResults.Sorted
        Try
            BindSearchResult()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Previews the statement of the current row's dealer, from its last statement date to today.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Try
            CalculateClosingBalance = True
            Me.Cursor = cSession.BusyMousePointer
            If dgvResults.Rows.Count > 0 Then
                Dim mDsOutput As New DataSet
                Dim mCustID As Integer
                Dim mcm As CurrencyManager = CType(BindingContext(dvSearchData), CurrencyManager)
                ' Date.Parse throws when that row has no statement date; the Catch resets the
                ' cursor and shows the error.
                fromDate = Date.Parse(CType(mcm.Current, DataRowView)("LastAccountStatementPrintDate").ToString)
                mCustID = Integer.Parse(CType(mcm.Current, DataRowView)("CustomerID").ToString)
                mDsOutput = oWS.CustomerAccountDetailSelect(mCustID, fromDate, Date.Today, False, False, False, cSession.DealerCode)

                PrintReport(mDsOutput, mCustID, True)

            End If
            Me.Cursor = cSession.NormalMousePointer

        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Prints a statement for each ticked dealer, in the view's current sort order.
    ''' </summary>
    Private Sub btnPrintStatment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintStatment.Click
        Try
            CalculateClosingBalance = True
            Me.Cursor = cSession.BusyMousePointer
            If dgvResults.RowCount > 0 Then
                Dim bprintThis As Boolean

                Dim mDsOutput As New DataSet
                Dim mCustID As Integer
                Dim mSelectedRow As DataRowView
                If dgvResults.Rows.Count = 0 Then Exit Sub
                Dim mcm As CurrencyManager = CType(BindingContext(dvSearchData), CurrencyManager)
                ' These are read from the current row before the loop. A current row with no
                ' statement date gives no date here; each ticked row sets its own below.
                Date.TryParse(CType(mcm.Current, DataRowView)("LastAccountStatementPrintDate").ToString, fromDate)
                mCustID = Integer.Parse(CType(mcm.Current, DataRowView)("CustomerID").ToString)

                For Each mSelectedRow In dvSearchData
                    ' A DBNull tick counts as not selected.
                    bprintThis = IIf(IsDBNull(mSelectedRow("selectdealer")) = True, False, mSelectedRow("selectdealer"))
                    If bprintThis Then
                        ' fromDate is shared with PrintReport, so it has to be set for each dealer
                        ' before that call.
                        fromDate = CType(mSelectedRow("LastAccountStatementPrintDate"), Date)
                        mCustID = CType(mSelectedRow("CustomerID"), Integer)
                        mDsOutput = oWS.CustomerAccountDetailSelect(mCustID, fromDate, Date.Today, False, False, False, cSession.DealerCode)
                        ' A dealer with no account rows in the period is skipped, so no empty
                        ' statement is printed.
                        If mDsOutput.Tables(0).Rows.Count > 0 Then
                            PrintReport(mDsOutput, mCustID, False)
                        End If
                    End If
                Next
            End If
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the account statement report for one dealer from ReportDataX and either shows it
    ''' modally (bVeiw True) or prints it. The customer details come from CustomerList; the company
    ''' name, address and registration come from GetComapnyDetails; the VAT number comes from the
    ''' session's company data. The start date is taken from the fromDate field, which callers set
    ''' first.
    ''' </summary>
    Private Sub PrintReport(ByVal ReportDataX As DataSet, ByVal iCustID As Integer, ByVal bVeiw As Boolean)
        Try
            Dim rptObj As New Calritro.Reports.rptAccountStatment
            Dim rptView As New frmReportViewer
            Dim mGrpByCriteria As Integer
            Dim crParameterValue() As CrystalDecisions.Shared.ParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue(18) {}
            Dim strCriteria As String = ""
            Dim mDsExpression As New DataSet
            Dim mOpeningOutStand As Decimal = 0
            Dim mClosingBalanceLocal As Decimal = 0
            Dim mDsOutput As DataSet
            Dim mTotalBalance As Decimal = 0
            Dim mCustData As DataSet = New DataSet()
            ' The authentication header is attached to oWS before the CustomerList call below.
            Dim authSoapHeader As ws.cSalestarAuthentication = New ws.cSalestarAuthentication()
            authSoapHeader.UserName = cSession.UserName
            authSoapHeader.Password = cSession.Password
            oWS.cSalestarAuthenticationValue = authSoapHeader


            mCustData = oWS.CustomerList(iCustID, cSession.DealerCode)
            ' Rows with PaymentTypeID -9 or -8 are left out of the report data. Merging the
            ' remaining rows into the empty DataSet gives the table that is later set as the data
            ' source.
            mDsExpression.Merge(ReportDataX.Tables(0).Select("PaymentTypeID not in(-9,-8)"))

            Dim strCompanyName As String
            Dim strCompanyAddress As String
            Dim strRegistration As String
            ' The company details are looked up again for each dealer, so printing several
            ' statements repeats this service call each time.
            GetComapnyDetails(strCompanyName, strCompanyAddress, strRegistration)
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6").Length > 0 Then
                mGrpByCriteria = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6")(0).Item("Value")
            Else
                mGrpByCriteria = 1
            End If
            If mGrpByCriteria = 0 Then
                mGrpByCriteria = 1
            End If
            Dim dr As DataRow
            Dim mCompanyRegNo As String
            Dim mVatReg As String
            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                dr = cSession.CompanyData.Tables(0).Rows(0)
                mCompanyRegNo = IIf(IsDBNull(dr("CompanyRegNumber")) = True, "", dr("CompanyRegNumber"))
                ' When sites are treated as companies, the VAT number comes from the logged-in
                ' site; otherwise it comes from the company row.
                If mCommon.ConsiderSiteAsCompany Then
                    'get site VATRegistrationNo
                    mVatReg = mCommon.GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    mVatReg = IIf(IsDBNull(dr("VatRegNumber")) = True, "", dr("VatRegNumber"))
                End If
            Else
                mCompanyRegNo = ""
                mVatReg = ""
            End If

            ' Slot 15 is never created or used. Slot 18 is created further down, together with its
            ' value.
            crParameterValue(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crParameterValue(1) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crParameterValue(2) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crParameterValue(3) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crParameterValue(4) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crParameterValue(5) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crParameterValue(6) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crParameterValue(7) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crParameterValue(8) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crParameterValue(9) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crParameterValue(10) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crParameterValue(11) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crParameterValue(12) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crParameterValue(13) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crParameterValue(14) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crParameterValue(16) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crParameterValue(17) = New CrystalDecisions.Shared.ParameterDiscreteValue

            crParameterValue(0).Value = strCompanyName
            crParameterValue(1).Value = strCompanyAddress
            crParameterValue(2).Value = strRegistration & "    " & strCompanyAddress
            crParameterValue(3).Value = fromDate
            crParameterValue(4).Value = Date.Today
            crParameterValue(5).Value = cSession.CurrencySymbol
            crParameterValue(6).Value = mVatReg
            ' Reading row 0 throws if CustomerList returned no row; the Catch reports it and
            ' nothing is shown or printed.
            crParameterValue(7).Value = mCustData.Tables(0).Rows(0).Item("CreditLimit")
            crParameterValue(8).Value = mTotalBalance
            crParameterValue(9).Value = mCustData.Tables(0).Rows(0).Item("ExternalReference")
            crParameterValue(10).Value = mOpeningOutStand 'OpeningBalance
            crParameterValue(11).Value = mClosingBalanceLocal
            crParameterValue(12).Value = mTotalBalance
            crParameterValue(13).Value = mCustData.Tables(0).Rows(0).Item("Organisationname")
            crParameterValue(16).Value = CalculateClosingBalance
            crParameterValue(17).Value = mClosingBalance
            crParameterValue(18) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crParameterValue(18).Value = False
            ' Slot 18 defaults to False and takes system setting 109 when that setting exists.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=109").Length > 0 Then
                crParameterValue(18).Value = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=109")(0).Item("Value"))
            End If
            ' strCriteria starts empty, so Criteria receives "All". A non-empty value would lose
            ' its last two characters.
            If strCriteria.Trim.Length = 0 Then strCriteria = "All" Else strCriteria = Mid(strCriteria, 1, Len(strCriteria) - 2)
            crParameterValue(14).Value = strCriteria
            mDsOutput = mDsExpression
            rptObj.SetDataSource(mDsOutput.Tables(0))
            rptView.crvReport.ReportSource = rptObj
            rptObj.ParameterFields("CreditLimit").CurrentValues.Add(crParameterValue(7))
            rptObj.ParameterFields("CustomerAccountBalance").CurrentValues.Add(crParameterValue(8))
            rptObj.ParameterFields("SalesLeadgerBalance").CurrentValues.Add(crParameterValue(10))
            rptObj.ParameterFields("PurchLedgerBalance").CurrentValues.Add(crParameterValue(11))
            rptObj.ParameterFields("OutStandingPaymentReceive").CurrentValues.Add(crParameterValue(12))
            rptObj.ParameterFields("Dealer").CurrentValues.Add(crParameterValue(13))
            rptObj.ParameterFields("DateFrom").CurrentValues.Add(crParameterValue(3))
            rptObj.ParameterFields("ToDate").CurrentValues.Add(crParameterValue(4))
            rptObj.ParameterFields("AccountCode").CurrentValues.Add(crParameterValue(9))
            rptObj.ParameterFields("CurrencySymbol").CurrentValues.Add(crParameterValue(5))
            rptObj.ParameterFields("Criteria").CurrentValues.Add(crParameterValue(14))

            rptObj.ParameterFields("CalculateClosingBalance").CurrentValues.Add(crParameterValue(16))
            rptObj.ParameterFields("ClosingBalance").CurrentValues.Add(crParameterValue(17))

            ' Preview shows the modal viewer. Printing instead sends one collated copy straight to
            ' the default printer, where the page range 0 to 0 means all pages. The viewer is
            ' disposed in both cases.
            If bVeiw Then
                rptView.ShowDialog()
            Else
                mCommon.SetImageSize(rptObj)
                rptObj.PrintToPrinter(1, True, 0, 0)
            End If
            rptView.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
