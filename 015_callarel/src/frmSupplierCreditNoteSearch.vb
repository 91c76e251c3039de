' Lets the user search supplier credit notes by reference, supplier and trackable number, then
' pick one and hand its IDs back to whoever opened the form. On load it fills the supplier combo,
' prepares the grid, runs a first search and lays out the columns. Search calls the web service
' and binds the first result table's read-only view to the grid through mdv. Choosing a row by
' button or double-click reads that row into iCreditNoteID and iSupplierID and closes the form,
' and the caller then reads pCreditNoteID and pSupplierID. Option Compare Text makes string
' comparisons in this file ignore case.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View
Imports Calritro.View.Utility

Partial Class frmSupplierCreditNoteSearch
    Inherits callarel.frmBase

    ''' <summary>
    ''' Last search result; Nothing until Search succeeds. Both select handlers exit while it is
    ''' Nothing or its first table has no rows.
    ''' </summary>
    Private mdsSearch As DataSet
    ''' <summary>
    ''' Set only by SelectValue; stays 0 when the form closes without a selection.
    ''' </summary>
    Private iCreditNoteID As Integer
    Private iSupplierID As Integer
    Private mstrPOReference As String = ""

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The chosen credit note ID, or 0 if none was selected.
    ''' </summary>
    Public ReadOnly Property pCreditNoteID() As Integer
        Get
            Return iCreditNoteID
        End Get
    End Property

    Public ReadOnly Property pSupplierID() As Integer
        Get
            Return iSupplierID
        End Get
    End Property

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        Try
            ' Guards against selecting before any search has returned rows.
            If IsNothing(mdsSearch) Then Exit Sub
            If mdsSearch.Tables(0).Rows.Count <= 0 Then Exit Sub
            SelectSupplierCreditNote()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try


    End Sub

    Private Sub dgResult_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.DoubleClick
        Try
            If IsNothing(mdsSearch) Then Exit Sub
            If mdsSearch.Tables(0).Rows.Count <= 0 Then Exit Sub
            ' SelectSupplierCreditNote checks the current row again before reading it.
            If dgvDetails.CurrentRow.Index >= 0 Then
                SelectSupplierCreditNote()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            Search()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' LoadSuppliers runs first so cboSuppliers.SelectedValue is already 0 when Search converts it
    ''' to an integer. BindData runs again after the first search.
    ''' </summary>
    Private Sub frmSupplierCreditNoteSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadSuppliers()
            InitializeGrid()
            Search()
            BindData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub



    Private Sub btnSearch_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Search()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Pressing Enter in either the supplier combo or the reference box runs a search.
    ''' </summary>
    Private Sub txtGrnRef_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboSuppliers.KeyUp, txtReference.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                Search()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' AutoGenerateColumns is False, so the grid shows only its predefined columns. BindData maps
    ''' and orders them. Rows are read-only, with single full-row selection.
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
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BindData()

        Dim oColumn As DataGridViewColumn

        Try
            ' Columns are matched by Name. Any column not listed here is hidden, and SupplierID
            ' and SupplierCreditNoteID are bound but hidden.
            For Each oColumn In dgvDetails.Columns

                Select Case oColumn.Name
                    Case "Reference"
                        oColumn.DataPropertyName = "Reference"
                        oColumn.HeaderText = "Reference"
                        oColumn.Width = 120
                        oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        oColumn.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        oColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        oColumn.DisplayIndex = 0

                    Case "Supplier"
                        oColumn.DataPropertyName = "Supplier"
                        oColumn.HeaderText = "Supplier"
                        oColumn.Width = 120
                        oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        oColumn.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        oColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        oColumn.DisplayIndex = 1
                    Case "SupplierID"
                        oColumn.DataPropertyName = "SupplierID"
                        oColumn.HeaderText = "SupplierID"
                        oColumn.Visible = False
                        oColumn.DisplayIndex = 2
                    Case "SupplierCreditNoteID"
                        oColumn.DataPropertyName = "SupplierCreditNoteID"
                        oColumn.HeaderText = "SupplierCreditNoteID"
                        oColumn.Visible = False
                        oColumn.DisplayIndex = 3
                    Case "Status"
                        oColumn.DataPropertyName = "Status"
                        oColumn.HeaderText = "Status"
                        oColumn.Width = 120
                        oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        oColumn.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        oColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        oColumn.DisplayIndex = 4
                    Case Else
                        oColumn.Visible = False
                End Select
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Sends the trimmed reference, the selected supplier ID, the trackable number and the session
    ''' dealer code to the web service. The inner Catch rethrows so the caller's handler shows the
    ''' message, and the Finally restores the cursor whether or not the call fails.
    ''' </summary>
    Private Function Search()
        Try
            Try
                Me.Cursor = Cursors.WaitCursor
                ' Choosing << All >> passes SupplierID 0, the value of the row inserted by
                ' LoadSuppliers.
                mdsSearch = Common.oWS.SupplierCreditNoteSearchWithTRNo(Trim(txtReference.Text), CInt(cboSuppliers.SelectedValue), txtTrackableNo.Text, cSession.DealerCode)

                ' The view is kept in mdv so that SelectValue's CurrencyManager, looked up by the
                ' grid's DataSource, points to the same list.
                mdv = mdsSearch.Tables(0).DefaultView
                With mdv
                    .AllowNew = False
                    .AllowDelete = False
                    .AllowEdit = False
                End With
                dgvDetails.DataSource = mdv
            Catch ex As Exception
                Throw ex
            End Try
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Reads the IDs from the current DataRowView of the CurrencyManager tied to the grid's data
    ''' source. Any exception is swallowed, and the caller closes the form anyway.
    ''' </summary>
    Private Sub SelectValue()
        Try
            If dgvDetails.CurrentRow.Index = -1 Then
                iCreditNoteID = 0
                iSupplierID = 0
                Exit Sub
            End If

            Dim thisCurrencyManager As CurrencyManager = CType(BindingContext.Item(dgvDetails.DataSource), CurrencyManager)
            Dim dv As DataRowView = CType(thisCurrencyManager.Current, DataRowView)

            iCreditNoteID = CInt(dv("SupplierCreditNoteID"))
            iSupplierID = CInt(dv("SupplierID"))

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' View bound to the grid; replaced on every search.
    ''' </summary>
    Private mdv As DataView

    ''' <summary>
    ''' Inserts an &lt;&lt; All &gt;&gt; row at position 0 with SupplierID 0 and bIsActive 1, so it
    ''' passes the active filter and appears first. For example, three active suppliers give four
    ''' entries in the combo.
    ''' </summary>
    Private Sub LoadSuppliers()
        Dim ds As DataSet
        Dim drSupplier As DataRow
        Dim dvSuppliers As DataView
        ds = Common.oWS.SupplierList(-1, cSession.DealerCode)
        drSupplier = ds.Tables(0).NewRow
        drSupplier("SupplierID") = 0
        drSupplier("Name") = TranslateText("<< All >>", "")
        drSupplier("bIsActive") = 1
        ds.Tables(0).Rows.InsertAt(drSupplier, 0)
        ' The view is built on the table named tblSupplier. That table must be Tables(0) for the
        ' inserted << All >> row to show in it.
        dvSuppliers = New DataView(ds.Tables("tblSupplier"))
        ' Concatenating True produces the filter text bIsActive=True, which keeps only active
        ' suppliers.
        dvSuppliers.RowFilter = "bIsActive=" & True
        With cboSuppliers
            .DataSource = dvSuppliers
            .DisplayMember = "Name"
            .ValueMember = "SupplierID"
        End With
        ' Starts on << All >>, so the first search is not limited to one supplier.
        cboSuppliers.SelectedValue = 0
    End Sub

    ''' <summary>
    ''' Both select paths end here. The IDs are stored before Close, so they are ready when the
    ''' caller reads the properties.
    ''' </summary>
    Private Sub SelectSupplierCreditNote()

        Try
            If dgvDetails.CurrentRow Is Nothing Then
                Exit Sub
            End If

            If dgvDetails.CurrentRow.Index > -1 Then
                SelectValue()
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

End Class
