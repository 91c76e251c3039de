' A search dialog for stock transfers. On load it gets a first result set and the site and
' transfer-status lookup tables from the web service `Common.oWS` and puts them all in one
' DataSet. It then shows the results in a read-only grid and fills the filter combos from the
' lookups. Each search clears the results table and merges a fresh query into it. Choosing a row
' stores its StockTransferID and sets DialogResult to OK, so the caller reads the ID afterwards.
' The calls must run in the order `LoadData`, `SetDataGridStyles`, `BindData`, because the grid
' and the combos both read tables that `LoadData` fills.
Option Compare Text

Imports Calritro.View.UserControls
Imports Calritro.View.Common


Public Class frmStockTransferSearch
    Inherits callarel.frmBase
    ''' <summary>
    ''' Shared by every method here: holds the tables "StockTransferSearch", "tblSite" and
    ''' "StockTransferStatusType". It stays Nothing until `LoadData` assigns it through its ByRef
    ''' parameter.
    ''' </summary>
    Dim dsMain As DataSet
    ''' <summary>
    ''' The dialog's result for the caller: the chosen row's ID, or -1 when the grid's current index
    ''' falls outside the results table.
    ''' </summary>
    Public StockTransferID As Integer

    ''' <summary>
    ''' Because this is the constant True, the two-argument `ShowError` always shows the detail text
    ''' and its Else branch does not run.
    ''' </summary>
    Const SHOW_ERROR As Boolean = True

    Public Overloads Function ShowInfo(ByVal Info As String) As DialogResult
        Return MessageBox.Show(Info, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
    End Function

    Public Overloads Function ShowConfirm(ByVal Msg As String) As DialogResult
        Return MessageBox.Show(Msg, "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
    End Function

    Public Overloads Function ShowWarn(ByVal Warning As String) As DialogResult
        ' Offers OK and Cancel, so callers can tell from the returned DialogResult whether the
        ' user chose to go on.
        Return MessageBox.Show(Warning, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
    End Function

    Public Overloads Function ShowError(ByVal Msg As String) As DialogResult
        Return MessageBox.Show("Error: " + Msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
    End Function

    Public Overloads Function ShowError(ByVal Msg As String, ByVal [Err] As String) As DialogResult
        If SHOW_ERROR Then
            ' `Chr(13)` is a carriage return that puts the detail text on its own line under the
            ' message.
            Return MessageBox.Show(Msg + ":" + Chr(13) + [Err], "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        Else
            Return MessageBox.Show(Msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        End If
    End Function

    Private fDespatchableOnly As Boolean
    ''' <summary>
    ''' The flag is stored only after `InitializeComponent`; `BindData` reads it later, during Load,
    ''' to choose which transfer statuses the combo offers.
    ''' </summary>
    Public Sub New(Optional ByVal DespatchableOnly As Boolean = False)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        fDespatchableOnly = DespatchableOnly
    End Sub

    Public ReadOnly Property LoggedInSiteID() As Integer
        Get
            ' Used by `BindData` as the sending site that is selected at first.
            Return cSession.LogedInSiteID
        End Get
    End Property

    Public ReadOnly Property DespatchableOnly() As Boolean
        Get
            Return fDespatchableOnly
        End Get
    End Property


    ''' <summary>
    ''' `ds` is ByRef so the caller's variable receives the new DataSet. It passes -1 as the ID,
    ''' Nothing as the reference and 0 for each site and status. If the service throws, the error is
    ''' shown and `ds` keeps its old value, which for `dsMain` is Nothing, so Load closes the form.
    ''' </summary>
    Protected Sub LoadData(ByRef ds As DataSet)
        Try

            ds = Common.oWS.StockTransferSearch(-1, Nothing, 0, 0, 0, 0, Now, Now, cSession.DealerCode)
            MergeLookUps(ds)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Merges both lookup lists into the same DataSet, where `BindData` finds them by table name.
    ''' Errors are shown here and not rethrown, so `LoadData` still returns the DataSet without the
    ''' lookups.
    ''' </summary>
    Protected Sub MergeLookUps(ByRef ds As DataSet)
        Try

            ds.Merge(Common.oWS.SiteList(0, cSession.DealerCode))
            ds.Merge(Common.oWS.StockTransferStatusTypeList(cSession.DealerCode))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub SetDataGridStyles()
        Dim oStockTransferSearchStyle As DataGridTableStyle
        oStockTransferSearchStyle = New DataGridTableStyle
        Try
            GridStyling(dgSTSearch, "Search results", oStockTransferSearchStyle, "StockTransferSearch")
            With dgSTSearch
                ' Existing styles are cleared so only the style built here maps the results table.
                .TableStyles.Clear()
                With oStockTransferSearchStyle
                    .GridColumnStyles.Add(AddGridColumnStyle("Order Ref", "Reference", 130, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))
                    .GridColumnStyles.Add(AddGridColumnStyle("Order Date", "OrderDate", 80, HorizontalAlignment.Left, False, GridColumnType.TextColumn, "dd-MMM-yyyy", Nothing, False))
                    .GridColumnStyles.Add(AddGridColumnStyle("Order Value", "TotalValue", 110, HorizontalAlignment.Right, True, GridColumnType.TextColumn, "#0.00", Nothing, False))
                    .GridColumnStyles.Add(AddGridColumnStyle("Transfer Status", "TransferStatus", 140, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))
                    .GridColumnStyles.Add(AddGridColumnStyle("Sending Site", "SendingSite", 120, HorizontalAlignment.Center, True, GridColumnType.TextColumn, "", Nothing, False))
                    .GridColumnStyles.Add(AddGridColumnStyle("Receiving Site", "ReceivingSite", 120, HorizontalAlignment.Center, True, GridColumnType.TextColumn, "", Nothing, False))
                End With
                .TableStyles.Add(oStockTransferSearchStyle)
                ' The grid is bound to the table's DefaultView with add, edit and delete all
                ' turned off, which keeps it read-only. `btnSelect_Click` indexes this same view.
                Dim view As DataView = dsMain.Tables("StockTransferSearch").DefaultView
                With view
                    .AllowNew = False
                    .AllowEdit = False
                    .AllowDelete = False
                End With
                .DataSource = view

            End With
            ' When `IsCostShow` is False, the value column is hidden by giving it zero width and
            ' an empty header rather than removing it, so the style can still be found by its
            ' "TotalValue" mapping name.
            If Not IsCostShow() Then
                dgSTSearch.TableStyles(0).GridColumnStyles("TotalValue").Width = 0
                dgSTSearch.TableStyles(0).GridColumnStyles("TotalValue").HeaderText = ""
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Each combo gets a copy of a lookup table with an extra "&lt;&lt; All &gt;&gt;" row whose ID
    ''' is 0. Copying means the added row never reaches `dsMain`, and each combo has its own data.
    ''' </summary>
    Protected Sub BindData(ByVal ds As DataSet)
        Dim drAll As DataRow
        Dim dtAll As DataTable
        Dim drAll1 As DataRow
        Dim drAll2 As DataRow

        Dim dvView As DataView
        Dim dvCopy As DataView
        Try
            'Sending Site
            Dim dtSending As DataTable
            dtSending = ds.Tables("tblSite").Copy
            drAll = dtSending.NewRow
            drAll("SiteID") = 0
            drAll("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
            dtSending.Rows.Add(drAll)
            With cmbSendingSite
                ' The sort runs before binding, so the "All" row takes its place by name among the
                ' sites. The logged-in site is then selected by value.
                dtSending.DefaultView.Sort = "Name"
                .DataSource = dtSending.DefaultView
                .ValueMember = "SiteID"
                .DisplayMember = "Name"
                .SelectedValue = LoggedInSiteID
            End With

            'Receiving Site
            dtAll = ds.Tables("tblSite").Copy
            With cmbReceivingSite
                drAll2 = dtAll.NewRow
                drAll2("SiteID") = 0
                drAll2("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")

                dtAll.Rows.InsertAt(drAll2, 0)
                dtAll.DefaultView.Sort = "Name"
                .DataSource = dtAll
                .ValueMember = "SiteID"
                .DisplayMember = "Name"
            End With

            'Transfer Status
            Dim dtStatus As DataTable = ds.Tables("StockTransferStatusType").Copy
            drAll1 = dtStatus.NewRow
            drAll1("OrderStatusTypeID") = 0
            drAll1("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
            dtStatus.Rows.InsertAt(drAll1, 0)

            ' The copy is made after the "All" row is inserted, so both status tables carry that
            ' row with ID 0.
            Dim dtReceivingStatus As DataTable = dtStatus.Copy
            dvView = dtStatus.DefaultView
            dvCopy = dtReceivingStatus.DefaultView
            If DespatchableOnly Then
                ' In despatchable mode only statuses 6, 10 and 11 show, so the "All" row (0) is
                ' hidden there. The other filter keeps it through `OrderStatusTypeID<7`.
                dvView.RowFilter = "(OrderStatusTypeID=6)OR(OrderStatusTypeID=10)OR(OrderStatusTypeID=11)"
            Else
                dvView.RowFilter = "(OrderStatusTypeID<7)OR(OrderStatusTypeID=10)OR(OrderStatusTypeID=11)OR(OrderStatusTypeID=13)OR(OrderStatusTypeID=15)"
            End If
            ' Keeps IDs 0, 6, 8 and 9. For example, 8 passes `>7` and `<10`, while 7 and 10 fail
            ' one of the bounds.
            dvCopy.RowFilter = "(OrderStatusTypeID=0)OR(OrderStatusTypeID=6)OR((OrderStatusTypeID>7)AND(OrderStatusTypeID<10))"

            With cmbTransferStatus
                .DataSource = dvView
                .ValueMember = "OrderStatusTypeID"
                .DisplayMember = "Name"
            End With

            'Receiving Status
            With cmbReceivingStatus
                .DataSource = dvCopy
                .ValueMember = "OrderStatusTypeID"
                .DisplayMember = "Name"
            End With
            ' The dates default to the last month but start unchecked, so a search sends the
            ' sentinel date until the user ticks a box.
            dtpFromDate.Value = Now.AddMonths(-1)
            dtpToDate.Value = Now
            dtpFromDate.Checked = False
            dtpToDate.Checked = False

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Clears the results table before merging, then merges with `preserveChanges` True. Exceptions
    ''' are rethrown so `btnSearch_Click` reports them and restores the button.
    ''' </summary>
    Protected Sub MergeSTSearch(ByRef ds As DataSet, ByVal StockTransferID As Integer, ByVal Reference As String, ByVal SendingSiteID As Integer, _
                ByVal ReceivingSiteID As Integer, ByVal TransferStatusID As Integer, ByVal ReceivingStatusID As Integer, _
                ByVal FromDate As Date, ByVal ToDate As Date)
        Try

            Dim dsNew As DataSet = Common.oWS.StockTransferSearch(StockTransferID, Reference, SendingSiteID, ReceivingSiteID, _
                                    TransferStatusID, ReceivingStatusID, FromDate, ToDate, cSession.DealerCode)
            ' Old results are cleared before the merge so it does not leave rows from an earlier
            ' search beside the new ones.
            ds.Tables("StockTransferSearch").Clear()
            ds.Merge(dsNew, True)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub frmStockTransferSearch_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        LoadData(dsMain)
        If dsMain Is Nothing Then
            Me.Close()
            Return
        End If
        SetDataGridStyles()
        BindData(dsMain)
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim iID As Integer
        Try
            ' The button is disabled and the wait cursor shown during the service call. `Finally`
            ' puts both back even when the search fails.
            btnSearch.Enabled = False
            Cursor = Cursors.WaitCursor
            lblCount.Text = ""


            ' An unchecked picker sends the fixed date 01/01/1800 in place of its value. `IIf`
            ' evaluates both branches, so the `CDate` parse runs every time.
            Dim dFrom As Date = IIf(dtpFromDate.Checked, dtpFromDate.Value, CDate("01/01/1800"))
            Dim dTo As Date = IIf(dtpToDate.Checked, dtpToDate.Value, CDate("01/01/1800"))
            iID = 0


            ' The combo values are Objects and are compared and passed late-bound. A cast failure
            ' here lands in the InvalidCastException handler below. The sending site is checked by
            ' SelectedIndex, the other combos by SelectedValue.
            MergeSTSearch(dsMain, iID, Trim(txtReference.Text), IIf(Me.cmbSendingSite.SelectedIndex > -1, cmbSendingSite.SelectedValue, 0), _
                           IIf(cmbReceivingSite.SelectedValue > -1, cmbReceivingSite.SelectedValue, 0), _
                           IIf(cmbTransferStatus.SelectedValue > -1, cmbTransferStatus.SelectedValue, 0), _
                           IIf(cmbReceivingStatus.SelectedValue > -1, cmbReceivingStatus.SelectedValue, 0), _
                            dFrom, dTo)
            ' Rebinding to the view refreshes the grid, and the count shown is the number of rows
            ' in that view after the merge.
            dgSTSearch.DataSource = dsMain.Tables("StockTransferSearch").DefaultView
            lblCount.Text = "[" & CType(dgSTSearch.DataSource, DataView).Count & "] " & Calritro.View.Common.mCommon.TranslateText("record(s) found.", "")

        Catch iex As InvalidCastException
            ShowError(Calritro.View.Common.mCommon.TranslateText("Invalid Stock Transfer Number:", "") + " ", iex.Message)
        Catch ex As Exception
            ShowError([ex].Message)
        Finally
            btnSearch.Enabled = True
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens a new `frmStockTransfer` modelessly through a late-bound Object variable. This Sub has
    ''' no Handles clause.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim objFrm
            objFrm = New frmStockTransfer()
            objFrm.show()
        Catch ex As Exception
            ShowError([ex].Message)
        End Try
    End Sub

    Private Sub dgSTSearch_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgSTSearch.MouseUp
        ' Passes the grid and the mouse event to `mCommon.FullRowSelect`.
        mCommon.FullRowSelect(dgSTSearch, e)
    End Sub

    ''' <summary>
    ''' Handles both the Select button and a double-click on the grid.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click, dgSTSearch.DoubleClick

        Dim iIndex As Integer
        iIndex = dgSTSearch.CurrentRowIndex
        Try
            ' Guards against an index of -1 or one past the results. Any other index reads the
            ' DefaultView that the grid is bound to, so it refers to the row shown in the grid.
            ' DialogResult is still set to OK when the ID is -1.
            If iIndex > -1 AndAlso dsMain.Tables("StockTransferSearch").Rows.Count > iIndex Then
                Dim currencyManager1 As CurrencyManager = CType(Me.BindingContext(dgSTSearch.DataSource, _
                                            dgSTSearch.DataMember), CurrencyManager)
                Dim oDRV As DataRowView = dsMain.Tables("StockTransferSearch").DefaultView.Item(dgSTSearch.CurrentRowIndex())
                StockTransferID = oDRV.Item("StockTransferID")
            Else
                StockTransferID = -1
            End If
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Closes without setting DialogResult to OK, so the caller can tell a cancel from a selection.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub pnlFooter_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlFooter.Paint

    End Sub

    ''' <summary>
    ''' Enter in any filter field runs the search. The Nothing arguments are safe because
    ''' `btnSearch_Click` never reads its sender or its event args.
    ''' </summary>
    Private Sub txtReference_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtReference.KeyDown, cmbSendingSite.KeyDown, _
        cmbTransferStatus.KeyDown, cmbReceivingStatus.KeyDown, dtpFromDate.KeyDown, dtpToDate.KeyDown, cmbReceivingSite.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnSearch_Click(Nothing, Nothing)
        End If
    End Sub


End Class
