' Searches commission statements by reference, service provider and an optional date range, then
' either returns the chosen statement to the form that opened this one or opens that statement
' itself. Load fills the provider list, with an extra "<< All >>" row for ID 0, and runs a first
' search. Find repeats the search with the current filter values. Select and a double-click share
' one path. With an owner and a Screen set, that path hands the ID back by Screen and closes.
' Otherwise it opens the statement form and searches again, and the search stays open.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Commission statement search (wsMain.CommissionStatementSearch by reference, service provider and
''' statement dates). The chosen statement goes back to the form that opened it, by Screen:
''' 0 frmCommissionStatement, 1 frmCommissionReconciliation, 2 frmCommissionReconciliationResolve,
''' 3 frmCommissionReconciliationStatement, 4 frmCommissionPayment (which then loads it),
''' 5 frmCommissionDisputeReport, 7 frmCommissionReconciliation's statement filter. Opened by no
''' form or by the main window (no Screen), Open shows the statement (frmCommissionStatement) and New starts one.
''' </summary>
Public Class frmCommissionStatementSearch
    Inherits frmBase

    Private Const strStatementTable As String = "tblCommissionStatement"

    ''' <summary>
    ''' Loaded once in Load; only its tblSupplier table is used, and only as a copy.
    ''' </summary>
    Private mdsLookUp As DataSet
    ''' <summary>
    ''' Replaced on every search; it is Nothing when the result lacks tblCommissionStatement, which
    ''' empties the grid.
    ''' </summary>
    Private mdtStatements As DataTable

    ''' <summary>
    ''' Minus one, the default, together with a missing owner, puts the form in open-the-statement
    ''' mode.
    ''' </summary>
    Public Property Screen() As Integer = -1

    Friend WithEvents txtStatementRef As New TextBox
    Friend WithEvents cmbServiceProvider As New ComboBox
    Friend WithEvents dtpFrom As New DateTimePicker
    Friend WithEvents dtpTo As New DateTimePicker
    Friend WithEvents btnFind As New Button
    Friend WithEvents dgvStatements As New DataGridView
    Friend WithEvents btnNew As New Button
    Friend WithEvents btnSelect As New Button
    Friend WithEvents btnClose As New Button

    Public Sub New()
        MyBase.New()
        Me.Text = "Commission Statement Search"
        Me.ClientSize = New Size(720, 440)
        Dim lblRef As New Label With {.Text = "Statement Ref", .Location = New Point(8, 12), .AutoSize = True}
        Dim lblProvider As New Label With {.Text = "Service Provider", .Location = New Point(250, 12), .AutoSize = True}
        Dim lblFrom As New Label With {.Text = "Statement Date", .Location = New Point(8, 42), .AutoSize = True}
        Dim lblTo As New Label With {.Text = "To", .Location = New Point(250, 42), .AutoSize = True}
        txtStatementRef.SetBounds(100, 9, 140, 20)
        cmbServiceProvider.SetBounds(350, 9, 200, 21)
        cmbServiceProvider.DropDownStyle = ComboBoxStyle.DropDownList
        dtpFrom.SetBounds(100, 39, 140, 20)
        dtpFrom.ShowCheckBox = True
        ' Both date filters start switched off, so the first search sends the "no date" value for
        ' each.
        dtpFrom.Checked = False
        dtpFrom.Format = DateTimePickerFormat.Short
        dtpTo.SetBounds(350, 39, 140, 20)
        dtpTo.ShowCheckBox = True
        dtpTo.Checked = False
        dtpTo.Format = DateTimePickerFormat.Short
        btnFind.Text = "Find"
        btnFind.SetBounds(637, 37, 75, 24)
        dgvStatements.SetBounds(8, 70, 704, 326)
        dgvStatements.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        dgvStatements.AllowUserToAddRows = False
        dgvStatements.AllowUserToDeleteRows = False
        dgvStatements.ReadOnly = True
        dgvStatements.MultiSelect = False
        dgvStatements.RowHeadersVisible = False
        dgvStatements.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        btnNew.Text = "New"
        btnNew.SetBounds(475, 406, 75, 26)
        btnSelect.Text = "Select"
        btnSelect.SetBounds(556, 406, 75, 26)
        btnClose.Text = "Close"
        btnClose.SetBounds(637, 406, 75, 26)
        For Each btn As Button In New Button() {btnNew, btnSelect, btnClose}
            btn.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Next
        ' Enter runs Find rather than Select.
        Me.AcceptButton = btnFind
        Me.CancelButton = btnClose
        Me.Controls.AddRange(New Control() {lblRef, txtStatementRef, lblProvider, cmbServiceProvider, lblFrom, dtpFrom, lblTo, dtpTo, btnFind, dgvStatements, btnNew, btnSelect, btnClose})
    End Sub

    Private Sub frmCommissionStatementSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Uses the same test as btnSelect_Click, so the button text matches what the click
            ' will do.
            If CalritroOwner Is Nothing OrElse Screen = -1 Then btnSelect.Text = "Open"
            mdsLookUp = Common.oWS.ActiveServiceProviderList(cSession.DealerCode)
            ' Copied so that adding the All row leaves the looked-up dataset unchanged.
            Dim dtSupplier As DataTable = mdsLookUp.Tables("tblSupplier").Copy()
            Dim drAll As DataRow = dtSupplier.NewRow()
            ' Provider 0 stands for the All row and is sent to the search as it stands.
            drAll("SupplierID") = 0
            drAll("Name") = "<< All >>"
            dtSupplier.Rows.InsertAt(drAll, 0)
            cmbServiceProvider.DisplayMember = "Name"
            cmbServiceProvider.ValueMember = "SupplierID"
            cmbServiceProvider.DataSource = dtSupplier
            ' The first search runs with a blank reference, provider 0 and no dates.
            FindStatements()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FindStatements()
    End Sub

    ''' <summary>
    ''' An unticked date is sent as 01/01/1800, the reconciliation screens' "no date".
    ''' </summary>
    Private Sub FindStatements()
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim dtNone As Date = New Date(1800, 1, 1)
            ' Each filter is read from its control at call time: the trimmed reference, the
            ' selected SupplierID (0 when nothing is selected) and each ticked date reduced to its
            ' day part.
            Dim ds As DataSet = Common.oWS.CommissionStatementSearch(txtStatementRef.Text.Trim, CInt(IIf(cmbServiceProvider.SelectedValue Is Nothing, 0, cmbServiceProvider.SelectedValue)), IIf(dtpFrom.Checked, dtpFrom.Value.Date, dtNone), IIf(dtpTo.Checked, dtpTo.Value.Date, dtNone), cSession.DealerCode)
            mdtStatements = If(ds IsNot Nothing AndAlso ds.Tables.Contains(strStatementTable), ds.Tables(strStatementTable), Nothing)
            dgvStatements.DataSource = mdtStatements
            For Each col As DataGridViewColumn In dgvStatements.Columns
                ' Same case-sensitive rule as elsewhere: columns ending in "ID" are hidden but
                ' stay in the bound rows.
                If col.Name.EndsWith("ID") Then col.Visible = False
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs even when the search fails, so the wait cursor never stays on.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub dgvStatements_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvStatements.CellDoubleClick
        ' The header row has RowIndex -1 and is ignored; PerformClick routes a double-click
        ' through the same code as the Select button.
        If e.RowIndex >= 0 Then btnSelect.PerformClick()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            ' Nothing is selected, for example after an empty search, so nothing happens.
            If dgvStatements.CurrentRow Is Nothing Then Exit Sub
            ' Read from the bound row, so the hidden CommissionStatementID column must be in the
            ' search result.
            Dim iStatementID As Integer = CInt(CType(dgvStatements.CurrentRow.DataBoundItem, DataRowView)("CommissionStatementID"))
            If CalritroOwner Is Nothing OrElse Screen = -1 Then
                ' Screen 5 is passed to the statement form; searching again afterwards shows any
                ' change made there.
                ShowStatement(iStatementID, 5)
                FindStatements()
                Exit Sub
            End If
            Select Case Screen
                Case 4
                    ' The ID must be set before LoadStatement is called, because that call loads
                    ' whatever ID the payment form holds.
                    CType(CalritroOwner, frmCommissionPayment).CommissionStatementID = iStatementID
                    CType(CalritroOwner, frmCommissionPayment).LoadStatement()
                Case 7
                    ' This owner takes the ID as a filter rather than through
                    ' CommissionStatementID.
                    CType(CalritroOwner, frmCommissionReconciliation).CommissionStatementIDFilter = iStatementID
                Case Else
                    ' Every other owner takes the statement through its CommissionStatementID.
                    CallByName(CalritroOwner, "CommissionStatementID", CallType.Let, iStatementID)
            End Select
            ' Reached only after the owner has taken the ID, so OK always means the hand-back
            ' happened.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' A new statement opened from the search goes on to its reconciliation once saved.
        ShowStatement(-1, 0)
        ' Searching again lists the new statement once it has been saved.
        FindStatements()
    End Sub

    ''' <summary>
    ''' An ID of zero or less opens the form empty, as New does with minus one; iScreen tells the
    ''' statement form which caller it came from.
    ''' </summary>
    Private Sub ShowStatement(ByVal iStatementID As Integer, ByVal iScreen As Integer)
        Dim f As New frmCommissionStatement
        f.Screen = iScreen
        f.CalritroOwner = Me
        f.StartPosition = FormStartPosition.CenterScreen
        ' After the statement form's own Load has bound its look-ups, the statement is loaded.
        If iStatementID > 0 Then AddHandler f.Load, Sub() f.CommissionStatementID = iStatementID
        f.ShowDialog()
        ' Disposed after the modal call returns, because closing the dialog only hides it.
        f.Dispose()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
