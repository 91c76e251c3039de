' A search dialog for GRN records, with Option Compare Text making plain string comparisons in
' this file case-insensitive. Load fills the site, status and supplier lists, sets up the grid and
' then restores any saved criteria. A search validates the dates, calls oWS.GRNSearch with every
' filter control and binds the first result table, through a DataView, to a read-only grid.
' Choosing a row, by button or double-click, reads GRNID and GRNTypeID from the current row.
' Depending on that type and on the CalritroOwner form, it then loads the GRN into the owner or
' opens the other GRN form and closes the owner.
Option Compare Text
Imports Calritro.View.Common
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Printing
Imports callarel.mCommon
Imports System.ComponentModel
Public Class frmGRNSearch
    Inherits callarel.frmBase

    ''' <summary>
    ''' Holds the latest search result; only its first table is shown, through mdv.
    ''' </summary>
    Private mdsGRNSearch As DataSet
    ''' <summary>
    ''' Backing field for GRNID, set by SelectGRN from the chosen row, or 0 when there is no current
    ''' row.
    ''' </summary>
    Private iGRNNO As Integer

    Public Property GRNID() As Integer
        Get
            Return iGRNNO
        End Get
        Set(ByVal Value As Integer)
            iGRNNO = Value
        End Set
    End Property
    Private mfrmCalling As Windows.Forms.Form
    ''' <summary>
    ''' Filled by SelectValue as a side effect, so SelectGRN must call SelectValue before it
    ''' switches on this value; a DBNull type gives 0, which matches no Case.
    ''' </summary>
    Private iGRNTypeID As Integer
    ''' <summary>
    ''' An empty reference means no restriction; otherwise it is read on Load to lock the order
    ''' number and in GRNSearch to filter the rows.
    ''' </summary>
    Private mstrPOReference As String = ""
    ''' <summary>
    ''' View bound to the grid; its filter and sort decide which row the CurrencyManager in
    ''' SelectValue sees as current.
    ''' </summary>
    Private mdv As DataView
    ''' <summary>
    ''' Must be set before the form loads, because Load is the only place that copies it into
    ''' txtOrderNo and makes that box read-only.
    ''' </summary>
    Public Property POReference() As String
        Get
            Return mstrPOReference
        End Get
        Set(ByVal Value As String)
            mstrPOReference = Value
        End Set
    End Property

    Public Property CallingForm() As Windows.Forms.Form
        Get
            Return mfrmCalling
        End Get
        Set(ByVal Value As Windows.Forms.Form)
            mfrmCalling = Value

        End Set
    End Property


    ''' <summary>
    ''' Resets to the same defaults as Load: a range from one month before today up to today, the
    ''' logged-in site, supplier value 0 (the "&lt;&lt; All &gt;&gt;" row added by LoadSuppliers)
    ''' and status "&lt;&lt; All &gt;&gt;". Saved criteria are cleared under the same Me.Name key
    ''' used by SaveSearchDetails and GetSearchDetails.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Try
            ClearSearchDetails(Me.Name)
            dtpFrom.Value = DateAdd(DateInterval.Month, -1, Date.Today)
            dtpTo.Value = Date.Today

            cboSite.SelectedValue = cSession.LogedInSiteID
            cboSuppliers.SelectedValue = 0
            cboGrnStatus.SelectedItem = TranslateText("<< All >>")

            ' Tag 0 marks simple mode, and the link handler toggles on this value.
            lblAdvance.Tag = 0
            lblAdvance.Text = TranslateText("<< Advanced Search")
            pnlAdvance.Visible = False

            Dim ctrl As Control
            ' Only TextBox controls are cleared here, because the combo boxes and date pickers
            ' were reset explicitly above.
            For Each ctrl In pnlFilter.Controls
                If TypeOf (ctrl) Is TextBox Then
                    ctrl.Text = ""
                End If
            Next

            For Each ctrl In pnlAdvance.Controls
                If TypeOf (ctrl) Is TextBox Then
                    ctrl.Text = ""
                End If
            Next
    
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            SelectGRN()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub dgResult_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.DoubleClick
        Try
            ' A double-click on a header or on an empty grid leaves no usable current row, so
            ' nothing is selected.
            If IsNothing(dgvDetails.CurrentRow) Then Exit Sub
            If Not dgvDetails.CurrentRow.Index < 0 Then
                SelectGRN()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            GRNSearch()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Order matters: sites are loaded before the logged-in site is selected, and GetSearchDetails
    ''' runs last, so any values it restores replace the defaults set above.
    ''' </summary>
    Private Sub frmGRNSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = TranslateText("grn search")

        dtpFrom.Value = DateAdd(DateInterval.Month, -1, Date.Today)
        dtpTo.Value = Date.Today

        Call mCommon.LoadSites(cboSite, True)

        cboSite.SelectedValue = cSession.LogedInSiteID

        If Not mstrPOReference.Trim = "" Then
            txtOrderNo.Text = mstrPOReference.Trim
            txtOrderNo.ReadOnly = True
        End If

        Call LoadStatus()
        Call LoadSuppliers()

        InitializeGrid()

        ' When saved criteria are found, the advanced panel opens, so restored advanced values are
        ' visible.
        If GetSearchDetails(Me.Name, pnlFilter, pnlAdvance) Then
            lblAdvance.Tag = 1
            lblAdvance.Text = ">> Simple"
            pnlAdvance.Visible = True
        End If
    End Sub


    ''' <summary>
    ''' Tag records the mode; 0 switches to advanced and shows pnlAdvance, and anything else
    ''' switches back to simple.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblAdvance.LinkClicked
        If lblAdvance.Tag = 0 Then

            lblAdvance.Tag = 1
            lblAdvance.Text = ">> Simple"
            pnlAdvance.Visible = True

        Else
            lblAdvance.Tag = 0
            lblAdvance.Text = "<< Advanced Search"
            pnlAdvance.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Only this path saves the criteria; a search started with Enter runs without saving them.
    ''' </summary>
    Private Sub btnSearch_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        If ValidateSearchCriteria() Then
            SaveSearchDetails(Me.Name, pnlFilter, pnlAdvance)
            GRNSearch()
        End If
    End Sub

    ''' <summary>
    ''' Fires on KeyDown in any filter control, so pressing Enter runs the same validation and
    ''' search as the button.
    ''' </summary>
    Private Sub txtGrnRef_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOrderNo.KeyDown, txtGrnRef.KeyDown, cboSuppliers.KeyDown, cboSite.KeyDown, cboGrnStatus.KeyDown, dtpTo.KeyDown, dtpFrom.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If ValidateSearchCriteria() Then
                    GRNSearch()
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmbTrackableFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTrackableFormat.SelectedIndexChanged
    End Sub


    ''' <summary>
    ''' AutoGenerateColumns is off, so the grid shows only its designer columns, which BindData maps
    ''' to result fields.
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
            Call BindData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Matches each designer column by Name and binds it to the result field with the same name;
    ''' the DisplayIndex values 0 to 9 fix the order, and any column not listed is hidden.
    ''' </summary>
    Private Sub BindData()
        Try
            For Each col As DataGridViewColumn In dgvDetails.Columns
                Select Case col.Name
                    Case "Reference"
                        col.DataPropertyName = "Reference"
                        col.HeaderText = "GRN Reference"
                        col.Width = 85
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        col.DisplayIndex = 0

                    Case "PurchaseReference"
                        col.DataPropertyName = "PurchaseReference"
                        col.HeaderText = "Purchase Reference"
                        col.Width = 85
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        col.DisplayIndex = 1

                    Case "StockTransferRef"
                        col.DataPropertyName = "StockTransferRef"
                        col.HeaderText = "Stock Transfer"
                        col.Width = 85
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        col.DisplayIndex = 2

                    Case "DespatchReference"
                        col.DataPropertyName = "DespatchReference"
                        col.HeaderText = "Despatch Reference"
                        col.Width = 85
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        col.DisplayIndex = 3
                    Case "DateReceived"
                        col.DataPropertyName = "DateReceived"
                        col.HeaderText = "Received Date"
                        col.Width = 100
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        ' Shows the month as its short name and the time on a 12-hour clock with
                        ' an AM/PM marker.
                        col.DefaultCellStyle.Format = "dd/MMM/yyyy hh:mm tt"
                        ' Asks for newest-first ordering by received date.
                        dgvDetails.Sort(col, System.ComponentModel.ListSortDirection.Descending)
                        col.DisplayIndex = 4

                    Case "Supplier"
                        col.DataPropertyName = "Supplier"
                        col.HeaderText = "Supplier"
                        col.Width = 120
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        col.DisplayIndex = 5
                    Case "SiteName"
                        col.DataPropertyName = "SiteName"
                        col.HeaderText = "Site"
                        col.Width = 120
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        col.DisplayIndex = 6
                    Case "Status"
                        col.DataPropertyName = "Status"
                        col.HeaderText = "Status"
                        col.Width = 120
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        col.DisplayIndex = 7
                    Case "LastName"
                        col.DataPropertyName = "LastName"
                        col.HeaderText = "Employee"
                        col.Width = 100
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        col.DisplayIndex = 8
                    Case "CourierName"
                        col.DataPropertyName = "CourierName"
                        col.HeaderText = "Courier"
                        col.Width = 100
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        col.DisplayIndex = 9
                    Case Else
                        col.Visible = False
                End Select
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' A wait cursor and a disabled Search button stop repeat clicks, and Finally restores both
    ''' whether the call succeeds or throws.
    ''' </summary>
    Private Function GRNSearch()
        Try
            Cursor = Cursors.WaitCursor
            btnSearch.Enabled = False
            lblCount.Text = ""

            ' The status is passed as SelectedIndex, so the item order set in LoadStatus (0 All, 1
            ' Incomplete, 2 Completed, 3 Invoice Pending) is part of the query; reordering those
            ' items changes what is searched.
            mdsGRNSearch = oWS.GRNSearch(Trim(txtGrnRef.Text), dtpFrom.Value, dtpTo.Value, cboGrnStatus.SelectedIndex, CInt(cboSite.SelectedValue), CInt(cboSuppliers.SelectedValue), txtOrderNo.Text.Trim, txtSupplierInvRef.Text.Trim, txtDespatchRef.Text.Trim, tbxProductName.Text.Trim, tbxProductCode.Text.Trim, "", CInt(cmbTrackableFormat.SelectedValue), txtTrackableNumber.Text.Trim, cSession.DealerCode)
            mdv = mdsGRNSearch.Tables(0).DefaultView

            ' The reference column depends on the owner: frmGRNInternal filters StockTransferRef
            ' and frmGRN filters PurchaseReference, while other owners get no filter. For example,
            ' a POReference of " PO12 " becomes StockTransferRef='PO12'.
            If mstrPOReference.Trim = "" Then
            ElseIf TypeOf CalritroOwner Is frmGRNInternal Then
                mdv.RowFilter = "StockTransferRef='" & mstrPOReference.Trim & "'"
            ElseIf TypeOf CalritroOwner Is frmGRN Then
                mdv.RowFilter = "PurchaseReference='" & mstrPOReference.Trim & "'"
            End If

            With mdv
                .AllowNew = False
                .AllowDelete = False
                .AllowEdit = False
            End With

            dgvDetails.DataSource = mdv
            ' Counts rows after the view filter; because AllowUserToAddRows is False, no
            ' placeholder new row is included in the count.
            lblCount.Text = "[" & dgvDetails.Rows.Count & "] " & TranslateText("record(s) found.")

        Catch ex As Exception
            ' Rethrown so the caller's handler shows the message; the Finally block still restores
            ' the cursor and button.
            Throw ex
        Finally
            Cursor = Cursors.Default
            btnSearch.Enabled = True
        End Try
    End Function
    ''' <summary>
    ''' Reads the bound DataRowView through the form's CurrencyManager for the grid's DataSource, so
    ''' it gets the row under the current sort and filter, not the row at the same position in the
    ''' table.
    ''' </summary>
    Private Function SelectValue() As Integer
        Try
            If dgvDetails.CurrentRow.Index = -1 Then
                Return 0
            End If
            Dim cm As CurrencyManager = CType(Me.BindingContext(dgvDetails.DataSource), CurrencyManager)
            Dim dr As Data.DataRowView = CType(cm.Current, Data.DataRowView)

            If IsDBNull(dr("GRNTypeID")) Then
                iGRNTypeID = 0
            Else
                iGRNTypeID = CInt(dr("GRNTypeID"))
            End If
            Return CInt(dr("GRNID"))
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Only the "&lt;&lt; All &gt;&gt;" entry is translated; the three status names stay fixed, and
    ''' their positions give the index sent to the search.
    ''' </summary>
    Private Sub LoadStatus()
        cboGrnStatus.Items.AddRange(New Object() {TranslateText("<< All >>"), "Incomplete", "Completed", "Invoice Pending"})
        cboGrnStatus.SelectedItem = TranslateText("<< All >>")
    End Sub

    ''' <summary>
    ''' Merges the cached table into a new DataSet and copies it, so the rows added here never reach
    ''' cSession.dsCache.
    ''' </summary>
    Private Sub LoadTrackableFormats()
        Try
            Dim ds As DataSet
            Dim dr As DataRow
            Dim drFixed As DataRow
            Dim dtTrackableFormat As DataTable

            ds = New DataSet
            ds.Merge(cSession.dsCache.Tables("tblTrackableFormat"))


            With cmbTrackableFormat
                .Items.Clear()
                dtTrackableFormat = ds.Tables("tblTrackableFormat").Copy
                drFixed = dtTrackableFormat.NewRow
                dr = dtTrackableFormat.NewRow

                dr("TrackableFormatID") = 0
                dr("Name") = "< With Any Trackable Format >"

                drFixed("TrackableFormatID") = -1
                drFixed("Name") = "<< Trackable Or Other >>"

                ' Both rows go in at position 0, so the final order is ID 0 "< With Any Trackable
                ' Format >", then ID -1 "<< Trackable Or Other >>", then the cached formats.
                ' SelectedIndex 1 therefore selects -1 by default.
                dtTrackableFormat.Rows.InsertAt(drFixed, 0)
                dtTrackableFormat.Rows.InsertAt(dr, 0)
                .DataSource = dtTrackableFormat
                .ValueMember = "TrackableFormatID"
                .DisplayMember = "Name"
                .SelectedIndex = 1

            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Adds a placeholder row with SupplierID 0, and marks it active so it passes the active-only
    ''' filter. That placeholder lets value 0 mean "&lt;&lt; All &gt;&gt;" in btnClear and Load.
    ''' </summary>
    Private Sub LoadSuppliers()

        Dim dr As DataRow
        Dim ds As DataSet

        ds = oWS.SupplierList(-1, cSession.DealerCode)
        dr = ds.Tables(0).NewRow
        dr("SupplierID") = 0
        dr("Name") = TranslateText("<< All >>")
        dr("bIsActive") = 1
        ds.Tables(0).Rows.InsertAt(dr, 0)

        Dim dv As New DataView(ds.Tables("tblSupplier"))

        ' Concatenating True produces the filter text "bIsActive=True".
        dv.RowFilter = "bIsActive=" & True
        With cboSuppliers
            .DataSource = dv
            .DisplayMember = "Name"
            .ValueMember = "SupplierID"
        End With
        cboSuppliers.SelectedValue = 0
        Return
    End Sub

    ''' <summary>
    ''' Hit-tests the mouse point on a DataGrid; only a click on a cell moves the current cell and
    ''' selects that whole row, while clicks on headers or blank space are ignored.
    ''' </summary>
    Public Sub FullRowSelect(ByVal dg As DataGrid, ByVal e As MouseEventArgs)

        Dim HTI As DataGrid.HitTestInfo
        Dim dummyMousePoint As Point
        dummyMousePoint = New Point(e.X, e.Y)
        HTI = dg.HitTest(dummyMousePoint)

        If (HTI.Type = DataGrid.HitTestType.Cell) Then
            dg.CurrentCell = New DataGridCell(HTI.Row, HTI.Column)

            dg.Select(HTI.Row)
        End If

    End Sub
    ''' <summary>
    ''' A null current row, or index -1, leaves the dialog open and changes nothing.
    ''' </summary>
    Private Sub SelectGRN()
        Try
            If dgvDetails.CurrentRow Is Nothing Then
                Exit Sub
            End If
            If dgvDetails.CurrentRow.Index > -1 Then
                GRNID = SelectValue()

                ' An internal-transfer owner takes the GRNID under the row's Reference key and
                ' gets DialogResult OK; the type dispatch below is skipped.
                If TypeOf CalritroOwner Is frmInternalTransfer Then
                    CType(CalritroOwner, frmInternalTransfer).GRNID(dgvDetails.CurrentRow.Cells("Reference").Value.ToString) = GRNID
                    DialogResult = DialogResult.OK
                    Close()
                    Exit Sub
                End If

                ' Purchase GRNs belong in frmGRN and stock transfers in frmGRNInternal. If the
                ' owner is the other kind, a new form of the right kind is opened and the owner is
                ' closed; if it is the right kind, the owner reloads in place.
                Select Case iGRNTypeID

                    Case gGRNGoodsTypeID.Purchase
                        If TypeOf CalritroOwner Is frmGRNInternal Then

                            Dim fGRN As New frmGRN(False)
                            ' The owner's own owner is read before that form is closed, so the new
                            ' form keeps the same parent chain.
                            fGRN.CalritroOwner = CType(CalritroOwner, frmBase).CalritroOwner()
                            ' The form is shown before iGRNID is set and OpenGRN runs, so the load
                            ' happens on a visible form.
                            fGRN.Show()
                            fGRN.iGRNID = Me.GRNID
                            fGRN.OpenGRN()
                            CType(CalritroOwner, frmGRNInternal).Close()
                        ElseIf TypeOf CalritroOwner Is frmGRN Then

                            CType(CalritroOwner, frmGRN).iGRNID = Me.GRNID
                            CType(CalritroOwner, frmGRN).OpenGRN()
                        ElseIf TypeOf CalritroOwner Is frmLabelPrinting Then

                            CType(CalritroOwner, frmLabelPrinting).iGRNID = Me.GRNID
                            CType(CalritroOwner, frmLabelPrinting).OpenGRN()
                        End If

                    Case gGRNGoodsTypeID.StockTransfer
                        If TypeOf CalritroOwner Is frmGRN Then
                            Dim fGRNInternal As New frmGRNInternal(False)
                            fGRNInternal.CalritroOwner = CType(CalritroOwner, frmBase).CalritroOwner()
                            fGRNInternal.Show()
                            fGRNInternal.iGRNID = Me.GRNID
                            fGRNInternal.OpenGRN()
                            CType(CalritroOwner, frmGRN).Close()
                        ElseIf TypeOf CalritroOwner Is frmGRNInternal Then
                            CType(CalritroOwner, frmGRNInternal).iGRNID = Me.GRNID
                            CType(CalritroOwner, frmGRNInternal).OpenGRN()
                        End If
                End Select
                ' Runs for every type, including 0 or an unmatched owner, where only GRNID has
                ' been set.
                Me.Close()

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Dates are compared only when both pickers are checked; an equal From and To passes, while a
    ''' To one day before From is rejected.
    ''' </summary>
    Private Function ValidateSearchCriteria() As Boolean
        Try
            If dtpFrom.Checked And dtpTo.Checked Then
                If dtpTo.Value < dtpFrom.Value Then
                    MessageBox.Show("Invalid searching criteria", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
