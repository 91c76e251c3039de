' Searches outstanding deliveries through the web service, lists the results in a read-only grid
' and passes the chosen order on to a goods-received form. On load the form fills the supplier,
' status and type filters and sets up the grid columns; Search then calls the service and binds
' the first returned table, which it also keeps in mdsOutstandingDeliveries. SelectPO reads the
' current grid row back from that stored table, so a Search must have returned rows before Receive
' or a double-click can do anything. When FromGRN is set, the order goes to the owning GRN form,
' or a new form of the other kind replaces it. Option Compare Text makes every string comparison
' here case-insensitive, including the Select Case on combo text and the Type = "Internal" checks.
Option Compare Text
Imports Calritro.View.Common
Public Class frmOutstandingDeliveries

#Region " General Declarations "

#Region "     Vars "

    ''' <summary>
    ''' Result of the latest Search, bound to the grid and read again by SelectPO; it is Nothing
    ''' until a search succeeds.
    ''' </summary>
    Private mdsOutstandingDeliveries As DataSet
    Private mdvOutstandingDeliveries As DataView

#End Region

#Region "     Properties "
    ''' <summary>
    ''' Chooses the branch in SelectPO: True sends the order to the owning GRN form, False opens a
    ''' new frmGRN; the untyped property converts whatever it is given to Boolean on set.
    ''' </summary>
    Private bFromGRN As Boolean
    Public Property FromGRN()
        Get
            Return bFromGRN
        End Get
        Set(ByVal value)
            bFromGRN = value
        End Set
    End Property

#End Region

#End Region

    Public Sub New()

        Me.InitializeComponent()

    End Sub

#Region "     Events And Methods "

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        If ValidateSearchCriteria() Then
            Search()
        End If
    End Sub

    Private Sub frmOutstandingDeliveries_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = TranslateText(GetResourceString("frmOutstandingDeliveries_text"), "")

        Me.dtPDateFrom.Value = DateAdd(DateInterval.Month, -1, Date.Today)

        Dim dsData As New DataSet
        Dim dr As DataRow

        'Bind Supplier
        dsData.Merge(Common.oWS.SupplierList(-1, cSession.DealerCode))

        ' Adds a synthetic "All" supplier with ID 0 at index 0; Search sends ID 0 when it is
        ' selected, and cmbType_SelectedIndexChanged relies on index 0 being this row.
        dr = dsData.Tables("tblSupplier").NewRow
        dr("SupplierID") = 0
        dr("Name") = TranslateText("<< All >>", "")
        ' Marked active so that the row survives the filter below.
        dr("bIsActive") = 1
        dsData.Tables("tblSupplier").Rows.InsertAt(dr, 0)
        dr = Nothing

        Dim dv As New DataView(dsData.Tables("tblSupplier"))
        ' Concatenating True gives the filter "bIsActive=True", which hides inactive suppliers
        ' from the list.
        dv.RowFilter = "bIsActive=" & True
        With cmbSupplier
            .Items.Clear()
            .DataSource = dv
            .ValueMember = "SupplierID"
            .DisplayMember = "Name"
        End With

        ' Item order matters because Search sends SelectedIndex as the status: 0 All, 1
        ' Outstanding, 2 None Received, 3 Partially Received, 4 Fully Received.
        Me.ddlOrderStatus.Items.AddRange(New Object() {TranslateText("<< All >>", ""), "Outstanding", "None Received", "Partially Received", "Fully Received"})

        ' Defaults the status filter to index 1, Outstanding.
        Me.ddlOrderStatus.SelectedItem = "Outstanding"

        ' Search maps these texts to type codes 0, 1 and 2, and cmbType_SelectedIndexChanged acts
        ' on the same indexes.
        Me.cmbType.Items.AddRange(New Object() {TranslateText("<< All >>", ""), "External Only", "Internal Only"})

        ' Selecting "All" raises cmbType_SelectedIndexChanged, which sets cmbSupplier to index 0,
        ' so the supplier list has to be bound before this line.
        Me.cmbType.SelectedItem = TranslateText("<< All >>", "")

        ' With both pickers unchecked, a search sends the sentinel date for each bound.
        Me.dtpDateTo.Checked = False

        Me.dtPDateFrom.Checked = False

        ' Only sets up the grid; no search runs on load, so the grid stays empty until Search.
        InitializeGrid()

        BindData()

    End Sub

    Private Sub btnReceive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReceive.Click
        Try

            SelectPO()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub txtOrderReference_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlOrderStatus.KeyUp, txtOrderReference.KeyUp, cmbType.KeyUp, dtpDateTo.KeyUp, dtPDateFrom.KeyUp, cmbSupplier.KeyUp
        Try
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Read-only, single-row, full-row selection makes CurrentRow identify exactly one order for
    ''' SelectPO; because AutoGenerateColumns is off, only the designer columns that BindData
    ''' configures are shown.
    ''' </summary>
    Private Sub InitializeGrid()
        Try
            GridStyling(dgvDetails)

            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            dgvDetails.AutoGenerateColumns = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDetails.ReadOnly = True
            dgvDetails.MultiSelect = False

            BindData()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Matches each designer column by its Name, binds it to a result field and sets its header,
    ''' width and display position; any column not listed is hidden.
    ''' </summary>
    Private Sub BindData()
        Try
            Dim objColumn As DataGridViewColumn
            For Each objColumn In Me.dgvDetails.Columns
                Select Case objColumn.Name
                    Case Is = "Reference"
                        objColumn.DataPropertyName = "Reference"
                        objColumn.HeaderText = "Order Reference"
                        objColumn.Width = 80
                        objColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        objColumn.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        objColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        objColumn.DisplayIndex = 0
                    Case Is = "OrderDate"
                        objColumn.DataPropertyName = "OrderDate"
                        objColumn.HeaderText = "Ordered Date"
                        objColumn.Width = 115
                        objColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        objColumn.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        objColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        ' Shows the day, abbreviated month name, four-digit year and 24-hour time.
                        objColumn.DefaultCellStyle.Format = "dd/MMM/yyyy HH:mm"

                        ' Requests a descending sort on the order date column.
                        Me.dgvDetails.Sort(objColumn, System.ComponentModel.ListSortDirection.Descending)

                        objColumn.DisplayIndex = 1

                    Case Is = "DespatchReference"
                        objColumn.DataPropertyName = "DespatchReference"
                        objColumn.HeaderText = "Despatch Reference"
                        objColumn.Width = 80
                        objColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        objColumn.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        objColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        objColumn.DisplayIndex = 2

                    Case Is = "Status"
                        objColumn.DataPropertyName = "Status"
                        objColumn.HeaderText = "Current Status"
                        objColumn.Width = 125
                        objColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        objColumn.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        objColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        objColumn.DisplayIndex = 3

                    Case Is = "SupplierOrSite"
                        ' Here the bound field name differs from the column Name, so the result
                        ' table must contain a column named exactly "Supplier/Site".
                        objColumn.DataPropertyName = "Supplier/Site"
                        objColumn.HeaderText = "Supplier/Site"
                        objColumn.Width = 145
                        objColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        objColumn.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        objColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        objColumn.DisplayIndex = 4

                    Case Is = "ReceivingSite"
                        objColumn.DataPropertyName = "ReceivingSite"
                        objColumn.HeaderText = "Receiving Site"
                        objColumn.Width = 110
                        objColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        objColumn.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        objColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        objColumn.DisplayIndex = 5

                    Case Is = "SystemGenerated"
                        ' Bound and positioned like the others but kept hidden.
                        objColumn.DataPropertyName = "bSystemGenerated"
                        objColumn.HeaderText = "System Generated"
                        objColumn.Width = 75
                        objColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                        objColumn.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        objColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        objColumn.DisplayIndex = 6
                        objColumn.Visible = False

                    Case Else
                        ' Hides every column not matched above.
                        objColumn.Visible = False
                End Select
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Hit-tests the mouse position on a DataGrid; only a click inside a cell makes that cell
    ''' current and selects its whole row, while clicks on headers or empty space change nothing.
    ''' </summary>
    Public Sub FullRowSelect(ByVal dg As DataGrid, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim info As DataGrid.HitTestInfo
        Dim p As New Point(e.X, e.Y)
        Dim o As Object = p

        info = dg.HitTest(o)

        ' Click in a cell.
        If info.Type = DataGrid.HitTestType.Cell Then
            dg.CurrentCell = New DataGridCell(info.Row, info.Column)
            dg.Select(info.Row)
        End If

    End Sub

    Private Sub pnlSearch_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlSearch.Paint
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The button is disabled and a wait cursor shown during the blocking service call; Finally
    ''' restores both and writes the count even when the call fails.
    ''' </summary>
    Private Sub Search()
        Try

            Me.btnSearch.Enabled = False
            Me.Cursor = Cursors.WaitCursor

            Me.lblCount.Text = ""

            ' Type code 0 means all, 1 external and 2 internal; the translated "All" entry matches
            ' no Case, so it stays 0.
            Dim intType As Integer = 0
            Dim intSite As Integer = 0

            Select Case cmbType.SelectedItem
                Case Is = "External Only"
                    intType = 1
                Case Is = "Internal Only"
                    intType = 2
            End Select

            ' An unchecked picker sends 01/01/1800 instead of its value; day and month are both
            ' 01, so the string reads the same under either day-first or month-first date culture.
            Dim dtpCreatedDateFrom As Date = IIf(Me.dtPDateFrom.Checked, Me.dtPDateFrom.Value, CDate("01/01/1800"))
            Dim dtpCreatedDateTo As Date = IIf(dtpDateTo.Checked, dtpDateTo.Value, CDate("01/01/1800"))

            ' Status is sent as the combo index and supplier as the bound SupplierID (0 for All),
            ' and the site and dealer come from the session.
            mdsOutstandingDeliveries = Common.oWS.OutstandingDeliveriesSearch(Trim(txtCourierTrackingNumber.Text), Trim(txtOrderReference.Text), Me.ddlOrderStatus.SelectedIndex, CInt(cmbSupplier.SelectedValue), intType, cSession.LogedInSiteID, cSession.DealerCode, dtpCreatedDateFrom, dtpCreatedDateTo, Me.tbxProductCode.Text.Trim, Me.tbxProductName.Text.Trim)

            ' SelectPO later looks rows up in this same table, so the grid and
            ' mdsOutstandingDeliveries must stay in step.
            dgvDetails.DataSource = mdsOutstandingDeliveries.Tables(0).DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
            btnSearch.Enabled = True

            ' AllowUserToAddRows is off, so no placeholder row is counted: 12 results give "[12]
            ' record(s) found."
            Me.lblCount.Text = "[" & dgvDetails.Rows.Count & "] " & TranslateText("record(s) found.", "")
        End Try
    End Sub

    ''' <summary>
    ''' External (index 1) keeps the supplier filter usable; Internal (index 2) resets it to All (ID
    ''' 0) and locks it; All (index 0) resets and unlocks it. An index below 0 means nothing is
    ''' selected and is ignored.
    ''' </summary>
    Private Sub cmbType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbType.SelectedIndexChanged
        Try

            If cmbType.SelectedIndex < 0 Then
                Exit Sub
            End If

            Select Case cmbType.SelectedIndex
                Case 0
                    cmbSupplier.SelectedIndex = 0
                    cmbSupplier.Enabled = True
                Case 1
                    cmbSupplier.Enabled = True
                Case 2

                    cmbSupplier.SelectedIndex = 0
                    cmbSupplier.Enabled = False
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SelectPO()
        Try
            If dgvDetails.CurrentRow Is Nothing Then
                Exit Sub
            End If

            ' The CurrencyManager for the bound view gives the current DataRowView, which follows
            ' any sort applied to the grid.
            Dim cmPO As CurrencyManager = CType(BindingContext(dgvDetails.DataSource), CurrencyManager)

            Dim drvPO As DataRowView = cmPO.Current

            ' Finds the table row by OrderID (unquoted, so numeric) together with Type; if nothing
            ' matches, (0) throws and the Catch below reports it.
            Dim dr As DataRow = mdsOutstandingDeliveries.Tables(0).Select("OrderID = " & drvPO("OrderID") & " AND Type='" & drvPO("Type") & "'")(0)
            Dim strReference As String = dr("Reference")
            Dim intPurchaseOrderID As Integer = dr("OrderID")

            'Check Selected PO is it internal or external
            If bFromGRN = True Then
                ' From a GRN form: an internal order needs frmGRNInternal and an external one
                ' needs frmGRN.
                If dr("Type") = "Internal" Then

                    ' The owner is the wrong kind, so a new internal form takes over the owner's
                    ' own owner and is shown and loaded with the order before the old owner is
                    ' closed.
                    If TypeOf Me.CalritroOwner Is frmGRN Then
                        Dim frm As frmGRNInternal = New frmGRNInternal(False)
                        frm.CalritroOwner = CType(Me.CalritroOwner, frmBase).CalritroOwner
                        frm.Show()
                        frm.OutstandingInternal = intPurchaseOrderID
                        frm.OpenOutstanding()
                        CType(Me.CalritroOwner, frmGRN).Close()
                    ElseIf TypeOf Me.CalritroOwner Is frmGRNInternal Then
                        ' The owner is already an internal GRN form, so it reuses itself and opens
                        ' the order.
                        CType(Me.CalritroOwner, frmGRNInternal).OutstandingInternal = intPurchaseOrderID
                        CType(Me.CalritroOwner, frmGRNInternal).OpenOutstanding()
                    End If
                Else

                    ' An external order is refused only when bComplete is True and StatusID is 16,
                    ' 12 or 13; for example bComplete True with StatusID 12 shows the message and
                    ' exits, while bComplete False always passes.
                    Dim bComplete As Boolean = dr("bComplete")
                    Dim PoStatus As Integer = dr("StatusID")

                    Dim allowthis As Boolean = False
                    If bComplete Then
                        Select Case PoStatus
                            Case 16
                                allowthis = False ' Partial don't allow 
                            Case 12
                                allowthis = False ' Full - don't allow
                            Case 13
                                allowthis = False ' Partial don't allow 
                            Case Else
                                allowthis = True
                        End Select
                    Else
                        allowthis = True
                    End If

                    If allowthis = False Then
                        MessageBox.Show("Only completed Purchase orders can be received.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If

                    ' Mirrors the internal case: frmGRN replaces an internal owner, or the owner
                    ' is reused when it is already frmGRN.
                    If TypeOf Me.CalritroOwner Is frmGRNInternal Then
                        Dim frm As frmGRN = New frmGRN(False)
                        frm.CalritroOwner = CType(Me.CalritroOwner, frmBase).CalritroOwner
                        frm.Show()
                        frm.OutstandinExternal = intPurchaseOrderID
                        frm.OpenOutstanding()
                        CType(Me.CalritroOwner, frmGRNInternal).Close()
                    ElseIf TypeOf Me.CalritroOwner Is frmGRN Then
                        CType(Me.CalritroOwner, frmGRN).OutstandinExternal = intPurchaseOrderID
                        CType(Me.CalritroOwner, frmGRN).OpenOutstanding()
                    End If
                End If
            Else
                ' Without a GRN owner, a fresh frmGRN opens for either type; the order ID is set
                ' in the matching property before Show.
                If dr("Type") = "Internal" Then
                    Dim frm As frmGRN = New frmGRN()
                    frm.OutstandingInternal = intPurchaseOrderID
                    frm.Show()
                Else
                    Dim frm As frmGRN = New frmGRN()
                    frm.OutstandinExternal = intPurchaseOrderID
                    frm.Show()
                End If
            End If

            ' Reached only after a handoff; the refused path exits earlier and leaves this form
            ' open.
            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub dgvDetails_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.DoubleClick
        Try

            ' Double-clicking with no current row, such as on an empty grid, does nothing.
            If IsNothing(dgvDetails.CurrentRow) Then Exit Sub

            If dgvDetails.CurrentRow.Index >= 0 Then
                SelectPO()
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Rejects only when both dates are ticked and To is before From; for example, To one day
    ''' before From gives Compare &lt; 0 and returns False. If an exception is caught, the function
    ''' reaches its end without a Return and so returns the default False.
    ''' </summary>
    Private Function ValidateSearchCriteria() As Boolean
        Try

            If Me.dtPDateFrom.Checked And Me.dtpDateTo.Checked Then
                If DateTime.Compare(Me.dtpDateTo.Value, Me.dtPDateFrom.Value) < 0 Then
                    MessageBox.Show("Invalid searching criteria", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Pressing Enter in any filter field runs the same validation and search as the Search button;
    ''' it is handled on KeyDown.
    ''' </summary>
    Private Sub txtGrnRef_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbxProductCode.KeyDown, tbxProductName.KeyDown, cmbSupplier.KeyDown, txtCourierTrackingNumber.KeyDown, cmbType.KeyDown, dtPDateFrom.KeyDown, dtpDateTo.KeyDown, txtOrderReference.KeyDown

        Try

            If e.KeyCode = Keys.Enter Then

                If ValidateSearchCriteria() Then
                    Search()
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region
End Class
