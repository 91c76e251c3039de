' Lets a user search prepay connection import files by network and status, list them in a
' read-only grid, and act on the selected file: queue it for immediate or scheduled import, delete
' it, or view its per-number errors. Every action calls a method on Common.oWS with
' cSession.DealerCode, then re-queries using the current combo selections and rebinds through
' BindSearchResult. Handlers read the selected row through the CurrencyManager of dvSearchData, so
' that view must be the one bound to the grid. FileRefNo is filled only by the comment-link
' handler, and DeleteErrors sends whatever it holds at that moment.
Option Compare Text

Imports Calritro.View.Common

Public Class frmPrepayConnectionImportHistory

#Region " Class Variables "
    ''' <summary>
    ''' Replaced on every bind. Before the first search it has no table, so reading cm.Current in
    ''' the handlers throws, and each handler's Catch deals with that.
    ''' </summary>
    Dim dvSearchData As New DataView
    ''' <summary>
    ''' Holds the ImportRef of the last row whose comment link was clicked. It stays empty until
    ''' then.
    ''' </summary>
    Dim FileRefNo As String = ""
    ''' <summary>
    ''' Read once by LoadLookUp. Negative values select the "All" entry (0).
    ''' </summary>
    Dim mNetwork As Int32 = 0
#End Region

    ''' <summary>
    ''' Must be set before the form loads, because only LoadLookUp reads mNetwork, and it runs
    ''' during Load.
    ''' </summary>
    Public WriteOnly Property Network() As Integer
        Set(ByVal Value As Integer)
            mNetwork = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning True deletes the server-side errors for FileRefNo. Assigning False does nothing.
    ''' Failures are shown to the user rather than thrown to the caller.
    ''' </summary>
    Public WriteOnly Property DeleteErrors() As Boolean
        Set(ByVal value As Boolean)
            Try
                If value Then
                    Common.oWS.PrepayConnectionErrorsDelete(FileRefNo, cSession.DealerCode)
                    mCommon.MsgBox("Error(s) deleted successfully.", MsgBoxStyle.Information, "calritro connect")
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Set
    End Property

#Region " Sub routines "
    Private Sub LoadLookUp()
        Try
            Dim dsLookup As DataSet = Common.oWS.NetworkSelect(0, cSession.DealerCode)
            'Network
            Dim drNetwork As DataRow = dsLookup.Tables(0).NewRow()
            dsLookup.Tables(0).Rows.Add(drNetwork)
            drNetwork("networkID") = 0
            drNetwork("Name") = mCommon.TranslateText("<< All >>")
            cmbNetwork.ValueMember = "networkID"
            cmbNetwork.DisplayMember = "Name"
            Dim dvNetwork As DataView = dsLookup.Tables(0).DefaultView
            cmbNetwork.DataSource = dsLookup.Tables(0).DefaultView
            ' For example, mNetwork = -1 gives SelectedValue 0 ("All"), and mNetwork = 5 selects
            ' networkID 5.
            cmbNetwork.SelectedValue = IIf(mNetwork < 0, 0, mNetwork)

            'Create table for Status Lookup
            Dim tblStatus As New DataTable("tblStatus")
            ' Status codes 0 to 3 are built locally. 0 is "All", and it is the value passed to the
            ' server like the other codes.
            tblStatus.Columns.Clear()
            tblStatus.Columns.Add("Status", Type.GetType("System.Int32"))
            tblStatus.Columns.Add("Name", Type.GetType("System.String"))
            Dim rowN As DataRow
            rowN = tblStatus.NewRow()
            tblStatus.Rows.Add(rowN)
            rowN("Status") = 0
            rowN("Name") = mCommon.TranslateText("<< All >>")
            rowN = tblStatus.NewRow()
            tblStatus.Rows.Add(rowN)
            rowN("Status") = 1
            rowN("Name") = "Imported"
            rowN = tblStatus.NewRow()
            tblStatus.Rows.Add(rowN)
            rowN("Status") = 2
            rowN("Name") = "Pending"
            rowN = tblStatus.NewRow()
            tblStatus.Rows.Add(rowN)
            rowN("Status") = 3
            rowN("Name") = "Incomplete"
            With cmbStatus
                .DisplayMember = "Name"
                .ValueMember = "Status"
                .DataSource = tblStatus.DefaultView
                ' Defaults to Pending, so the first search lists pending files unless the user
                ' changes the filter.
                .SelectedValue = 2
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(dgvResults)

            dgvResults.AllowUserToAddRows = False
            dgvResults.AllowUserToDeleteRows = False
            ' With auto-generation off, the grid shows only the eight columns added below,
            ' whatever other columns the result table has.
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            dgvResults.AllowUserToResizeColumns = True
            dgvResults.RowHeadersWidth = 22
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgvResults.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Import Ref.", "ImportRef", 75, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("File Name", "Filename", 125, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Imported Date", "FileImporttedDateTime", 125, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Status", "Status", 90, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Total", "Total", 60, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Imported", "Imported", 60, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Employee", "Employee", 150, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn))
                ' A link column. dgvResults_CellContentClick matches it by the Name "Comment" to
                ' open the error list.
                .Add(mCommon.AddDataGridViewColumn("Comment", "Comment", 75, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.LinkLabelColumn))
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BindSearchResult(ByVal ds As DataSet)
        Try
            ' Only the first table of the result is shown. Reassigning dvSearchData here changes
            ' the BindingContext key that every handler uses to find the current row.
            dvSearchData = ds.Tables(0).DefaultView
            With dvSearchData
                .AllowDelete = False
                .AllowEdit = False
                .AllowNew = False
            End With
            dgvResults.DataSource = dvSearchData

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " Event Handlers "
    'Load
    Private Sub frmPrepayConnectionImportHistory_Load(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadLookUp()
            CreateGridColumnStyle()

            ' Action buttons stay disabled until a row selection raises SelectionChanged, which
            ' decides their state from the row's counts.
            btnDelete.Visible = True
            btnDelete.Enabled = False
            btnImportLate.Enabled = False
            btnConnect.Enabled = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'SEARCH
    Private Sub btnSearch_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Dim dsSearchData As DataSet
            ' Get data from server
            dsSearchData = Common.oWS.PrepayConnectionHistory(CInt(cmbNetwork.SelectedValue), CInt(cmbStatus.SelectedValue), cSession.DealerCode)

            ' Show data
            BindSearchResult(dsSearchData)

            ' This only disables the buttons when there are no rows. When rows exist,
            ' SelectionChanged sets them.
            If dgvResults.RowCount = 0 Then
                btnImportLate.Enabled = False
                btnConnect.Enabled = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'CONNECT
    Private Sub btnConnect_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnConnect.Click
        Try
            Dim FileRef As String
            Dim dsSearchData As DataSet
            Dim cm As CurrencyManager = CType(Me.BindingContext(dvSearchData), CurrencyManager)

            ' Fails when there is no current row, and the Catch reports it.
            FileRef = DirectCast(cm.Current, DataRowView)("ImportRef").ToString

            ' Start the connection
            Me.Cursor = Cursors.WaitCursor

            ' Passes False, True. btnImportLate_Click passes True, False for the scheduled import
            ' instead.
            Common.oWS.PrepayConnectionFileUpdate(FileRef, False, True, cSession.DealerCode)

            Me.Cursor = Cursors.Default

            ' message our result
            mCommon.MsgBox("File is added to import immediately.", MsgBoxStyle.Information, "calritro connect")

            ' Get data from server
            dsSearchData = Common.oWS.PrepayConnectionHistory(CInt(cmbNetwork.SelectedValue), CInt(cmbStatus.SelectedValue), cSession.DealerCode)

            ' Show data
            BindSearchResult(dsSearchData)

        Catch ex As Exception
            ' Restores the cursor if the update or the refresh throws after the wait cursor was
            ' set.
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'CLOSE
    Private Sub btnClose_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'GRID - CELL CONTENTS
    Private Sub dgvResults_CellContentClick(ByVal sender As System.Object, _
            ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellContentClick
        Try
            Dim cm As CurrencyManager = CType(Me.BindingContext(dvSearchData), CurrencyManager)
            ' Checks the current row's Comment first. Clicks on any column of a row with an empty
            ' comment are ignored.
            If DirectCast(cm.Current, DataRowView)("Comment").ToString <> "" Then
                If dgvResults.Columns(e.ColumnIndex).Name = "Comment" Then
                    Dim sHTML As String = ""
                    Dim sError As String = ""
                    ' Stored in the field, not a local, so DeleteErrors can use this reference
                    ' later.
                    FileRefNo = DirectCast(cm.Current, DataRowView)("ImportRef").ToString
                    Dim intCount As Integer = 0
                    Dim dsFileImports As DataSet = Common.oWS.ConnectionImportHistoryList(FileRefNo, -1, cSession.DealerCode)
                    Dim RowsFound() As DataRow
                    ' Select() with no filter returns all rows of the first table in a plain
                    ' array.
                    RowsFound = dsFileImports.Tables(0).Select()
                    For k As Integer = 0 To RowsFound.Length - 1
                        ' write the results
                        Dim rowx As DataRow = RowsFound(k)
                        ' The counter advances for every row, not just errors, so the numbering
                        ' can skip. Errors on rows 2 and 5 appear numbered 2 and 5.
                        intCount += 1
                        sError = "" & Trim(rowx("PhoneNumber"))
                        ' IIf evaluates both branches. DBNull becomes False, so only rows flagged
                        ' True are listed. A third row with PhoneNumber "A1" and error "Bad" adds
                        ' "3       A1:  Bad".
                        If IIf(rowx("berror") Is DBNull.Value, False, rowx("berror")) = True Then
                            sHTML += intCount & "       " & sError & ":  " & rowx("error") & "" & vbCrLf
                        End If
                    Next
                    ' Shown modally with the clear-errors button visible and this form as
                    ' CalritroOwner. The grid is refreshed only after the dialog closes.
                    Dim frmError As frmWebSaleMessage = New frmWebSaleMessage
                    With frmError
                        .sText = sHTML
                        .CalritroOwner = Me
                        .bIsWarning = False
                        .sLable = ""
                        .btnClearErrors.Visible = True
                    End With
                    frmError.ShowDialog()
                    frmError.Dispose()
                    ' Get data from server
                    Dim dsSearchData As DataSet = Common.oWS.PrepayConnectionHistory(CInt(cmbNetwork.SelectedValue), CInt(cmbStatus.SelectedValue), cSession.DealerCode)
                    ' Show data
                    BindSearchResult(dsSearchData)
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'GRID - SELECTION CHANGED
    Private Sub dgvResults_SelectionChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles dgvResults.SelectionChanged
        Try
            Dim cm As CurrencyManager = CType(Me.BindingContext(dvSearchData), CurrencyManager)
            ' Both import buttons are enabled when Total differs from Imported, or when both are
            ' 0. They are disabled when the two are equal and non-zero. Examples: 10/4 enables,
            ' 10/10 disables, 0/0 enables.
            If Integer.Parse(DirectCast(cm.Current, DataRowView)("Total").ToString) = Integer.Parse(DirectCast(cm.Current, DataRowView)("Imported").ToString) Then
                If Integer.Parse(DirectCast(cm.Current, DataRowView)("Total").ToString) = 0 AndAlso Integer.Parse(DirectCast(cm.Current, DataRowView)("Imported").ToString) = 0 Then
                    btnConnect.Enabled = True
                    btnImportLate.Enabled = True
                Else
                    btnConnect.Enabled = False
                    btnImportLate.Enabled = False
                End If
            Else
                btnConnect.Enabled = True
                btnImportLate.Enabled = True
            End If

            ' Delete is allowed only when nothing from the file has been imported yet, whatever
            ' the Total.
            If Integer.Parse(DirectCast(cm.Current, DataRowView)("Imported").ToString) = 0 Then
                btnDelete.Enabled = True
            Else
                btnDelete.Enabled = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    'Delete
    Private Sub btnDelete_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            Dim dsSearchData As DataSet
            Dim cm As CurrencyManager = CType(Me.BindingContext(dvSearchData), CurrencyManager)

            ' PrepayConnectionFile is read from the bound data even though the grid defines no
            ' column for it.
            Dim ROW_ID As Integer = Integer.Parse(DirectCast(cm.Current, DataRowView)("PrepayConnectionFile").ToString)
            ' The grid is refreshed whether or not the user confirms.
            If MessageBox.Show("Are you sure you want to delete", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                Common.oWS.PrepayConnectionHistoryDelete(ROW_ID, cSession.DealerCode)
                mCommon.MsgBox("Deleted successfully.", MsgBoxStyle.Information, "calritro connect")
            End If

            ' Get data from server
            dsSearchData = Common.oWS.PrepayConnectionHistory(CInt(cmbNetwork.SelectedValue), CInt(cmbStatus.SelectedValue), cSession.DealerCode)

            ' Show data
            BindSearchResult(dsSearchData)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'IMPORT LATER
    Private Sub btnImportLate_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btnImportLate.Click
        Try

            Dim FileRef As String
            Dim dsSearchData As DataSet

            ' Start the connection
            Me.Cursor = Cursors.WaitCursor

            ' The wait cursor is already set here, so a failure reading the row still needs the
            ' cursor reset in the Catch.
            Dim cm As CurrencyManager = CType(Me.BindingContext(dvSearchData), CurrencyManager)
            FileRef = DirectCast(cm.Current, DataRowView)("ImportRef").ToString

            Common.oWS.PrepayConnectionFileUpdate(FileRef, True, False, cSession.DealerCode)

            Me.Cursor = Cursors.Default

            ' message our result
            mCommon.MsgBox("File is added to import in normal schedule time.", MsgBoxStyle.Information, "calritro connect")

            ' Get data from server
            dsSearchData = Common.oWS.PrepayConnectionHistory(CInt(cmbNetwork.SelectedValue), CInt(cmbStatus.SelectedValue), cSession.DealerCode)

            ' Show data
            BindSearchResult(dsSearchData)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ' Unlike the other handlers, this one reports errors through mCommon.MsgBox instead of
            ' MessageBox.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

End Class
