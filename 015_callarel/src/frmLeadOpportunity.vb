' Lets the user add or edit one lead opportunity row in a DataSet shared with the caller. The
' constructor stores that DataSet. On load, the three lookup combos are filled from service calls,
' each topped with a zero-ID placeholder. In Edit mode the controls are then filled from the row
' under the current cell of the owning frmLeads grid. OK writes the controls back, either into a
' new row appended to the shared table or into that grid row between BeginEdit and EndEdit, and
' then closes the form. CurrenMode must be set before the form loads, because both Load and OK
' branch on it.
Option Compare Text
Imports Calritro.View.Common
Public Class frmLeadOpportunity
    Private mdsLeadOpportunity As DataSet
    Public sNote As String
    Public Enum Mode
        Add = 1
        Edit = 2
    End Enum
    ''' <summary>
    ''' Defaults to 0, which matches neither Add nor Edit. In that case Load fills no fields, but OK
    ''' still takes the Edit branch and writes into the grid's current row.
    ''' </summary>
    Public CurrenMode As Mode = 0
    Public OwnerForm As Form
    ''' <summary>
    ''' Fetches the band list for the session dealer and inserts a placeholder row with BandID 0 and
    ''' the translated "&lt;&lt;Not Set&gt;&gt;" text at index 0, so the combo starts on it.
    ''' btnOK_Click treats a selected value of 0 as "no band" and stores DBNull.
    ''' </summary>
    Private Sub BindBand()
        Try
            Dim dtsResult As DataSet = Common.oWS.BandList(0, cSession.DealerCode)
            Dim rowNew As DataRow = dtsResult.Tables(0).NewRow()
            rowNew("BandID") = 0
            rowNew("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            dtsResult.Tables(0).Rows.InsertAt(rowNew, 0)
            With cmbBand
                .DisplayMember = "Name"
                .ValueMember = "BandID"
                .DataSource = dtsResult.Tables(0)
                .SelectedIndex = 0
            End With
            dtsResult = Nothing
            rowNew = Nothing
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as BindBand for statuses: a placeholder with StatusID 0 sits at index 0 and
    ''' means "not set" on save.
    ''' </summary>
    Private Sub BindStatus()
        Try
            Dim dtsResult As DataSet = Common.oWS.StatusList(0, cSession.DealerCode)
            Dim rowNew As DataRow = dtsResult.Tables(0).NewRow()
            rowNew("StatusID") = 0
            rowNew("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            dtsResult.Tables(0).Rows.InsertAt(rowNew, 0)
            With cmbStatus
                .DisplayMember = "Name"
                .ValueMember = "StatusID"
                .DataSource = dtsResult.Tables(0)
                .SelectedIndex = 0
            End With
            dtsResult = Nothing
            rowNew = Nothing
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern for networks, bound to cmbNetwrok with a NetworkID 0 placeholder.
    ''' </summary>
    Private Sub BindNetwork()
        Try
            Dim dtsResult As DataSet = Common.oWS.NetworkSelect(0, cSession.DealerCode)
            Dim rowNew As DataRow = dtsResult.Tables(0).NewRow()
            rowNew("NetworkID") = 0
            rowNew("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            dtsResult.Tables(0).Rows.InsertAt(rowNew, 0)
            With cmbNetwrok
                .DisplayMember = "Name"
                .ValueMember = "NetworkID"
                .DataSource = dtsResult.Tables(0)
                .SelectedIndex = 0
            End With
            dtsResult = Nothing
            rowNew = Nothing
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Copies every control into one DataRow and closes only if nothing throws. On an exception the
    ''' form stays open with a message box.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim rowResult As DataRow = Nothing
        Try
            ' Add builds a detached row. Edit reuses the row behind the owner grid's current row,
            ' so changes show in that grid directly.
            If CurrenMode = Mode.Add Then
                rowResult = mdsLeadOpportunity.Tables(0).NewRow
                ' The row joins the table only after its fields are set, and the caller's DataSet sees
                ' it because the constructor keeps that reference.
                '' update leadOpportunityID
                If mdsLeadOpportunity.Tables(0).Rows.Count > 0 Then
                    ' Copies LeadID and LeadOpportunityID from the first existing row. If the
                    ' table is empty, LeadID becomes 0 and LeadOpportunityID keeps its column
                    ' default.
                    rowResult("LeadID") = mdsLeadOpportunity.Tables(0).Rows(0)("LeadID")
                    rowResult("LeadOpportunityID") = mdsLeadOpportunity.Tables(0).Rows(0)("LeadOpportunityID")
                Else
                    rowResult("LeadID") = 0
                End If
            Else
                Dim rowview As DataRowView = CType(DirectCast(SalestarOwner, frmLeads).dgvOpportunities.CurrentRow.DataBoundItem, DataRowView)
                rowResult = rowview.Row
                ' BeginEdit lets the Catch block roll every field back with CancelEdit if any
                ' assignment below fails.
                rowResult.BeginEdit()
                If IsDBNull(rowResult("LeadID")) Then
                    rowResult("LeadID") = 0
                Else
                End If
            End If
            rowResult("PhoneNo") = txtPhoneNo.Text
            ' A selected value of 0 is the placeholder row, so it becomes DBNull. IIf evaluates
            ' both branches, which is harmless here because neither branch can fail.
            rowResult("NetworkID") = IIf(cmbNetwrok.SelectedValue = 0, DBNull.Value, cmbNetwrok.SelectedValue)
            If dtpRenewalDate.Checked Then
                ' Stored as text with the day, abbreviated month name and four-digit year. The
                ' time of day is dropped, and the month abbreviation follows the current culture.
                rowResult("RenewalDate") = Format(dtpRenewalDate.Value, "dd/MMM/yyyy")
            Else
                rowResult("RenewalDate") = DBNull.Value
            End If
            If dtpLastContacted.Checked Then
                rowResult("LastContacted") = Format(dtpLastContacted.Value, "dd/MMM/yyyy")
            Else
                rowResult("LastContacted") = DBNull.Value
            End If
            If dtpCallBackDate.Checked Then
                rowResult("CallBackDate") = Format(dtpCallBackDate.Value, "dd/MMM/yyyy")
            Else
                rowResult("CallBackDate") = DBNull.Value
            End If

            If dtpCallBackTime.Checked Then
                ' Unlike the three date fields above, the time and connection date are stored as
                ' full DateTime values rather than formatted text.
                rowResult("CallBackTime") = dtpCallBackTime.Value
            Else
                rowResult("CallBackTime") = DBNull.Value
            End If
            If dtpConDate.Checked Then
                rowResult("Connectiondate") = dtpConDate.Value
            Else
                rowResult("Connectiondate") = DBNull.Value
            End If
            rowResult("Handset") = txtHandset.Text
            rowResult("Tariff") = txtTarif.Text
            rowResult("Monthlyexpenditure") = txtMonEx.Text
            rowResult("BandID") = IIf(cmbBand.SelectedValue = 0, DBNull.Value, cmbBand.SelectedValue)
            rowResult("StatusID") = IIf(cmbStatus.SelectedValue = 0, DBNull.Value, cmbStatus.SelectedValue)
            rowResult("Fee") = txtFee.Amount
            rowResult("Notes") = txtNotes.Text

            ' Uses If rather than IIf so that the selected item's Name is read only when a real
            ' entry is chosen. Picking the placeholder stores DBNull in both NetworkID and
            ' NetworkName.
            rowResult("NetworkName") = If(cmbNetwrok.SelectedValue = 0, DBNull.Value, DirectCast(cmbNetwrok.SelectedItem, DataRowView).Row("Name"))
            rowResult("BandName") = If(cmbBand.SelectedValue = 0, DBNull.Value, DirectCast(cmbBand.SelectedItem, DataRowView).Row("Name"))
            rowResult("StatusName") = If(cmbStatus.SelectedValue = 0, DBNull.Value, DirectCast(cmbStatus.SelectedItem, DataRowView).Row("Name"))
            ' A checked box is stored as 1 and an unchecked box as 0.
            rowResult("bPreferenceService") = IIf(chkTPS.Checked = True, 1, 0)
            ' The new row is added to the table only at the end, so an exception earlier leaves
            ' the table untouched.
            If CurrenMode = Mode.Add Then
                mdsLeadOpportunity.Tables(0).Rows.Add(rowResult)
            Else
                rowResult.EndEdit()
            End If
            Me.Close()
        Catch ex As Exception
            ' Only an edited row has an open edit to cancel. A failed Add simply discards the
            ' detached row.
            If CurrenMode <> Mode.Add AndAlso rowResult IsNot Nothing Then rowResult.CancelEdit()
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' The combos are bound before any SelectedValue is assigned, because SelectedValue can match
    ''' only items that are already in the data source.
    ''' </summary>
    Private Sub frmLeadOpportunity_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Text = Calritro.View.Common.mCommon.TranslateText("lead opportunity", "")
            '' Bind data
            BindBand()
            BindNetwork()
            BindStatus()
            OwnerForm = SalestarOwner
            ' Each nullable column maps to an empty box, a 0 selection (the placeholder) or an
            ' unchecked date picker, so the OK handler turns them back into DBNull.
            If CurrenMode = Mode.Edit Then
                Dim rowResult As DataRow = CType(DirectCast(SalestarOwner, frmLeads).dgvOpportunities.CurrentRow.DataBoundItem, DataRowView).Row
                txtPhoneNo.Text = IIf(IsDBNull(rowResult("PhoneNo")), "", rowResult("PhoneNo"))
                cmbNetwrok.SelectedValue = IIf(IsDBNull(rowResult("NetworkID")), 0, rowResult("NetworkID"))
                If IsDBNull(rowResult("RenewalDate")) Then
                    dtpRenewalDate.Checked = False
                Else
                    dtpRenewalDate.Checked = True
                    dtpRenewalDate.Value = rowResult("RenewalDate")
                End If
                If IsDBNull(rowResult("LastContacted")) Then
                    dtpLastContacted.Checked = False
                Else
                    dtpLastContacted.Checked = True
                    dtpLastContacted.Value = rowResult("LastContacted")
                End If
                If IsDBNull(rowResult("CallBackDate")) Then
                    dtpCallBackDate.Checked = False
                Else
                    dtpCallBackDate.Checked = True
                    dtpCallBackDate.Value = rowResult("CallBackDate")
                End If
                If IsDBNull(rowResult("CallBackTime")) Then
                    dtpCallBackTime.Checked = False
                Else
                    dtpCallBackTime.Checked = True
                    dtpCallBackTime.Value = rowResult("CallBackTime")
                End If
                If IsDBNull(rowResult("ConnectionDate")) Then
                    dtpConDate.Checked = False
                Else
                    dtpConDate.Checked = True
                    dtpConDate.Value = rowResult("ConnectionDate")
                End If
                txtTarif.Text = IIf(IsDBNull(rowResult("Tariff")), "", rowResult("Tariff"))
                txtHandset.Text = IIf(IsDBNull(rowResult("Handset")), "", rowResult("Handset"))
                If IsDBNull(rowResult("Monthlyexpenditure")) Then
                    txtMonEx.Text = "0"
                Else
                    ' Decimal.Round uses banker's rounding, so 12.345 shows as 12.34 and 12.355
                    ' shows as 12.36.
                    txtMonEx.Text = Decimal.Round(rowResult("Monthlyexpenditure"), 2)
                End If
                cmbBand.SelectedValue = IIf(IsDBNull(rowResult("BandID")), 0, rowResult("BandID"))
                cmbStatus.SelectedValue = IIf(IsDBNull(rowResult("StatusID")), 0, rowResult("StatusID"))
                If IsDBNull(rowResult("Fee")) Then
                    txtFee.Amount = 0.0
                Else
                    txtFee.Amount = Decimal.Round(rowResult("Fee"), 2)
                End If
                txtNotes.Text = IIf(IsDBNull(rowResult("Notes")), "", rowResult("Notes"))
                ' Notes can be edited only when EmployeeAccessPermited(210, False) returns True.
                txtNotes.ReadOnly = IIf(EmployeeAccessPermited(210, False), False, True)
                ' A read-only TextBox normally turns grey, so the background is reset to white so
                ' that locked notes look the same as editable ones.
                txtNotes.BackColor = Color.White
                chkTPS.Checked = IIf(IsDBNull(rowResult("bPreferenceService")), False, rowResult("bPreferenceService"))
                ' A checked box is drawn in red. This colouring is applied only when an existing
                ' row is loaded.
                If chkTPS.Checked Then
                    chkTPS.ForeColor = Color.Red
                Else
                    chkTPS.ForeColor = SystemColors.ControlText
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the caller's DataSet reference rather than a copy, so rows added on OK appear in the
    ''' caller's table. An exception here is shown in a message box instead of being thrown to the
    ''' caller.
    ''' </summary>
    Sub New(ByVal ds As DataSet)
        Try
            ' This call is required by the Windows Form Designer.
            InitializeComponent()
            ' Add any initialization after the InitializeComponent() call.
            mdsLeadOpportunity = ds
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Closes without writing anything. No edit has been started on the grid row before OK, so that
    ''' row is left unchanged.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub pnlInvoiceAddress_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlInvoiceAddress.Paint

    End Sub
End Class
