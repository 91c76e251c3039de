' Adds or edits one customer opportunity row: a phone number, network, several dates, tariff,
' handset, monthly spend, band, status, fee and notes. The network, band and status combos are
' filled from web service lists, and each list starts with a "<<Not Set>>" entry whose ID is 0. In
' Edit mode the load handler copies the grid row currently selected on the owning frmCustomer or
' frmCustomerB2B into the controls. On OK the same grid row is written back; in Add mode a new row
' is first appended to the DataSet given to the constructor. IDs of 0 and unchecked dates are
' stored as DBNull.
Option Compare Text
Imports Calritro.View.Common

Public Class frmCustomerOpportunities

    ''' <summary>
    ''' Holds the caller's DataSet, used only in Add mode, where the new row is appended to its
    ''' first table.
    ''' </summary>
    Private mdsCustomerOpportunities As DataSet
    ''' <summary>
    ''' Filled while frmAddNote is open with this form as its owner; after OK, its value is put in
    ''' front of the existing notes.
    ''' </summary>
    Public sNote As String
    Public Enum Mode
        Add = 1
        Edit = 2
    End Enum
    ''' <summary>
    ''' The default of 0 is neither Add nor Edit, so the caller must set the mode before the form
    ''' loads.
    ''' </summary>
    Public CurrenMode As Mode = Nothing
    Public OwnerForm As Form
    ''' <summary>
    ''' Inserts a placeholder row at index 0 with BandID 0 and the translated "&lt;&lt;Not
    ''' Set&gt;&gt;" label, then binds the combo and selects that row. btnOK turns a selected 0 back
    ''' into DBNull. If the call fails, a message box is shown and the combo stays unbound.
    ''' </summary>
    Private Sub BindBand()
        Try
            Dim ds As DataSet = oWS.BandList(0, cSession.DealerCode)
            Dim drAll As DataRow = ds.Tables(0).NewRow()
            drAll("BandID") = 0
            drAll("Name") = TranslateText("<<Not Set>>", "")
            ds.Tables(0).Rows.InsertAt(drAll, 0)
            With Me.cmbBand
                .DisplayMember = "Name"
                .ValueMember = "BandID"
                .DataSource = ds.Tables(0)
                .SelectedIndex = 0
            End With
            ds = Nothing : drAll = Nothing
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Same placeholder-and-bind pattern as BindBand, applied to the status list.
    ''' </summary>
    Private Sub BindStatus()
        Try
            Dim ds As DataSet = oWS.StatusList(0, cSession.DealerCode)
            Dim drAll As DataRow = ds.Tables(0).NewRow()
            drAll("StatusID") = 0
            drAll("Name") = TranslateText("<<Not Set>>", "")
            ds.Tables(0).Rows.InsertAt(drAll, 0)
            With Me.cmbStatus
                .DisplayMember = "Name"
                .ValueMember = "StatusID"
                .DataSource = ds.Tables(0)
                .SelectedIndex = 0
            End With
            ds = Nothing : drAll = Nothing
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Same placeholder-and-bind pattern as BindBand, applied to the network list.
    ''' </summary>
    Private Sub BindNetwork()
        Try
            Dim ds As DataSet = oWS.NetworkSelect(0, cSession.DealerCode)
            Dim drAll As DataRow = ds.Tables(0).NewRow()
            drAll("NetworkID") = 0
            drAll("Name") = TranslateText("<<Not Set>>", "")
            ds.Tables(0).Rows.InsertAt(drAll, 0)
            With Me.cmbNetwrok
                .DisplayMember = "Name"
                .ValueMember = "NetworkID"
                .DataSource = ds.Tables(0)
                .SelectedIndex = 0
            End With
            ds = Nothing : drAll = Nothing
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' The combos are bound first so that the SelectedValue assignments below can find their items.
    ''' </summary>
    Private Sub frmCustomerOpportunities_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call BindBand()
        Call BindNetwork()
        Call BindStatus()
        OwnerForm = CalritroOwner
        If Me.CurrenMode = Mode.Edit Then
            Dim dr As DataRow
            If TypeOf (CalritroOwner) Is frmCustomer Then
                ' Reads the owner grid's current row, the same row btnOK later writes to, so the
                ' grid selection must not change while this form is open.
                dr = DirectCast(DirectCast(CalritroOwner, frmCustomer).dgvOpportunities.CurrentRow.DataBoundItem, DataRowView).Row
            Else
                If TypeOf (CalritroOwner) Is frmCustomerB2B Then
                    dr = DirectCast(DirectCast(CalritroOwner, frmCustomerB2B).dgvOpportunities.CurrentRow.DataBoundItem, DataRowView).Row
                End If
            End If
            ' Null text becomes empty, and a null ID becomes 0, which selects the "<<Not Set>>"
            ' entry.
            txtPhoneNo.Text = IIf(IsDBNull(dr.Item("PhoneNo")), "", dr.Item("PhoneNo"))
            cmbNetwrok.SelectedValue = IIf(IsDBNull(dr.Item("NetworkID")), 0, dr.Item("NetworkID"))
            ' An unchecked date picker stands for "no date"; btnOK writes DBNull for any picker
            ' left unchecked.
            If IsDBNull(dr.Item("RenewalDate")) Then
                dtpRenewalDate.Checked = False
            Else
                dtpRenewalDate.Checked = True
                dtpRenewalDate.Value = dr.Item("RenewalDate")
            End If
            If IsDBNull(dr.Item("LastContacted")) Then
                dtpLastContacted.Checked = False
            Else
                dtpLastContacted.Checked = True
                dtpLastContacted.Value = dr.Item("LastContacted")
            End If
            If IsDBNull(dr.Item("CallBackDate")) Then
                dtpCallBackDate.Checked = False
            Else
                dtpCallBackDate.Checked = True
                dtpCallBackDate.Value = dr.Item("CallBackDate")
            End If

            If IsDBNull(dr.Item("CallBackTime")) Then
                dtpCallBackTime.Checked = False
            Else
                dtpCallBackTime.Checked = True
                dtpCallBackTime.Value = dr.Item("CallBackTime")
            End If

            If IsDBNull(dr.Item("ConnectionDate")) Then
                dtpConDate.Checked = False
            Else
                dtpConDate.Checked = True
                dtpConDate.Value = dr.Item("ConnectionDate")
            End If
            txtTarif.Text = IIf(IsDBNull(dr.Item("Tariff")), "", dr.Item("Tariff"))
            txtHandset.Text = IIf(IsDBNull(dr.Item("Handset")), "", dr.Item("Handset"))
            txtMonEx.Amount = IIf(IsDBNull(dr.Item("Monthlyexpenditure")), 0, dr.Item("Monthlyexpenditure"))
            cmbBand.SelectedValue = IIf(IsDBNull(dr.Item("BandID")), 0, dr.Item("BandID"))
            cmbStatus.SelectedValue = IIf(IsDBNull(dr.Item("StatusID")), 0, dr.Item("StatusID"))
            txtFee.Amount = IIf(IsDBNull(dr.Item("Fee")), 0, dr.Item("Fee"))
            txtNotes.Text = IIf(IsDBNull(dr.Item("Notes")), "", dr.Item("Notes"))
            ' Employees who pass permission check 210 may edit the notes directly. For everyone
            ' else the box is read-only and btnNote is shown, so they can only add a note in front
            ' of the existing text.
            txtNotes.ReadOnly = IIf(EmployeeAccessPermited(210, False), False, True)
            ' Keeps the read-only box white, like an editable one.
            txtNotes.BackColor = Color.White
            btnNote.Visible = txtNotes.ReadOnly
        End If
    End Sub
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The phone number is the only required field.
        If txtPhoneNo.Text = "" Then
            MsgBox("Please enter a phone number.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
            Exit Sub
        Else
            Dim dr As DataRow
            If Me.CurrenMode = Mode.Add Then
                ' In Add mode the row is put into the table before its fields are set, so it
                ' becomes part of the caller's table at once.
                dr = mdsCustomerOpportunities.Tables(0).NewRow()
                mdsCustomerOpportunities.Tables(0).Rows.Add(dr)
            Else
                If Me.CurrenMode = Mode.Edit Then
                    If TypeOf (CalritroOwner) Is frmCustomer Then
                        dr = DirectCast(DirectCast(CalritroOwner, frmCustomer).dgvOpportunities.CurrentRow.DataBoundItem, DataRowView).Row
                    Else
                        If TypeOf (CalritroOwner) Is frmCustomerB2B Then
                            dr = DirectCast(DirectCast(CalritroOwner, frmCustomerB2B).dgvOpportunities.CurrentRow.DataBoundItem, DataRowView).Row
                        End If
                    End If
                End If
            End If
            ' CustomerID always comes from the owning customer form, in both Add and Edit mode.
            If TypeOf (CalritroOwner) Is frmCustomer Then
                dr.Item("CustomerID") = DirectCast(CalritroOwner, frmCustomer).CustomerID
            Else
                If TypeOf (CalritroOwner) Is frmCustomerB2B Then
                    dr.Item("CustomerID") = DirectCast(CalritroOwner, frmCustomerB2B).CustomerID
                End If
            End If
            dr.Item("PhoneNo") = txtPhoneNo.Text
            ' A selected ID of 0 (the placeholder) is stored as DBNull rather than 0.
            dr.Item("NetworkID") = IIf(Me.cmbNetwrok.SelectedValue = 0, DBNull.Value, Me.cmbNetwrok.SelectedValue)
            ' Dates are stored as text in the "dd/MMM/yyyy" pattern, which drops the time part.
            If (dtpRenewalDate.Checked = True) Then dr.Item("RenewalDate") = Format(dtpRenewalDate.Value, "dd/MMM/yyyy") Else dr.Item("RenewalDate") = DBNull.Value
            If (dtpLastContacted.Checked = True) Then dr.Item("LastContacted") = Format(dtpLastContacted.Value, "dd/MMM/yyyy") Else dr.Item("LastContacted") = DBNull.Value
            If (dtpCallBackDate.Checked = True) Then dr.Item("CallBackDate") = Format(dtpCallBackDate.Value, "dd/MMM/yyyy") Else dr.Item("CallBackDate") = DBNull.Value
            ' The callback time keeps the picker's full DateTime value and is not formatted.
            If (dtpCallBackTime.Checked = True) Then dr.Item("CallBackTime") = dtpCallBackTime.Value Else dr.Item("CallBackTime") = DBNull.Value
            If (dtpConDate.Checked = True) Then dr.Item("Connectiondate") = Format(dtpConDate.Value, "dd/MMM/yyyy") Else dr.Item("Connectiondate") = DBNull.Value
            dr.Item("Handset") = txtHandset.Text
            dr.Item("Tariff") = txtTarif.Text
            dr.Item("Monthlyexpenditure") = txtMonEx.Text
            dr.Item("BandID") = IIf(Me.cmbBand.SelectedValue = 0, DBNull.Value, Me.cmbBand.SelectedValue)
            dr.Item("StatusID") = IIf(Me.cmbStatus.SelectedValue = 0, DBNull.Value, Me.cmbStatus.SelectedValue)
            dr.Item("Fee") = txtFee.Amount
            dr.Item("Notes") = txtNotes.Text
            ' The display names are copied from the selected lookup row next to the IDs, so the
            ' owner's grid can show them without reloading.
            dr.Item("NetworkName") = If(Me.cmbNetwrok.SelectedValue = 0, DBNull.Value, DirectCast(Me.cmbNetwrok.SelectedItem, DataRowView).Row("Name"))
            dr.Item("BandName") = If(Me.cmbBand.SelectedValue = 0, DBNull.Value, DirectCast(Me.cmbBand.SelectedItem, DataRowView).Row("Name"))
            dr.Item("StatusName") = If(Me.cmbStatus.SelectedValue = 0, DBNull.Value, DirectCast(Me.cmbStatus.SelectedItem, DataRowView).Row("Name"))
            ' The edits already live in the row, so closing is all that remains.
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' In Add mode no row has been created yet; in Edit mode the row has not been touched, so
    ''' closing discards everything.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Public Sub New(ByVal ds As DataSet)
        ' This call is required by the designer.
        InitializeComponent()
        ' Keeps the reference to the caller's DataSet, so a row added in Add mode appears in the
        ' caller's own table.
        Me.mdsCustomerOpportunities = ds
    End Sub

    Private Sub btnNote_Click(sender As Object, e As EventArgs) Handles btnNote.Click
        Try
            ' Cleared before the dialog opens so that an earlier note is never added a second
            ' time.
            Me.sNote = ""
            Dim _frm As New frmAddNote()
            _frm.Text = "edit note"
            _frm.CalritroOwner = Me
            If _frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The new note goes above the existing text, separated by a carriage return and
                ' line feed.
                Me.txtNotes.Text = Me.sNote & Chr(13) & Chr(10) & Me.txtNotes.Text
            End If
            Me.ToolTip1.SetToolTip(Me.btnNote, "Edit note")
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            _frm.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

End Class
