' A search dialog that fills filter drop-downs from lookup tables, runs a supplier despatch search
' through the shared web-service proxy, and returns the picked row's SupplierReturnID. On Load,
' LoadData merges the lookup tables into dsMain, BindData binds them to the combos with added
' "All" rows, Search runs once with those defaults, and SetDataGridStyles shapes the generated
' grid columns. Each later search clears and refills tblSupplierReturnSearch in dsMain, and the
' grid binds to that table's DefaultView. Pressing the select button or double-clicking a row
' stores the ID and sets DialogResult to OK, which closes the dialog when it was shown modally.
' Option Compare Text makes string comparisons here case-insensitive, including the column-name
' Select Case.
Option Compare Text
Option Explicit On 
Imports Calritro.View.Common
Imports System.Web.Services.Protocols
Imports Calritro.View.Common.ws

Public Class frmSupplierDespatchSearchPending

#Region "Variable Declarations"

    ''' <summary>
    ''' Holds the merged lookup tables plus tblSupplierReturnSearch, whose rows each search replaces
    ''' while the table object itself stays, so the grid's DefaultView binding survives.
    ''' </summary>
    Private dsMain As New DataSet

    ''' <summary>
    ''' Because this is True, the two-argument ShowError puts the detail text on a new line after
    ''' the message.
    ''' </summary>
    Private Const SHOW_ERROR As Boolean = True

    ''' <summary>
    ''' Set only by the selection handlers: the chosen row's ID, or -1 when the current row index is
    ''' not below the results table's row count; it stays 0 if nothing is selected.
    ''' </summary>
    Private fSupplierReturnID As Integer
    ''' <summary>
    ''' Set only by the constructor that takes a site ID; the parameterless constructor leaves it 0.
    ''' </summary>
    Private fReturnSiteID As Integer

#End Region

#Region " Messages and Constructors "

    ''' <summary>
    ''' These wrappers fix the caption, buttons and icon; ShowConfirm (Yes/No) and ShowWarn
    ''' (OK/Cancel) return the button pressed for the caller to test.
    ''' </summary>
    Public Function ShowInfo(ByVal Info As String) As DialogResult
        Return MessageBox.Show(Info, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
    End Function

    Public Function ShowConfirm(ByVal Msg As String) As DialogResult
        Return MessageBox.Show(Msg, "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
    End Function

    Public Function ShowWarn(ByVal Warning As String) As DialogResult
        Return MessageBox.Show(Warning, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
    End Function

    Public Function ShowExclamation(ByVal Msg As String) As DialogResult
        Return MessageBox.Show(Msg, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
    End Function

    Public Function ShowError(ByVal Msg As String) As DialogResult
        Return MessageBox.Show("Error: " & Msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
    End Function

    ''' <summary>
    ''' Used by Search for cast failures, where ex.Message is passed as the detail text.
    ''' </summary>
    Public Function ShowError(ByVal Msg As String, ByVal Err As String) As DialogResult
        If SHOW_ERROR Then
            Return MessageBox.Show(Msg & ":" & ControlChars.Cr & Err, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        Else
            Return MessageBox.Show(Msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        End If

    End Function


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Runs InitializeComponent first, then keeps the site ID for the ReturnSiteID property.
    ''' </summary>
    Public Sub New(ByVal ReturnSiteID As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        fReturnSiteID = ReturnSiteID
    End Sub

#End Region

#Region " Public Properties "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Sets or Gets the selected SupplierReturnID
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property SupplierReturnID() As Integer
        Get
            Return Me.fSupplierReturnID
        End Get
        Set(ByVal Value As Integer)
            fSupplierReturnID = Value
        End Set
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Gets the ReturnSiteID
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public ReadOnly Property ReturnSiteID() As Integer
        Get
            Return Me.fReturnSiteID
        End Get
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Gets the LoggedInSiteID
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public ReadOnly Property LoggedInSiteID() As Integer
        Get
            ' BindData preselects this site in the return site combo, so the first search on Load
            ' is filtered to the logged-in site.
            Return cSession.LogedInSiteID
        End Get
    End Property

#End Region

#Region " Private Methods "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Validates the input fields
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Protected Function ValidateInputs() As Boolean

        Dim Success As Boolean

        Success = False

        ' Index 0 of cmbTrackableFormat is "<< Trackable Or Other >>" and needs no number; any
        ' higher index, including "<< Any Trackable Format >>" at index 1, needs one. For example,
        ' index 1 with text "  " trims to "" and fails.
        If cmbTrackableFormat.SelectedIndex > 0 AndAlso txtTrackableNumber.Text.Trim = "" Then
            ShowInfo("Please enter the trackable number to search")
            txtTrackableNumber.Focus()
        Else
            Success = True
        End If

        Return Success

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Handles the population of data and DataSource assignment
    ''' </summary>
    ''' <param name="ds">DataSet</param>
    ''' -----------------------------------------------------------------------------
    Protected Sub LoadData(ByRef ds As DataSet)

        Try

            ' All loading goes through MergeLookUps; errors go back to the Load handler.
            MergeLookUps(ds)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Merges the look up tables from the cSession variables into the dslook up table
    ''' </summary>
    ''' <param name="ds"></param>
    ''' -----------------------------------------------------------------------------
    Protected Sub MergeLookUps(ByRef ds As DataSet)

        Dim cWS As cCalritroAuthentication
        Dim bViewState As Byte()
        Dim lDataLength As Integer

        Try
            ' BindData reads tblSite and tblTrackableFormat from the merged set, so these merges
            ' must run before binding.
            ds.Merge(cSession.SiteList)
            ds.Merge(cSession.TrackableFormatList)

            ' Check for the existence of Session Data before
            ' running a DB call
            If cSession.SupplierDespatchLookups Is Nothing Then

                cWS = New cCalritroAuthentication
                Try

                    With cWS
                        .UserName = cSession.UserName
                        .Password = cSession.Password
                    End With

                    ' Credentials are attached to the shared proxy before the call, so the service
                    ' can authenticate this request.
                    Common.oWS.cCalritroAuthenticationValue = cWS

                    ' The service returns a compressed byte array, which mCommon.DecompressDataSet
                    ' turns into the DataSet that is then cached.
                    bViewState = Common.oWS.SupplierDespatchLookupList(cSession.DealerCode)

                    cSession.SupplierDespatchLookups = mCommon.DecompressDataSet(bViewState, lDataLength)

                Catch ex As SoapException

                    ' Only these two SOAP messages get their own message box; any SOAP failure is
                    ' then rethrown with Throw, and the cache stays Nothing so the next opening
                    ' tries again.
                    If ex.Message.Contains("Authentication failed") Then
                        MessageBox.Show("Authentication failed", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ElseIf ex.Message.Contains("Please supply credentials") Then
                        MessageBox.Show("Please supply credentials", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                    Throw

                Catch ex As Exception

                    Throw ex

                End Try
            End If

            ' This point is reached only once the cache is filled, because a failed fetch has
            ' already thrown.
            ds.Merge(cSession.SupplierDespatchLookups.Tables("tblSupplier"))
            ds.Merge(cSession.SupplierDespatchLookups.Tables("tblSupplierReturnStatus"))

        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Sets the data grid styles
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub SetDataGridStyles()

        Try

            ' The shared styling is applied first, and the lines below then set single, read-only,
            ' full-row selection, so CurrentRow is always the row the user picked.
            mCommon.GridStyling(dgvDetails)
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDetails.ReadOnly = True
            dgvDetails.MultiSelect = False

            ' Show Grid Columns
            For Each oColumn As DataGridViewColumn In dgvDetails.Columns
                Select Case oColumn.Name
                    Case "Reference"
                        oColumn.DataPropertyName = "Reference" ' Source Col
                        oColumn.HeaderText = "Reference"
                        oColumn.Width = 120
                        oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        oColumn.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        oColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        oColumn.DisplayIndex = 0
                    Case "Date"
                        oColumn.DataPropertyName = "Date" ' Source Col
                        oColumn.HeaderText = "Date"
                        oColumn.Width = 100
                        oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        oColumn.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        oColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        ' Shows the day, the abbreviated month name and the four-digit year,
                        ' separated by slashes.
                        oColumn.DefaultCellStyle.Format = "dd/MMM/yyyy"
                        oColumn.DisplayIndex = 1
                    Case "ReturnSite"
                        oColumn.DataPropertyName = "ReturnSite"
                        oColumn.HeaderText = "Return Site"
                        oColumn.Width = 120
                        oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        oColumn.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        oColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        oColumn.DisplayIndex = 2
                    Case "Supplier"
                        oColumn.DataPropertyName = "Supplier"
                        oColumn.HeaderText = "Supplier"
                        oColumn.Width = 150
                        oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        oColumn.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        oColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        oColumn.DisplayIndex = 3
                    Case "SupplierReturnStatus"
                        oColumn.DataPropertyName = "SupplierReturnStatus"
                        oColumn.HeaderText = "Status"
                        oColumn.Width = 120
                        oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        oColumn.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        oColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        oColumn.DisplayIndex = 4
                    Case Else
                        oColumn.Visible = False
                End Select
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Protected Sub BindData(ByVal ds As DataSet)

        Try

            ' Sets the data source and drop downs for the Filter fields
            Dim dtSite As DataTable
            Dim dtSupplier As DataTable
            Dim dtSupplierReturnStatus As DataTable
            Dim dtTrackableFormat As DataTable
            Dim drSite, drSupplier, drSupplierReturnstatus, dtrTrackableFormat, dtrTrackableOther As DataRow
            Dim dv As DataView
            Dim drv As DataRow

            ' Return Site
            dtSite = ds.Tables("tblSite").Copy
            drSite = dtSite.NewRow
            ' SiteID 0 is the "All" choice, and Search passes it to the service as the return site
            ' filter.
            drSite.Item("SiteID") = 0
            drSite.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
            dtSite.Rows.InsertAt(drSite, 0)
            With cmbReturnSite
                .DataSource = dtSite.DefaultView
                .ValueMember = "SiteID"
                .DisplayMember = "Name"
                ' The logged-in site becomes the default filter; the "All" row stays available.
                .SelectedValue = LoggedInSiteID
            End With

            ' Supplier
            dtSupplier = ds.Tables("tblSupplier").Copy
            drSupplier = dtSupplier.NewRow
            drSupplier.Item("SupplierID") = 0
            drSupplier.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
            ' The "All" row is marked active so that the active-only filter below keeps it.
            drSupplier.Item("bIsActive") = 1
            dtSupplier.Rows.InsertAt(drSupplier, 0)
            dv = New DataView(dtSupplier)
            ' Builds the filter string "bIsActive=True", so only active suppliers and the "All"
            ' row are listed.
            dv.RowFilter = "bIsActive=" & True
            With cmbSupplier
                .DataSource = dv
                .ValueMember = "SupplierID"
                .DisplayMember = "Name"
            End With

            ' Status
            dtSupplierReturnStatus = ds.Tables("tblSupplierReturnStatus").Copy
            For Each drv In dtSupplierReturnStatus.Rows
                ' Only status IDs 5, 9 and 10 are kept; deleted rows drop out of DefaultView,
                ' which is what the combo binds to.
                If drv("SupplierReturnStatusID") <> 9 And drv("SupplierReturnStatusID") <> 10 And drv("SupplierReturnStatusID") <> 5 Then
                    drv.Delete()
                End If
            Next
            ' The "All" status row, ID 0, is added after the filtering, so the loop never removes
            ' it.
            drSupplierReturnstatus = dtSupplierReturnStatus.NewRow
            drSupplierReturnstatus.Item("SupplierReturnStatusID") = 0
            drSupplierReturnstatus.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
            dtSupplierReturnStatus.Rows.InsertAt(drSupplierReturnstatus, 0)
            With cmbStatus
                .DataSource = dtSupplierReturnStatus.DefaultView
                .ValueMember = "SupplierReturnStatusID"
                .DisplayMember = "Name"
            End With

            With cmbRALevel
                ' Index 0 also fires cmbRALevel_SelectedIndexChanged, which disables the RA number
                ' box.
                .SelectedIndex = 0
            End With

            With cmbTrackableFormat

                .Items.Clear()

                ' Lookup data table
                dtTrackableFormat = ds.Tables("tblTrackableFormat").Copy

                ' Add "<< Any Trackable Format >>"
                dtrTrackableFormat = dtTrackableFormat.NewRow
                ' Inserted at position 0 first, then pushed down to index 1 by the next insert.
                dtrTrackableFormat("TrackableFormatID") = 0
                dtrTrackableFormat("Name") = Calritro.View.Common.mCommon.TranslateText("<< Any Trackable Format >>", "")
                dtTrackableFormat.Rows.InsertAt(dtrTrackableFormat, 0)

                ' Add "<< Trackable Or Other >>" first
                dtrTrackableOther = dtTrackableFormat.NewRow
                ' The final order is index 0 "<< Trackable Or Other >>" (ID -1), index 1 "<< Any
                ' Trackable Format >>" (ID 0), then the real formats. ValidateInputs and the
                ' enable logic rely on these indexes.
                dtrTrackableOther("TrackableFormatID") = -1
                dtrTrackableOther("Name") = Calritro.View.Common.mCommon.TranslateText("<< Trackable Or Other >>", "")
                dtTrackableFormat.Rows.InsertAt(dtrTrackableOther, 0)

                .DataSource = dtTrackableFormat
                .ValueMember = "TrackableFormatID"
                .DisplayMember = "Name"
                ' The default is index 0, so the first search sends -1 as the trackable format and
                ' needs no number.
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Searches for pending supplier despatches
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Protected Sub MergeSTSearch(ByRef ds As DataSet, _
                                ByVal SupplierReturnID As Integer, _
                                ByVal Reference As String, _
                                ByVal ReturnSiteID As Integer, _
                                ByVal SupplierID As Integer, _
                                ByVal SupplierReturnStatusID As Integer, _
                                ByVal RALevelID As Short, _
                                ByVal RANumber As String, _
                                ByVal TrackableFormatID As Integer, _
                                ByVal TrackableNumber As String)

        Dim dsTemp As DataSet

        Try
            ' remove prev tblSupplierReturnSearch from dsMain before reloading results
            If Not ds.Tables("tblSupplierReturnSearch") Is Nothing Then
                ' Clearing the previous rows before merging makes each search show only the latest
                ' results instead of adding them to the earlier ones. On the first search the
                ' table does not exist yet, and Merge creates it.
                ds.Tables("tblSupplierReturnSearch").Clear()
            End If
            ' Every filter is sent to the service along with the session's dealer code.
            dsTemp = Common.oWS.SupplierDespatchSearchPending(SupplierReturnID, Reference, ReturnSiteID, SupplierID, SupplierReturnStatusID, RALevelID, RANumber, TrackableFormatID, TrackableNumber, cSession.DealerCode)
            ' Merge with preserveChanges True adds the result table and its rows to ds.
            ds.Merge(dsTemp, True)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Searchs for and displays the results
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub Search()

        Dim SupplierReturnID As Integer

        If Not ValidateInputs() Then
            Exit Sub
        End If

        ' Always 0 here, so a search is never limited to one specific return.
        SupplierReturnID = 0

        Try

            ' Each combo's "All" row supplies 0, and the default trackable format supplies -1. For
            ' RA level the index itself is sent, so index 0 sends 0.
            MergeSTSearch(dsMain, _
                            SupplierReturnID, _
                            Trim(txtReference.Text), _
                            IIf(cmbReturnSite.SelectedIndex > -1, cmbReturnSite.SelectedValue, 0), _
                            IIf(cmbSupplier.SelectedValue > -1, cmbSupplier.SelectedValue, 0), _
                            IIf(cmbStatus.SelectedValue > -1, cmbStatus.SelectedValue, 0), _
                            cmbRALevel.SelectedIndex, _
                            Trim(txtRANumber.Text), _
                            IIf(cmbTrackableFormat.SelectedIndex > -1, cmbTrackableFormat.SelectedValue, 0), _
                            Trim(txtTrackableNumber.Text))

            ' The grid is rebound to the refreshed view after every search. If the result has no
            ' tblSupplierReturnSearch, this throws, and the general handler below shows the error.
            dgvDetails.DataSource = dsMain.Tables("tblSupplierReturnSearch").DefaultView

        Catch ex As InvalidCastException
            ' Cast failures, such as converting a combo's SelectedValue, are shown with their
            ' detail text; other errors show only the message.
            ShowError("Invalid Stock Transfer Number: ", ex.Message)
        Catch ex As Exception
            ShowError(ex.Message)
        End Try

    End Sub

#End Region

#Region " Form and Control Events "

    ''' <summary>
    ''' The order matters: lookups must exist before binding, the combos must be bound before Search
    ''' reads them, and the grid columns exist only after Search has set the DataSource.
    ''' </summary>
    Private Sub frmSupplierDespatchSearchPending_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LoadData(dsMain)
        BindData(dsMain)

        ' Show all on form load
        Search()
        SetDataGridStyles()

    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Search()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        Dim RowNum As Integer
        Dim cm As CurrencyManager
        Dim drv As DataRowView

        ' With no current row the click does nothing, and the dialog stays open.
        If dgvDetails.CurrentRow Is Nothing Then
            Exit Sub
        End If

        RowNum = dgvDetails.CurrentRow.Index

        Try
            ' The grid is bound to this same DefaultView, so the grid row index addresses the
            ' matching view row. For example, with 3 result rows, index 2 passes the check (3 > 2)
            ' and reads the third view row.
            If RowNum > -1 AndAlso dsMain.Tables("tblSupplierReturnSearch").Rows.Count > RowNum Then

                cm = BindingContext(dgvDetails.DataSource, dgvDetails.DataMember)
                drv = dsMain.Tables("tblSupplierReturnSearch").DefaultView.Item(dgvDetails.CurrentRow.Index)

                Me.SupplierReturnID = drv("SupplierReturnID")
            Else
                ' The dialog still closes with OK here, so callers must treat -1 as no valid
                ' selection.
                Me.SupplierReturnID = -1
            End If

            Me.DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            ShowError(ex.Message)
        End Try

    End Sub

    Private Sub cmbRALevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRALevel.SelectedIndexChanged
        ' Index 0 means no RA level filter, so the RA number is only editable for the other
        ' levels.
        txtRANumber.Enabled = Not cmbRALevel.SelectedIndex = 0
    End Sub

    Private Sub cmbTrackableFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTrackableFormat.SelectedIndexChanged
        ' Matches ValidateInputs: only formats from index 1 on use a trackable number, and its
        ' label is greyed out along with it.
        txtTrackableNumber.Enabled = cmbTrackableFormat.SelectedIndex > 0
        lblTrackableNumber.Enabled = txtTrackableNumber.Enabled
    End Sub

    Private Sub txtReference_KeyUp(ByVal sender As System.Object, ByVal e As KeyEventArgs) Handles txtTrackableNumber.KeyUp, _
                                                                                                    txtRANumber.KeyUp, _
                                                                                                    cmbRALevel.KeyUp, _
                                                                                                    cmbTrackableFormat.KeyUp, _
                                                                                                    cmbStatus.KeyUp, _
                                                                                                    cmbSupplier.KeyUp, _
                                                                                                    cmbReturnSite.KeyUp, _
                                                                                                    txtReference.KeyUp
        ' if press ENTER -> perform Search
        Try
            ' Enter in any filter field runs Search. Search catches its own errors, so this
            ' handler only reports errors raised outside it.
            If e.KeyCode = Keys.Enter Then
                Search()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvDetails_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.DoubleClick
        Dim RowNum As Integer
        Dim cm As CurrencyManager
        Dim drv As DataRowView

        Try

            ' Does the same as btnSelect_Click, but the current-row check is inside the Try and
            ' errors go straight to a message box.
            If dgvDetails.CurrentRow Is Nothing Then Exit Sub

            RowNum = dgvDetails.CurrentRow.Index

            If RowNum > -1 AndAlso dsMain.Tables("tblSupplierReturnSearch").Rows.Count > RowNum Then

                cm = BindingContext(dgvDetails.DataSource, dgvDetails.DataMember)
                drv = dsMain.Tables("tblSupplierReturnSearch").DefaultView.Item(dgvDetails.CurrentRow.Index)

                Me.SupplierReturnID = drv("SupplierReturnID")
            Else
                Me.SupplierReturnID = -1
            End If

            Me.DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
