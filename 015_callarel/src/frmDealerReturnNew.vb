' Windows form for creating, editing, completing and cancelling dealer returns. It keeps a header
' dataset (mDealerReturn) and a detail dataset (mDealerReturnDtl), and the detail dataset's
' tblDealerReturnDetail table is bound to dgvAuthorize through dvSearchData. Other forms feed data
' in through the SaleCustomer, SelectedItems and DealerReturnID setters, which call SetCustomer,
' addItems and OpenReturn in turn. setControls enables controls for each Level stage, and
' Level.Load also resets everything through ClearControls. SaveReturn validates the input, fills
' the header row, merges the details in, sends both through oWS and then reloads the saved record
' with OpenReturn; most errors are caught and shown in message boxes.
Option Compare Text

Imports System.Data
Imports System.Web.Services.Protocols
Imports Calritro.Reports
Imports Calritro.View.Common

''' <summary>
''' Child dialogs opened from this form receive it as CalritroOwner. The public property setters
''' below load a dealer, items or a saved return into the form.
''' </summary>
Public Class frmDealerReturnNew
    Inherits frmBase

#Region "Enums"

    ''' <summary>
    ''' Stages passed to setControls to decide which buttons and fields are enabled. Load (-1) also
    ''' clears the form and zeroes mDealerReturnID.
    ''' </summary>
    Private Enum Level
        Load = -1
        NewReturn = 0
        OpenReturn = 1
        SaveReturn = 2
        ComformReturn = 3
        OpenComformReturn = 4
        CancelGRA = 5
    End Enum

    ''' <summary>
    ''' Values stored in the header's DealerReturnStatusID. SaveReturn writes its Status argument
    ''' there directly, and OpenReturn maps 1, 2 and 3 to the OpenReturn, OpenComformReturn and
    ''' CancelGRA stages.
    ''' </summary>
    Public Enum DealerReturnStatus
        Incomplete = 1
        IssueGRA = 2
        CancelGRA = 3
    End Enum
#End Region

#Region "Declarations"

    ''' <summary>
    ''' Read by CreateGridColumnStyle. When True, the Qty column gets True in the read-only position
    ''' whatever IsReadOnly says.
    ''' </summary>
    Dim IsTrackableItem As Boolean
    ''' <summary>
    ''' CustomerID of the chosen dealer, or 0 when none is chosen. ValidateInput, the scan box, the
    ''' note button and the dealer link all stop when it is 0, and LoadDealerReturnNew only runs
    ''' when it is above 0.
    ''' </summary>
    Dim mDealerID As Integer
    Dim mdvSearchData As DataView
    ''' <summary>
    ''' Row pushed in through SaleCustomer. SetCustomer reads its CustomerID and OrganisationName
    ''' columns.
    ''' </summary>
    Dim drSaleCustomer As DataRow
    ''' <summary>
    ''' Header dataset. Row 0 of tblDealerReturn is the return being edited, and after OpenReturn it
    ''' also carries the tblDealerReturnDetail rows that DealerReturnSelect returns.
    ''' </summary>
    Private mDealerReturn As New DataSet
    ''' <summary>
    ''' DefaultView of the current tblDealerReturnDetail table, recreated by BindSearchResult and
    ''' bound to dgvAuthorize. The duplicate checks in both addItems overloads read its Table.
    ''' </summary>
    Dim dvSearchData As DataView
    ''' <summary>
    ''' Backing field for Note. Its text is written to the header's Notes column on save and on
    ''' cancel.
    ''' </summary>
    Private mNote As String
    ''' <summary>
    ''' Detail dataset shown in the grid. ClearControls reloads it from ListDealerReturnItems with
    ''' dealer -1, OpenReturn merges saved rows into it, and SaveReturn merges its detail table into
    ''' mDealerReturn before sending.
    ''' </summary>
    Private mDealerReturnDtl As New DataSet
    ''' <summary>
    ''' Holds the rows last handed to SelectedItems.
    ''' </summary>
    Private mdrSelectedItem() As DataRow
    ''' <summary>
    ''' Is 0 while the return is unsaved, which makes SaveReturn add a new header row. After a save
    ''' it holds the ID the service returns.
    ''' </summary>
    Private mDealerReturnID As Integer
    ''' <summary>
    ''' Passed to mCommon.GetNextReference when a GRA number is issued on completion.
    ''' </summary>
    Private Const mObjectTypeID As Integer = 22

#End Region

#Region "Properties"


    ''' <summary>
    ''' A non-Nothing row immediately sets mDealerID and the dealer link text through SetCustomer.
    ''' </summary>
    Public WriteOnly Property SaleCustomer() As DataRow
        Set(ByVal value As DataRow)
            drSaleCustomer = value
            SetCustomer()
        End Set
    End Property

    ''' <summary>
    ''' Setting the rows merges them into the detail table through addItems(DataRow()). Rows already
    ''' present get their quantity overwritten instead of being added again.
    ''' </summary>
    Public Property SelectedItems() As DataRow()
        Get
            Return mdrSelectedItem
        End Get
        Set(ByVal value As DataRow())
            mdrSelectedItem = value
            addItems(mdrSelectedItem)
        End Set
    End Property

    Public Property Note() As String
        Get
            Return mNote
        End Get
        Set(ByVal Value As String)
            mNote = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting an ID loads that return into the form straight away through OpenReturn. Setting 0
    ''' only stores it, because OpenReturn exits early when the ID is 0.
    ''' </summary>
    Public Property DealerReturnID() As Integer
        Get
            Return mDealerReturnID
        End Get
        Set(ByVal Value As Integer)
            mDealerReturnID = Value
            OpenReturn()
        End Set
    End Property

#End Region

#Region "Private Functions"

    ''' <summary>
    ''' Rebuilds every dgvAuthorize column and binds each one to a tblDealerReturnDetail field by
    ''' name. BindSearchResult calls it after each rebind because AutoGenerateColumns is off.
    ''' IsReadOnly is passed for the user-editable columns (Qty, invoice, authorise, reason, RA
    ''' number, disconnection code, comment, sale reference), while the other columns always get
    ''' True in the same position.
    ''' </summary>
    Private Sub CreateGridColumnStyle(Optional ByVal IsReadOnly As Boolean = False)

        Try
            mCommon.GridStyling(dgvAuthorize)

            ' Tabstops and appearance
            dgvAuthorize.AllowUserToAddRows = False
            dgvAuthorize.AllowUserToDeleteRows = False
            dgvAuthorize.AutoGenerateColumns = False
            dgvAuthorize.MultiSelect = False
            dgvAuthorize.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvAuthorize.AllowUserToResizeColumns = True
            dgvAuthorize.RowHeadersWidth = 22
            dgvAuthorize.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgvAuthorize.Columns
                ' Columns are cleared first, so calling this on every rebind does not stack
                ' duplicate columns.
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Product Name", "Name", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing))
                If IsTrackableItem = True Then
                    .Add(mCommon.AddDataGridViewColumn("Qty", "Quantity", 60, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing))
                Else
                    .Add(mCommon.AddDataGridViewColumn("Qty", "Quantity", 60, DataGridViewContentAlignment.MiddleRight, IsReadOnly, mCommon.GridColumnType.TextColumn, "#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing))
                End If

                .Add(mCommon.AddDataGridViewColumn("Invoice Number", "InvoiceReference", 125, DataGridViewContentAlignment.MiddleLeft, IsReadOnly, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Sold Date", "SoldDate", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' Each rebuild fetches both combo lists from the service again. Their "<<Not
                ' Set>>" row with ID 0 lets rows that hold status or reason 0 still display a
                ' matching item.
                .Add(mCommon.AddDataGridViewColumn("Authorise", "DealerReturnDetailStatusID", 100, DataGridViewContentAlignment.MiddleLeft, IsReadOnly, mCommon.GridColumnType.ComboColumn, "", Nothing, DealerReturnDetailStatusList(), "Name", "DealerReturnDetailStatusID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Return Reason", "ReturnReasonID", 150, DataGridViewContentAlignment.MiddleLeft, IsReadOnly, mCommon.GridColumnType.ComboColumn, "", Nothing, ReturnReasonList(), "ReturnReason", "ReturnReasonID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("RA Number", "RANumber", 75, DataGridViewContentAlignment.MiddleLeft, IsReadOnly, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Return Policy", "ReturnType", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Connected Date", "ConnectedDate", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.Calender, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Trackable Detail", "TrackableDetail", 550, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Network Disconnection Code", "NetworkDisconnectionCode", 275, DataGridViewContentAlignment.MiddleLeft, IsReadOnly, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Disconnected Date", "DisconnectedDate", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.Calender, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Customer Return Window", "ReturnWindow", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Supplier Product Code", "DealerProductCode", 90, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Return Comment", "ReturnComment", 175, DataGridViewContentAlignment.MiddleLeft, IsReadOnly, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Connection Reference", "ConnectionReference", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Sale Reference", "SaleOrderReference", 125, DataGridViewContentAlignment.MiddleLeft, IsReadOnly, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Fetches the authorise statuses and places a translated "&lt;&lt;Not Set&gt;&gt;" row with ID
    ''' 0 first. New detail rows whose status is 0 therefore show a value in the combo column. If
    ''' the call fails, the error is shown and Nothing is returned.
    ''' </summary>
    Private Function DealerReturnDetailStatusList() As DataView
        'List all rows of the table
        Try
            Dim ds As DataSet
            Dim dsTables As DataTable
            Dim dr As DataRow
            Dim dvView As DataView

            'call the select method of webservice
            ds = oWS.ListDealerReturnDetailStatus(cSession.DealerCode)
            dsTables = ds.Tables(0)
            dr = dsTables.NewRow
            dr("DealerReturnDetailStatusID") = 0
            dr("Name") = mCommon.TranslateText("<<Not Set>>", "")
            ' InsertAt 0 puts the placeholder at the top of the drop-down rather than after the
            ' service rows.
            ds.Tables(0).Rows.InsertAt(dr, 0)
            dvView = ds.Tables(0).DefaultView
            Return dvView
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as DealerReturnDetailStatusList, this time for return reasons. ID 0 is the
    ''' value ValidateDealerReturnDetailInput rejects with "Please select return reason".
    ''' </summary>
    Private Function ReturnReasonList() As DataView
        Try
            Dim ds As DataSet
            Dim dsTables As DataTable
            Dim dr As DataRow
            Dim dvView As DataView

            'call the select method of webservice
            ds = oWS.ReturnReasonList(0, cSession.DealerCode)

            dsTables = ds.Tables(0)
            dr = dsTables.NewRow
            dr("ReturnReasonID") = 0
            dr("ReturnReason") = mCommon.TranslateText("<<Not Set>>", "")
            ds.Tables(0).Rows.InsertAt(dr, 0)

            dvView = ds.Tables(0).DefaultView
            Return dvView
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Binds the despatch method combo to the service list, shows Name, uses DispatchMethodID as
    ''' the value and selects the first entry.
    ''' </summary>
    Private Function ListDespatchMethod()
        Try
            Dim ds As DataSet

            ds = oWS.DespatchMethodList(0, cSession.DealerCode)
            With cmbDespatchMethod
                .DisplayMember = "Name"
                .ValueMember = "DispatchMethodID"
                .DataSource = ds.Tables(0)
                ' Selecting index 0 also raises cmbDespatchMethod_SelectedIndexChanged, which sets
                ' the courier combo's style.
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Binds the courier combo to the tblCourier table and uses SupplierID as the value. It has no
    ''' handler of its own, so a failure here reaches the catch in frmDealerReturnNew_Load.
    ''' </summary>
    Private Function ListCourier()
        Dim ds As DataSet

        ds = oWS.ListCouriers(cSession.DealerCode)

        With cmbCourier
            .DisplayMember = "Name"
            .ValueMember = "SupplierID"
            .DataSource = ds.Tables("tblCourier")
        End With
    End Function

    Private Sub SetCustomer()

        ' A Nothing row leaves the current dealer unchanged.
        If drSaleCustomer Is Nothing Then Exit Sub

        Try

            ' CInt throws on a null CustomerID, and the catch reports it without changing the
            ' dealer.
            mDealerID = CInt(drSaleCustomer("CustomerID"))
            ' Appending "" turns a DBNull organisation name into empty text instead of an error.
            lnklblDealer.Text = drSaleCustomer("OrganisationName") & ""
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Sets enabled flags, the status label and the GRA check box for one stage. Each case assigns
    ''' only some controls, so any control a case leaves out keeps the state from the previous call.
    ''' For example, ComformReturn leaves dgvAuthorize.ReadOnly and the quantity buttons as they
    ''' were.
    ''' </summary>
    Private Sub setControls(ByVal LevelReturn As Level)
        Try
            Select Case LevelReturn
                Case Level.NewReturn
                    btnOpen.Enabled = False
                    btnSaveNew.Enabled = True
                    btnNote.Enabled = True
                    btnComplete.Enabled = True
                    btnSearch.Enabled = True
                    btnCancelGRA.Enabled = False
                    btnDealersearch.Enabled = True
                    txtScanItem.Enabled = True
                    btnIncreaseQty.Enabled = True
                    btnDecreaseQty.Enabled = True
                    btnSearch.Enabled = True
                    btnNew.Enabled = False
                    cmbCourier.Enabled = True
                    cmbDespatchMethod.Enabled = True

                Case Level.SaveReturn
                    btnOpen.Enabled = False
                    btnSaveNew.Enabled = True
                    btnNote.Enabled = True
                    btnComplete.Enabled = True
                    btnSearch.Enabled = True
                    btnCancelGRA.Enabled = False
                    btnDealersearch.Enabled = False
                    cmbCourier.Enabled = True
                    cmbDespatchMethod.Enabled = True
                Case Level.ComformReturn
                    btnOpen.Enabled = False
                    btnSaveNew.Enabled = False
                    btnNote.Enabled = False
                    btnComplete.Enabled = False
                    btnSearch.Enabled = False
                    btnDealersearch.Enabled = False
                    btnCancelGRA.Enabled = False
                    cmbCourier.Enabled = False
                    cmbDespatchMethod.Enabled = False

                    lblDealerReturnStatus.Text = mCommon.mstrCompleteText

                Case Level.OpenComformReturn
                    btnOpen.Enabled = False
                    btnSaveNew.Enabled = False
                    btnNote.Enabled = True
                    btnComplete.Enabled = False
                    btnSearch.Enabled = False
                    btnDealersearch.Enabled = False
                    btnCancelGRA.Enabled = True

                    lblDealerReturnStatus.Text = mCommon.mstrCompleteText
                    chkGRAIssued.Checked = True

                    ' The grid is locked once the GRA has been issued. ClearControls sets ReadOnly
                    ' back to False, and the column rebuild keeps the editable columns open
                    ' otherwise.
                    dgvAuthorize.ReadOnly = True
                    btnNew.Enabled = False
                    cmbCourier.Enabled = False
                    cmbDespatchMethod.Enabled = False
                Case Level.OpenReturn
                    btnOpen.Enabled = False
                    btnSaveNew.Enabled = True
                    btnNote.Enabled = True
                    btnComplete.Enabled = True
                    btnSearch.Enabled = True
                    btnDealersearch.Enabled = False

                    lblDealerReturnStatus.Text = mCommon.mstrIncompleteText
                    chkGRAIssued.Checked = False
                    btnCancelGRA.Enabled = False
                    btnIncreaseQty.Enabled = True
                    btnDecreaseQty.Enabled = True
                    cmbCourier.Enabled = True
                    cmbDespatchMethod.Enabled = True
                    txtScanItem.Enabled = True

                ' The full reset, used at form load and by Cancel. It disables every editing
                ' control, leaves only Open and New enabled, and then clears the data.
                Case Level.Load

                    btnComplete.Enabled = False
                    btnCancelGRA.Enabled = False
                    btnSaveNew.Enabled = False
                    btnNote.Enabled = False
                    btnDealersearch.Enabled = False
                    btnPrint.Enabled = False
                    btnSearch.Enabled = False
                    btnOpen.Enabled = True
                    txtScanItem.Enabled = False
                    btnIncreaseQty.Enabled = False
                    btnDecreaseQty.Enabled = False
                    btnNew.Enabled = True
                    cmbCourier.Enabled = False
                    cmbDespatchMethod.Enabled = False
                    ' Zeroed before ClearControls so that the next SaveReturn inserts a new header
                    ' row rather than updating the old one.
                    mDealerReturnID = 0
                    ClearControls()

                Case Level.CancelGRA
                    btnOpen.Enabled = False
                    btnSaveNew.Enabled = False
                    btnNote.Enabled = True
                    btnComplete.Enabled = False
                    btnSearch.Enabled = False
                    btnDealersearch.Enabled = False
                    btnCancelGRA.Enabled = False

                    lblDealerReturnStatus.Text = mCommon.mstrConcelText
                    ' The GRA box stays ticked because a cancelled return had a GRA issued before
                    ' it was cancelled.
                    chkGRAIssued.Checked = True

                    btnIncreaseQty.Enabled = False
                    btnDecreaseQty.Enabled = False
                    dgvAuthorize.ReadOnly = True
                    cmbCourier.Enabled = False
                    cmbDespatchMethod.Enabled = False

            End Select
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Drops both datasets, then reloads the detail dataset from ListDealerReturnItems with dealer
    ''' -1 and rebinds. This keeps the grid bound to a tblDealerReturnDetail table. mDealerReturn
    ''' stays Nothing until OpenDealerReturn or OpenReturn fills it again.
    ''' </summary>
    Private Sub ClearControls()
        Try
            mDealerReturn = Nothing
            mDealerReturnDtl = Nothing

            mDealerReturnDtl = oWS.ListDealerReturnItems(-1, 0, "", 0, "", "", #1/1/1800#, #1/1/1800#, cSession.DealerCode)
            BindSearchResult()

            txtGRANo.Text = ""
            lnklblDealer.Text = "Please Select"
            mDealerID = 0

            ' The courier value is set before the despatch method. Setting cmbDespatchMethod to
            ' value 1 then raises its change handler, which sets the courier combo back to
            ' DropDownList.
            cmbCourier.SelectedValue = -1
            cmbCourier.DropDownStyle = ComboBoxStyle.DropDownList
            cmbDespatchMethod.SelectedValue = 1

            dtpAuthorizationIssued.Value = Date.Today
            dtpAuthorizationIssued.Checked = False
            dtpRequestSubmitted.Value = Date.Today
            dtpRequestSubmitted.Checked = False
            txtRequestSubmittedBy.Text = ""
            txtScanItem.Text = ""
            lblDealerReturnStatus.Text = ""

            chkCreditNoteRaised.Checked = False
            chkGRAIssued.Checked = False
            chkReceived.Checked = False
            ' Cleared through the Note property, so the header's Notes column is blank on the next
            ' save.
            Me.Note = ""
            chkReceived.Enabled = False
            chkCreditNoteRaised.Enabled = False
            ' These three boxes only display status loaded by OpenReturn and are never edited
            ' here.
            chkGRAIssued.Enabled = False

            dgvAuthorize.ReadOnly = False

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the submitted-by box with the logged-in employee's first and last name from
    ''' EmployeeList. Before the call it puts the session user name and password on oWS through
    ''' cCalritroAuthenticationValue. If the employee ID is not in the list, indexing (0) throws and
    ''' the general handler reports it.
    ''' </summary>
    Private Sub RequestSubmittedBy()
        Try
            Dim ds As DataSet

            'set the credentials
            Dim oCredentials As New ws.cCalritroAuthentication
            oCredentials.UserName = cSession.UserName
            oCredentials.Password = cSession.Password
            oWS.cCalritroAuthenticationValue = oCredentials

            ds = oWS.EmployeeList(cSession.DealerCode)
            Me.txtRequestSubmittedBy.Text = ds.Tables(0).Select("Employeeid=" & cSession.LogedInEmployeeID)(0)("FirstName") & " " & ds.Tables(0).Select("Employeeid=" & cSession.LogedInEmployeeID)(0)("LastName")
        Catch e As SoapException
            ' Only these two SOAP messages are shown. Any other SoapException ends the method with
            ' no message and the box unchanged.
            If e.Message.Contains("Authentication failed") Then
                MessageBox.Show("Authentication failed", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ElseIf e.Message.Contains("Please supply credentials") Then
                MessageBox.Show("Please supply credentials", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Replaces mDealerReturn with the header dataset for the given ID. LoadDealerReturnNew passes
    ''' -1, and the tblDealerReturn table in that result is where SaveReturn adds the new header
    ''' row.
    ''' </summary>
    Private Sub OpenDealerReturn(ByVal DealerReturnID As Integer)
        Try
            mDealerReturn = oWS.DealerReturnSelect(cSession.DealerCode, DealerReturnID, 0)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Binds the grid to the DefaultView of whatever tblDealerReturnDetail table mDealerReturnDtl
    ''' currently holds, then rebuilds the columns and editable colours. It must run after
    ''' mDealerReturnDtl is replaced or rows are imported, so the grid shows the current table.
    ''' </summary>
    Private Sub BindSearchResult()
        Try
            dvSearchData = mDealerReturnDtl.Tables("tblDealerReturnDetail").DefaultView
            With dvSearchData
                .AllowDelete = True
                .AllowEdit = True
                ' Edits through the view write straight back to the detail rows, and the quantity
                ' buttons and SaveReturn rely on that.
                .AllowNew = True
            End With
            dgvAuthorize.DataSource = dvSearchData
            ' Called with IsReadOnly left False, so the editable columns reopen on every rebind.
            ' Completed and cancelled returns are locked through dgvAuthorize.ReadOnly in
            ' setControls instead.
            CreateGridColumnStyle()
            mCommon.GridStylingSetEditableColor(dgvAuthorize)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs after the dealer search dialog closes. It fills submitted-by, loads a blank header
    ''' dataset, rebinds the grid and enables the NewReturn stage. If no dealer was chosen,
    ''' mDealerID stays 0 and nothing changes.
    ''' </summary>
    Private Sub LoadDealerReturnNew()
        Try
            'If DealerID pass 
            If mDealerID > 0 Then
                RequestSubmittedBy()
                OpenDealerReturn(-1)
                BindSearchResult()

                setControls(Level.NewReturn)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Cancels the open return by setting its header status to CancelGRA, stamping the dates and
    ''' employee, and saving the whole header dataset. The form then moves to the CancelGRA stage
    ''' without reloading from the service.
    ''' </summary>
    Private Sub CancelReturn()
        Try
            Dim dr As DataRow
            Dim ds As DataSet

            dr = mDealerReturn.Tables("tblDealerReturn").Rows(0)
            ' Any non-null Received value, including 0, blocks cancellation. Only DBNull lets it
            ' proceed.
            If IsDBNull(dr("Received")) = True Then
                dr("DealerReturnStatusID") = DealerReturnStatus.CancelGRA
                ' CreatedDate and CreatedEmployeeID are overwritten with the current time and user
                ' here, the same way SaveReturn does it.
                dr("CreatedDate") = Date.Now
                dr("UpdatedDate") = Date.Now
                dr("CreatedEmployeeID") = cSession.LogedInEmployeeID
                dr("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                dr("RequestSubmittedBy") = txtRequestSubmittedBy.Text
                dr("Notes") = mNote

                ds = oWS.SaveDealerReturn(mDealerReturn, cSession.DealerCode)
                mCommon.MsgBox("Saved successfully.", MsgBoxStyle.Information, "calritro connect")
                setControls(Level.CancelGRA)

            Else
                mCommon.MsgBox("Cannot cancel after receiving.", MsgBoxStyle.Information, "calritro connect")
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when any current row of the first table has trackabledetail containing
    ''' searchItem, using LIKE '%x%'. A Nothing dataset, no tables, no match or a filter error all
    ''' give False. The match is a substring, so scanning "123" matches an existing "91234". Deleted
    ''' rows are skipped by Select, so an item removed from the grid can be scanned again.
    ''' </summary>
    Private Function CheckReplicateTrackableAvailability(ByVal ds As DataSet, ByVal searchItem As String) As Boolean
        Try
            If Not ds Is Nothing Then
                If ds.Tables.Count > 0 Then
                    Dim filter As String
                    Dim drFound() As DataRow
                    filter = ""
                    drFound = ds.Tables(0).Select("trackabledetail like  '%" & searchItem & "%' ")
                    If drFound.Length > 0 Then
                        Return True
                    End If
                End If
            End If

            Return False

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Adds one scanned item. It looks the code up for the current dealer, reports a duplicate if
    ''' the code already appears in the grid's table, and otherwise imports the first returned row
    ''' with quantity 1 and rebinds. It returns True both when the item is added and when it is
    ''' reported as a duplicate, so the caller clears the box. It returns False (the default) when
    ''' nothing is found or an error occurs, and the caller then reports the item as not found.
    ''' </summary>
    Private Function addItems(ByVal scanitem As String, ByVal IsScan As Boolean) As Boolean

        Try
            Dim drEach As DataRow
            Dim ds As DataSet = Nothing

            '#region "Check Replicate"
            If IsScan = True Then
                Dim dsT As New DataSet
                'Call webservice and search the item
                ds = oWS.ListDealerReturnItems(mDealerID, 0, scanitem.Trim, 0, "", "", #1/1/1800#, #1/1/1800#, cSession.DealerCode)

                If ds.Tables(0).Rows.Count > 0 Then
                    ' Copies the grid's current table into a scratch dataset, so the duplicate
                    ' check reads it as table 0.
                    dsT.Merge(dvSearchData.Table)
                    If CheckReplicateTrackableAvailability(dsT, scanitem) = True Then
                        mCommon.MsgBox("This item has been added already.", MsgBoxStyle.Information, "calritro connect")
                        Return True
                    End If
                Else
                    ' No match leaves the function with its default False result.
                    Exit Function
                End If
            End If
            '#end region

            mDealerReturnDtl.Tables("tblDealerReturnDetail").NewRow()

            ' Only the first returned row is used, even if the lookup finds several.
            drEach = ds.Tables(0).Rows(0)
            ' SetAdded makes the imported copy keep the Added state, so the save inserts it as a
            ' new detail row.
            drEach.SetAdded()

            If IsScan = True Then
                ' Scanned items always start at 1. btnIncreaseQty also holds trackable rows at 1.
                drEach("Quantity") = 1
            End If
            mDealerReturnDtl.Tables("tblDealerReturnDetail").ImportRow(drEach)
            BindSearchResult()

            ' The dealer can only be changed while the detail table has no rows, including rows
            ' marked deleted.
            If dvSearchData.Table.Rows.Count > 0 Then
                btnDealersearch.Enabled = False
            Else
                btnDealersearch.Enabled = True
            End If

            Return True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Merges rows chosen in the item search. A trackable row (TrackableItemID set) whose
    ''' TrackableDetail already appears in the grid only has its quantity overwritten. A
    ''' non-trackable row matching an existing row on ProductID and InvoiceReference is handled the
    ''' same way. Every other row is marked Added, stamped with the current mDealerReturnID and
    ''' imported.
    ''' </summary>
    Private Function addItems(ByVal drItems() As DataRow) As Boolean

        Try
            Dim drFilter() As DataRow
            Dim ds As New DataSet

            Dim dr As DataRow
            Dim drUpdate As DataRow
            For Each dr In drItems
                If dr("TrackableItemID") IsNot DBNull.Value Then

                    ' ds is built up across the loop, so later rows are checked against the grid's
                    ' table as it is then.
                    ds.Merge(dvSearchData.Table)

                    If CheckReplicateTrackableAvailability(ds, CStr(dr("TrackableDetail") & "")) = True Then
                        ' The row to update is found by TrackableItemID, although the duplicate
                        ' was detected by TrackableDetail. If no row has that ID, indexing (0)
                        ' throws into the catch.
                        drUpdate = mDealerReturnDtl.Tables("tblDealerReturnDetail").Select("TrackableItemID = " & dr("TrackableItemID"))(0)
                        drUpdate("Quantity") = dr("Quantity")
                    Else
                        dr.SetAdded()
                        dr("DealerReturnID") = mDealerReturnID
                        mDealerReturnDtl.Tables("tblDealerReturnDetail").ImportRow(dr)
                    End If

                Else
                    ' A null ProductID is compared as 0. For ProductID 57 and invoice A1, the
                    ' filter is Productid='57' and InvoiceReference ='A1'.
                    drFilter = mDealerReturnDtl.Tables("tblDealerReturnDetail").Select("Productid='" & IIf(IsDBNull(dr("Productid")), 0, dr("Productid")) & "' and InvoiceReference ='" & dr("InvoiceReference") & "'")

                    If drFilter.Length > 0 Then
                        ' The incoming quantity replaces the existing one rather than being added
                        ' to it. A row holding 2 that receives 3 ends at 3.
                        drFilter(0)("Quantity") = dr("Quantity")
                    Else
                        dr.SetAdded()
                        dr("DealerReturnID") = mDealerReturnID
                        mDealerReturnDtl.Tables("tblDealerReturnDetail").ImportRow(dr)
                    End If
                End If
            Next

            BindSearchResult()
            If dvSearchData.Table.Rows.Count > 0 Then
                btnDealersearch.Enabled = False
            Else
                btnDealersearch.Enabled = True
            End If
            Return True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Checks the header fields in order and stops at the first failure with a message. RowCount
    ''' only counts real rows here because AllowUserToAddRows is off.
    ''' </summary>
    Private Function ValidateInput() As Boolean

        If Me.dgvAuthorize.RowCount <= 0 Then
            mCommon.MsgBox("Please select the dealer return details then proceed..", MsgBoxStyle.Exclamation, "calritro connect")
            Return False
        End If
        If mDealerID = 0 Then
            mCommon.MsgBox("Please select the dealer then proceed..", MsgBoxStyle.Exclamation, "calritro connect")
            Return False
        End If


        If Me.cmbDespatchMethod.Text = "" Then
            mCommon.MsgBox("Please select the despatch method then proceed..", MsgBoxStyle.Exclamation, "calritro connect")
            Return False
        End If

        ' When the despatch method's value is 2, the courier combo is in free-text style, so some
        ' courier text must be typed.
        If Me.cmbDespatchMethod.SelectedValue = 2 Then
            If Me.cmbCourier.Text = "" Then
                mCommon.MsgBox("Please select the courier then proceed..", MsgBoxStyle.Exclamation, "calritro connect")
                Return False
            End If
        End If

        If txtRequestSubmittedBy.Text = "" Then
            mCommon.MsgBox("Please enter request submitted by field to proceed.", MsgBoxStyle.Information, "calritro connect")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Walks every non-deleted detail row and stops at the first failure. For IssueGRA every row
    ''' needs a nonzero authorise status. For any status, a row with TrackableDetail and an empty
    ''' RANumber fails unless its status is 2, quantity must be present and nonzero, and the reason
    ''' must not be 0. For example, a trackable row with status 1 and a blank RA number fails with
    ''' "Please Insert RA Number".
    ''' </summary>
    Private Function ValidateDealerReturnDetailInput(ByVal dt As DataTable, Optional ByVal ValidateForComple As DealerReturnStatus = DealerReturnStatus.Incomplete) As Boolean
        Dim drEnum As IEnumerator
        Try
            Dim dtRANoshouldbeadded As DateTime = #1/1/1800#
            Dim dtReceivedDatemustbegreaterthanconnecteddate As DateTime = #1/1/1800#

            Dim drEach As DataRow

            drEnum = dt.Rows.GetEnumerator
            While drEnum.MoveNext
                drEach = CType(drEnum.Current, DataRow)
                If drEach.RowState <> DataRowState.Deleted Then

                    If ValidateForComple = DealerReturnStatus.IssueGRA Then
                        ' A null status counts as 0 and fails. Any nonzero status passes this
                        ' check.
                        If Not (IIf(drEach("DealerReturnDetailStatusID") Is DBNull.Value, 0, drEach("DealerReturnDetailStatusID")) <> "0") Then
                            mCommon.MsgBox("Please authorise or reject item(s) before completing the GRA.", MsgBoxStyle.Information, "calritro connect")
                            Return False
                        End If
                    End If


                    If drEach("RANumber").ToString = "" Then
                        If IIf(IsDBNull(drEach("DealerReturnDetailStatusID")), 0, drEach("DealerReturnDetailStatusID")) <> 2 Then

                            If drEach("TrackableDetail").ToString.Trim <> "" Then
                                mCommon.MsgBox("Please Insert RA Number.", MsgBoxStyle.Information, "calritro connect")
                                Return False
                            End If

                        End If
                    End If

                    If drEach("Quantity") Is DBNull.Value Then
                        mCommon.MsgBox("Please insert quantity.", MsgBoxStyle.Information, "calritro connect")
                        Return False
                    End If

                    ' The quantity is parsed from text, so a value such as 1.5 throws, and the
                    ' catch reports it and returns False.
                    If Integer.Parse(CStr(drEach("Quantity"))) = 0 Then
                        mCommon.MsgBox("Please insert quantity.", MsgBoxStyle.Information, "calritro connect")
                        Return False
                    End If

                    ' A DBNull reason becomes an empty string and passes this check. Only an
                    ' explicit 0 is rejected.
                    If drEach("ReturnReasonID").ToString = "0" Then
                        mCommon.MsgBox("Please select return reason.", MsgBoxStyle.Information, "calritro connect")
                        Return False
                    End If
                End If
            End While

            Return True

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Validates the input, then prepares the details according to Status. It fills or creates the
    ''' header row, merges the details into mDealerReturn and sends everything in one service call.
    ''' The form is then cleared and reloaded from the ID the service returns, so it shows what was
    ''' saved. It returns True on success and False when validation fails or an exception occurs.
    ''' </summary>
    Private Function SaveReturn(Optional ByVal Status As DealerReturnStatus = DealerReturnStatus.Incomplete) As Boolean
        Try
            Dim dr As DataRow
            Dim ds As DataSet

            If Not ValidateInput() Then
                Return False
            End If

            If Not ValidateDealerReturnDetailInput(mDealerReturnDtl.Tables("tblDealerReturnDetail"), Status) Then
                Return False
            End If

            If Status = DealerReturnStatus.Incomplete Then
                Dim dri() As DataRow
                ' CurrentRows leaves out deleted rows, whose values would throw if read.
                dri = mDealerReturnDtl.Tables("tblDealerReturnDetail").Select(Nothing, Nothing, DataViewRowState.CurrentRows)

                For i As Integer = 0 To dri.Length - 1
                    Dim drl As DataRow
                    drl = dri(i)
                    If Not IsDBNull(drl("DealerReturnDetailStatusID")) Then
                        If drl("DealerReturnDetailStatusID") = 0 Then
                            ' Rows left at the "<<Not Set>>" status 0 are saved with no status
                            ' instead of 0.
                            drl("DealerReturnDetailStatusID") = DBNull.Value
                        End If
                    End If
                Next
            ElseIf Status = DealerReturnStatus.IssueGRA Then

                ' A GRA number is only drawn on completion. An incomplete save keeps whatever
                ' txtGRANo already holds.
                Me.txtGRANo.Text = mCommon.GetNextReference(cSession.LogedInSiteID, _
                                             cSession.LogedInWorkstationID, mObjectTypeID).ToString()

            End If

            ' ID 0 means the header dataset from OpenDealerReturn(-1) has no row yet, so one is
            ' added. Otherwise row 0 of the loaded return is updated in place.
            If mDealerReturnID = 0 Then
                dr = mDealerReturn.Tables("tblDealerReturn").NewRow()
                mDealerReturn.Tables("tblDealerReturn").Rows.Add(dr)
            Else
                dr = mDealerReturn.Tables("tblDealerReturn").Rows(0)
            End If

            dr("DealerReturnID") = mDealerReturnID
            dr("Reference") = txtGRANo.Text.Trim
            dr("AuthorizationIssuedDate") = dtpAuthorizationIssued.Value
            dr("DealerID") = mDealerID
            dr("RequestSubmittedDate") = dtpRequestSubmitted.Value
            dr("DispatchMethodID") = IIf(IsNothing(cmbDespatchMethod.SelectedValue), DBNull.Value, cmbDespatchMethod.SelectedValue)
            ' CourierID is only written when the despatch value is 1. When the value is 2, the
            ' courier is stored as typed text in CourierName, because the combo is then in Simple
            ' style.
            If cmbDespatchMethod.SelectedValue = 1 Then
                dr("CourierID") = IIf(IsNothing(cmbCourier.SelectedValue), DBNull.Value, cmbCourier.SelectedValue)
            End If
            ' In DropDownList style, CourierName is saved as empty text.
            dr("CourierName") = IIf(cmbCourier.DropDownStyle = ComboBoxStyle.Simple, cmbCourier.Text, "")
            dr("DealerReturnStatusID") = Status
            dr("CreatedDate") = Date.Now
            dr("UpdatedDate") = Date.Now
            dr("CreatedEmployeeID") = cSession.LogedInEmployeeID
            dr("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            dr("RequestSubmittedBy") = txtRequestSubmittedBy.Text
            dr("Notes") = mNote
            ' Merge copies the detail rows with their Added, Modified and Deleted states into the
            ' header dataset, so a single SaveDealerReturn call carries both tables.
            mDealerReturn.Merge(mDealerReturnDtl.Tables("tblDealerReturnDetail"))
            ds = oWS.SaveDealerReturn(mDealerReturn, cSession.DealerCode)


            ' ClearControls does not reset mDealerReturnID. If the service returns no header row,
            ' the old ID stays, and for a new return it is 0, so OpenReturn then does nothing.
            ClearControls()

            If Not ds Is Nothing Then
                If ds.Tables("tblDealerReturn").Rows.Count > 0 Then
                    mDealerReturnID = CInt(ds.Tables("tblDealerReturn").Rows(0)("DealerReturnID"))
                End If
            End If

            ' Reloads the saved return and chooses the stage from its stored status.
            OpenReturn()

            mCommon.MsgBox("Saved successfully.", MsgBoxStyle.Information, "calritro connect")
            Return True

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Sets the session credentials on oWS and returns column 18 of the first CustomerList row as
    ''' text for the dealer link. The column is picked by position, not by name. On failure the
    ''' error is shown and Nothing is returned.
    ''' </summary>
    Private Function getDealer(ByVal iDealerID As Integer) As String

        Try
            Dim dr As DataSet
            Dim oCredentials As New ws.cCalritroAuthentication
            oCredentials.UserName = cSession.UserName
            oCredentials.Password = cSession.Password
            oWS.cCalritroAuthenticationValue = oCredentials

            dr = oWS.CustomerList(iDealerID, cSession.DealerCode)

            Return dr.Tables(0).Rows(0)(18).ToString
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Loads the return whose ID is in mDealerReturnID. It fetches the dataset, merges it into
    ''' mDealerReturnDtl so the grid's table holds the saved detail rows, fills the header controls,
    ''' rebinds the grid, chooses the stage from the status and colours overdue rows red. It does
    ''' nothing when the ID is 0.
    ''' </summary>
    Private Sub OpenReturn()

        Try
            If mDealerReturnID <> 0 Then
                mDealerReturn = oWS.DealerReturnSelect(cSession.DealerCode, mDealerReturnID, 0)
                mDealerReturnDtl.Merge(mDealerReturn)
            Else
                Exit Sub
            End If

            If mDealerReturn.Tables(0).Rows.Count > 0 Then
                ' The ID text is converted implicitly to the Integer field.
                mDealerID = mDealerReturn.Tables(0).Rows(0)("DealerID").ToString
                txtGRANo.Text = mDealerReturn.Tables(0).Rows(0)("Reference").ToString
                lnklblDealer.Text = getDealer(mDealerID)
                dtpAuthorizationIssued.Value = mDealerReturn.Tables(0).Rows(0)("AuthorizationIssuedDate").ToString
                ' An empty CourierID selects the courier whose value is 0.
                cmbCourier.SelectedValue = IIf(mDealerReturn.Tables(0).Rows(0)("CourierID").ToString = "", 0, mDealerReturn.Tables(0).Rows(0)("CourierID").ToString)
                cmbDespatchMethod.SelectedValue = mDealerReturn.Tables(0).Rows(0)("DispatchMethodID").ToString
                ' This runs after the despatch method is set, and that change may already have set
                ' the courier style. The stored courier name decides the final style: free text
                ' showing the name, or the drop-down list.
                If Not mDealerReturn.Tables(0).Rows(0)("CourierName").ToString.Trim = "" Then
                    cmbCourier.DropDownStyle = ComboBoxStyle.Simple
                    cmbCourier.Text = mDealerReturn.Tables(0).Rows(0)("CourierName").ToString
                Else
                    cmbCourier.DropDownStyle = ComboBoxStyle.DropDownList
                End If
                Me.Note = mDealerReturn.Tables(0).Rows(0)("Notes").ToString
                dtpRequestSubmitted.Value = mDealerReturn.Tables(0).Rows(0)("RequestSubmittedDate").ToString
                txtRequestSubmittedBy.Text = mDealerReturn.Tables(0).Rows(0)("RequestSubmittedBy").ToString

                ' A null flag is read as 0, which leaves the box unchecked.
                chkCreditNoteRaised.Checked = CBool(IIf(mDealerReturn.Tables(0).Rows(0)("bCreditNoteRaised") Is DBNull.Value, 0, mDealerReturn.Tables(0).Rows(0)("bCreditNoteRaised")))

                Dim cr As CheckState = CheckState.Unchecked
                ' Received 0, 1 and 2 map to unchecked, indeterminate and checked. A null, or any
                ' other value, leaves the box unchecked.
                Select Case CInt(IIf(IsDBNull(mDealerReturn.Tables(0).Rows(0)("Received")), 0, mDealerReturn.Tables(0).Rows(0)("Received")))
                    Case 0
                        cr = CheckState.Unchecked
                    Case 1
                        cr = CheckState.Indeterminate
                    Case 2
                        cr = CheckState.Checked
                End Select
                chkReceived.CheckState = cr
                BindSearchResult()
                Dim cStatus As DealerReturnStatus
                ' A null status becomes 0, which matches no branch, so the controls keep their
                ' current stage.
                cStatus = IIf(mDealerReturn.Tables(0).Rows(0)("DealerReturnStatusID") Is DBNull.Value, 0, mDealerReturn.Tables(0).Rows(0)("DealerReturnStatusID"))
                If cStatus = DealerReturnStatus.Incomplete Then
                    setControls(Level.OpenReturn)
                ElseIf cStatus = DealerReturnStatus.IssueGRA Then
                    setControls(Level.OpenComformReturn)
                ElseIf cStatus = DealerReturnStatus.CancelGRA Then
                    setControls(Level.CancelGRA)
                End If

                mCommon.SetSubStatusCheckBoxColour(Panel3)
            End If
            ' Pairs grid row i with row i of mDealerReturn's detail table by index. A row turns
            ' red when SoldDate is earlier than today minus RefundReturnPeriod days. With a period
            ' of 30, a row sold 31 days ago turns red and one sold 30 days ago does not.
            For i As Integer = 0 To Me.dgvAuthorize.Rows.Count - 1
                If Not Me.mDealerReturn.Tables("tblDealerReturnDetail").Rows(i).RowState = DataRowState.Deleted Then
                    If mDealerReturn.Tables("tblDealerReturnDetail").Rows(i)("SoldDate") < DateTime.Today.AddDays(-CInt(Me.mDealerReturn.Tables("tblDealerReturnDetail").Rows(i)("RefundReturnPeriod"))) Then
                        Me.dgvAuthorize.Rows(i).DefaultCellStyle.ForeColor = Color.Red
                    End If
                End If
            Next

            ' Printing is enabled only after a saved return has been loaded. Level.Load turns it
            ' off again.
            btnPrint.Enabled = True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Fills the three ByRef strings from the first CompanyList row, turning nulls into "". An
    ''' empty list sets all three to "". If the call throws, the strings keep the values the caller
    ''' passed in.
    ''' </summary>
    Private Sub GetComapnyDetails(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)

        Try
            Dim ds As DataSet
            Dim drEach As DataRow

            'call the select method of webservice to get the company details
            ds = oWS.CompanyList(cSession.DealerCode)

            If ds.Tables(0).Rows.Count > 0 Then
                drEach = ds.Tables(0).Rows(0)

                CompanyName = IIf(IsDBNull(drEach("TradingName")), "", drEach("TradingName"))
                CompanyAddress = IIf(IsDBNull(drEach("FullAddress")), "", drEach("FullAddress"))
                Registration = IIf(IsDBNull(drEach("RegisteredName")), "", drEach("RegisteredName"))
            Else
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds and shows the dealer return report. Five Crystal Reports parameters (company name,
    ''' address, registration, version text, currency symbol) go to the viewer. The header text
    ''' objects in Section2 are filled from a freshly fetched header row, and tblDealerReturnDetail
    ''' is the report's data source. The viewer is modal, and the report and viewer are disposed
    ''' when it closes, or earlier if fetching fails.
    ''' </summary>
    Private Sub LoadReport()

        Try
            Dim ds As DataSet
            Dim drEach As DataRow
            Dim txt As CrystalDecisions.CrystalReports.Engine.TextObject
            Dim rptDealerReturn As rptDealerReturn = New rptDealerReturn

            Dim frm As New frmReportViewer
            Dim strCompanyName As String
            Dim strCompanyAddress As String
            Dim strRegistration As String

            GetComapnyDetails(strCompanyName, strCompanyAddress, strRegistration)

            'RptParameters
            Dim fields(5) As CrystalDecisions.Shared.ParameterField
            Dim discreteValue(5) As CrystalDecisions.Shared.ParameterDiscreteValue
            Dim paraField As CrystalDecisions.Shared.ParameterFields = New CrystalDecisions.Shared.ParameterFields

            fields(0) = New CrystalDecisions.Shared.ParameterField
            discreteValue(0) = New CrystalDecisions.Shared.ParameterDiscreteValue

            fields(1) = New CrystalDecisions.Shared.ParameterField
            discreteValue(1) = New CrystalDecisions.Shared.ParameterDiscreteValue

            fields(2) = New CrystalDecisions.Shared.ParameterField
            discreteValue(2) = New CrystalDecisions.Shared.ParameterDiscreteValue

            fields(3) = New CrystalDecisions.Shared.ParameterField
            discreteValue(3) = New CrystalDecisions.Shared.ParameterDiscreteValue

            fields(4) = New CrystalDecisions.Shared.ParameterField
            discreteValue(4) = New CrystalDecisions.Shared.ParameterDiscreteValue


            fields(0).ParameterFieldName = "CompanyName"
            discreteValue(0).Value = strCompanyName
            fields(0).CurrentValues.Add(discreteValue(0))

            fields(1).ParameterFieldName = "CompanyAddress"
            discreteValue(1).Value = strCompanyAddress
            fields(1).CurrentValues.Add(discreteValue(1))

            fields(2).ParameterFieldName = "CompanyRegistration"
            discreteValue(2).Value = strRegistration
            fields(2).CurrentValues.Add(discreteValue(2))

            fields(3).ParameterFieldName = "Version"
            discreteValue(3).Value = "calritro connect " & Application.ProductVersion.ToString
            fields(3).CurrentValues.Add(discreteValue(3))

            fields(4).ParameterFieldName = "Currency"
            discreteValue(4).Value = cSession.CurrencySymbol
            fields(4).CurrentValues.Add(discreteValue(4))

            paraField.Add(fields(0))
            paraField.Add(fields(1))
            paraField.Add(fields(2))
            paraField.Add(fields(3))
            paraField.Add(fields(4))

            ' GetRptDS returns Nothing only when its fetch throws, and it has already shown the
            ' error by then.
            ds = GetRptDS()
            If ds Is Nothing Then
                rptDealerReturn.Dispose()
                frm.Dispose()
                Exit Sub
            End If

            ' An empty header table makes Rows(0) throw, and the handler below reports it.
            drEach = ds.Tables("tblDealerReturn").Rows(0)

            txt = DirectCast(rptDealerReturn.Section2.ReportObjects("txtoReference"), CrystalDecisions.CrystalReports.Engine.TextObject)
            txt.Text = drEach("Reference")

            txt = DirectCast(rptDealerReturn.Section2.ReportObjects("txtoDealer"), CrystalDecisions.CrystalReports.Engine.TextObject)
            txt.Text = drEach("Dealer")

            txt = DirectCast(rptDealerReturn.Section2.ReportObjects("txtoRequestSubmittedOn"), CrystalDecisions.CrystalReports.Engine.TextObject)
            txt.Text = IIf(IsDBNull(drEach("RequestSubmittedDate")), "", Format(Convert.ToDateTime(drEach("RequestSubmittedDate")), "dd/MMM/yyyy"))

            txt = DirectCast(rptDealerReturn.Section2.ReportObjects("txtoRequestSubmittedBy"), CrystalDecisions.CrystalReports.Engine.TextObject)
            txt.Text = drEach("RequestSubmittedBy") & ""

            txt = DirectCast(rptDealerReturn.Section2.ReportObjects("txtoAuthorisationIssuedOn"), CrystalDecisions.CrystalReports.Engine.TextObject)
            txt.Text = IIf(IsDBNull(drEach("AuthorizationIssuedDate")), "", Format(Convert.ToDateTime(drEach("AuthorizationIssuedDate")), "dd/MMM/yyyy"))

            txt = DirectCast(rptDealerReturn.Section2.ReportObjects("txtoDeliveryMethod"), CrystalDecisions.CrystalReports.Engine.TextObject)
            txt.Text = drEach("DespatchMethod") & ""

            txt = DirectCast(rptDealerReturn.Section2.ReportObjects("txtNote"), CrystalDecisions.CrystalReports.Engine.TextObject)
            txt.Text = drEach("notes") & ""
            txt = DirectCast(rptDealerReturn.Section2.ReportObjects("txtoCourier"), CrystalDecisions.CrystalReports.Engine.TextObject)

            ' When no courier name is stored, the report shows the courier combo's current text
            ' instead.
            If (drEach("CourierName") Is DBNull.Value) Or ((drEach("CourierName") & "") = "") Then
                txt.Text = cmbCourier.Text
            Else
                txt.Text = drEach("CourierName")
            End If

            frm.crvReport.ParameterFieldInfo = paraField
            rptDealerReturn.SetDataSource(ds.Tables("tblDealerReturnDetail"))
            frm.crvReport.ReportSource = rptDealerReturn
            frm.ShowDialog(Me)
            frm.Dispose()
            rptDealerReturn.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Fetches a new copy of the saved return by mDealerReturnID instead of using the in-form data,
    ''' so unsaved edits never appear on the printout.
    ''' </summary>
    Private Function GetRptDS() As DataSet
        Try
            Dim ds As New DataSet


            ds.Merge(oWS.DealerReturnSelect(cSession.DealerCode, mDealerReturnID, 0))

            Return ds
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
    End Function

#End Region

#Region "Events"


    Private Sub frmDealerReturnNew_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = mCommon.TranslateText(mCommon.GetResourceString("frmDealerReturn_Text"), "")

            ' Both combos are bound before setControls(Level.Load), because ClearControls sets
            ' SelectedValue on each of them.
            ListDespatchMethod()
            ListCourier()
            CreateGridColumnStyle()
            setControls(Level.Load)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            ' New takes the same path as choosing a dealer: dealer search, then
            ' LoadDealerReturnNew.
            Me.btnDealersearch_Click(Nothing, Nothing)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnDealersearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDealersearch.Click
        Try

            Dim frmCSR As New frmDealerSearch
            frmCSR.CalritroOwner = Me
            frmCSR.StartPosition = FormStartPosition.CenterParent
            frmCSR.ShowDialog()
            frmCSR.Dispose()
            ' After the modal search closes, a new return is started only if mDealerID is now
            ' above 0. SaleCustomer is the setter that changes mDealerID.
            LoadDealerReturnNew()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Dim frmOpen As frmDealerReturnSearch
        Try
            frmOpen = New frmDealerReturnSearch
            frmOpen.CalritroOwner = Me
            ' The form changes only if DealerReturnID is set while this dialog is open, because
            ' that setter calls OpenReturn.
            frmOpen.ShowDialog()
            frmOpen.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Changes the quantity of the grid's current row through the CurrencyManager's current
    ''' DataRowView. A trackable row (non-empty TrackableDetail) is held at 1: if it is already 1 or
    ''' more, a message is shown and it is set to 1. With InvoiceQuantity 3, a non-trackable row at
    ''' 2 goes to 3, and the next press only shows the message.
    ''' </summary>
    Private Sub btnIncreaseQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncreaseQty.Click
        Dim cm As CurrencyManager
        Dim dr As DataRow
        Dim drv As DataRowView
        Dim dtsource As String
        Dim prod As Integer
        Try
            If Me.dgvAuthorize.RowCount = 0 Then Exit Sub
            dtsource = "tblDealerReturnDetail"
            ' The CurrencyManager for the grid's DataView tracks which row is selected, so Current
            ' is the row the user picked.
            cm = DirectCast(Me.BindingContext(Me.dgvAuthorize.DataSource), CurrencyManager)

            drv = DirectCast(cm.Current, DataRowView)
            If IsNothing(dgvAuthorize.DataSource) = True Then
                mCommon.MsgBox("Please select an item.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            If Me.dgvAuthorize.Rows.Count < 1 Then
                mCommon.MsgBox("Please select an item.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If


            prod = drv("SaleOrderdetailID")
            ' Throws into the catch when no detail row has this SaleOrderdetailID.
            dr = Me.mDealerReturnDtl.Tables(dtsource).Select("SaleOrderdetailID = " & prod)(0)

            If Not IIf(IsDBNull(drv("TrackableDetail")), "", drv("TrackableDetail")) = "" Then
                If CInt(IIf(IsDBNull(drv("Quantity")), 0, drv("Quantity"))) >= 1 Then
                    mCommon.MsgBox("Return quantity cannot exceed the invoiced quantity.", MsgBoxStyle.Information, "calritro connect")
                    drv("Quantity") = 1
                Else
                    drv("Quantity") = 1
                End If
            Else
                ' A non-trackable row gains one unless its quantity has already reached
                ' InvoiceQuantity.
                If CInt(IIf(IsDBNull(drv("InvoiceQuantity")), 0, drv("InvoiceQuantity"))) <= CInt(IIf(IsDBNull(drv("Quantity")), 0, drv("Quantity"))) Then

                    mCommon.MsgBox("Quantity cant exceed invoiced quantity, quantity will be set to invoiced quantity.   ", MsgBoxStyle.Information, "calritro connect")
                Else
                    drv("Quantity") = CInt(IIf(IsDBNull(drv("Quantity")), 0, drv("Quantity"))) + 1
                End If
            End If

            Me.dgvAuthorize.Refresh()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' A trackable row at quantity 1 or less is removed after a Yes answer, together with every row
    ''' sharing its TrackableDetail; above 1 it is left alone. A non-trackable row at 1 or less is
    ''' removed after a Yes answer, and otherwise it drops by one. Rows that were already saved stay
    ''' in the table as Deleted, so SaveReturn sends their deletion.
    ''' </summary>
    Private Sub btnDecreaseQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDecreaseQty.Click
        Dim cm As CurrencyManager
        Dim dr As DataRow
        Dim drv As DataRowView
        Dim dtsource As String
        Dim prod As Integer
        Dim result As Integer
        Dim draySelect() As DataRow
        Dim drrem As DataRow
        Dim i As Integer
        Dim result1 As Integer
        Try
            If Me.dgvAuthorize.RowCount = 0 Then Exit Sub
            dtsource = "tblDealerReturnDetail"
            cm = DirectCast(Me.BindingContext(Me.dgvAuthorize.DataSource), CurrencyManager)

            drv = DirectCast(cm.Current, DataRowView)
            If IsNothing(dgvAuthorize.DataSource) = True Then
                mCommon.MsgBox("Please select an item.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            If Me.dgvAuthorize.Rows.Count < 1 Then
                mCommon.MsgBox("Please select an item.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            prod = drv("SaleOrderdetailID")
            dr = Me.mDealerReturnDtl.Tables(dtsource).Select("SaleOrderdetailID = " & prod)(0)

            If Not IIf(IsDBNull(drv("TrackableDetail")), "", drv("TrackableDetail")) = "" Then
                If CInt(IIf(IsDBNull(drv("Quantity")), 0, drv("Quantity"))) <= 1 Then
                    result = mCommon.MsgBox("This  trackable item will be removed from the list.", MsgBoxStyle.YesNo, "calritro connect")
                    If result = MsgBoxResult.Yes Then
                        ' Table 0 of mDealerReturnDtl is searched here, and this is the detail
                        ' table the grid shows.
                        draySelect = Me.mDealerReturnDtl.Tables(0).Select("TrackableDetail = '" & drv("TrackableDetail") & "'")
                        For i = 0 To draySelect.Length - 1
                            drrem = draySelect(i)
                            drrem.Delete()
                        Next
                    End If
                End If
            Else
                If CInt(IIf(IsDBNull(drv("Quantity")), 0, drv("Quantity"))) <= 1 Then
                    result1 = mCommon.MsgBox("This  product will be removed from the list.", MsgBoxStyle.YesNo, "calritro connect")
                    If result1 = MsgBoxResult.Yes Then
                        ' Delete removes a newly Added row outright and only marks a saved row as
                        ' Deleted.
                        drv.Row.Delete()
                    End If
                Else
                    drv("Quantity") = CInt(IIf(IsDBNull(drv("Quantity")), 0, drv("Quantity"))) - 1
                End If

            End If

            Me.dgvAuthorize.Refresh()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNote.Click
        Try
            ' The note dialog opens only once a dealer is chosen.
            If mDealerID > 0 Then
                Dim frmNote As New frmDealerReturnNote(True)
                frmNote.StartPosition = FormStartPosition.CenterScreen
                frmNote.CalritroOwner = Me
                frmNote.ShowDialog()
                frmNote.Dispose()
            Else
                mCommon.MsgBox("Please select dealer", MsgBoxStyle.Exclamation, "calritro connect")
                Exit Sub
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnCancelGRA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelGRA.Click
        Try
            Me.CancelReturn()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' The Load stage discards the current return and any unsaved edits without asking.
            setControls(Level.Load)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub cmbDespatchMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDespatchMethod.SelectedIndexChanged
        Try
            ' Despatch value 2 switches the courier combo to free text, and any other value
            ' switches it to the list. The handler also fires when the despatch list is bound and
            ' whenever code sets SelectedValue.
            If cmbDespatchMethod.SelectedValue = 2 Then
                cmbCourier.DropDownStyle = ComboBoxStyle.Simple
            Else
                cmbCourier.DropDownStyle = ComboBoxStyle.DropDownList
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try

            Dim frmItemSearch As New frmDealerReturnItemSeachNew
            frmItemSearch.CalritroOwner = Me
            frmItemSearch.StartPosition = FormStartPosition.CenterParent
            ' Sets the dialog's default indexed property, keyed by the dealer link text, to
            ' mDealerID before it opens.
            frmItemSearch(lnklblDealer.Text) = mDealerID
            frmItemSearch.ShowDialog()
            frmItemSearch.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub txtScanItem_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScanItem.KeyUp

        Try
            ' Only Enter acts. A blank box, or no dealer chosen, is ignored without a message.
            If e.KeyCode = Windows.Forms.Keys.Enter Then
                If txtScanItem.Text.Trim = "" Then
                    Exit Sub
                End If
                If Me.mDealerID = 0 Then Exit Sub
                Dim succeed As Boolean = addItems(txtScanItem.Text.Trim, True)
                If succeed = True Then
                    'For add items scan
                    txtScanItem.Text = ""
                Else
                    mCommon.MsgBox("Trackable Item not found.", MsgBoxStyle.Information, "calritro connect")
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Private Sub btnSaveNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveNew.Click
        Try
            ' Saves as Incomplete: no GRA number is drawn and "<<Not Set>>" statuses are stored as
            ' null.
            SaveReturn(DealerReturnStatus.Incomplete)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnComplete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComplete.Click
        Try
            ' Completion additionally requires every row to be authorised or rejected, and it
            ' draws the next GRA number.
            SaveReturn(DealerReturnStatus.IssueGRA)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub lnklblDealer_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnklblDealer.LinkClicked
        Try
            If mDealerID > 0 Then
                Dim reUse As Boolean = True
                Dim frmDealerForm As New frmDealer(mDealerID, reUse)
                ' The dealer form is only shown when reUse is still True after frmDealer is
                ' constructed with it. The form is disposed either way.
                If reUse = True Then
                    frmDealerForm.DealerID = mDealerID
                    frmDealerForm.CalritroOwner = Me
                    frmDealerForm.StartPosition = FormStartPosition.CenterParent
                    frmDealerForm.ShowDialog()

                Else

                End If
                frmDealerForm.Dispose()
            Else
                mCommon.MsgBox("Select a dealer, then proceed.", MsgBoxStyle.Exclamation, "calritro connect")
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        Try
            ' Prints the last saved state of the return. The Print button is only enabled after
            ' OpenReturn has run.
            LoadReport()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

End Class
