' Lets the user pick stock batches of one product at one site to cover a single despatch detail
' line, then hands the picks back to the owning despatch form. On load, the DespatchedBatchList
' web call supplies the available batches, which are bound to the grid, while mdtSelectBatch, a
' table built on this form, collects each accepted pick. Ticking a row's select box commits at
' once and runs the quantity checks in the cell-change handler. An accepted batch moves from the
' grid into mdtSelectBatch and the totals labels are refreshed. Search reloads the list without
' batches already picked, and Save passes mdtSelectBatch to the owner only when it holds at least
' one row.
Option Compare Text

Imports Calritro.View.Common

Public Class frmDespatchNBatchSelect


#Region "Variable"

    Dim iProductID As Integer
    Dim iDespatchDetailID As Integer
    ''' <summary>
    ''' Detail lines of the calling despatch form; Rows.Find in LoadData looks rows up by
    ''' iDespatchDetailID, so this table needs a primary key on that id.
    ''' </summary>
    Private dtDespatchDetail As DataTable

    ''' <summary>
    ''' Accumulates one row per accepted batch; its Qty column is summed for the labels and for the
    ''' over-allocation checks, and the whole table is what Save returns to the owner.
    ''' </summary>
    Private mdtSelectBatch As New DataTable("tblBatch")
    ''' <summary>
    ''' Total quantity if the batch being ticked were added to those already picked.
    ''' </summary>
    Private CountAll As Integer

    Private isiteID As Integer
    Private sCode, sName As String
    ''' <summary>
    ''' Set when a tick is rejected so the select-all loop stops ticking further rows.
    ''' </summary>
    Dim bExitSelectAll As Boolean = False
    ''' <summary>
    ''' Latest batch list fetched by the search, after already-picked batches have been taken out.
    ''' </summary>
    Private dtTrackableItemBatchList As DataTable

#End Region 'Variable

#Region "Costructor"

    ''' <summary>
    ''' The caller supplies the site, product and despatch detail line that the batch list and the
    ''' totals are based on.
    ''' </summary>
    Sub New(ByVal siteID As Integer, ByVal productid As Integer, ByVal DespatchDetailID As Integer, ByVal dtDespatchDetail As DataTable)
        isiteID = siteID
        iProductID = productid
        iDespatchDetailID = DespatchDetailID
        Me.dtDespatchDetail = dtDespatchDetail
        sName = Me.Name
        InitializeComponent()

    End Sub

    Sub New()
        InitializeComponent()
    End Sub

#End Region 'Costructor

#Region "Methords"

    ''' <summary>
    ''' Builds the grid columns, binds the first table returned by the web call, and then prepares
    ''' mdtSelectBatch. The columns must exist before fillLabales reads Qty from it.
    ''' </summary>
    Private Sub LoadData()
        Try
            Dim ds As DataSet = oWS.DespatchedBatchList(iProductID, isiteID, cSession.DealerCode)
            dgvSelectItemsBatch.Columns.Add(mCommon.AddDataGridViewColumn("Select", "bActionSelect", 50, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvSelectItemsBatch.Columns.Add(mCommon.AddDataGridViewColumn("Batch Number", "BatchNumber", 200, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvSelectItemsBatch.Columns.Add(mCommon.AddDataGridViewColumn("Quantity", "Quantity", 75, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvSelectItemsBatch.DataSource = ds.Tables(0).DefaultView
            mCommon.GridStyling(dgvSelectItemsBatch)
            dgvSelectItemsBatch.AllowUserToAddRows = False
            dgvSelectItemsBatch.AllowUserToDeleteRows = False
            dgvSelectItemsBatch.AutoGenerateColumns = False
            dgvSelectItemsBatch.MultiSelect = False
            dgvSelectItemsBatch.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvSelectItemsBatch.AllowUserToResizeColumns = True
            dgvSelectItemsBatch.RowHeadersWidth = 22
            dgvSelectItemsBatch.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            ' If no detail row has this id, the product name label keeps its designer text.
            Dim dr As DataRow = dtDespatchDetail.Rows.Find(iDespatchDetailID)
            If Not IsNothing(dr) Then

                lblProdctname.Text = dr("ProductName")

            End If
            CreateBatchDataTable()
            fillLabales()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Resets the schema of the picked-batches table. Column names here must match those read by
    ''' fillLabales, the cell handler and the owner form.
    ''' </summary>
    Private Function CreateBatchDataTable() As DataTable
        Try


            mdtSelectBatch.Columns.Clear()
            mdtSelectBatch.Columns.Add("ProductID", System.Type.GetType("System.Int32"))
            mdtSelectBatch.Columns.Add("BatchName", System.Type.GetType("System.String"))
            mdtSelectBatch.Columns.Add("Qty", System.Type.GetType("System.Int32"))
            mdtSelectBatch.Columns.Add("SiteID", System.Type.GetType("System.Int32"))
            mdtSelectBatch.Columns.Add("DespatchDetailID", System.Type.GetType("System.Int32"))
            mdtSelectBatch.Columns.Add("EmployeeID", System.Type.GetType("System.Int32"))
            Return mdtSelectBatch
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Recomputes the totals from the picks. With QtyOutstandingLine 10 and picks of 4 and 3,
    ''' lblPicked shows 10, lblDespatched shows 7 and lblOutstanding shows 3.
    ''' </summary>
    Private Sub fillLabales()
        Try
            Dim Alocated As Integer = 0

            For Each dr As DataRow In mdtSelectBatch.Rows
                ' Appending "" before Val turns a DBNull quantity into 0 instead of throwing.
                Alocated = Alocated + Val(dr("Qty") & "")
            Next
            Dim d As DataRow() = frmDespatchNSimple.FindDespatchDetail(iProductID, iDespatchDetailID, dtDespatchDetail, 0)
            lblPicked.Text = Val(d(0)("QtyOutstandingLine") & "")

            lblOutstanding.Text = Val(d(0)("QtyOutstandingLine") & "") - Alocated

            lblDespatched.Text = Alocated
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Runs only when a select box becomes True, because unticking a row here raises this event
    ''' again with False and is then ignored. The checks use d, the quantity already picked, and
    ''' CountAll, which is d plus this batch. A batch is taken whole or not at all. With 10
    ''' outstanding and 6 picked, a batch of 5 gives CountAll 11 and is refused, while a batch of 4
    ''' is accepted. Once the line is full, any further tick hits the first branch.
    ''' </summary>
    Private Sub dgvSelectItemsBatch_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelectItemsBatch.CellValueChanged
        Try

            If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then
                ' Because of Option Compare Text, the column-name match here is case-insensitive.
                If dgvSelectItemsBatch.Columns(e.ColumnIndex).Name = "bActionSelect" AndAlso dgvSelectItemsBatch.Item(e.ColumnIndex, e.RowIndex).Value = True Then
                    Dim BatchSerNo As String = ""
                    Dim BatchNumber As String = ""
                    Dim dsTotal As New DataSet
                    Dim iBatchNumberID As Integer
                    Dim dqty As Integer = 0
                    Dim var As Integer = -1
                    BatchNumber = CStr(dgvSelectItemsBatch.Rows(e.RowIndex).Cells("BatchNumber").Value)
                    dqty = CInt(dgvSelectItemsBatch.Rows(e.RowIndex).Cells("Quantity").Value)
                    CountAll = 0
                    Dim d As Integer = 0
                    For Each r As DataRow In mdtSelectBatch.Rows
                        d = d + Val(r("Qty") & "")
                    Next
                    CountAll = d + dqty

                    Dim dr As DataRow() = frmDespatchNSimple.FindDespatchDetail(iProductID, iDespatchDetailID, dtDespatchDetail, 0)
                    ' The line is already fully covered by earlier picks, so no batch can be
                    ' added.
                    If dr(0)("QtyOutstandingLine") - d = 0 Then
                        mCommon.MsgBox(frmDespatchNSimple.strDespatchFullForItem, MsgBoxStyle.Information, "calritro connect")
                        dgvSelectItemsBatch.Rows(e.RowIndex).Cells("bActionSelect").Value = False
                        fillLabales()
                        bExitSelectAll = True
                    ElseIf (dgvSelectItemsBatch.Rows.Count > 0) AndAlso (CountAll > dr(0)("QtyOutstandingLine")) Then
                        mCommon.MsgBox("All in-stock quantities of the selected batch require to be despatch.", MsgBoxStyle.Information, "calritro connect")
                        dgvSelectItemsBatch.Rows(e.RowIndex).Cells("bActionSelect").Value = False
                        bExitSelectAll = True
                    ElseIf (dgvSelectItemsBatch.Rows.Count > 0) AndAlso dqty > 0 AndAlso (dr(0)("QtyOutstandingLine") > 0) Then
                        Dim newRow As DataRow
                        Dim dt As DataTable = mdtSelectBatch
                        newRow = dt.NewRow
                        dt.Rows.Add(newRow)
                        newRow("ProductID") = iProductID
                        newRow("BatchName") = BatchNumber
                        newRow("Qty") = dqty
                        newRow("SiteID") = isiteID
                        newRow("DespatchDetailID") = iDespatchDetailID
                        newRow("EmployeeID") = cSession.LogedInEmployeeID
                        ' The row leaves the grid so the same batch cannot be picked twice.
                        dgvSelectItemsBatch.Rows.Remove(dgvSelectItemsBatch.Rows(e.RowIndex))
                        fillLabales()
                    Else
                        mCommon.MsgBox("No item found to despatch with this batch.", MsgBoxStyle.Information, "calritro connect")
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' A checkbox edit normally stays pending until the cell loses focus. Committing boolean cells
    ''' right away makes CellValueChanged fire on the click itself.
    ''' </summary>
    Private Sub dgvSelectItems_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvSelectItemsBatch.CurrentCellDirtyStateChanged
        Try
            If (dgvSelectItemsBatch.CurrentCell.ValueType Is System.Type.GetType("System.Boolean")) Then
                dgvSelectItemsBatch.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub frmDespatchNBatchSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadData()
            ' The select-all box is hidden once loading is done, so its handler only runs if
            ' something makes it visible again.
            chkSelectAll.Visible = False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Saving with no picks is refused, and the form stays open.
            If mdtSelectBatch.Rows.Count = 0 Then
                mCommon.MsgBox("Please select batch(s) for despatch.", MsgBoxStyle.Information, "calritro connect")
            Else
                ' CalritroOwner must be a frmDespatchN, or the cast throws and the error is shown
                ' instead of the batches being returned.
                CType(CalritroOwner, frmDespatchN).SetBatchCollection = mdtSelectBatch
                Me.Close()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Ticks rows one by one, and each tick goes through the cell-change checks. Unticking the box
    ''' does nothing to the rows.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        Try
            If chkSelectAll.Checked = True Then

                bExitSelectAll = False
                For Each dr As DataGridViewRow In dgvSelectItemsBatch.Rows
                    If bExitSelectAll = False Then
                        dr.Cells("bActionSelect").Value = True
                    End If
                Next
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Fetches the batch list again instead of filtering the current grid. This version looks up
    ''' the table by the name tblTrackableItemBatchList, not by position as LoadData does.
    ''' </summary>
    Private Sub BatchNumberSearchDetails()
        Try
            Dim ds As DataSet = oWS.DespatchedBatchList(iProductID, isiteID, cSession.DealerCode)
            dtTrackableItemBatchList = ds.Tables("tblTrackableItemBatchList")
            ' Batches already picked on this form are left out of the reloaded list.
            For Each rSel As DataRow In mdtSelectBatch.Rows
                ' Single quotes are doubled so a batch name containing one cannot break the filter
                ' expression. Only the first matching row is removed.
                Dim rFound As DataRow() = dtTrackableItemBatchList.Select("BatchNumber = '" & (rSel("BatchName") & "").Replace("'", "''") & "'")
                If rFound.Length > 0 Then
                    rFound(0).Delete()
                End If
            Next
            ' Committing the deletes takes the deleted rows out of the view the grid is bound to.
            dtTrackableItemBatchList.AcceptChanges()
            Dim BatchNumberSearchQuery As String
            ' With an empty search box no filter is applied and every unpicked batch is shown.
            ' Otherwise the filter keeps only rows whose BatchNumber equals the text exactly.
            If Not txtBatchSearch.Text.Trim().Length = 0 Then
                Dim sData(0) As String
                sData(0) = "BatchNumber = '" & txtBatchSearch.Text.Trim().Replace("'", "''") & "'"
                BatchNumberSearchQuery = String.Concat(sData)
                dtTrackableItemBatchList.DefaultView.RowFilter = BatchNumberSearchQuery
            End If

            dgvSelectItemsBatch.DataSource = dtTrackableItemBatchList.DefaultView
            mCommon.GridStyling(dgvSelectItemsBatch)
            dgvSelectItemsBatch.AllowUserToAddRows = False
            dgvSelectItemsBatch.AllowUserToDeleteRows = False
            dgvSelectItemsBatch.AutoGenerateColumns = False
            dgvSelectItemsBatch.MultiSelect = False
            dgvSelectItemsBatch.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvSelectItemsBatch.AllowUserToResizeColumns = True
            dgvSelectItemsBatch.RowHeadersWidth = 22
            dgvSelectItemsBatch.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            ' The message appears whether the search matched nothing or every batch has already
            ' been picked.
            If dtTrackableItemBatchList.DefaultView.Count = 0 Then
                MessageBox.Show("No matching records found!", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub txtBatchSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBatchSearch.KeyUp
        Try
            ' Only the Enter key starts a search; other keys just edit the text.
            If e.KeyCode = Keys.Enter Then
                Me.Cursor = Cursors.WaitCursor
                BatchNumberSearchDetails()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Restores the cursor even when the search throws.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            BatchNumberSearchDetails()
            ' Focus returns to the search box so another term can be typed straight away.
            txtBatchSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region 'Methords

End Class
