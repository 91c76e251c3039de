' A search dialog for cash back vouchers, used by a caller that reads CashBackRef once the form
' closes. On load it sets the filter defaults, builds the grid columns and fills the grid with an
' initial query. Each search sends the trimmed filters, the active flag, two date bounds, the
' payment status index and the session dealer code to the web service. It then binds the first
' returned table's read-only default view to the grid. Picking a row stores its voucher reference
' and closes the form, unless the voucher is cancelled. Option Compare Text makes string
' comparisons such as the mode caption check case-insensitive.
Option Compare Text
Imports Calritro.View.Common

Public Class frmCashBackVoucherSearch
  ''' <summary>
  ''' Reset to "" on load, so an empty value after the form closes means no voucher was chosen.
  ''' </summary>
  Private sCashBackRef As String
  ''' <summary>
  ''' Latest result set; selection reads rows from its first table's default view, the same view the
  ''' grid is bound to.
  ''' </summary>
  Private mdsResult As DataSet
  ''' <summary>
  ''' The button caption doubles as the mode state: the toggle compares the caption with these two
  ''' texts.
  ''' </summary>
  Private Const ADVANCED As String = "Advanced Search>>"
  Private Const SIMPLE As String = "<<Simple Search"
  Public Property CashBackRef() As String
    Get
      Return sCashBackRef
    End Get
    Set(ByVal Value As String)
      sCashBackRef = Value
    End Set
  End Property
  Private Sub frmCashBackVoucherSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    txtPhoneNo.Focus()
    chkActive.Checked = True
    pnlAdvanced.Visible = False
    dtpFromDate.Value = Date.Today
    dtpToDate.Value = Date.Today
    dtpFromDate.Checked = False
    dtpToDate.Checked = False
    btnSearchMode.Text = ADVANCED
    ' The insertion order fixes the indexes 0 to 3, which Search passes straight to the service as
    ' the status filter.
    cmbPaymentStatus.Items.Insert(0, "All")
    cmbPaymentStatus.Items.Insert(1, "Outstanding")
    cmbPaymentStatus.Items.Insert(2, "Partially paid")
    cmbPaymentStatus.Items.Insert(3, "Fully paid")
    cmbPaymentStatus.SelectedIndex = 0
    sCashBackRef = ""
    ' The items above are already in place here, so index 1 in the initial query matches the
    ' "Outstanding" entry.
    Call CreateGridColumnStyle()
  End Sub

  Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
    Me.Close()
  End Sub

  Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
    Search()
  End Sub

  Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click, dgResult.DoubleClick
    Dim oCur As CurrencyManager
    Dim oRow As DataRowView
    Try
      ' There is no current row when the grid is empty, and the Else branch is never reached for
      ' such a row.
      If dgResult.CurrentRow Is Nothing = True Then
        Exit Sub
      End If

      If dgResult.CurrentRow.Index <> -1 Then
        oCur = CType(Me.BindingContext(dgResult.DataSource, dgResult.DataMember), CurrencyManager)
        ' The grid row index picks the row from the same default view the grid is bound to, so
        ' both follow the view's order.
        oRow = mdsResult.Tables(0).DefaultView(dgResult.CurrentRow.Index)
        ' A null DisconnectedDate marks a live voucher; any date means it is cancelled and cannot
        ' be chosen.
        If IsDBNull(oRow("DisconnectedDate")) Then
          sCashBackRef = oRow("CashBackVoucherRefference")
          Me.Close()
        Else
          MessageBox.Show("This voucher is cancelled.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

      End If
    Catch ex As Exception
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Try
  End Sub

  Private Sub btnSearchMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchMode.Click
    If btnSearchMode.Text = ADVANCED Then
      btnSearchMode.Text = SIMPLE
      pnlAdvanced.Visible = True
    Else
      btnSearchMode.Text = ADVANCED
      pnlAdvanced.Visible = False
    End If

    ' Either way the pickers go back to today and unchecked, so a date filter hidden in simple
    ' mode is not applied.
    dtpFromDate.Value = Date.Today
    dtpToDate.Value = Date.Today
    dtpFromDate.Checked = False
    dtpToDate.Checked = False
  End Sub

#Region "Local Function"
  Private Sub Search()
    Try
      Dim oResultView As DataView
      Dim LowDate, HighDate As Date
      Cursor = Cursors.WaitCursor

      If dtpFromDate.Checked = True Then
        LowDate = dtpFromDate.Value
      Else
        ' An unchecked picker sends the fixed date 01/01/1800 instead of its value; the string is
        ' converted to Date at run time.
        LowDate = "01/01/1800"
      End If

      If dtpToDate.Checked = True Then
        HighDate = dtpToDate.Value
      Else
        HighDate = "01/01/1800"
      End If

      ' Any service failure jumps to the Catch, leaving the grid bound to the previous results.
      mdsResult = Common.oWS.CashBackVoucherSearch(txtPhoneNo.Text.Trim, _
                                                   txtName.Text.Trim, _
                                                   txtPostCode.Text.Trim, _
                                                   txtIMEI.Text.Trim, _
                                                   chkActive.Checked, _
                                                   LowDate, _
                                                   HighDate, _
                                                   cmbPaymentStatus.SelectedIndex, _
                                                   cSession.DealerCode)

      oResultView = mdsResult.Tables(0).DefaultView
      oResultView.AllowDelete = False
      oResultView.AllowEdit = False
      oResultView.AllowNew = False
      ' Only the local reference is dropped; the read-only flags stay on the table's default view,
      ' which is bound next.
      oResultView = Nothing
      dgResult.DataSource = mdsResult.Tables(0).DefaultView

    Catch ex As Exception
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Finally
      ' Runs on success and on failure, so the wait cursor is never left showing.
      Cursor = Cursors.Default
    End Try
  End Sub
  ''' <summary>
  ''' Runs once from Load. It returns no value, and any error is shown in a message box.
  ''' </summary>
  Private Function CreateGridColumnStyle()
    Dim oResultView As DataView
    Try
      GridStyling(dgResult)
      dgResult.AllowUserToAddRows = False
      dgResult.AllowUserToDeleteRows = False
      ' With auto generation off, only the five columns added below appear; the second argument of
      ' each is the data field it binds to.
      dgResult.AutoGenerateColumns = False
      dgResult.MultiSelect = False
      dgResult.SelectionMode = DataGridViewSelectionMode.FullRowSelect
      dgResult.AllowUserToResizeColumns = True
      dgResult.RowHeadersWidth = 22

      dgResult.DefaultCellStyle.WrapMode = DataGridViewTriState.True

      With dgResult.Columns
        .Clear()
        .Add(AddDataGridViewColumn("Sale Order Reference", "SaleOrderRef", 152, _
                                   DataGridViewContentAlignment.NotSet, True, _
                                  GridColumnType.TextColumn))
        .Add(AddDataGridViewColumn("Voucher Reference", "CashBackVoucherRefference", 152, _
                                   DataGridViewContentAlignment.NotSet, True, _
                                  GridColumnType.TextColumn))
        .Add(AddDataGridViewColumn("Customer Name", "Name", 185, _
                                   DataGridViewContentAlignment.NotSet, True, _
                                  GridColumnType.TextColumn))
        ' The format puts the session currency symbol before two decimals, so 5 with a symbol of
        ' "$" shows as "$5.00".
        .Add(AddDataGridViewColumn("Cash Back Amount", "CashBackAmount", 110, _
                                   DataGridViewContentAlignment.MiddleRight, True, _
                                   GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00"))
        .Add(AddDataGridViewColumn("Active", "bActive", 60, _
                                   DataGridViewContentAlignment.NotSet, True, _
                                  GridColumnType.BoolColumn))
      End With

      ' Fills the grid before any search, using empty text filters, an inactive flag, 1/1/1900
      ' bounds and status index 1.
      mdsResult = Common.oWS.CashBackVoucherSearch("", "", "", "", False, _
                                                   "1/1/1900", "1/1/1900", 1, cSession.DealerCode)

      oResultView = mdsResult.Tables(0).DefaultView
      oResultView.AllowDelete = False
      oResultView.AllowEdit = False
      oResultView.AllowNew = False
      oResultView = Nothing

      dgResult.DataSource = mdsResult.Tables(0).DefaultView

    Catch ex As Exception
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

  End Function
#End Region
End Class
