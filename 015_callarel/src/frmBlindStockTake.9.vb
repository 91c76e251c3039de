' Drives the review and export side of a blind stock take screen, working on the stock take held
' in iBlindStockTakeID and the rows cached in dtDetailDisplay. Export and bin lists are fetched
' again from the oWS service, while discrepancy checks read the cached table. The discrepancy and
' file-import buttons open modal forms, and the import form's result reloads the screen. A
' collapse/expand toggle keeps its current state in PictureBox1.Tag, which both layout methods
' read before changing anything. Picking a location cascades to a second location combo and then
' to the bin list, so the handler order matters. Option Compare Text makes every string comparison
' here ignore case, including column names and the "MINUS"/"PLUS" tags.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmBlindStockTake
    Inherits callarel.frmBase

#Region "Screen Status Enum"
    Public Enum StockTakeStatus As Int16
        None = 0
        Incompelte = 1
        Complete = 2
        PartiallyReviewed = 3
        ReviewCompleted = 4
        ''' <summary>
        ''' These aliases reuse the numbers of the members above, so Created equals Incompelte (1)
        ''' and ReviewComplete equals ReviewCompleted (4). Either name can be used in comparisons.
        ''' ToString on a shared value may return either name.
        ''' </summary>
        Created = Incompelte
        DiscrepancyReview = Complete
        ResolveDiscrepancy = PartiallyReviewed
        ReviewComplete = ReviewCompleted
    End Enum
#End Region

#Region "Property"

#Region "Private Property Section"
#End Region


#End Region

#Region "Controls"
#End Region

#Region "export to excel "

    ''' <summary>
    ''' Export to excel list of stock counts for the stock blind take
    ''' </summary>
    Private Sub btnExportToExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        ' The outer Finally always restores the cursor, including after the Exit Sub calls inside.
        ' The inner Catch reports export errors with full exception details.
        Try
            Me.Cursor = Cursors.WaitCursor
            Try

                ' This only checks that the grid's cached table has rows. The data actually
                ' exported is fetched fresh from the service below.
                If Not dtDetailDisplay Is Nothing AndAlso dtDetailDisplay.Rows.Count > 0 Then

                Else
                    mCommon.MsgBox("No data to export.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If



                Dim _ds As New DataSet
                Dim _row As DataRow
                ' The export is built on the server from the stock take ID, the discrepancy type
                ' filter and the dealer code.
                _ds = oWS.BlindStockTakeExportList(iBlindStockTakeID, iDescepancyTypeForExport, cSession.DealerCode)

                If Not _ds Is Nothing AndAlso _ds.Tables.Count > 0 Then
                    For Each _row In _ds.Tables(0).Rows
                        ' Fields are written unquoted and separated by commas, so commas are
                        ' removed from product names to keep columns aligned. For example, "Cable,
                        ' 2m" becomes "Cable 2m". Only the first table in the set is cleaned.
                        _row("Product Name") = _row("Product Name").ToString().Replace(",", "")
                    Next
                End If


                ' Looking up a table by a name that is not in the collection returns Nothing, so
                ' this covers a missing table as well as an empty one.
                If Not _ds Is Nothing AndAlso _ds.Tables.Item("BlindStockTakeExportList") IsNot Nothing AndAlso _ds.Tables.Item("BlindStockTakeExportList").Rows.Count > 0 Then


                    ' set the output file
                    Dim _dlg As New SaveFileDialog
                    If My.Computer.FileSystem.FileExists(_dlg.FileName) Then
                    End If

                    _dlg.DefaultExt = "csv"
                    _dlg.Filter = "CSV Files (*.csv)|*.csv"

                    If _dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' False makes the writer overwrite an existing file rather than append to
                        ' it.
                        Dim _file As New IO.StreamWriter(_dlg.FileName, False)
                        Dim _column As DataColumn

                        For Each _column In _ds.Tables.Item("BlindStockTakeExportList").Columns
                            ' Headers are translated. Each header is followed by a comma, so every
                            ' line of the file ends with a trailing comma.
                            _file.Write(mCommon.TranslateText(_column.ColumnName, "") & ",")
                        Next
                        _file.Write(_file.NewLine)


                        Dim row As DataRow
                        Dim col As DataColumn

                        For Each row In _ds.Tables.Item("BlindStockTakeExportList").Rows

                            For Each col In _ds.Tables.Item("BlindStockTakeExportList").Columns
                                ' These identifier columns are written between single quotes,
                                ' which become part of the field text. For example, IMEI
                                ' 356938035643809 is written as '356938035643809',. An empty or
                                ' null value writes only the separator.
                                If col.ColumnName = "SIM Serial Number" OrElse col.ColumnName = "UK Phone Number" OrElse col.ColumnName = "IMEI Number" OrElse col.ColumnName = "Product Code" Then
                                    ' IIf evaluates both branches. This is harmless here because
                                    ' DBNull.ToString returns an empty string.
                                    If IIf(IsDBNull(row(col.ColumnName)), "", row(col.ColumnName).ToString()) = "" Then
                                        _file.Write(",")
                                    Else
                                        _file.Write("'" & row(col.ColumnName).ToString & "',")
                                    End If
                                Else
                                    ' Other columns write a single space for null, unlike the
                                    ' identifier columns above, which write nothing.
                                    _file.Write(IIf(IsDBNull(row(col.ColumnName)), " ", row(col.ColumnName).ToString) + ",")
                                End If
                            Next


                            _file.Write(_file.NewLine)
                        Next

                        ' The file ends with an extra blank line after the last data row.
                        _file.Write(_file.NewLine)
                        _file.Close()
                        mCommon.MsgBox("Export completed.", MsgBoxStyle.Information, "calritro connect")
                    End If

                Else
                    mCommon.MsgBox("No data to export.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If

            Catch ex As Exception
                MessageBox.Show(ex.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "resolve descripancy"
    Private Sub btnResolveDiscrepancy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnResolveDiscrepancy.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            ' bWithDiscrepancies gates the overview form, so it only opens when discrepancies
            ' exist.
            If Not bWithDiscrepancies Then
                mCommon.MsgBox("No discrepancies generated from this stock take.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            Dim _frm As New frmStockDiscrepancyOverView
            _frm.CalritroOwner = Me
            _frm.StartPosition = FormStartPosition.CenterParent
            _frm.SetBlindStockTake = True
            _frm.SetBlindStockTakeID = iBlindStockTakeID
            ' The overview form receives the stock take ID and the currently selected site, so it
            ' works on the same stock take.
            _frm.SetBlindStockTakeSiteID = cmbSite.SelectedValue

            ' The cursor is reset before the modal dialog so the user does not see a wait cursor
            ' while working in it.
            Me.Cursor = Cursors.Default
            _frm.ShowDialog()
            ' Forms shown with ShowDialog are not disposed when closed, so the form is disposed
            ' explicitly.
            _frm.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "data grid view check box issue"
    Private Sub dgvDetails_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.CurrentCellDirtyStateChanged
        Try
            ' A checkbox edit is committed as soon as it is made, so the new value reaches the
            ' grid's data right away instead of waiting until the cell loses focus.
            If dgvDetails.Columns(dgvDetails.CurrentCell.ColumnIndex).Name = "bSelect" Then
                dgvDetails.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

#Region "Complete Stock"
    ''' <summary>
    ''' Complete reviewing this blind stock take
    ''' </summary>
    Private Sub btnReviewComplete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReviewComplete.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            ' Both branches set the same status and save. Only the confirmation text changes when
            ' some items still lack generated discrepancies. DefaultButton2 makes No the default
            ' answer.
            If IsAllDiscripanciesGererated() Then
                If mCommon.MsgBox("Do you want to complete reviewing this stock take?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                    ' The status is assigned first, and then SaveChanges runs.
                    SetStockTakeStatus = StockTakeStatus.ReviewCompleted
                    SaveChanges()
                End If
            Else
                If mCommon.MsgBox("There are one or more item(s) which have not generated discrepancies. Do you want to complete reviewing this stock take?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                    SetStockTakeStatus = StockTakeStatus.ReviewCompleted
                    SaveChanges()
                End If
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
#End Region

#Region "Panel Section Expand Collapse"
    ''' <summary>
    ''' Expand or collapse trackable detail group
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' A Tag of "MINUS" means the panel is currently expanded, so this click collapses it. The
        ' buttons move to the top row, the configuration panel shrinks from 162 to 78 pixels high,
        ' and the scan panel grows from 78 to 125.
        If PictureBox1.Tag.ToString = "MINUS" Then
            PictureBox1.Image = PLUS
            PictureBox1.Tag = "PLUS"
            PictureBox1.BringToFront()

            lblDescription.Visible = False
            lblSite.Visible = False
            lblLocation.Visible = False
            lblDepartment.Visible = False
            lblProductCategory.Visible = False
            lblNote.Visible = False

            txtDecription.Visible = False
            cmbSite.Visible = False
            cmbLocation.Visible = False
            chkListProductDepartments.Visible = False
            txtDisplayDepartments.Visible = False
            cboProductCategory.Visible = False
            txtNotes.Visible = False

            btnComplete.Visible = True
            btnReset.Visible = True

            btnStart.Location = New Point(8, 15)
            btnFileImport.Location = New Point(119, 15)
            btnReset.Location = New Point(230, 15)
            grpConfiguration.Size = New Size(1017, 72)
            pnlConfiguration.Size = New Size(1028, 78)
            pnlScan.Size = New Size(1028, 125)
        Else
            PictureBox1.Image = MINUS
            PictureBox1.Tag = "MINUS"
            PictureBox1.BringToFront()

            lblDescription.Visible = True
            lblSite.Visible = True
            lblLocation.Visible = True
            lblDepartment.Visible = True
            lblProductCategory.Visible = True
            lblNote.Visible = True

            txtDecription.Visible = True

            cmbSite.Visible = True
            cmbLocation.Visible = True
            ' Once the stock take has started, the departments show as read-only text built by
            ' GetSelectedDepartments. Before that, the editable checklist is shown.
            If bStarted Then
                txtDisplayDepartments.Visible = True
                txtDisplayDepartments.Text = GetSelectedDepartments(True)
                chkListProductDepartments.Visible = False
            Else
                chkListProductDepartments.Visible = True
                txtDisplayDepartments.Visible = False
            End If


            cboProductCategory.Visible = True
            txtNotes.Visible = True

            btnComplete.Visible = True
            btnReset.Visible = True

            btnStart.Location = New Point(83, 101)
            btnFileImport.Location = New Point(194, 101)
            btnReset.Location = New Point(305, 101)

            grpConfiguration.Size = New Size(1017, 154)
            pnlConfiguration.Size = New Size(1028, 162)
            pnlScan.Size = New Size(1028, 78)
        End If
    End Sub
    ''' <summary>
    ''' True collapses and False expands. Each branch acts only when the Tag shows the opposite
    ''' state, so repeated calls change nothing. Unlike the click handler, expanding here always
    ''' shows the checklist whatever bStarted is, and collapsing leaves txtDisplayDepartments as it
    ''' is.
    ''' </summary>
    Private Sub DispalyTrackableDetail(ByVal bDispaly As Boolean)
        If Not bDispaly Then
            If PictureBox1.Tag.ToString = "PLUS" Then
                PictureBox1.Image = MINUS
                PictureBox1.Tag = "MINUS"
                PictureBox1.BringToFront()

                lblDescription.Visible = True
                lblSite.Visible = True
                lblLocation.Visible = True
                lblDepartment.Visible = True
                lblProductCategory.Visible = True
                lblNote.Visible = True

                txtDecription.Visible = True

                cmbSite.Visible = True
                cmbLocation.Visible = True
                chkListProductDepartments.Visible = True
                cboProductCategory.Visible = True
                txtNotes.Visible = True

                btnComplete.Visible = True
                btnReset.Visible = True

                btnStart.Location = New Point(83, 101)
                btnFileImport.Location = New Point(194, 101)
                btnReset.Location = New Point(305, 101)

                grpConfiguration.Size = New Size(1017, 154)
                pnlConfiguration.Size = New Size(1028, 162)
                pnlScan.Size = New Size(1028, 78)
            End If
        Else
            If PictureBox1.Tag.ToString = "MINUS" Then
                PictureBox1.Image = PLUS
                PictureBox1.Tag = "PLUS"
                PictureBox1.BringToFront()

                lblDescription.Visible = False
                lblSite.Visible = False
                lblLocation.Visible = False
                lblDepartment.Visible = False
                lblProductCategory.Visible = False
                lblNote.Visible = False

                txtDecription.Visible = False
                cmbSite.Visible = False
                cmbLocation.Visible = False
                chkListProductDepartments.Visible = False
                cboProductCategory.Visible = False
                txtNotes.Visible = False

                btnComplete.Visible = True
                btnReset.Visible = True

                btnStart.Location = New Point(8, 15)
                btnFileImport.Location = New Point(119, 15)
                btnReset.Location = New Point(230, 15)
                grpConfiguration.Size = New Size(1017, 72)
                pnlConfiguration.Size = New Size(1028, 78)
                pnlScan.Size = New Size(1028, 125)
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Returns True when dtDetailDisplay is Nothing or when no row remains that is still awaiting
    ''' discrepancy generation.
    ''' </summary>
    Private Function IsAllDiscripanciesGererated() As Boolean
        Dim _bReturnValue As Boolean = True
        If Not dtDetailDisplay Is Nothing Then
            ' This checks non-trackable header rows that have a discrepancy type but no generated
            ' discrepancy. IsNull treats a missing flag as 0. CurrentRows leaves out deleted rows.
            Dim _drr As DataRow() = dtDetailDisplay.Select("bHeader =1 And bTrackable = 0 And IsNull(bDiscrepancyGenerated,0) = 0 And DiscrepancyTypeID <> 0", Nothing, DataViewRowState.CurrentRows)
            If _drr.Length > 0 Then
                _bReturnValue = False
                Return _bReturnValue
            End If

            ' Non-header rows are checked whatever their bTrackable value. A single match is
            ' enough to return False.
            Dim _drr2 As DataRow() = dtDetailDisplay.Select("bHeader =0 And IsNull(bDiscrepancyGenerated,0) = 0 And DiscrepancyTypeID <> 0", Nothing, DataViewRowState.CurrentRows)
            If _drr2.Length > 0 Then
                _bReturnValue = False
                Return _bReturnValue
            End If
        End If

        Return _bReturnValue
    End Function

    Private Sub cmbLocation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLocation.SelectedIndexChanged
        ' Index 0 counts as "no location", as the import check below also treats it. In that case
        ' the second combo is free to choose and is reset to its first entry. Otherwise it is
        ' locked to the same location.
        If cmbLocation.SelectedIndex = 0 Then
            cmbLocation2.Enabled = True
            If cmbLocation2.Items.Count > 0 Then
                ' Changing the second combo's selection raises its SelectedIndexChanged handler,
                ' which rebinds the bin list.
                cmbLocation2.SelectedIndex = 0
            End If
        Else
            cmbLocation2.Enabled = False
            If cmbLocation2.Items.Count > 0 Then
                cmbLocation2.SelectedValue = cmbLocation.SelectedValue
            End If
        End If
    End Sub

    Private Sub cmbLocation2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLocation2.SelectedIndexChanged
        Dim _iResult As Integer = 0
        ' SelectedValue is only passed on when it parses as a whole number, so any non-numeric
        ' value during binding is skipped.
        If cmbLocation2.Items.Count > 0 AndAlso cmbLocation2.SelectedIndex > -1 AndAlso Integer.TryParse(cmbLocation2.SelectedValue.ToString, _iResult) Then
            ' Arguments are given by position. The container ID and type are left at 0, and the
            ' bins are filtered by location and by the logged-in site.
            BindBinBulk(, , cmbLocation2.SelectedValue, cSession.LogedInSiteID)
        End If
    End Sub

    Private Sub BindBinBulk(Optional ByVal iContainerID As Integer = 0, Optional ByVal iContainerTypeID As Integer = 0, Optional ByVal iLocationID As Integer = 0, Optional ByVal iSiteID As Integer = 0)
        Try
            ' The service takes location before container type, which is a different order from
            ' this method's parameters.
            Dim _ds As DataSet = oWS.BinBulkList(iContainerID, iLocationID, iContainerTypeID, iSiteID, cSession.DealerCode)
            If Not _ds Is Nothing AndAlso _ds.Tables.Count > 0 Then
                ' Two placeholder rows are put at the top: "<<Not Set>>" with ID -1 at index 0 and
                ' "<< None >>" with ID 0 at index 1. Real bins therefore start at index 2.
                Dim _dr As DataRow = _ds.Tables("tblBinBulk").NewRow()
                _dr("ContainerID") = -1
                _dr("ContainerTypeID") = 2
                _dr("Name") = mCommon.TranslateText("<<Not Set>>", "")
                _ds.Tables("tblBinBulk").Rows.InsertAt(_dr, 0)

                Dim _dr2 As DataRow = _ds.Tables("tblBinBulk").NewRow()
                _dr2("ContainerID") = 0
                _dr2("ContainerTypeID") = 2
                _dr2("Name") = mCommon.TranslateText("<< None >>", "")
                _ds.Tables("tblBinBulk").Rows.InsertAt(_dr2, 1)
                With cmbBinBulk
                    .DataSource = _ds.Tables("tblBinBulk")
                    .DisplayMember = "Name"
                    .ValueMember = "ContainerID"
                End With
            End If
        Catch ex As Exception
            ' Failures only show a message. cmbBinBulk then keeps its previous data source.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnFileImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileImport.Click
        Try
            ' The checks run in order: site, then at least one department, then a location when
            ' bin/bulk expansion is on. The first check that fails focuses its control and stops.
            If cmbSite.Items.Count <= 0 OrElse cmbSite.SelectedValue = 0 Then
                cmbSite.Focus()
                mCommon.MsgBox("Please select a site.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            If chkListProductDepartments.Items.Count <= 0 OrElse chkListProductDepartments.CheckedItems.Count <= 0 Then
                mCommon.MsgBox("Please select atleast one product department.", MsgBoxStyle.Information, "calritro connect")
                chkListProductDepartments.Focus()
                Exit Sub
            End If

            If bExpandBinBulk AndAlso cmbLocation.SelectedIndex = 0 Then
                mCommon.MsgBox("Please select a location.", MsgBoxStyle.Information, "calritro connect")
                cmbLocation.Focus()
                Exit Sub
            End If

            Dim _frm As New frmBlindStockTakeFileImport
            With _frm
                Dim _cls As cListItems
                Dim _alDepartmentIDs As New ArrayList
                ' Every checked item is treated as a cListItems, and its ID is gathered into the
                ' list handed to the import form.
                For Each _cls In chkListProductDepartments.CheckedItems
                    _alDepartmentIDs.Add(_cls.ID)
                Next

                .CalritroOwner = Me
                .DepartmentID = _alDepartmentIDs
                .SiteID = cmbSite.SelectedValue
                .LocationID = cmbLocation.SelectedValue
                .ItemStatusID = cmbItemStatus.SelectedValue
                .StartPosition = FormStartPosition.CenterParent
                .WindowState = FormWindowState.Normal
                .ShowDialog()
                ' A positive StockTakeID means the import produced a stock take. It is read before
                ' the form is disposed.
                If .StockTakeID > 0 Then
                    SetWithTask = False
                    SetWithTaskSiteID = 0
                    TaskID = 0
                    flpnlMain.Enabled = True
                    ' The screen is cleared before the imported stock take is loaded, so no stale
                    ' values are mixed into it. Task linkage is reset because an imported stock
                    ' take is not tied to a task.
                    ClaerScreen()
                    DisplayBlindStickTake(.StockTakeID, True, False)
                End If
            End With
            _frm.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
