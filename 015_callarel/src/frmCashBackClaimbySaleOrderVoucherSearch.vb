' Provides a dialog that searches cash back claims by sale order and returns the chosen order's
' reference to whoever opened it. On load it fills the channel and payment status lists, builds
' the grid columns and runs an unfiltered search, so rows show before the user types anything.
' Search reads the filter controls, checks the due date pair, queries
' oWS.CashBackClaimBySaleOrderVoucherSearch again, rebinds table 0 to the grid and shows totals
' from a second table. Selecting a row stores its SaleOrderRef in SaleOrderReference and closes
' the form, so the caller reads that property after the form closes. Option Compare Text makes the
' button caption test case-insensitive.
Option Compare Text
Imports System
Imports System.Data
Imports System.Windows.Forms
Public Class frmCashBackClaimbySaleOrderVoucherSearch
    Inherits frmBase

#Region " Variable Declaration "
    ''' <summary>
    ''' These captions are both the button text and the mode flag: btnSearchMode_Click decides which
    ''' panel state to switch to by comparing the current caption with ADVANCED.
    ''' </summary>
    Private Const ADVANCED As String = "Advanced Search>>"
    Private Const SIMPLE As String = "<<Simple Search"
    Private dsChannel As System.Data.DataSet
    ''' <summary>
    ''' Holds the last search result; table 0's DefaultView is the grid's data source, and
    ''' btnSelect_Click indexes into that same view.
    ''' </summary>
    Private mdsResult As DataSet
    ''' <summary>
    ''' Written only by btnSelect_Click, so it keeps whatever the caller set if the form is closed
    ''' without a selection.
    ''' </summary>
    Private sSaleOrderReference As String
    Private mdTotalCashBackIssued As Decimal
#End Region


#Region "Propeties"
    Public Property SaleOrderReference() As String
        Get
            Return sSaleOrderReference
        End Get
        Set(ByVal value As String)
            sSaleOrderReference = value
        End Set
    End Property

    Public Property TotalAmountIssued() As Decimal
        Get
            Return mdTotalCashBackIssued
        End Get
        Set(ByVal value As Decimal)
            mdTotalCashBackIssued = value
        End Set
    End Property

#End Region

#Region "Methods"
    ''' <summary>
    ''' The date pickers start unchecked, which Search treats as "no date given".
    ''' CreateGridColumnStyle runs last and fires the first query.
    ''' </summary>
    Private Sub frmCashBackClaimbySaleOrderVoucherSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Text = Calritro.View.Common.mCommon.TranslateText("cash back claim (B2B) search", "")
            pnlAdvanced.Visible = False
            dtpFromDate.Value = DateTime.Today
            dtpFromDate.Checked = False
            dtpDueDateFrom.Value = DateTime.Today
            dtpDueDateTo.Value = DateTime.Today
            dtpDueDateFrom.Checked = False
            dtpDueDateTo.Checked = False
            btnSearchMode.Text = ADVANCED
            LoadChannels()
            PaymentStatus()
            CreateGridColumnStyle()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each toggle also unchecks and resets all three date pickers, so date filters hidden with the
    ''' advanced panel never carry into a search; other filter fields keep their values.
    ''' </summary>
    Private Sub btnSearchMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchMode.Click
        Try

            If btnSearchMode.Text = ADVANCED Then
                btnSearchMode.Text = SIMPLE
                pnlAdvanced.Visible = True
            Else
                btnSearchMode.Text = ADVANCED
                pnlAdvanced.Visible = False
            End If
            dtpFromDate.Value = DateTime.Today
            dtpFromDate.Checked = False
            dtpDueDateFrom.Value = DateTime.Today
            dtpDueDateTo.Value = DateTime.Today
            dtpDueDateFrom.Checked = False
            dtpDueDateTo.Checked = False
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Search rethrows its errors, so this handler is where a failed query reaches the user.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Search()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A grid with no current row leaves the form open and SaleOrderReference unchanged.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim oDataGridBindingContext As CurrencyManager
        Dim oDataRowView As DataRowView
        Try
            If IsNothing(dgResult.CurrentRow) Then
                Return
            End If

            If Not (dgResult.CurrentRow.Index = -1) Then
                oDataGridBindingContext = Me.BindingContext(dgResult.DataSource, dgResult.DataMember)
                ' The grid row index maps straight onto the view's row because every column is
                ' NotSortable, so the grid order always matches the DefaultView order.
                oDataRowView = mdsResult.Tables(0).DefaultView(dgResult.CurrentRow.Index)
                ' The form closes only after the reference is stored, so the caller sees the new
                ' value.
                sSaleOrderReference = oDataRowView("SaleOrderRef")

                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts an "&lt;&lt; Any &gt;&gt;" row with ChannelID 0 at the top of the channel table.
    ''' Search sends CInt(SelectedValue), so this row sends 0 for the channel.
    ''' </summary>
    Private Sub LoadChannels()

        dsChannel = Calritro.View.Common.cSession.ChannelList
        Dim rs As DataRow
        rs = dsChannel.Tables("tblChannel").NewRow
        rs("ChannelID") = 0
        rs("Name") = Calritro.View.Common.mCommon.TranslateText("<< Any >>", "")
        dsChannel.Tables("tblChannel").Rows.InsertAt(rs, 0)
        ' The combo binds to the table, whose DefaultView is sorted by Name, and SelectedIndex 0
        ' then picks the first row in that sorted order.
        dsChannel.Tables("tblChannel").DefaultView.Sort = "Name"

        With cmbChannel
            .DisplayMember = "Name"
            .ValueMember = "ChannelID"
            .DataSource = dsChannel.Tables("tblChannel")
            .SelectedIndex = 0
        End With


    End Sub

    ''' <summary>
    ''' Search sends SelectedIndex as the status value, so the order matters: All is 0, Outstanding
    ''' 1, Partially paid 2 and Fully paid 3. Reordering these inserts changes what the service
    ''' receives.
    ''' </summary>
    Private Sub PaymentStatus()

        cmbPaymentStatus.Items.Insert(0, "All")
        cmbPaymentStatus.Items.Insert(1, "Outstanding")
        cmbPaymentStatus.Items.Insert(2, "Partially paid")
        cmbPaymentStatus.Items.Insert(3, "Fully paid")
        cmbPaymentStatus.SelectedIndex = 0
    End Sub

    Private Function CreateGridColumnStyle()
        Try
            mCommon.GridStyling(dgResult)
            dgResult.AllowUserToAddRows = False
            dgResult.AllowUserToDeleteRows = False
            ' With column generation off, only the four columns added below appear, each bound by
            ' its data property name, such as SaleOrderRef.
            dgResult.AutoGenerateColumns = False
            dgResult.MultiSelect = False
            dgResult.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgResult.AllowUserToResizeColumns = True
            dgResult.RowHeadersWidth = 22

            dgResult.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            With dgResult.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Sale Order Reference", "SaleOrderRef", 172, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Customer Name", "CustomerName", 210, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                ' The format puts the session currency symbol before "#0.00", so a value of 12.5
                ' displays as the symbol followed by 12.50.
                .Add(mCommon.AddDataGridViewColumn("Cash Back Issued", "CashBackIssued", 140, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, Calritro.View.Common.cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Cash Back Paid", "CashBackPaid", 140, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, Calritro.View.Common.cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
            End With
            ' This first query passes empty text filters, channel 0, a 1900 as-at date, status
            ' index 0, 1800 for both due dates and the session dealer code.
            mdsResult = (Calritro.View.Common.Common.oWS.CashBackClaimBySaleOrderVoucherSearch("", "", "", 0, CDate("01/01/1900"), 0, "", CDate("01/01/1800"), CDate("01/01/1800"), Calritro.View.Common.cSession.DealerCode))
            With mdsResult.Tables(0).DefaultView
                .AllowDelete = False
                .AllowEdit = False
                .AllowNew = False
            End With

            dgResult.DataSource = mdsResult.Tables(0).DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub Search()
        Try
            ' The Finally block restores the cursor on every exit, including the early returns
            ' after failed date checks.
            Me.Cursor = Cursors.WaitCursor
            ' Totals are cleared before querying so old figures don't stay on screen when a new
            ' result has no totals table.
            lblTotalIssued.Text = ""
            lblTotalPaid.Text = ""

            '----> Due Date Range: Date validation must be fromDate <= toDate.
            Dim dBeginOrderDeliveryDue, dEndOrderDeliveryDue As DateTime
            Dim dAsAtDate As DateTime

            ' An unchecked as-at picker sends 01/01/1800 in place of a user date.
            If dtpFromDate.Checked Then
                dAsAtDate = dtpFromDate.Value
            Else
                dAsAtDate = (CDate("01/01/1800"))
            End If

            ' Due dates must be both checked or both unchecked. A single checked end stops the
            ' search and moves focus to the missing one.
            If dtpDueDateFrom.Checked AndAlso Not (dtpDueDateTo.Checked) Then
                MessageBox.Show("Please select the ending due date.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                dtpDueDateTo.Focus()
                Return
            End If

            If dtpDueDateTo.Checked AndAlso Not (dtpDueDateFrom.Checked) Then
                MessageBox.Show("Please select the starting due date.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                dtpDueDateFrom.Focus()
                Return
            End If

            ' This compares the values only when both boxes are checked. Both are reset to today
            ' on load and on each mode toggle, so an untouched pair passes.
            If dtpDueDateFrom.Checked AndAlso dtpDueDateTo.Checked AndAlso dtpDueDateFrom.Value > dtpDueDateTo.Value Then
                MessageBox.Show("Ending due date cannot be less than the starting due date.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                dtpDueDateTo.Focus()
                Return
            End If

            ' For example, checking 1 March to 31 March sends those two dates, while leaving both
            ' unchecked sends 01/01/1800 for each.
            If Not (dtpDueDateFrom.Checked AndAlso dtpDueDateTo.Checked) Then
                dBeginOrderDeliveryDue = CDate("01/01/1800")
                dEndOrderDeliveryDue = CDate("01/01/1800")
            Else
                dBeginOrderDeliveryDue = dtpDueDateFrom.Value
                dEndOrderDeliveryDue = dtpDueDateTo.Value

            End If
            '<---- End of Due Date Range validation

            mdsResult = (Calritro.View.Common.Common.oWS.CashBackClaimBySaleOrderVoucherSearch(txtSaleOrderReference.Text.Trim, txtName.Text.Trim, txtPostCode.Text.Trim, CInt(cmbChannel.SelectedValue), dAsAtDate, cmbPaymentStatus.SelectedIndex, txtVoucherReference.Text.Trim, dBeginOrderDeliveryDue, dEndOrderDeliveryDue, Calritro.View.Common.cSession.DealerCode))

            With mdsResult.Tables(0).DefaultView
                .AllowDelete = False
                .AllowEdit = False
                .AllowNew = False
            End With
            dgResult.DataSource = mdsResult.Tables(0).DefaultView

            'Populate total cash back issued and total cash back paid.
            If mdsResult.Tables.Count > 1 AndAlso mdsResult.Tables("tblCashBackVoucherTotal").Rows.Count > 0 Then
                ' A DBNull total becomes 0.0, which parses as zero. Otherwise the stored value is
                ' parsed from its string form, so 1234.5 displays as the currency symbol followed
                ' by 1,234.50.
                lblTotalIssued.Text = Calritro.View.Common.cSession.CurrencySymbol & Decimal.Parse(IIf(IsDBNull(mdsResult.Tables("tblCashBackVoucherTotal").Rows(0).Item("TotalCashBackIssued")), 0.0, mdsResult.Tables("tblCashBackVoucherTotal").Rows(0).Item("TotalCashBackIssued").ToString())).ToString("#,##0.00") & vbCrLf
                lblTotalPaid.Text = Calritro.View.Common.cSession.CurrencySymbol & Decimal.Parse(IIf(IsDBNull(mdsResult.Tables("tblCashBackVoucherTotal").Rows(0).Item("TotalCashBackPaid")), 0.0, mdsResult.Tables("tblCashBackVoucherTotal").Rows(0).Item("TotalCashBackPaid").ToString())).ToString("#,##0.00") & vbCrLf
            End If
        Catch ex As Exception
            ' The exception passes up to btnSearch_Click, which shows its message.
            Throw ex
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

End Class
