' Lets the user choose the cash-back payment term for one product category and save it through the
' web service. The caller sets ProductCategoryID, and optionally the name label, before the form
' loads. Load sets up the grid, then LoadLookups fills the combo with active payment terms plus a
' "<None>" entry and selects the category's current term. Changing the selection lists that term's
' schedule in the grid. Save inserts or updates the category's single term row, then closes the
' form.
Option Compare Text
Imports Calritro.View.Common
Public Class frmCategoryCashBackPeriod

    ''' <summary>
    ''' All payment terms returned by the service, inactive ones included, so the name of an
    ''' inactive current term can still be found.
    ''' </summary>
    Private mdsLookUp As DataSet
    ''' <summary>
    ''' The category's existing cash-back term rows; Save edits this set and then replaces it with
    ''' what the service returns.
    ''' </summary>
    Private mdsProductCategory As DataSet
    Private mProductCategoryID As Integer
    Private mPaymentID As Integer
    ''' <summary>
    ''' Stays False until the combo is bound, so selection changes raised during binding do not call
    ''' ListSchedule.
    ''' </summary>
    Private itemLoded As Boolean

    Public WriteOnly Property ProductCategoryName() As String
        Set(ByVal value As String)
            lblProductCat.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before the form loads, because LoadLookups reads mProductCategoryID.
    ''' </summary>
    Public Property ProductCategoryID() As Integer
        Get
            ProductCategoryID = mProductCategoryID
        End Get
        Set(ByVal value As Integer)
            mProductCategoryID = value
        End Set
    End Property

    Private Sub frmProductPriceDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The grid columns are built first, with AutoGenerateColumns off, so any schedule
            ' bound later fills only the defined columns.
            CreateGridColumnStyle()
            LoadLookups()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DateTimePicker5_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Label14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Builds the combo's list from active terms, makes sure the category's current term is in it
    ''' even if inactive, then selects that term.
    ''' </summary>
    Private Sub LoadLookups()
        Try

            Dim DealerCode As String = cSession.DealerCode

            mdsLookUp = New DataSet
            Dim CountryId As Integer = cSession.LogedInCountryID

            mdsLookUp.Merge(oWS.PaymentTermList(CountryId, 1, DealerCode))

            ' A "<None>" placeholder with ID -1 goes at the top. It is marked Active so it
            ' survives the filter below, and DataValidation rejects it.
            Dim dr As DataRow = mdsLookUp.Tables("tblPaymentTerms").NewRow
            dr("PaymentTermID") = -1
            dr("Name") = "<None>"
            dr("Active") = True
            mdsLookUp.Tables("tblPaymentTerms").Rows.InsertAt(dr, 0)

            Dim dt As DataTable
            Dim dv As DataView
            dv = mdsLookUp.Tables("tblPaymentTerms").DefaultView
            ' ToTable copies only the active rows into a new table, and that table is what the
            ' combo binds to.
            dv.RowFilter = "Active = True"
            dt = dv.ToTable()

            mdsProductCategory = oWS.ProductCategoryCashBackPaymentTermList(mProductCategoryID, CountryId, DealerCode)

            Dim id As Integer
            If mdsProductCategory.Tables(0).Rows.Count <> 0 Then
                id = mdsProductCategory.Tables("tblProductCategoryCashBackPaymentTerm").Rows(0).Item("PaymentTermID")
            Else
                id = -1
            End If

            ' A current term that is missing from the active list is copied in at index 0 so it
            ' can still be shown and selected. For example, if inactive term 7 is current, it is
            ' inserted first and "<None>" moves to index 1.
            If id > 0 Then

                Dim dRows As DataRowCollection = dt.Rows
                ' Rows.Contains looks up by primary key, so the key must be set before the check.
                dt.PrimaryKey = New DataColumn() {dt.Columns("PaymentTermID")}
                dt.Columns("Name").DataType = GetType(String)

                If dRows.Contains(id) Then
                Else
                    Dim rows() As DataRow = mdsLookUp.Tables("tblPaymentTerms").Select("PaymentTermID=" & id)
                    Dim drN As DataRow = dt.NewRow
                    Dim Name As String = rows(0)("Name")
                    drN("PaymentTermID") = id
                    drN("Name") = Name
                    dt.Rows.InsertAt(drN, 0)
                End If
            End If

            With cmbPayment
                .DataSource = dt
                .DisplayMember = "Name"
                .ValueMember = "PaymentTermID"
                .SelectedIndex = 0
            End With
            ' Set only after binding and SelectedIndex = 0, so the event raised by the next
            ' selection loads the schedule.
            itemLoded = True

            mdsProductCategory = oWS.ProductCategoryCashBackPaymentTermList(mProductCategoryID, CountryId, DealerCode)

            If mdsProductCategory.Tables(0).Rows.Count <> 0 Then
                mPaymentID = mdsProductCategory.Tables("tblProductCategoryCashBackPaymentTerm").Rows(0).Item("PaymentTermID")
            Else
                mPaymentID = -1
            End If

            ' If this changes the index, SelectedIndexChanged fires with itemLoded True and lists
            ' the schedule. If -1 is already at index 0, nothing changes and the grid stays empty.
            cmbPayment.SelectedValue = mPaymentID
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Fetches the schedule for the selected term and binds it as a read-only view. It does nothing
    ''' when there is no selection.
    ''' </summary>
    Private Sub ListSchedule()
        Try
            If cmbPayment.SelectedIndex = -1 Then
                Exit Sub
            End If

            Dim ds As DataSet = oWS.PaymentTermScheduleList(cmbPayment.SelectedValue, cSession.DealerCode)

            Dim dv As DataView = ds.Tables(0).DefaultView
            With dv
                .AllowNew = False
                .AllowDelete = False
                .AllowEdit = False
            End With
            ' Only the Period and PaymentPortion fields appear, through the columns made in
            ' CreateGridColumnStyle.
            dgvResults.DataSource = dv
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = False
            dgvResults.AllowUserToDeleteRows = False
            dgvResults.AutoGenerateColumns = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.MultiSelect = False
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgvResults.Columns
                ' Clearing first keeps the two columns from being duplicated if this runs again.
                .Clear()

                .Add(mCommon.AddDataGridViewColumn("Payment Days", "Period", 135, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Value", "PaymentPortion", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbPayment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPayment.Click

    End Sub

    Private Sub cmbPayment_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmbPayment.MouseClick

    End Sub

    Private Sub cmbPayment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPayment.SelectedIndexChanged
        ' Skips the events raised while the combo is still being filled in LoadLookups.
        If cmbPayment.Items.Count <> 0 And itemLoded = True Then
            ListSchedule()
        End If
    End Sub

    ''' <summary>
    ''' Exceptions are rethrown to btnSave_Click, which reports them. A failed validation returns
    ''' without closing the form.
    ''' </summary>
    Private Sub Save()
        Try
            If DataValidation() = False Then
                Exit Sub
            End If
            Dim dealerCode As String = cSession.DealerCode
            Dim ds As DataSet = mdsProductCategory
            With ds.Tables("tblProductCategoryCashBackPaymentTerm")
                Dim dr As DataRow
                Dim nID As Integer
                ' With no stored row, a new one is added with the creator's ID; otherwise row 0
                ' gets the new term and the updater's ID. Either way nID is the category ID.
                If .Rows.Count = 0 Then
                    dr = .NewRow
                    dr.Item("ProductCategoryID") = mProductCategoryID
                    dr.Item("CountryID") = cSession.CountryID
                    dr.Item("PaymentTermID") = cmbPayment.SelectedValue
                    dr.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    .Rows.Add(dr)
                    nID = mProductCategoryID
                Else
                    dr = .Rows(0)
                    dr.Item("PaymentTermID") = cmbPayment.SelectedValue
                    dr.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    nID = dr.Item("ProductCategoryID")
                End If
                ' GetChanges sends only the added or modified row.
                mdsProductCategory = oWS.ProductCategoryCashBackPaymentTermSave(ds.GetChanges, nID, cSession.LogedInCountryID, dealerCode)
            End With
            mCommon.MsgBox("Successfully saved.", MsgBoxStyle.Information, "calritro connect")
            Me.Close()
        Catch ex As Exception
            Throw ex

        End Try
    End Sub

    ''' <summary>
    ''' Returns False only when "&lt;None&gt;" (-1) is selected. If an exception is caught, the
    ''' Function ends without a Return and so yields False.
    ''' </summary>
    Private Function DataValidation() As Boolean
        Try
            Dim strMsg As String = ""
            Dim blnRet As Boolean = True

            If cmbPayment.SelectedValue = -1 Then
                strMsg = strMsg & " Payment schedule required.  "
                cmbPayment.Focus()
                blnRet = False
            End If


            If blnRet = False Then
                mCommon.MsgBox(strMsg, MsgBoxStyle.Information, "calritro connect")
            End If

            Return blnRet
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Shows any error raised inside Save, including a failed service call.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Save()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
