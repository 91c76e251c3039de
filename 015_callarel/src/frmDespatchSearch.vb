' Searches despatches and lets the user pick one. The mode is fixed by the constructor in
' iDespatchType (1, 2 or 3, which the code's comments mark as stock transfer, sale order and
' supplier return). On Load the form builds the grid columns, fills the lookups and restores the
' criteria saved under the owner form's name. A search calls DespatchSearchWithEmployee on oWS,
' drops rows whose status the mode does not allow, and binds one read-only DataView to both grids.
' Choosing a row stores DespatchID and SaleOrderID, which the caller reads after the form closes;
' a frmDealer owner first gets the despatch opened in frmDespatchN. Text comparison mode makes
' every string "=" here case-insensitive, including the form-name match in FormLoaded.
Option Compare Text
Option Explicit On

Imports Calritro.View.Common
Imports System.Web


Public Class frmDespatchSearch
    Inherits frmBase

#Region "Declarations"
    ''' <summary>
    ''' Result of the last search, with its filtered rows already accepted; it stays Nothing until a
    ''' search has run, and the selection handler looks up SaleOrderID in its first table.
    ''' </summary>
    Private mdsResult As DataSet
    ''' <summary>
    ''' Stays -1 until a row with a numeric DespatchID is chosen, so callers can treat -1 as
    ''' "nothing picked".
    ''' </summary>
    Private mintDespatchID As Integer = -1
    Private mIsViewOnlyDespatch As Boolean

    ''' <summary>
    ''' Set by the caller before showing the form; it is only used when the owner is a frmDealer,
    ''' where Load copies it into the stock transfer reference box and searches at once.
    ''' </summary>
    Private msOrderNo As String

    ''' <summary>
    ''' Stays -1 unless the chosen row's SaleOrderID is not DBNull.
    ''' </summary>
    Private mintSaleOrderID As Integer = -1

    ''' <summary>
    ''' The first result table's DefaultView, bound to dgResult; SelectValue indexes it with
    ''' dgResult's current row index, so both must refer to the same list.
    ''' </summary>
    Private mdv As DataView
#End Region

#Region "Properties"

    ''' <summary>
    ''' Read by the caller after the form closes; -1 means no despatch was taken.
    ''' </summary>
    Public ReadOnly Property DespatchID() As Integer
        Get
            Return mintDespatchID
        End Get
    End Property

    Public Property OrderNo() As String
        Get
            Return msOrderNo
        End Get
        Set(ByVal value As String)
            msOrderNo = value
        End Set
    End Property

    ''' <summary>
    ''' Read by the caller after selection; it keeps -1 when the chosen despatch has no sale order.
    ''' </summary>
    Public ReadOnly Property SaleOrderID() As Integer
        Get
            Return mintSaleOrderID
        End Get
    End Property

#End Region

#Region "Methods"
    ''' <summary>
    ''' Puts every criterion back to its default and also wipes the saved criteria, so the next Load
    ''' does not restore them. Load calls it with Nothing arguments for a frmDealer owner.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Try
            Dim oCrt As Control
            ' Clearing the stored details here matters because Load restores them through
            ' GetSearchDetails.
            mCommon.ClearSearchDetails(SalestarOwner.Name)
            ' Zero selects the "<< All >>" row that LoadLookup appends to the status and channel
            ' lists.
            cboDespatchStatus.SelectedValue = 0
            cboChannel.SelectedValue = 0

            cboSendingSite.SelectedValue = cSession.LogedInSiteID
            cboReceivingSite.SelectedValue = 0

            ' DateAdd keeps the day of the month where it can; a day missing from the earlier
            ' month is clamped to that month's last day.
            dtpFrom.Value = DateAdd(DateInterval.Month, -1, DateTime.Today)
            dtpTo.Value = DateTime.Today

            ' Unchecked pickers make DespatchSeacrh send #1/1/1800# instead of their dates, so the
            ' default range above only takes effect if the user ticks the boxes.
            dtpFrom.Checked = False
            dtpTo.Checked = False
            ' Only direct children of pnlSimple are visited, so a TextBox inside a nested
            ' container keeps its text.
            For Each oCrt In pnlSimple.Controls
                If TypeOf oCrt Is TextBox Then
                    oCrt.Text = ""
                End If
            Next
            ' Supplier return mode keeps the sending site locked to the logged-in site, just as
            ' Load does.
            If iDespatchType = 3 Then
                cboSendingSite.SelectedValue = cSession.LogedInSiteID
                cboSendingSite.Enabled = False
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Criteria are saved even when the search fails, because DespatchSeacrh handles its own errors
    ''' and always returns.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        DespatchSeacrh()
        mCommon.SaveSearchDetails(SalestarOwner.Name, pnlSimple, Nothing)
    End Sub

    ''' <summary>
    ''' Handles both the Select button and a double-click on dgResult, but the row is always read
    ''' from dgvResult's selection. Every error lands in the empty Catch, which leaves the form open
    ''' with no message.
    ''' </summary>
    Private Sub dgResult_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click, dgResult.DoubleClick
        Try
            If Not (dgvResult.SelectedRows Is Nothing) AndAlso dgvResult.SelectedRows.Count > 0 Then
                ' A non-numeric cell leaves mintDespatchID at its earlier value (-1 on the first
                ' pick).
                If IsNumeric(dgvResult.SelectedRows(0).Cells("DespatchID").Value) Then
                    mintDespatchID = CInt(dgvResult.SelectedRows(0).Cells("DespatchID").Value)
                End If

                ' For a dealer owner the despatch is opened modally here before the search form
                ' closes; if a frmDespatchN is already open anywhere in the owner chain, the
                ' handler exits and the search form stays open.
                If TypeOf SalestarOwner Is frmDealer Then
                    Dim SelectedOrderID As Integer
                    If (FormLoaded("frmDespatchN")) Then
                        Exit Sub
                    Else
                        ' Select returns the rows matching the ID and (0) takes the first; when
                        ' none match, the index throws and the Catch below ends the handler.
                        ' SelectedOrderID stays 0 when SaleOrderID is DBNull.
                        If Not IsDBNull(mdsResult.Tables(0).Select("DespatchID=" & mintDespatchID)(0)("SaleOrderID")) Then
                            SelectedOrderID = mdsResult.Tables(0).Select("DespatchID=" & mintDespatchID)(0)("SaleOrderID")
                        End If
                        Dim frmDespatch As New frmDespatchN(mintDespatchID, SelectedOrderID)
                        frmDespatch.SalestarOwner = Me
                        frmDespatch.ShowDialog()
                        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so
                        ' it is disposed here.
                        If Not frmDespatch.IsDisposed Then
                            frmDespatch.Dispose()
                        End If
                    End If
                End If
                ' For every owner type, the sale order of the chosen row is recorded for the
                ' caller just before the form closes.
                If Not IsDBNull(mdsResult.Tables(0).Select("DespatchID=" & mintDespatchID)(0)("SaleOrderID")) Then
                    mintSaleOrderID = mdsResult.Tables(0).Select("DespatchID=" & mintDespatchID)(0)("SaleOrderID")
                End If
                Me.Close()
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Without an argument the form runs in mode 1.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        iDespatchType = 1
    End Sub

    ''' <summary>
    ''' The value becomes iDespatchType; it must be set before Load, which builds the columns and
    ''' lookups from it.
    ''' </summary>
    Sub New(ByVal DespatchType As Integer)
        InitializeComponent()
        iDespatchType = DespatchType
    End Sub
    ''' <summary>
    ''' Mode switch read by the grid, lookup, search and clear code. GridDrawResults adds columns
    ''' only for 1, 2 or 3, while the search row filter treats every value other than 1 and 3 like
    ''' 2.
    ''' </summary>
    Private iDespatchType As Integer = 1

    ''' <summary>
    ''' Gathers the criteria, calls the service, removes rows whose status the mode does not allow,
    ''' and binds the rest to both grids, sorted by Reference descending.
    ''' </summary>
    Private Sub DespatchSeacrh()
        Try
            Dim dtFrom As DateTime
            Dim dtTo As DateTime
            ' The button and cursor are restored in Finally, so an exception cannot leave the form
            ' stuck in the busy state.
            btnSearch.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            lblCount.Text = ""

            ' A non-numeric selection (for example none) falls back to 0 rather than passing an
            ' empty value on.
            Dim intReceivingSiteCode As Integer = 0
            If IsNumeric(cboReceivingSite.SelectedValue) = True Then
                intReceivingSiteCode = cboReceivingSite.SelectedValue
            End If
            Dim intChannelID As Integer = 0

            If IsNumeric(cboChannel.SelectedValue) Then
                intChannelID = cboChannel.SelectedValue
            End If

            ' .Date removes the time part, so a checked picker always sends midnight at the start
            ' of its day.
            If dtpFrom.Checked Then
                dtFrom = dtpFrom.Value.Date
            Else
                dtFrom = #1/1/1800#
            End If
            If dtpTo.Checked Then
                dtTo = dtpTo.Value.Date
            Else
                dtTo = #1/1/1800#
            End If

            ' Text criteria are trimmed, iDespatchType fills two parameters, and the status and
            ' sending site selections go through unconverted.
            mdsResult = oWS.DespatchSearchWithEmployee(Trim(txtDespatch.Text), Trim(txtStockTransferReference.Text), _
                            cboDespatchStatus.SelectedValue, dtFrom, dtTo, cboSendingSite.SelectedValue, intReceivingSiteCode, Trim(txtCourierTrackingNo.Text), intChannelID, iDespatchType, iDespatchType, Trim(txtPostalDeliveryRef.Text), cSession.LogedInEmployeeID, cSession.DealerCode, Trim(txtCustomerDealerName.Text))

            ' Mode 1 keeps every row the service returned.
            If iDespatchType = 1 Then ' StockTransfer

            ElseIf iDespatchType = 3 Then
                ' Mode 3 keeps statuses 1, 3, 8, 9 and 10: a row with status 4 is deleted and one
                ' with status 9 stays. A DBNull status makes the comparison throw, which ends in
                ' the error message.
                For Each level1 As DataRow In mdsResult.Tables(0).Rows
                    If level1.Item("DespatchStatusID") <> 1 _
                    And level1.Item("DespatchStatusID") <> 3 _
                    And level1.Item("DespatchStatusID") <> 8 _
                    And level1.Item("DespatchStatusID") <> 9 _
                    And level1.Item("DespatchStatusID") <> 10 _
                    Then
                        ' remove unwanted status from the current set
                        level1.Delete()
                    End If
                Next
            Else ' Saleorder
                ' Mode 2, and any other mode, keeps statuses 1, 3, 5, 6, 7 and 8, so a status 9
                ' row that mode 3 would keep is removed here.
                For Each level1 As DataRow In mdsResult.Tables(0).Rows
                    If level1.Item("DespatchStatusID") <> 5 _
                    And level1.Item("DespatchStatusID") <> 6 _
                    And level1.Item("DespatchStatusID") <> 7 _
                    And level1.Item("DespatchStatusID") <> 8 _
                    And level1.Item("DespatchStatusID") <> 1 _
                    And level1.Item("DespatchStatusID") <> 3 _
                    Then
                        ' remove unwanted status from the current set
                        level1.Delete()
                    End If
                Next
            End If

            ' Committing makes the deleted rows disappear from the table, the view and the record
            ' count.
            mdsResult.Tables(0).AcceptChanges()
            ' mdv and dgvResult's source are the same DefaultView object, so both grids show the
            ' same rows in the same order.
            Me.mdv = mdsResult.Tables(0).DefaultView
            With mdv
                .AllowNew = False
                .AllowDelete = False
                .AllowEdit = False
            End With

            ' Because the view is shared, sorting dgvResult below sets the view's sort order,
            ' which dgResult also follows.
            dgResult.DataSource = Me.mdv
            dgvResult.DataSource = mdsResult.Tables(0).DefaultView
            ' GridDrawResults names a column "Reference" in each of modes 1 to 3; in any other
            ' mode the lookup finds nothing and the sort throws.
            dgvResult.Sort(dgvResult.Columns("Reference"), System.ComponentModel.ListSortDirection.Descending)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            ' Computed in Finally, so after a failure it counts whatever the grid still shows. No
            ' blank new row inflates it, because GridInitialize disables user-added rows.
            lblCount.Text = "[" & dgvResult.Rows.Count & "] " & TranslateText("record(s) found.", "")
            btnSearch.Enabled = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Returns the DespatchID of dgResult's current row by indexing mdv with the same row index; 0
    ''' comes back when no row is current or when any step throws.
    ''' </summary>
    Private Function SelectValue() As Integer

        Try
            If dgResult.CurrentRowIndex = -1 Then
                SelectValue = 0
                Exit Function
            End If

            ' Get the current BindingManager from this form:
            Dim cm As CurrencyManager = CType(Me.BindingContext(dgResult.DataSource, dgResult.DataMember), CurrencyManager)

            ' Get the specific DataRowView in the underlying DataView. 
            Dim drv As DataRowView = mdv(dgResult.CurrentRowIndex)
            Dim lintID As Integer = CInt(drv("DespatchID"))
            SelectValue = lintID
            Exit Function
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Empties the grid and sets its behaviour. It must run before GridDrawResults, because it
    ''' removes all columns.
    ''' </summary>
    Private Sub GridInitialize(ByRef dgv As DataGridView)
        Try
            dgv.Rows.Clear()
            dgv.Columns.Clear()
            mCommon.GridStyling(dgv)
            ' No placeholder new row, so Rows.Count matches the number of results shown in
            ' lblCount.
            dgv.AllowUserToAddRows = False
            dgv.AllowUserToDeleteRows = False
            dgv.AllowUserToOrderColumns = False
            dgv.AllowUserToResizeColumns = True
            dgv.AllowUserToResizeRows = True
            dgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgv.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            dgv.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            dgv.RowHeadersWidth = 22
            dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgv.MultiSelect = False
            dgv.RowHeadersVisible = True
            dgv.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            ' Turning off auto-generation means only the columns GridDrawResults adds are shown,
            ' whatever the service returns.
            dgv.AutoGenerateColumns = False

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Adds the mode's columns to dgvResult and adjusts the criteria panel. The selection handler
    ''' reads the cell named "DespatchID" and the search sorts on "Reference", so each mode must
    ''' keep both names.
    ''' </summary>
    Private Sub GridDrawResults()
        Try
            If iDespatchType = 1 Then ' StockTransferList

                ' The DespatchID column differs from the others only in the third-from-last
                ' argument (False where the rest pass True).
                dgvResult.Columns.Add(mCommon.AddDataGridViewColumn("DespatchID", "DespatchID", 80, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                dgvResult.Columns.Add(mCommon.AddDataGridViewColumn("Reference", "Reference", 80, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                dgvResult.Columns.Add(mCommon.AddDataGridViewColumn("Stock Transfer", "StockTransferReference", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                dgvResult.Columns.Add(mCommon.AddDataGridViewColumn("Date", "DespatchDate", 125, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                dgvResult.Columns.Add(mCommon.AddDataGridViewColumn("From", "SendingSite", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                dgvResult.Columns.Add(mCommon.AddDataGridViewColumn("To", "ReceivingSite", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                dgvResult.Columns.Add(mCommon.AddDataGridViewColumn("Employee", "Employee", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                dgvResult.Columns.Add(mCommon.AddDataGridViewColumn("Status", "DespatchStatus", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                dgvResult.Columns.Add(mCommon.AddDataGridViewColumn("Courier", "CourierName", 125, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                ' Stock transfer mode searches without a channel, so its selector is hidden.
                lblChannel.Visible = False
                cboChannel.Visible = False

            ElseIf iDespatchType = 2 Then ' Saleorder

                dgvResult.Columns.Add(mCommon.AddDataGridViewColumn("DespatchID", "DespatchID", 80, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                dgvResult.Columns.Add(mCommon.AddDataGridViewColumn("Reference", "Reference", 80, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                dgvResult.Columns.Add(mCommon.AddDataGridViewColumn("Sale Order", "SaleOrderRef", 80, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                dgvResult.Columns.Add(mCommon.AddDataGridViewColumn("Date", "DespatchDate", 125, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                dgvResult.Columns.Add(mCommon.AddDataGridViewColumn("From", "SendingSite", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                dgvResult.Columns.Add(mCommon.AddDataGridViewColumn("Status", "DespatchStatus", 70, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                dgvResult.Columns.Add(mCommon.AddDataGridViewColumn("Courier", "CourierName", 125, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                dgvResult.Columns.Add(mCommon.AddDataGridViewColumn("Channel", "Channel", 75, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                dgvResult.Columns.Add(mCommon.AddDataGridViewColumn("Customer/Dealer", "CustomerName", 200, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                ' Sale order mode reuses the stock transfer reference box for the sale reference,
                ' which goes to the service in the same parameter position.
                lblStockTransferReference.Text = "Sale Ref:"
                lblReceivingSite.Visible = False
                cboReceivingSite.Visible = False

                ' The channel controls take the place of the hidden receiving-site controls, so no
                ' gap is left.
                lblChannel.Location = lblReceivingSite.Location
                cboChannel.Location = cboReceivingSite.Location

            ElseIf iDespatchType = 3 Then ' Supplier Return

                dgvResult.Columns.Add(mCommon.AddDataGridViewColumn("DespatchID", "DespatchID", 80, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                dgvResult.Columns.Add(mCommon.AddDataGridViewColumn("Reference", "Reference", 80, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                dgvResult.Columns.Add(mCommon.AddDataGridViewColumn("Supplier Return Reference", "SupplierReturnReference", 130, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                dgvResult.Columns.Add(mCommon.AddDataGridViewColumn("Date", "DespatchDate", 125, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                dgvResult.Columns.Add(mCommon.AddDataGridViewColumn("Status", "DespatchStatus", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                lblStockTransferReference.Text = "Supplier Return Ref:"
                lblReceivingSite.Visible = False
                cboReceivingSite.Visible = False
                lblChannel.Visible = False
                cboChannel.Visible = False
                ' Only supplier return mode shows the postal delivery reference box, but its
                ' trimmed text goes to the search in every mode.
                lblPostalDeliveryRef.Visible = True
                txtPostalDeliveryRef.Visible = True

            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Looks for a form with this name among the forms owned by this form and up to three levels of
    ''' owners, matching names case-insensitively. Any exception gives False.
    ''' </summary>
    Private Function FormLoaded(ByVal FormName As String) As Boolean
        'Check if form already exists...
        Try
            Dim frmOwned As Form
            For Each frmOwned In Me.OwnedForms
                If FormName = frmOwned.Name Then
                    FormLoaded = True
                    Exit Function
                End If
            Next

            For Each frmOwned In Me.SalestarOwner.OwnedForms
                If FormName = frmOwned.Name Then
                    FormLoaded = True
                    Exit Function
                End If
            Next
            ' A cast failure here (an owner that is not a frmBase) ends the search with False and
            ' skips the deeper levels.
            If CType(Me.SalestarOwner, frmBase).SalestarOwner IsNot Nothing Then
                For Each frmOwned In CType(Me.SalestarOwner, frmBase).SalestarOwner.OwnedForms
                    If FormName = frmOwned.Name Then
                        FormLoaded = True
                        Exit Function
                    End If
                Next
            End If
            ' When the second-level owner is Nothing, this line throws and the Catch returns
            ' False; every shallower level has already been checked without a match by then, so
            ' the result is the same.
            If CType(CType(Me.SalestarOwner, frmBase).SalestarOwner, frmBase).SalestarOwner IsNot Nothing Then
                For Each frmOwned In CType(CType(Me.SalestarOwner, frmBase).SalestarOwner, frmBase).SalestarOwner.OwnedForms
                    If FormName = frmOwned.Name Then
                        FormLoaded = True
                        Exit Function
                    End If
                Next
            End If
            FormLoaded = False
        Catch ex As Exception
            FormLoaded = False
        End Try
    End Function
    ''' <summary>
    ''' Builds a DataGridTableStyle for the older dgResult control. All ten columns are created up
    ''' front, and the mode picks which ones are added: 7 for mode 2, 5 for mode 3, all 10
    ''' otherwise.
    ''' </summary>
    Private Sub BindData()
        Try



            Dim tsResult As DataGridTableStyle = New DataGridTableStyle()
            mCommon.GridStyling(dgResult, "Despatch", tsResult, "tblDespatch")

            Dim tcColumn1 As DataGridTextBoxColumn = New DataGridTextBoxColumn()

            With tcColumn1
                .HeaderText = "Reference"
                .MappingName = "Reference"
                .Width = 80
                .ReadOnly = True
            End With

            ' Sale Order
            Dim tcColumn2 As DataGridTextBoxColumn = New DataGridTextBoxColumn()

            With tcColumn2
                .HeaderText = "Sale Order"
                .MappingName = "SaleOrderRef"
                .Width = 80
                .ReadOnly = True
            End With

            'StockTransfer
            Dim tcColumn3 As DataGridTextBoxColumn = New DataGridTextBoxColumn()

            With tcColumn3
                .HeaderText = "StockTransfer"
                .MappingName = "StockTransferReference"
                .Width = 90
                .ReadOnly = True
            End With

            ' Supplier Return
            Dim tcColumn4 As DataGridTextBoxColumn = New DataGridTextBoxColumn()

            With tcColumn4
                .HeaderText = "Supplier Return Reference"
                .MappingName = "SupplierReturnReference"
                .Width = 130
                .ReadOnly = True
            End With

            ' All
            Dim tcColumn5 As DataGridTextBoxColumn = New DataGridTextBoxColumn()

            With tcColumn5
                .HeaderText = "Date"
                .MappingName = "DespatchDate"
                .Width = 100
                .ReadOnly = True
            End With

            Dim tcColumn6 As DataGridTextBoxColumn = New DataGridTextBoxColumn()

            With tcColumn6
                .HeaderText = "From"
                .MappingName = "SendingSite"
                .Width = 100
                .ReadOnly = True
            End With

            ' Stock Transfer List
            Dim tcColumn7 As DataGridTextBoxColumn = New DataGridTextBoxColumn()

            With tcColumn7
                .HeaderText = "To"
                .MappingName = "ReceivingSite"
                .Width = 100
                .ReadOnly = True
            End With
            ' All
            Dim tcColumn8 As DataGridTextBoxColumn = New DataGridTextBoxColumn()

            With tcColumn8
                .HeaderText = "Employee"
                .MappingName = "Employee"
                .Width = 70
                .ReadOnly = True
            End With

            Dim tcColumn9 As DataGridTextBoxColumn = New DataGridTextBoxColumn()

            With tcColumn9
                .HeaderText = "Status"
                .MappingName = "DespatchStatus"
                .Width = 70
                .ReadOnly = True
            End With


            Dim tcColumn10 As DataGridTextBoxColumn = New DataGridTextBoxColumn()

            With tcColumn10
                .HeaderText = "Courier"
                .MappingName = "CourierName"
                .Width = 70
                .ReadOnly = True
            End With

            ' The style is new, but clearing makes sure GridStyling leaves no columns in it before
            ' the mode's set is added.
            tsResult.GridColumnStyles.Clear()

            If iDespatchType = 2 Then ' Sale Order

                tsResult.GridColumnStyles.AddRange(New DataGridColumnStyle() {tcColumn1, tcColumn2, tcColumn5, tcColumn6, tcColumn8, tcColumn9, tcColumn10})

                lblStockTransferReference.Text = "Sale Ref:"
                lblReceivingSite.Visible = False
                cboReceivingSite.Visible = False
            ElseIf iDespatchType = 3 Then ' Supplier Return

                tsResult.GridColumnStyles.AddRange(New DataGridColumnStyle() {tcColumn1, tcColumn4, tcColumn5, tcColumn8, tcColumn9})

                lblStockTransferReference.Text = "Supplier Return Ref:"
                lblReceivingSite.Visible = False
                cboReceivingSite.Visible = False
            Else
                tsResult.GridColumnStyles.AddRange(New DataGridColumnStyle() {tcColumn1, tcColumn2, tcColumn3, tcColumn4, tcColumn5, tcColumn6, tcColumn7, tcColumn8, tcColumn9, tcColumn10})

            End If

            ' Clearing first lets the method run more than once; the grid's TableStyles collection
            ' does not accept two styles with the same mapping name.
            dgResult.TableStyles.Clear()
            dgResult.TableStyles.Add(tsResult)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the status combo with the statuses the mode allows plus an "&lt;&lt; All &gt;&gt;"
    ''' entry; in mode 2 it also fills the channel combo and shows the customer/dealer search box.
    ''' </summary>
    Private Sub LoadLookup()
        Try
            Dim dsLookup As New DataSet
            Dim oDataRow As DataRow
            Dim oNewRow As DataRow
            ' The status list is fetched once per session and cached in cSession. Merging it into
            ' a local DataSet lets the deletions below change this form's copy and not the cached
            ' list.
            If cSession.DespatchStatusList Is Nothing Then
                cSession.DespatchStatusList = oWS.DespatchStatusList(cSession.DealerCode)
                dsLookup.Merge(cSession.DespatchStatusList.Tables("tblDespatchStatus"))
            Else
                dsLookup.Merge(cSession.DespatchStatusList.Tables("tblDespatchStatus"))
            End If

            For Each oDataRow In dsLookup.Tables(0).Rows
                ' Mode 1 drops statuses 6 to 10 from the choices, even though the mode 1 search
                ' keeps rows of any status.
                If iDespatchType = 1 Then
                    If oDataRow.Item("DespatchStatusID") = 6 _
                    Or oDataRow.Item("DespatchStatusID") = 7 _
                    Or oDataRow.Item("DespatchStatusID") = 8 _
                    Or oDataRow.Item("DespatchStatusID") = 9 _
                    Or oDataRow.Item("DespatchStatusID") = 10 _
                    Then
                        ' remove unwanted status from the current set
                        oDataRow.Delete()
                    End If
                Else
                    If iDespatchType = 3 Then
                        ' Modes 3 and 2 offer exactly the statuses their search filters keep: 1,
                        ' 3, 8, 9, 10 and 1, 3, 5, 6, 7, 8.
                        If oDataRow.Item("DespatchStatusID") <> 1 _
                            And oDataRow.Item("DespatchStatusID") <> 3 _
                            And oDataRow.Item("DespatchStatusID") <> 8 _
                            And oDataRow.Item("DespatchStatusID") <> 9 _
                            And oDataRow.Item("DespatchStatusID") <> 10 _
                        Then
                            ' remove unwanted status from the current set
                            oDataRow.Delete()
                        End If
                    Else
                        If oDataRow.Item("DespatchStatusID") <> 5 _
                            And oDataRow.Item("DespatchStatusID") <> 6 _
                            And oDataRow.Item("DespatchStatusID") <> 7 _
                            And oDataRow.Item("DespatchStatusID") <> 8 _
                            And oDataRow.Item("DespatchStatusID") <> 1 _
                            And oDataRow.Item("DespatchStatusID") <> 3 _
                        Then
                            ' remove unwanted status from the current set
                            oDataRow.Delete()
                        End If
                    End If

                End If

            Next

            ' Deleted rows are committed before the "<< All >>" row is added, so the combo only
            ' ever sees the allowed statuses.
            dsLookup.Tables(0).AcceptChanges()

            oNewRow = dsLookup.Tables(0).NewRow
            ' ID 0 is the value btnClear_Click and the default selection use for "no status
            ' filter".
            oNewRow("DespatchStatusID") = 0
            oNewRow("Name") = TranslateText("<< All >>", "")
            dsLookup.Tables(0).Rows.Add(oNewRow)
            With cboDespatchStatus
                .DataSource = dsLookup.Tables(0)
                .DisplayMember = "Name"
                .ValueMember = "DespatchStatusID"

            End With
            cboDespatchStatus.SelectedValue = 0

            ' Only mode 2 fills the channel combo; in the other modes it stays hidden and
            ' DespatchSeacrh sends channel 0.
            If iDespatchType = 2 Then

                Dim dsLookupChannel As DataSet = cSession.ChannelList

                Dim oNewRowChannel As DataRow = dsLookupChannel.Tables(0).NewRow
                oNewRowChannel("ChannelID") = 0
                oNewRowChannel("Name") = TranslateText("<< All >>", "")

                dsLookupChannel.Tables(0).Rows.Add(oNewRowChannel)
                dsLookupChannel.AcceptChanges()
                ' The filter shows active channels plus the "<< All >>" row, whose ID 0 lets it
                ' pass whatever its bActive value.
                dsLookupChannel.Tables(0).DefaultView.RowFilter = "bActive = 1 OR ChannelID = 0"
                With cboChannel
                    .DataSource = dsLookupChannel.Tables(0).DefaultView
                    .DisplayMember = "Name"
                    .ValueMember = "ChannelID"

                End With

                txtCustomerDealerName.Show()
                lblCustomerDealer.Show()


                cboChannel.SelectedValue = 0

            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub dgResult_Navigate(ByVal sender As Object, ByVal ne As System.Windows.Forms.NavigateEventArgs) Handles dgResult.Navigate

    End Sub
#End Region

    ''' <summary>
    ''' The order matters: the columns come before the lookups, the combos are filled before
    ''' GetSearchDetails restores saved values into them, and the mode 3 site lock comes after the
    ''' restore so it cannot be overwritten.
    ''' </summary>
    Private Sub frmDespatchSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Me.Text = TranslateText(mCommon.GetResourceString("frmDespatchSearch_text"), "")
            GridInitialize(dgvResult)
            GridDrawResults()

            LoadLookup()
            mCommon.LoadSites(cboSendingSite, False)
            cboSendingSite.SelectedValue = cSession.LogedInSiteID

            mCommon.LoadSites(cboReceivingSite, True)
            cboReceivingSite.SelectedValue = 0

            ' Now carries a time, unlike Today in btnClear_Click; the search uses only .Date, so
            ' results are the same.
            dtpFrom.Value = DateAdd(DateInterval.Month, -1, Now)
            dtpTo.Value = Now

            dtpFrom.Checked = False
            dtpTo.Checked = False

            ' Saved criteria are keyed by the owner form's name, so each calling form gets its own
            ' last search back.
            mCommon.GetSearchDetails(SalestarOwner.Name, pnlSimple, Nothing)

            ' Applied after the restore so the sending site cannot be loaded from saved details in
            ' supplier return mode.
            If iDespatchType = 3 Then
                cboSendingSite.SelectedValue = cSession.LogedInSiteID
                cboSendingSite.Enabled = False
            End If

            ' A dealer owner gets a fresh search on its order number: clearing first drops the
            ' restored criteria, and the search then saves the new criteria.
            If TypeOf SalestarOwner Is frmDealer Then
                btnClear_Click(Nothing, Nothing)
                txtStockTransferReference.Text = OrderNo
                btnSearch_Click(Nothing, Nothing)
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try


    End Sub

    ''' <summary>
    ''' Pressing Enter in any criteria control runs the same search as the button, which also saves
    ''' the criteria.
    ''' </summary>
    Private Sub txtDespatch_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDespatch.KeyDown, txtStockTransferReference.KeyDown, txtCourierTrackingNo.KeyDown, txtCustomerDealerName.KeyDown _
                                , cboSendingSite.KeyDown, cboReceivingSite.KeyDown, cboDespatchStatus.KeyDown, dtpFrom.KeyDown, dtpTo.KeyDown, cboChannel.KeyDown

        If e.KeyCode = Keys.Enter Then
            btnSearch_Click(Nothing, Nothing)
        End If

    End Sub

    Private Sub pnlAction_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlAction.Paint

    End Sub


End Class
