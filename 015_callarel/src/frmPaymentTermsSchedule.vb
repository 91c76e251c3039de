' Edits one payment term together with its schedule lines. Load fills the term-type list, reads
' the full term list, and copies the chosen term's values into the controls, then binds the term's
' schedule table to the grid. The two data sets are kept in mdsPaymentTerm and mdsSchedule and
' edited in place. Save writes the controls back into a found or newly added term row and sends
' only the pending term changes. It then stamps the resulting PaymentTermID onto the changed
' schedule lines and sends those. The caller sets PaymentTermID or IsNewPaymentTerm before showing
' the form, because Load reads them.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' A payment term and its schedule (the instalments: days after the invoice and the percentage
''' due), opened from the payment terms list to add a new term or edit the chosen one.
''' </summary>
Public Class frmPaymentTermsSchedule
    Inherits frmBase

    Friend WithEvents txtName As TextBox
    Friend WithEvents txtDescription As TextBox
    Friend WithEvents cmbPaymentTermType As ComboBox
    Friend WithEvents chkActive As CheckBox
    Friend WithEvents dgvSchedule As DataGridView
    Friend WithEvents btnSave As Button
    Friend WithEvents btnCancel As Button

    ''' <summary>
    ''' 0 both for a new term and until PaymentTermsSave returns the new term's ID. btnSave_Click
    ''' uses it to find the existing row and to stamp schedule lines.
    ''' </summary>
    Private miPaymentTermID As Integer
    Private mbNewPaymentTerm As Boolean
    ''' <summary>
    ''' The whole term list from PaymentTermList. Save adds to or edits rows in this table, and
    ''' GetChanges then sends only what changed.
    ''' </summary>
    Private mdsPaymentTerm As DataSet
    ''' <summary>
    ''' The schedule lines of the edited term, bound to dgvSchedule through ScheduleTable. Save
    ''' sends only their changes.
    ''' </summary>
    Private mdsSchedule As DataSet

    Public Sub New()
        Text = "salestar connect - " & mCommon.TranslateText("payment term")
        ClientSize = New Size(560, 400)
        Dim y As Integer = 12
        For Each sLabel As String In {"Name:", "Description:", "Payment term type:"}
            Controls.Add(New Label With {.Text = mCommon.TranslateText(sLabel), .Location = New Point(12, y + 3), .AutoSize = True})
            y += 30
        Next
        txtName = New TextBox With {.Name = "txtName", .Location = New Point(140, 12), .Width = 250}
        txtDescription = New TextBox With {.Name = "txtDescription", .Location = New Point(140, 42), .Width = 400}
        cmbPaymentTermType = New ComboBox With {.Name = "cmbPaymentTermType", .Location = New Point(140, 72), .Width = 200, .DropDownStyle = ComboBoxStyle.DropDownList}
        chkActive = New CheckBox With {.Name = "chkActive", .Text = mCommon.TranslateText("Active"), .Location = New Point(400, 12), .Checked = True}
        dgvSchedule = New DataGridView With {.Name = "dgvSchedule", .Location = New Point(12, 105), .Size = New Size(536, 245), .AllowUserToAddRows = False}
        btnSave = New Button With {.Name = "btnSave", .Text = mCommon.TranslateText("Save"), .Location = New Point(358, 360), .Width = 90}
        btnCancel = New Button With {.Name = "btnCancel", .Text = mCommon.TranslateText("Cancel"), .Location = New Point(458, 360), .Width = 90}
        Controls.AddRange(New Control() {txtName, txtDescription, cmbPaymentTermType, chkActive, dgvSchedule, btnSave, btnCancel})
    End Sub

    ''' <summary>The term edited; 0 with IsNewPaymentTerm for a new one.</summary>
    Public Property PaymentTermID() As Integer
        Get
            Return miPaymentTermID
        End Get
        Set(ByVal value As Integer)
            miPaymentTermID = value
        End Set
    End Property

    Public WriteOnly Property IsNewPaymentTerm() As Boolean
        Set(ByVal value As Boolean)
            mbNewPaymentTerm = value
            ' Setting IsNewPaymentTerm to True also clears any ID set before it, so Load and Save
            ' cannot find an existing term row. Setting it to False leaves the ID as it was.
            If value Then miPaymentTermID = 0
        End Set
    End Property

    Private Sub frmPaymentTermsSchedule_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Dim dsType As DataSet = Common.oWS.PaymentTermTypeList(cSession.DealerCode)
            ' The table is looked up by name, falling back to the first table. Its first column
            ' becomes the selected value, so whatever ID that column holds is what SelectedValue
            ' and the saved PaymentTermTypeID carry.
            Dim dtType As DataTable = If(dsType.Tables.Contains("tblPaymentTermType"), dsType.Tables("tblPaymentTermType"), dsType.Tables(0))
            cmbPaymentTermType.DataSource = dtType
            cmbPaymentTermType.DisplayMember = "Name"
            cmbPaymentTermType.ValueMember = dtType.Columns(0).ColumnName

            ' The full list is kept, not just the edited term, because Save looks the term up in
            ' this same table and adds new terms to it.
            mdsPaymentTerm = Common.oWS.PaymentTermList(cSession.CountryID, 1, cSession.DealerCode)
            Dim dtTerm As DataTable = mdsPaymentTerm.Tables(0)
            ' Only an existing term with a positive ID is copied into the controls. Appending an
            ' empty string turns a DBNull name or description into "". Active and the type are set
            ' only when their columns exist and hold values, so a new term keeps Active ticked.
            If Not mbNewPaymentTerm AndAlso miPaymentTermID > 0 Then
                Dim drTerm() As DataRow = dtTerm.Select("PaymentTermID=" & miPaymentTermID)
                If drTerm.Length > 0 Then
                    txtName.Text = drTerm(0)("Name") & ""
                    txtDescription.Text = drTerm(0)("Description") & ""
                    If dtTerm.Columns.Contains("Active") AndAlso Not IsDBNull(drTerm(0)("Active")) Then chkActive.Checked = CBool(drTerm(0)("Active"))
                    If dtTerm.Columns.Contains("PaymentTermTypeID") AndAlso Not IsDBNull(drTerm(0)("PaymentTermTypeID")) Then cmbPaymentTermType.SelectedValue = drTerm(0)("PaymentTermTypeID")
                End If
            End If
            ' For a new term the ID passed here is 0, so the grid starts with whatever the server
            ' lists for 0.
            mdsSchedule = Common.oWS.PaymentTermScheduleList(miPaymentTermID, cSession.DealerCode)
            mCommon.GridStyling(dgvSchedule)
            dgvSchedule.DataSource = ScheduleTable(mdsSchedule)
            For Each col As DataGridViewColumn In dgvSchedule.Columns
                ' Every column whose name ends in ID is hidden, including the PaymentTermID that
                ' Save fills in. The user sees only the value columns.
                col.Visible = Not col.Name.EndsWith("ID")
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>Saves the term (name required) and then its schedule.</summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Try
            If txtName.Text.Trim = "" Then
                mCommon.MsgBox("Please enter the name of the payment term.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            Dim dtTerm As DataTable = mdsPaymentTerm.Tables(0)
            Dim drTerm As DataRow
            ' The filter is a DataTable expression, for example PaymentTermID=12. A new term skips
            ' the lookup and gets an empty array, which sends it down the new-row branch.
            Dim drFound() As DataRow = If(miPaymentTermID > 0, dtTerm.Select("PaymentTermID=" & miPaymentTermID), New DataRow() {})
            If drFound.Length > 0 Then
                drTerm = drFound(0)
            Else
                drTerm = dtTerm.NewRow()
                ' -1 is placed in the ID column of the added row. The real ID comes back from
                ' PaymentTermsSave.
                If dtTerm.Columns.Contains("PaymentTermID") Then drTerm("PaymentTermID") = -1
            End If
            drTerm("Name") = txtName.Text.Trim
            If dtTerm.Columns.Contains("Description") Then drTerm("Description") = txtDescription.Text.Trim
            If dtTerm.Columns.Contains("Active") Then drTerm("Active") = chkActive.Checked
            If dtTerm.Columns.Contains("PaymentTermTypeID") AndAlso cmbPaymentTermType.SelectedValue IsNot Nothing Then drTerm("PaymentTermTypeID") = cmbPaymentTermType.SelectedValue
            ' The new row is added only after all its fields are set, so the table never holds a
            ' half-filled term.
            If drFound.Length = 0 Then dtTerm.Rows.Add(drTerm)

            Dim dsTermChanges As DataSet = mdsPaymentTerm.GetChanges()
            If dsTermChanges IsNot Nothing Then
                Dim dsSaved As DataSet = Common.oWS.PaymentTermsSave(dsTermChanges, cSession.DealerCode)
                ' The new ID is read only for a term that had none. It is taken from the
                ' PaymentTermID of the last row the server returned. Val of an empty string gives
                ' 0, so a blank ID leaves miPaymentTermID at 0.
                If miPaymentTermID <= 0 AndAlso dsSaved IsNot Nothing AndAlso dsSaved.Tables.Count > 0 AndAlso dsSaved.Tables(0).Rows.Count > 0 AndAlso dsSaved.Tables(0).Columns.Contains("PaymentTermID") Then
                    miPaymentTermID = CInt(Val(dsSaved.Tables(0).Rows(dsSaved.Tables(0).Rows.Count - 1)("PaymentTermID") & ""))
                End If
            End If
            ' DropBlankLines runs before GetChanges so that whatever it removes from the schedule
            ' table is not part of the changes sent.
            DropBlankLines(ScheduleTable(mdsSchedule))
            Dim dsScheduleChanges As DataSet = mdsSchedule.GetChanges()
            If dsScheduleChanges IsNot Nothing Then
                For Each dr As DataRow In ScheduleTable(dsScheduleChanges).Rows
                    ' Deleted rows are skipped because reading or writing their current values
                    ' throws. Every other changed line is tied to the term just saved, which is
                    ' the only way a new term's lines get its ID.
                    If dr.RowState <> DataRowState.Deleted AndAlso dr.Table.Columns.Contains("PaymentTermID") Then dr("PaymentTermID") = miPaymentTermID
                Next
                Common.oWS.PaymentTermScheduleSave(dsScheduleChanges, cSession.DealerCode)
            End If
            ' The changes are accepted only after both server calls return without an exception.
            ' An exception skips this and leaves both data sets with their changes still pending.
            mdsPaymentTerm.AcceptChanges()
            mdsSchedule.AcceptChanges()
            mCommon.MsgBox("Saved successfully.", MsgBoxStyle.Information, "salestar connect")
            DialogResult = DialogResult.OK
            Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>The schedule lines of ds (tblPaymentTermSchedule, or its only table).</summary>
    Private Shared Function ScheduleTable(ByVal ds As DataSet) As DataTable
        Return If(ds.Tables.Contains("tblPaymentTermSchedule"), ds.Tables("tblPaymentTermSchedule"), ds.Tables(0))
    End Function

    ''' <summary>The schedule keeps a blank line, where the next is typed, in place of the grid's new row (see KeepBlankLine).</summary>
    Private Sub dgvSchedule_DataBindingComplete(ByVal sender As Object, ByVal e As EventArgs) Handles dgvSchedule.DataBindingComplete, dgvSchedule.CellEndEdit
        KeepBlankLine(ScheduleTable(mdsSchedule).DefaultView)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub
End Class
