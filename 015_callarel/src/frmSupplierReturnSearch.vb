' Implements a modal search dialog for supplier returns. On load it fetches lookup lists and an
' initial search result from the Common.oWS service into the shared dataset dsMain, binds the
' filter combos from that data and styles the results grid. Search reads the filter controls,
' replaces the rows of tblSupplierReturnSearch with a fresh service result and binds the grid to
' that table's default view. Picking a row with the Select button or a double-click stores its
' SupplierReturnID and closes the dialog with OK, so the caller can read the property. LoadData
' must run before BindData and Search, because both read tables that it puts into dsMain.
Option Compare Text

Imports System.Windows.Forms
Imports Calritro.View.Common
Imports System.Data

Public Class frmSupplierReturnSearch
    Inherits frmBase

    ''' <summary>
    ''' Shared dataset holding the lookup tables and the search results. LoadData fills it through
    ''' its ByRef parameter, and BindData, Search and both selection handlers read it.
    ''' </summary>
    Dim dsMain As DataSet

    ''' <summary>
    ''' Informational box with the application caption and a single OK button; ValidateInputs uses
    ''' it to ask for a missing trackable number.
    ''' </summary>
    Public Function ShowInfo(ByVal Info As String) As System.Windows.Forms.DialogResult

        Return MessageBox.Show(Info, "calritro connect", MessageBoxButtons.OK, _
                               MessageBoxIcon.Information, _
                               MessageBoxDefaultButton.Button1)

    End Function
    ''' <summary>
    ''' Yes/No question box, so the result is DialogResult.Yes or DialogResult.No for the caller to
    ''' test.
    ''' </summary>
    Public Function ShowConfirm(ByVal Msg As String) As System.Windows.Forms.DialogResult

        Return MessageBox.Show(Msg, _
                               "Confirm", _
                               MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Question, _
                               MessageBoxDefaultButton.Button1, _
                               MessageBoxOptions.DefaultDesktopOnly)

    End Function

    ''' <summary>
    ''' OK/Cancel warning box, so the result is DialogResult.OK or DialogResult.Cancel.
    ''' </summary>
    Public Function ShowWarn(ByVal Warning As String) As System.Windows.Forms.DialogResult

        Return MessageBox.Show(Warning, _
                               "Warning", _
                               MessageBoxButtons.OKCancel, _
                               MessageBoxIcon.Exclamation, _
                               MessageBoxDefaultButton.Button1, _
                               MessageBoxOptions.DefaultDesktopOnly)

    End Function
    Public Function ShowExclamation(ByVal Msg As String) As System.Windows.Forms.DialogResult

        Return MessageBox.Show(Msg, "calritro connect", MessageBoxButtons.OK, _
                               MessageBoxIcon.Exclamation, _
                               MessageBoxDefaultButton.Button1)

    End Function

    ''' <summary>
    ''' Prefixes "Error: " to the message; Search and the Select button use it for unexpected
    ''' exceptions.
    ''' </summary>
    Public Function ShowError(ByVal Msg As String) As System.Windows.Forms.DialogResult

        Return MessageBox.Show("Error: " & Msg, "Error", _
                               MessageBoxButtons.OK, _
                               MessageBoxIcon.Error, _
                               MessageBoxDefaultButton.Button1, _
                               MessageBoxOptions.DefaultDesktopOnly)

    End Function

    ''' <summary>
    ''' Compile-time switch for the two-argument ShowError; while it is True the detail text is
    ''' always appended.
    ''' </summary>
    Private Const SHOW_ERROR As Boolean = True

    ''' <summary>
    ''' For example, ShowError("Load failed", "timeout") shows "Load failed:", then a carriage
    ''' return, then "timeout".
    ''' </summary>
    Public Function ShowError(ByVal Msg As String, ByVal Err As String) As System.Windows.Forms.DialogResult

        If SHOW_ERROR Then
            Return MessageBox.Show(Msg & ":" & vbCr & Err, "Error", _
                                   MessageBoxButtons.OK, _
                                   MessageBoxIcon.Error, _
                                   MessageBoxDefaultButton.Button1, _
                                   MessageBoxOptions.DefaultDesktopOnly)
        Else
            Return MessageBox.Show(Msg, "Error", _
                                   MessageBoxButtons.OK, _
                                   MessageBoxIcon.Error, _
                                   MessageBoxDefaultButton.Button1, _
                                   MessageBoxOptions.DefaultDesktopOnly)
        End If

    End Function

    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Stores the site passed by the caller; it is exposed only through the ReturnSiteID property,
    ''' while the return-site combo is preselected from LoggedInSiteID instead.
    ''' </summary>
    Public Sub New(ByVal ReturnSiteID As Integer)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        fReturnSiteID = ReturnSiteID
    End Sub

    Private fSupplierReturnID As Integer
    Private fReturnSiteID As Integer

    ''' <summary>
    ''' Holds the dialog's result. It is set to the chosen row's id, or to -1 when the current grid
    ''' row has no matching row in the search table, and the caller reads it once DialogResult is
    ''' OK.
    ''' </summary>
    Public Property SupplierReturnID() As Integer
        Get
            Return fSupplierReturnID
        End Get
        Set(ByVal Value As Integer)
            fSupplierReturnID = Value
        End Set
    End Property
    Public ReadOnly Property ReturnSiteID() As Integer
        Get
            Return fReturnSiteID
        End Get
    End Property
    ''' <summary>
    ''' Passes through the session's site, which BindData uses to preselect the return-site combo.
    ''' </summary>
    Public ReadOnly Property LoggedInSiteID() As Integer
        Get
            Return cSession.LogedInSiteID
        End Get
    End Property


    ''' <summary>
    ''' Returns False and moves focus to the number box when a specific trackable format is chosen
    ''' but no number is typed. Index 0 is the "Trackable Or Other" row that BindData puts first,
    ''' and it needs no number. Exit Function leaves bOK's default of False as the result.
    ''' </summary>
    Protected Function ValidateInputs() As Boolean
        Dim bOK As Boolean = False

        If cmbTrackableFormat.SelectedIndex > 0 AndAlso txtTrackableNumber.Text.Trim = "" = True Then
            ShowInfo("Please enter a trackable number to search.")
            txtTrackableNumber.Focus()
            Exit Function
        End If
        bOK = True
        Return bOK

    End Function
    Protected Sub LoadData(ByRef ds As DataSet)

        Try

            ' Runs a search with sentinel arguments (ids of -1 and dates in 1800) so that dsMain
            ' receives the tblSupplierReturnSearch table, which MergeSTSearch later clears by
            ' name. Because ds is ByRef, the caller's dsMain becomes the service result itself.
            ds = Common.oWS.SupplierReturnSearch(-1, _
                                                 Nothing, 0, 0, 0, 0, Nothing, -1, Nothing, _
                                                 #1/1/1800#, #1/1/1800#, Nothing, _
                                                 cSession.DealerCode)

            ' Adds the lookup tables to the same dataset, so one dataset serves both binding and
            ' searching.
            MergeLookUps(ds)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    Protected Sub MergeLookUps(ByRef ds As DataSet)

        Try

            ' Each service result is merged into ds, adding the tblSite, tblSupplier,
            ' tblSupplierReturnStatus and tblTrackableFormat tables that BindData reads by name.
            ds.Merge(Common.oWS.SiteList(0, cSession.DealerCode))
            ds.Merge(Common.oWS.SupplierList(-1, cSession.DealerCode))
            ds.Merge(Common.oWS.SupplierReturnStatusList(0, cSession.DealerCode))
            ds.Merge(Common.oWS.TrackableFormatList(0, cSession.DealerCode))

        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Configures the results grid. It runs at load and again after each button search.
    ''' </summary>
    Private Sub SetDataGridStyles()

        Try

            ' Applies the shared styling first, so the settings below override it.
            GridStyling(dgvDetails)

            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            ' With auto-generation off, only the designer's columns exist. The loop binds the six
            ' known columns by name and hides every other column. Under Option Compare Text the
            ' name match ignores case.
            dgvDetails.AutoGenerateColumns = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDetails.ReadOnly = True
            dgvDetails.MultiSelect = False

            For Each oCol As DataGridViewColumn In dgvDetails.Columns

                Select Case oCol.Name

                    Case "Reference"
                        oCol.DataPropertyName = "Reference"
                        oCol.HeaderText = "Reference"
                        oCol.Width = 100
                        oCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        oCol.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        oCol.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        oCol.DisplayIndex = 0

                    ' The column is named dDate but binds to the Date field. The format shows a
                    ' two-digit day, an abbreviated month name and a four-digit year, separated by
                    ' slashes.
                    Case "dDate"
                        oCol.DataPropertyName = "Date"
                        oCol.HeaderText = "Date"
                        oCol.Width = 100
                        oCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        oCol.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        oCol.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        oCol.DefaultCellStyle.Format = "dd/MMM/yyyy"
                        oCol.DisplayIndex = 1

                    Case "ReturnSite"
                        oCol.DataPropertyName = "ReturnSite"
                        oCol.HeaderText = "Return Site"
                        oCol.Width = 120
                        oCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        oCol.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        oCol.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        oCol.DisplayIndex = 2

                    Case "Supplier"
                        oCol.DataPropertyName = "Supplier"
                        oCol.HeaderText = "Supplier"
                        oCol.Width = 150
                        oCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        oCol.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        oCol.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        oCol.DisplayIndex = 3

                    Case "SupplierReturnStatus"
                        oCol.DataPropertyName = "SupplierReturnStatus"
                        oCol.HeaderText = "Status"
                        oCol.Width = 120
                        oCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        oCol.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        oCol.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        oCol.DisplayIndex = 4

                    Case "SupplierAuthorisationReference"
                        oCol.DataPropertyName = "SupplierAuthorisationReference"
                        oCol.HeaderText = "Supplier Authorisation Code"
                        oCol.Width = 120
                        oCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        oCol.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        oCol.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        oCol.DisplayIndex = 5

                    ' Any designer column not listed above is hidden rather than removed.
                    Case Else
                        oCol.Visible = False
                End Select

            Next

        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Fills the combos from copies of the lookup tables, so the placeholder rows inserted here
    ''' never change dsMain's own tables. Must run after LoadData.
    ''' </summary>
    Protected Sub BindData(ByVal ds As DataSet)

        Try
            Dim dvwSite As DataView
            Dim dtbSite As DataTable
            Dim drwSite As DataRow

            Dim dvwSupplier As DataView
            Dim dtbSupplier As DataTable
            Dim drwSupplier As DataRow

            Dim dtbStatus As DataTable
            Dim drwStatus As DataRow
            Dim drwTAll As DataRow
            Dim drwTNot As DataRow

            dtbSite = ds.Tables("tblSite").Copy
            drwSite = dtbSite.NewRow
            drwSite.Item("SiteID") = 0
            ' The "All" row with SiteID 0 goes first; choosing it sends 0 as the site filter in
            ' Search.
            drwSite.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
            dtbSite.Rows.InsertAt(drwSite, 0)
            With cmbReturnSite
                .DataSource = dtbSite.DefaultView
                .ValueMember = "SiteID"
                .DisplayMember = "Name"
                ' Preselects the logged-in site instead of the "All" row.
                .SelectedValue = LoggedInSiteID
            End With

            dtbSupplier = ds.Tables("tblSupplier").Copy
            drwSupplier = dtbSupplier.NewRow
            drwSupplier.Item("SupplierID") = 0
            drwSupplier.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
            ' bIsActive is set so that the "All" row passes the active-only filter below.
            drwSupplier.Item("bIsActive") = 1
            dtbSupplier.Rows.InsertAt(drwSupplier, 0)

            dvwSupplier = New DataView(dtbSupplier)
            ' Concatenating the Boolean gives the filter text "bIsActive=True", so the list shows
            ' active suppliers plus the "All" row.
            dvwSupplier.RowFilter = "bIsActive=" & True

            With cmbSupplier
                .DataSource = dvwSupplier
                .ValueMember = "SupplierID"
                .DisplayMember = "Name"
            End With

            dtbStatus = ds.Tables("tblSupplierReturnStatus").Copy

            ' Rows with status ids 7, 12, 1, 2 or 3 are marked deleted. The combo binds to
            ' DefaultView, which hides deleted rows by default, so these statuses drop out of the
            ' list.
            For Each drwStatus In dtbStatus.Rows
                If drwStatus.Item("SupplierReturnStatusID") = 7 Or drwStatus.Item("SupplierReturnStatusID") = 12 Or drwStatus.Item("SupplierReturnStatusID") = 1 Or drwStatus.Item("SupplierReturnStatusID") = 2 Or drwStatus.Item("SupplierReturnStatusID") = 3 Then
                    drwStatus.Delete()
                End If
            Next

            ' "All" with id 0 is placed at position 0, matching the 0 that Search sends when
            ' nothing narrower is chosen.
            drwTAll = dtbStatus.NewRow
            drwTAll.Item("SupplierReturnStatusID") = 0
            drwTAll.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
            dtbStatus.Rows.InsertAt(drwTAll, 0)

            ' Ids 1 and 3 are re-added at positions 1 and 2 with fixed names, so the list reads
            ' All, Incomplete, Completed, followed by the remaining statuses. Unlike "All", these
            ' names do not pass through TranslateText.
            drwTNot = dtbStatus.NewRow
            drwTNot.Item("SupplierReturnStatusID") = 1
            drwTNot.Item("Name") = "Incomplete"
            dtbStatus.Rows.InsertAt(drwTNot, 1)

            drwTNot = dtbStatus.NewRow
            drwTNot.Item("SupplierReturnStatusID") = 3
            drwTNot.Item("Name") = "Completed"
            dtbStatus.Rows.InsertAt(drwTNot, 2)

            With cmbStatus
                .DataSource = dtbStatus.DefaultView
                .ValueMember = "SupplierReturnStatusID"
                .DisplayMember = "Name"
            End With

            With cmbRALevel
                ' Search passes this index itself as RALevelID, so the order of the designer's
                ' items defines the level ids. Index 0 is the default.
                .SelectedIndex = 0
            End With

            With cmbTrackableFormat
                ' Clears any designer items before the combo is bound to the table.
                .Items.Clear()
                Dim dtb As DataTable
                Dim drwA As DataRow
                Dim drwT As DataRow
                dtb = ds.Tables("tblTrackableFormat").Copy
                drwA = dtb.NewRow
                drwA.Item("TrackableFormatID") = 0
                drwA.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<< Any Trackable Format >>", "")
                ' This row lands at index 0 for the moment.
                dtb.Rows.InsertAt(drwA, 0)
                drwT = dtb.NewRow
                drwT.Item("TrackableFormatID") = -1
                drwT.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<< Trackable Or Other >>", "")
                ' This row is also inserted at 0, which pushes the previous row down. Index 0 is
                ' now "Trackable Or Other" (-1) and index 1 is "Any Trackable Format" (0).
                dtb.Rows.InsertAt(drwT, 0)
                .DataSource = dtb
                .ValueMember = "TrackableFormatID"
                .DisplayMember = "Name"
                ' Selecting index 0 picks the -1 row, which keeps the number box disabled and
                ' makes ValidateInputs pass.
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Replaces the search rows. It clears the table, queries the service with every filter plus
    ''' the dealer code, and merges the result into ds.
    ''' </summary>
    Protected Sub MergeSTSearch(ByRef ds As DataSet, _
                            ByVal SupplierReturnID As Integer, _
                            ByVal Reference As String, _
                            ByVal ReturnSiteID As Integer, _
                            ByVal SupplierID As Integer, _
                            ByVal SupplierReturnStatusID As Integer, _
                            ByVal RALevelID As Int16, _
                            ByVal RANumber As String, _
                            ByVal TrackableFormatID As Integer, _
                            ByVal TrackableNumber As String, _
                            ByVal dtToDate As Date, _
                            ByVal dtFromDate As Date, _
                            ByVal sSupAuthCode As String)
        Try

            ' Clearing first stops rows from the previous search from staying alongside the new
            ' ones.
            ds.Tables("tblSupplierReturnSearch").Clear()

            Dim dsSearch As DataSet = Common.oWS.SupplierReturnSearch( _
                                                                      SupplierReturnID, _
                                                                      Reference, _
                                                                      ReturnSiteID, _
                                                                      SupplierID, _
                                                                      SupplierReturnStatusID, _
                                                                      RALevelID, _
                                                                      RANumber, _
                                                                      TrackableFormatID, _
                                                                      TrackableNumber, _
                                                                      dtToDate, _
                                                                      dtFromDate, _
                                                                      sSupAuthCode, _
                                                                      cSession.DealerCode)
            ' preserveChanges is True, so any pending local values in ds win over incoming values
            ' for matching rows.
            ds.Merge(dsSearch, True)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub Search()

        ' When validation fails, the grid and its previous results are left as they are.
        If ValidateInputs() = False Then Exit Sub

        ' The supplier return id filter is always 0 here, so matches depend on the other criteria.
        Dim STNumber As Integer = 0

        Try
            ' IIf evaluates both branches and returns an Object, which is converted late-bound to
            ' the parameter types. A value that cannot convert raises an InvalidCastException,
            ' handled below. A missing selection falls back to 0, the same id as the "All" rows.
            MergeSTSearch(dsMain, STNumber, _
                          Trim(txtReference.Text), _
                          IIf(cmbReturnSite.SelectedIndex > -1, cmbReturnSite.SelectedValue, 0), _
                          IIf(cmbSupplier.SelectedValue > -1, cmbSupplier.SelectedValue, 0), _
                          IIf(cmbStatus.SelectedValue > -1, cmbStatus.SelectedValue, 0), _
                          cmbRALevel.SelectedIndex, _
                          Trim(txtRANumber.Text), _
                          IIf(cmbTrackableFormat.SelectedIndex > -1, cmbTrackableFormat.SelectedValue, 0), _
                          Trim(txtTrackableNumber.Text), _
                          dtpFrom.Value, dtpTo.Value, _
                          txtSupAuthCode.Text.Trim)

            ' Binds the grid to the table's DefaultView, the same view that the selection handlers
            ' index into.
            dgvDetails.DataSource = dsMain.Tables("tblSupplierReturnSearch").DefaultView
        Catch e As InvalidCastException

            ' Cast failures get their own message, with the exception text as the detail.
            ShowError("Invalid Stock Transfer Number: ", e.Message)

        Catch ex As Exception
            ShowError(ex.Message)
        End Try

    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClear.Click

        Try

            Dim oCont As Control

            ' Passes the form name, the same key used when search criteria are saved and restored.
            ClearSearchDetails(Me.Name)

            ' Resets the supplier, status and trackable format combos to their first rows, while
            ' the return-site and RA-level combos keep their values. Setting the trackable index
            ' to 0 fires SelectedIndexChanged, which disables the number box.
            cmbSupplier.SelectedIndex = 0
            cmbStatus.SelectedIndex = 0
            cmbTrackableFormat.SelectedIndex = 0

            ' Only text boxes placed directly on pnlSearch are cleared; those inside nested
            ' containers are not.
            For Each oCont In pnlSearch.Controls
                If TypeOf oCont Is TextBox Then oCont.Text = ""
            Next

            ' Sets the range back to the default from load: one month before today, up to today.
            ' DateAdd moves to the month's last day when the same day number does not exist.
            dtpFrom.Value = DateAdd(DateInterval.Month, -1, Date.Today)
            dtpTo.Value = Date.Today

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Order matters here: LoadData creates dsMain, BindData needs its lookup tables, and criteria
    ''' are restored last, once the combos are bound.
    ''' </summary>
    Private Sub frmSupplierReturnSearch_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        dtpFrom.Value = DateAdd(DateInterval.Month, -1, Date.Today)
        dtpTo.Value = Date.Today

        LoadData(dsMain)
        BindData(dsMain)
        SetDataGridStyles()

        GetSearchDetails(Me.Name, pnlSearch, Nothing)

    End Sub

    ''' <summary>
    ''' Search handles its own exceptions, so saving criteria and restyling still run when a search
    ''' fails or validation stops it.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click

        Try
            Cursor = Cursors.WaitCursor
            Search()

            'save search criteria
            SaveSearchDetails(Me.Name, pnlSearch, Nothing)

            ' Reapplies the column settings after the grid has been rebound.
            SetDataGridStyles()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelect.Click

        ' Nothing is selected when the grid has no current row, and the dialog stays open.
        If dgvDetails.CurrentRow Is Nothing Then Exit Sub

        Dim idx As Integer = dgvDetails.CurrentRow.Index


        Try

            ' Checks the grid index against the table's row count before using it as a view
            ' position.
            If idx > -1 AndAlso dsMain.Tables("tblSupplierReturnSearch").Rows.Count > idx Then

                Dim bindingManager As CurrencyManager = _
                CType(Me.BindingContext(dgvDetails.DataSource, dgvDetails.DataMember), CurrencyManager)

                ' Reads the row by grid index from the same DefaultView the grid is bound to, so
                ' the positions correspond.
                Dim drv As DataRowView = dsMain.Tables("tblSupplierReturnSearch").DefaultView(dgvDetails.CurrentRow.Index)

                ' The id is converted late-bound from the row's Object value.
                Me.SupplierReturnID = drv("SupplierReturnID")

            Else
                Me.SupplierReturnID = -1
            End If

            ' Setting DialogResult on a modal dialog closes it, and the caller then reads
            ' SupplierReturnID.
            Me.DialogResult = DialogResult.OK

        Catch ex As Exception
            ShowError(ex.Message)
        End Try

    End Sub

    Private Sub cmbTrackableFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbTrackableFormat.SelectedIndexChanged

        ' The number box and its label are enabled only for a specific format, which is any index
        ' above 0.
        txtTrackableNumber.Enabled = (cmbTrackableFormat.SelectedIndex > 0)
        lblTrackableNumber.Enabled = txtTrackableNumber.Enabled

    End Sub

    ''' <summary>
    ''' Pressing Enter in any of the listed filter controls runs Search directly. Unlike the Search
    ''' button, this does not save criteria or reapply grid styles.
    ''' </summary>
    Private Sub txtReference_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtReference.KeyUp _
                                                                                         , cmbReturnSite.KeyUp _
                                                                                        , cmbStatus.KeyUp _
                                                                                        , cmbSupplier.KeyUp _
                                                                                        , txtRANumber.KeyUp _
                                                                                        , txtTrackableNumber.KeyUp _
                                                                                        , cmbTrackableFormat.KeyUp _
                                                                                        , txtSupAuthCode.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then Search()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Does the same as the Select button, but reports errors through a plain MessageBox instead of
    ''' ShowError.
    ''' </summary>
    Private Sub dgvDetails_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles dgvDetails.DoubleClick

        Try

            If dgvDetails.CurrentRow Is Nothing Then Exit Sub

            Dim idx As Integer = dgvDetails.CurrentRow.Index

            If idx > -1 AndAlso dsMain.Tables("tblSupplierReturnSearch").Rows.Count > idx Then

                Dim bindingManager As CurrencyManager = _
                CType(Me.BindingContext(dgvDetails.DataSource, dgvDetails.DataMember), CurrencyManager)

                Dim drv As DataRowView = dsMain.Tables("tblSupplierReturnSearch").DefaultView(dgvDetails.CurrentRow.Index)

                Me.SupplierReturnID = drv("SupplierReturnID")

            Else
                Me.SupplierReturnID = -1
            End If

            Me.DialogResult = DialogResult.OK

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
