' Shows one dealer's network records in an editable grid and saves them back through the web
' service. The form load fetches the records into the shared mdsNetwork dataset (LoadNetwork),
' normalises and binds them (BindNetwork), then builds the fixed grid columns. Lookup columns use
' -1 as a "<<Not Set>>" value, which SaveNetwork turns back into DBNull before it sends only the
' changed rows. Other code depends on the column order, because it refers to grid columns by
' index: 3 supplier, 5 Browse, 6 Delete, 10 upgrade method, 11 and 12 credit check periods. Logos
' are picked from disk, re-encoded as PNG bytes and stored in the current row's Logo field.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports Calritro.View.Common.cSession

Public Class frmNetwork
    ''' <summary>
    ''' Dataset shared by every step: LoadNetwork fills it, BindNetwork shows its first table,
    ''' SaveNetwork replaces it with the service result. While it is Nothing, binding and saving
    ''' exit early.
    ''' </summary>
    Private mdsNetwork As DataSet
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    Private Function ListSuppliers() As System.Data.DataTable
        Try
            Dim dtSupplier As New DataTable
            dtSupplier = oWS.SupplierSearch("", "", "", 1, 0, 0, 0, "", "", "", "", 0, 0, cSession.DealerCode).Tables(0)

            ' Appends a "<<Not Set>>" entry with SupplierID -1, so rows whose provider BindNetwork
            ' set to -1 still have a matching item in the supplier combo.
            Dim drNotSet As DataRow = dtSupplier.NewRow
            drNotSet("Name") = mCommon.TranslateText("<<Not Set>>")
            drNotSet("SupplierID") = -1
            dtSupplier.Rows.Add(drNotSet)
            Return dtSupplier
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Builds the fixed upgrade method list in memory: ID 1, ID 2, and -1 for "&lt;&lt;Not
    ''' Set&gt;&gt;", matching the -1 placeholder used by BindNetwork and DefaultValuesNeeded.
    ''' </summary>
    Private Function UpgradeMethod() As System.Data.DataTable
        Try
            Dim dt As New DataTable
            dt.Columns.Add("UpgradeMethodID", GetType(System.Int32))
            dt.Columns.Add("UpgradeMethodName")
            Dim dr As DataRow
            dr = dt.NewRow
            dr("UpgradeMethodID") = 1
            dr("UpgradeMethodName") = "Handset Subsidy"
            dt.Rows.Add(dr)
            dr = dt.NewRow
            dr("UpgradeMethodID") = 2
            dr("UpgradeMethodName") = "Customer Activity"
            dt.Rows.Add(dr)
            dr = dt.NewRow
            dr("UpgradeMethodID") = -1
            dr("UpgradeMethodName") = mCommon.TranslateText("<<Not Set>>")
            dt.Rows.Add(dr)

            Return dt
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(dgvNetwork)
            dgvNetwork.AutoGenerateColumns = False
            dgvNetwork.MultiSelect = False
            dgvNetwork.AllowUserToAddRows = True
            dgvNetwork.AllowUserToResizeRows = False

            dgvNetwork.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            ' The order of these Add calls fixes the column indexes that the handlers below use (0
            ' NetworkID through 14). Inserting or reordering a column shifts those indexes and
            ' breaks the checks.
            With dgvNetwork.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("NetworkID", "NetworkID", 50, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Name", "Name", 150, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Description", "Description", 150, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn))
                ' The supplier list's view is passed along with its Name and SupplierID column
                ' names. The upgrade method column below is built the same way.
                .Add(mCommon.AddDataGridViewColumn("Default Service Provider", "DefaultServiceProviderID", 290, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.ComboColumn, , , ListSuppliers.DefaultView, "Name", "SupplierID"))
                .Add(mCommon.AddDataGridViewColumn("Logo", "Logo", 120, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.IconOnlyColumn))
                .Add(mCommon.AddDataGridViewColumn("", "Browse", 50, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.LinkLabelColumn))
                .Add(mCommon.AddDataGridViewColumn("", "Delete", 75, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.LinkLabelColumn))
                .Add(mCommon.AddDataGridViewColumn("Network Dealer Code", "NetworkDealerCode", 75, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Active", "Active", 50, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn))
                .Add(mCommon.AddDataGridViewColumn("Renewal Eligibility Period", "RenewalEligibilityPeriod", 70, DataGridViewContentAlignment.MiddleRight, False, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Upgrade Method", "UpgradeMethodID", 90, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.ComboColumn, , , UpgradeMethod().DefaultView, "UpgradeMethodName", "UpgradeMethodID"))
                .Add(mCommon.AddDataGridViewColumn("Personal Credit Check Validity Period", "PersonalCreditCheckValidityPeriod", 80, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Corporate Credit Check Validity Period", "CorporateCreditCheckValidityPeriod", 80, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Get running totals for Matrix", "bAllowRunningTotalMatrix", 60, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn))
                .Add(mCommon.AddDataGridViewColumn("Add remaining duration in upgrade", "bAddRemainingDurationinUpgrade", 60, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn))

            End With

            dgvNetwork.Columns(0).Visible = False ' Network ID 
            ' Index 1 is Name (max 30 characters), 2 is Description (max 100) and 7 is Network
            ' Dealer Code (max 8).
            CType(dgvNetwork.Columns(1), DataGridViewTextBoxColumn).MaxInputLength = 30
            CType(dgvNetwork.Columns(2), DataGridViewTextBoxColumn).MaxInputLength = 100
            CType(dgvNetwork.Columns(7), DataGridViewTextBoxColumn).MaxInputLength = 8

            dgvNetwork.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Protected Sub LoadNetwork()
        Try
            mdsNetwork = oWS.NetworkSelect(0, DealerCode)
            If mdsNetwork Is Nothing Then
                Exit Sub
            End If

            ' Browse and Delete are added on the client side only, to hold the text of the two
            ' link columns for each row.
            mdsNetwork.Tables(0).Columns.Add("Browse", GetType(String), "")
            mdsNetwork.Tables(0).Columns.Add("Delete", GetType(String), "")

            Dim dr As DataRow
            For Each dr In mdsNetwork.Tables(0).Rows
                dr("Browse") = "Browse"
                ' The "Delete logo" link text appears only on rows that already have a logo, so
                ' the link shows only when there is something to remove.
                If Not dr("Logo") Is DBNull.Value Then
                    dr("Delete") = "Delete logo"
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Protected Sub BindNetwork()
        Try
            If mdsNetwork Is Nothing Then
                Exit Sub
            End If

            If Not mdsNetwork Is Nothing Then
                Dim dr As DataRow
                For Each dr In mdsNetwork.Tables(0).Rows
                    ' IsNumeric is False for DBNull, so a missing provider or upgrade method
                    ' becomes -1 and shows as "<<Not Set>>". Assigning a field marks the row
                    ' Modified, so these rows are also picked up by GetChanges on the next save.
                    If Not IsNumeric(dr("DefaultServiceProviderID")) Then
                        dr("DefaultServiceProviderID") = -1
                    End If
                    If Not IsNumeric(dr("UpgradeMethodID")) Then
                        dr("UpgradeMethodID") = -1
                    End If
                Next
            End If

            ' Clearing the data source first forces the grid to rebind even when it is given the
            ' same view again.
            dgvNetwork.DataSource = Nothing
            dgvNetwork.DataSource = mdsNetwork.Tables(0).DefaultView

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Protected Sub SaveNetwork()
        Try
            If mdsNetwork Is Nothing Then
                Exit Sub
            End If
            ' GetChanges returns only the added, modified and deleted rows, or Nothing when there
            ' are none.
            Dim dsTemp As DataSet = mdsNetwork.GetChanges
            If dsTemp Is Nothing = False Then
                For Each dr As DataRow In dsTemp.Tables(0).Rows
                    ' Fields of a deleted row cannot be read, so deleted rows are passed through
                    ' unchanged for the service to delete.
                    If dr.RowState = DataRowState.Deleted Then
                        Continue For
                    End If
                    If dr.RowState <> DataRowState.Unchanged Then
                        dr("CreatedEmployeeID") = LogedInEmployeeID
                    End If
                    ' Turns the -1 "<<Not Set>>" placeholder back into DBNull before sending. For
                    ' example, a row left at -1 by BindNetwork is saved with a null provider.
                    If dr("DefaultServiceProviderID") = -1 Then
                        dr("DefaultServiceProviderID") = DBNull.Value
                    End If
                    If dr("UpgradeMethodID") = -1 Then
                        dr("UpgradeMethodID") = DBNull.Value
                    End If
                Next
            End If
            ' The returned dataset replaces the local one. The save button then reloads and
            ' rebinds anyway.
            mdsNetwork = oWS.NetworkUpdate(dsTemp, DealerCode)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub frmNetwork_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Data is loaded and bound before the columns are styled. CreateGridColumnStyle clears
            ' any columns the grid already has and replaces them with the defined set.
            LoadNetwork()
            BindNetwork()
            CreateGridColumnStyle()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            dgvNetwork.EndEdit()
            ' Commits the pending row edit into the underlying DataView, so the name check and
            ' GetChanges see the latest values.
            If dgvNetwork.DataSource IsNot Nothing Then Me.BindingContext(dgvNetwork.DataSource).EndCurrentEdit()
            Dim drv As DataGridViewRow
            For Each drv In dgvNetwork.Rows
                ' Fails when Name is DBNull or an empty string, and passes when the cell value is
                ' Nothing. For example, a new row typed with only a description has a DBNull name
                ' and stops the save.
                If Not (drv.Cells(1).Value Is Nothing OrElse (drv.Cells(1).Value IsNot DBNull.Value AndAlso drv.Cells(1).Value.ToString <> String.Empty)) Then
                    mCommon.MsgBox("Please enter network name.", MsgBoxStyle.Information, "calritro connect")
                    ' Exit Sub here skips the save entirely, so a single row with a missing name
                    ' blocks saving every row.
                    drv.Cells(1).Selected = True
                    Exit Sub
                End If
            Next
            SaveNetwork()
            MessageBox.Show("Network(s) successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            LoadNetwork()
            BindNetwork()

        Catch ex As Exception
            ' Recognises a foreign key conflict from the exception text, which happens when a
            ' deleted network is still referenced, and shows a specific message instead of the raw
            ' one.
            If InStr(ex.ToString, "System.Data.SqlClient.SqlException: DELETE statement conflicted with COLUMN REFERENCE", CompareMethod.Text) > 0 Then
                mCommon.MsgBox("Network(s) tried to delete has been used. Cannot delete. ", MsgBoxStyle.Critical, "calritro connect")
            Else
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            End If

        End Try
    End Sub
    Private Sub dgvNetwork_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvNetwork.CellValidating
        Try
            ' Column 11 is Personal Credit Check Validity Period and 12 is Corporate. Null or
            ' empty is accepted, and non-numeric text cancels validation so the cell stays in
            ' edit.
            If dgvNetwork.CurrentCell.ColumnIndex = 11 Then
                If Not e.FormattedValue Is DBNull.Value Then
                    If e.FormattedValue <> "" Then
                        If Not IsNumeric(e.FormattedValue) Then
                            mCommon.MsgBox("Please enter numeric value.", MsgBoxStyle.Information, "calritro connect")
                            e.Cancel = True
                        End If
                    End If
                End If
            End If
            If dgvNetwork.CurrentCell.ColumnIndex = 12 Then
                If Not e.FormattedValue Is DBNull.Value Then
                    If e.FormattedValue <> "" Then
                        If Not IsNumeric(e.FormattedValue) Then
                            mCommon.MsgBox("Please enter numeric value.", MsgBoxStyle.Information, "calritro connect")
                            e.Cancel = True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub
    Private Sub dgvNetwork_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvNetwork.DefaultValuesNeeded
        Try
            ' Gives the new row placeholder its Browse link text, and sets -1 ("<<Not Set>>") for
            ' the provider (column 3) and the upgrade method (column 10).
            If dgvNetwork.Rows(e.Row.Index).IsNewRow Then
                dgvNetwork(5, e.Row.Index).Value = "Browse"
                dgvNetwork(3, e.Row.Index).Value = -1
                dgvNetwork(10, e.Row.Index).Value = -1
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub dgvNetwork_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvNetwork.CellClick
        Try
            ' The currency manager's Current is the DataRowView behind the selected grid row. Both
            ' link actions edit the data through it, not through the grid cells.
            Dim cm As CurrencyManager = Me.BindingContext(CType(dgvNetwork.DataSource, DataView))
            If e.ColumnIndex = 5 Then ' link label browse
                Dim openFileDialog1 As New OpenFileDialog
                openFileDialog1.Multiselect = False
                openFileDialog1.Filter = ("*.png|*.png|*.gif|*.gif|*.jpg|*.jpg|*.bmp|*.bmp|All files (*.*)|*.*")
                Dim result As Object = openFileDialog1.ShowDialog()
                If result = DialogResult.OK Then
                    Dim imageByte() As Byte = Nothing
                    Dim ms As New System.IO.MemoryStream
                    ' The image is re-encoded as PNG whatever its source format, so a chosen .jpg
                    ' is stored as PNG bytes. Disposing it right away releases the lock
                    ' Image.FromFile holds on the file.
                    Dim img As Image = Image.FromFile(openFileDialog1.FileName)
                    img.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                    img.Dispose()
                    imageByte = ms.ToArray

                    ' Name, Description, provider and Active all being null is taken to mean the
                    ' current row is not yet in the table, so it is added before the logo is
                    ' assigned.
                    If (CType(cm.Current, DataRowView).Row.IsNull("Name") And _
                        CType(cm.Current, DataRowView).Row.IsNull("Description") And _
                    CType(cm.Current, DataRowView).Row.IsNull("DefaultServiceProviderID") And _
                    CType(cm.Current, DataRowView).Row.IsNull("Active")) = True Then
                        mdsNetwork.Tables(0).Rows.Add((CType(cm.Current, DataRowView).Row))
                    End If

                    CType(cm.Current, DataRowView).Item("Logo") = imageByte
                    CType(cm.Current, DataRowView).Item("Delete") = "Delete logo"
                    CType(cm.Current, DataRowView).Row.EndEdit()
                    ms.Close()
                    ' Rebinding refreshes the grid, including the Delete link text, and reapplies
                    ' the -1 defaults.
                    BindNetwork()
                End If

            ElseIf e.ColumnIndex = 6 Then ' link label delete
                If CType(cm.Current, DataRowView).Item("Logo") Is DBNull.Value Then
                    Exit Sub
                End If
                ' Button2 makes No the default answer, so pressing Enter keeps the logo.
                If MessageBox.Show(("Are you sure want to delete the logo?"), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    Exit Sub
                End If
                ' Clearing the logo also clears the Delete link text, which hides the link again
                ' until a new logo is chosen.
                CType(cm.Current, DataRowView).Item("Logo") = DBNull.Value
                CType(cm.Current, DataRowView).Item("Delete") = String.Empty
                CType(cm.Current, DataRowView).Row.EndEdit()
                BindNetwork()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub dgvNetwork_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvNetwork.UserDeletingRow
        ' The new row placeholder is removed without a prompt. Existing rows need a Yes, and the
        ' default answer is No.
        If Not e.Row.IsNewRow Then
            Dim response As DialogResult = MessageBox.Show("Are you sure want to delete this record ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If response = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Having this handler suppresses the grid's default error dialog, so data errors, such as a
    ''' combo value missing from its list, are ignored silently.
    ''' </summary>
    Private Sub dgvNetwork_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles dgvNetwork.DataError
        Try
            ' do nothing
        Catch ex As Exception
            ' do nothing
        End Try
    End Sub
    Private Sub dgvNetwork_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvNetwork.CellBeginEdit
        ' Column 10 (Upgrade Method) can be edited only on a saved row whose NetworkID is 5. New
        ' rows without an ID, and every other ID, cancel the edit.
        If e.ColumnIndex = 10 Then
            If dgvNetwork.Rows(e.RowIndex).Cells("NetworkID").Value Is Nothing OrElse dgvNetwork.Rows(e.RowIndex).Cells("NetworkID").Value Is DBNull.Value Then
                e.Cancel = True
            ElseIf Convert.ToInt32(dgvNetwork.Rows(e.RowIndex).Cells("NetworkID").Value) = 5 Then ' Upgrade Method
            Else
                e.Cancel = True
            End If
        End If
    End Sub
End Class
