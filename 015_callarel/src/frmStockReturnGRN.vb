' Runs a Windows Forms screen for creating, viewing, editing, finalising or cancelling a goods
' received note for stock returned from another site, backed by calls on the shared web service
' object Common.oWS. Load fetches the note dataset into dsMain, merges lookup lists and the status
' table lstGRNStatusType, binds the combo boxes and sets Mode to Start. The New and Open buttons
' pick a return or note in a search dialog, reload dsMain through MergeData and LoadData, and
' switch Mode, whose setter rebinds the grids and fields and toggles the buttons. Save runs
' ValidateInputs, AssignMasterData, AssignCalculatedTotals and UpdateData in that order, sends the
' changed rows to the service and merges its reply back into dsMain. lstGRNStatusType must be
' filled before any status is set, because every status check maps names to IDs through it.
Option Compare Text
Option Explicit On

Imports Calritro.View.Common
Imports Calritro.View.Common.cSender
Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common.Common


Public Class frmStockReturnGRN

    ''' <summary>
    ''' Screen states switched by the Mode setter. View is 4, not 3. A value outside these four
    ''' matches no case there, so no controls change, but the value is still stored in fMode.
    ''' </summary>
    Public Enum TMode As Int16
        Start = 0
        Add = 1
        Edit = 2
        View = 4
    End Enum

    ''' <summary>
    ''' Receiving progress of the head office return. AssignCalculatedTotals writes
    ''' Partially_Received (5) or Fully_Received (6) into the note's StockReturnStatusID column.
    ''' These numbers are separate from the note status IDs in lstGRNStatusType, where 4 is
    ''' Cancelled.
    ''' </summary>
    Public Enum TStockReturnStatus As Int16
        Unknown = 0
        Created = 1
        Modified = 2
        Finalised = 3
        Despatched = 4
        Partially_Received = 5
        Fully_Received = 6
        Cancelled = 7
        _Error = 8
    End Enum

    ''' <summary>
    ''' ShowError appends the exception text after a carriage return while this is True, and shows
    ''' the message alone when it is False.
    ''' </summary>
    Public Const SHOW_EXCEPTION As Boolean = True

    Private PrevRowIndex As Integer = (-1)

    ''' <summary>
    ''' Working dataset for the form. tblGRN holds the note header, always read at row index 0.
    ''' tblGRNDetail holds one row per product and tblGRNItem one row per received item.
    ''' tblEventAudit holds the history. Lookup tables merged at load, such as tblSite, tblEmployee
    ''' and tblLocation, sit alongside them.
    ''' </summary>
    Public dsMain As DataSet
    ''' <summary>
    ''' These views are built by BindDetailData over copies of the dsMain tables, so the grids never
    ''' edit dsMain directly. dgSRDetail_Click narrows DVsri to one product.
    ''' </summary>
    Private DVsrd As DataView
    Private DVsri As DataView
    Private DVea As DataView

    ''' <summary>
    ''' Values below 1 mean the note has not been saved yet; Load turns any such value into -1. The
    ''' search dialogs set it, and BindMasterData takes it from the header row after the first save.
    ''' </summary>
    Public GRNID As Integer
    ''' <summary>
    ''' Set from the outstanding-return search in btnNew_Click. AssignMasterData copies it into
    ''' StockReturnID when it creates a new header row.
    ''' </summary>
    Public HeadOfficeReturnID As Integer

    ''' <summary>
    ''' Courier details copied from the outstanding-return search. BindMasterData shows the name and
    ''' tracking number; a CourierID on a saved header then overrides the name.
    ''' </summary>
    Public strCourierName As String
    Public strCourierID As String
    Public strCourierTrackingNo As String


    ''' <summary>
    ''' Shared across every instance of the form and refilled by each MergeLookUpData call. Keys are
    ''' status names and values are integer IDs. Because the list is sorted by key,
    ''' GetKey(IndexOfValue(id)) turns an ID back into its name. For example, 3 gives "Finalised".
    ''' </summary>
    Public Shared lstGRNStatusType As New System.Collections.SortedList
    ''' <summary>
    ''' Set at load from the system settings. When True, a trackable product line takes its price as
    ''' the average ActualCost of its selected items instead of using ProductPrice.
    ''' </summary>
    Private mbActualCost As Boolean = False

    ''' <summary>
    ''' The message helpers all use cSession.AppName as the caption. ShowConfirm returns Yes or No
    ''' for callers to test, and ShowWarning offers OK and Cancel.
    ''' </summary>
    Public Function ShowInfo(ByVal Info As String) As DialogResult
        Return MessageBox.Show(Info, cSession.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
    End Function

    Public Function ShowConfirm(ByVal Msg As String) As DialogResult
        Return MessageBox.Show(Msg, cSession.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
    End Function

    Public Function ShowExclamation(ByVal Msg As String) As DialogResult
        Return MessageBox.Show(Msg, cSession.AppName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
    End Function

    Public Function ShowWarning(ByVal Warning As String) As DialogResult
        Return MessageBox.Show(Warning, cSession.AppName, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
    End Function

    ''' <summary>
    ''' The exception text follows the message after a colon and a carriage return.
    ''' </summary>
    Public Function ShowError(ByVal Msg As String, Optional ByVal Exception As String = "") As DialogResult
        If (SHOW_EXCEPTION) Then
            Return MessageBox.Show(Msg & ":" & Chr(13) & Exception, cSession.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Else
            Return MessageBox.Show(Msg, cSession.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End If
    End Function

    ''' <summary>
    ''' Rows.Find needs tblEmployee to have a primary key and a row for this ID. A missing row
    ''' returns Nothing, and reading its columns then throws. Null name parts are skipped: FirstName
    ''' "First" with a null LastName gives "First " with a trailing space.
    ''' </summary>
    Public Function GetEmployeeFullName(ByVal EmployeeID As Integer) As String
        Dim drEmployee As DataRow = dsMain.Tables("tblEmployee").Rows.Find(EmployeeID)
        Return CStr(IIf(IsDBNull(drEmployee("FirstName")), "", drEmployee("FirstName") & " ") & _
            IIf(IsDBNull(drEmployee("LastName")), "", drEmployee("LastName")))
    End Function

    ''' <summary>
    ''' These three properties read the logged-in context from the session on every access, so they
    ''' always reflect the current session.
    ''' </summary>
    Public ReadOnly Property CountryID() As Integer
        Get
            Return (cSession.LogedInCountryID)
        End Get
    End Property

    Public ReadOnly Property SiteID() As Integer
        Get
            Return (cSession.LogedInSiteID)
        End Get
    End Property

    Public ReadOnly Property WorkstationID() As Integer
        Get
            Return (cSession.LogedInWorkstationID)
        End Get
    End Property

    Private fCountryID As Integer

    Private fReturnSiteID As Integer
    Public ReadOnly Property ReturnSiteID() As Integer
        Get
            Return (fReturnSiteID)
        End Get
    End Property

    ''' <summary>
    ''' Set to -1 by MergeLookUpData when the loaded data has no header row.
    ''' </summary>
    Private fReturnCountryID As Integer
    Public ReadOnly Property ReturnCountryID() As Integer
        Get
            Return (fReturnCountryID)
        End Get
    End Property

    ''' <summary>
    ''' Set to SiteID at load, or to 1 when the session site is 0. Add mode sets it to -1.
    ''' BindMasterData reads it from the header, using 1 for a null value. AssignMasterData reads it
    ''' from the combo before saving. btnNew_Click passes it to the outstanding-return search.
    ''' </summary>
    Private fReceivingSiteID As Integer
    Public ReadOnly Property ReceivingSiteID() As Integer
        Get
            Return (fReceivingSiteID)
        End Get
    End Property

    Private fWorkstationID As Integer

    ''' <summary>
    ''' Set once at load from the logged-in employee. It is stamped into the EmployeeID,
    ''' CreatedEmployeeID and UpdatedEmployeeID columns of header, detail and item rows.
    ''' </summary>
    Private fEmployeeID As Integer
    Public ReadOnly Property EmployeeID() As Integer
        Get
            Return (fEmployeeID)
        End Get
    End Property

    Private fOrderStatusTypeID As Integer
    ''' <summary>
    ''' The setter keeps the new ID only when SetOrderStatusType accepts it, and then shows the
    ''' matching status name in txtStatus. A rejected value such as -1 leaves both the stored ID and
    ''' the text unchanged. btnStatusType_Click writes fOrderStatusTypeID directly to skip these
    ''' button changes until the save has run.
    ''' </summary>
    Public Property OrderStatusTypeID() As Integer
        Get
            Return (fOrderStatusTypeID)
        End Get
        Set(ByVal Value As Integer)
            If (SetOrderStatusType(Value)) Then
                fOrderStatusTypeID = Value
                txtStatus.Text = lstGRNStatusType.GetKey(lstGRNStatusType.IndexOfValue(Value)).ToString
            End If
        End Set
    End Property

    Private fMode As TMode
    ''' <summary>
    ''' The setter rebinds and toggles controls before fMode is assigned, so code called during the
    ''' switch still sees the old Mode. Exceptions are passed on to the caller. Edit mode does not
    ''' rebind, so the fields keep the values they showed in View.
    ''' </summary>
    Public Property Mode() As TMode
        Get
            Return (fMode)
        End Get
        Set(ByVal Value As TMode)
            Try

                Select Case (Value)
                    Case (TMode.Start)
                        With dsMain
                            ' Items and details are cleared before the header, the same order
                            ' MergeData uses. BindDetailData then binds the grids to the emptied
                            ' tables.
                            .Tables("tblEventAudit").Clear()
                            .Tables("tblGRNItem").Clear()
                            .Tables("tblGRNDetail").Clear()
                            .Tables("tblGRN").Clear()
                        End With
                        BindDetailData(dsMain)
                        Me.pnlStatusType.Enabled = False
                        ClearEditControlValues()
                        EnableEditControls(False)
                        btnNew.Enabled = True
                        btnOpen.Enabled = True
                        btnEdit.Enabled = False
                        btnSelectItems.Enabled = False
                        btnSave.Enabled = False
                        btnCancel.Enabled = False
                        btnPreview.Enabled = False
                        ' EnableControls skips this combo, so Add and Edit leave its Enabled state
                        ' as Start set it.
                        cmbReceivingSite.Enabled = False

                    Case (TMode.Add)

                        fReceivingSiteID = -1


                        ' Clearing first puts the receiving site combo back on the login site.
                        ' With tblGRN empty for a new note, BindMasterData then fills in the
                        ' defaults: today's date, the next reference number and the logged-in
                        ' employee.
                        ClearEditControlValues()
                        BindMasterData(dsMain)
                        BindDetailData(dsMain)
                        EnableEditControls(True)

                        btnNew.Enabled = False
                        btnOpen.Enabled = False
                        btnEdit.Enabled = False
                        btnSelectItems.Enabled = True
                        btnSave.Enabled = True
                        btnCancel.Enabled = True
                        btnPreview.Enabled = False

                    Case (TMode.Edit)
                        EnableEditControls(True)

                        btnNew.Enabled = False
                        btnOpen.Enabled = False
                        btnEdit.Enabled = False
                        btnSelectItems.Enabled = True
                        btnSave.Enabled = True
                        btnCancel.Enabled = True
                        btnPreview.Enabled = True

                    ' View leaves btnEdit and btnSelectItems alone here. BindMasterData sets
                    ' OrderStatusTypeID, and that setter enables or disables them to match the
                    ' note's status.
                    Case (TMode.View)
                        EnableEditControls(False)
                        BindMasterData(dsMain)
                        BindDetailData(dsMain)

                        btnNew.Enabled = False
                        btnOpen.Enabled = False
                        btnSave.Enabled = False
                        btnCancel.Enabled = True
                        btnPreview.Enabled = True

                End Select

                fMode = Value

            Catch ex As Exception
                Throw ex
            End Try
        End Set
    End Property

    Public ReadOnly Property ReturnSiteName() As String
        Get
            Return (txtReturnSite.Text)
        End Get
    End Property

    ''' <summary>
    ''' Shows the text of the selected receiving site, or an empty string when nothing is selected.
    ''' </summary>
    Public ReadOnly Property ReceivingSiteName() As String
        Get
            Return (cmbReceivingSite.GetItemText(cmbReceivingSite.SelectedItem))
        End Get
    End Property

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Public ReadOnly Property Reference() As String
        Get
            Return (txtReference.Text)
        End Get
    End Property

    ''' <summary>
    ''' Opens the supplier search as a modal dialog filtered to the given supplier type and returns
    ''' the SupplierId it chose. If an exception occurs, the message is shown and the function
    ''' returns 0, because no Return is reached.
    ''' </summary>
    Private Function SearchSupplier(ByVal SupplierTypeID As Integer) As Integer
        Dim frm As New frmSupplierSearch
        Try
            frm.SupplierType = SupplierTypeID
            frm.ShowDialog()
            Dim id As Integer = frm.SupplierId
            frm.Dispose()
            Return (id)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' The status is held as Object, so the comparisons with the Object values from
    ''' lstGRNStatusType are late bound. Created and Modified (1 to 2) keep Edit and Select Items
    ''' enabled. Finalised and Cancelled lock the edit controls. Values that match no branch, such
    ''' as -1 or 5, return False and change no buttons.
    ''' </summary>
    Private Function SetOrderStatusType(ByVal StatusType As Integer) As Boolean

        Dim fState As Object = _
            StatusType

        If ((fState >= lstGRNStatusType("Created")) AndAlso (fState <= lstGRNStatusType("Modified"))) Then

            btnEdit.Enabled = True
            btnSelectItems.Enabled = True

        ElseIf ((fState = lstGRNStatusType("Finalised"))) Then

            EnableEditControls(False)
            btnEdit.Enabled = False
            btnSelectItems.Enabled = False

        ElseIf ((fState = lstGRNStatusType("Closed"))) Then

            EnableEditControls(False)
            btnEdit.Enabled = False
            btnSelectItems.Enabled = False

        ElseIf ((fState = lstGRNStatusType("Cancelled"))) Then

            EnableEditControls(False)
            btnEdit.Enabled = False
            btnSelectItems.Enabled = False

        Else
            Return (False)
        End If

        ' Reached only for accepted statuses, so the Finalise and Cancel buttons follow the same
        ' status as the edit buttons.
        EnableStatusTypeButtons(StatusType)
        Return (True)

    End Function

    ''' <summary>
    ''' Returns False without calling the service when GetChanges finds no changed rows. Save then
    ''' reports failure, and its switch to View mode does not run. A service error is shown and also
    ''' returns False.
    ''' </summary>
    Protected Function UpdateData(ByRef ds As DataSet) As Boolean

        Dim dsChanges As DataSet

        dsChanges = ds.GetChanges
        If (Not (dsChanges Is Nothing)) Then


            Try

                ' The return ID is read before the merge because MergeData clears tblGRN, which
                ' would remove row 0.
                Dim intReturnId As Integer = CType(ds.Tables("tblGRN").Rows(0).Item("StockReturnID"), Integer)
                ' The service returns the saved note, which replaces the note tables of dsMain
                ' rather than ds. Every caller shown passes dsMain.
                MergeData(dsMain, Common.oWS.StockReturnGRNUpdate(dsChanges, cSession.DealerCode))

                ' Fetches the return's receiving status after the update and shows it in
                ' txtTransferStatus when a row comes back.
                Dim dsStatusUpdate As DataSet = Common.oWS.UpdateReceivingStatus(intReturnId, cSession.LogedInEmployeeID, cSession.DealerCode)

                If (Not (dsStatusUpdate Is Nothing)) Then

                    If (dsStatusUpdate.Tables("tblHeadOfficeReturn").Rows.Count > 0) Then
                        Me.txtTransferStatus.Text = CType(dsStatusUpdate.Tables("tblHeadOfficeReturn").Rows(0).Item("ReceivingStatus"), String)
                    End If
                End If
                UpdateData = True

            Catch ex As Exception
                ShowError("Error Saving: ", ex.Message)
            End Try

        End If

    End Function

    ''' <summary>
    ''' Returns True only when validation passes and UpdateData succeeds. With IsViewMode True, as
    ''' from the Save and status buttons, success switches to View, which rebinds everything, and
    ''' confirms the update. With False, as before item selection, it rebinds in place and leaves
    ''' Mode as it was.
    ''' </summary>
    Public Function Save(ByRef ds As DataSet, Optional ByVal IsViewMode As Boolean = False) As Boolean

        If Not ValidateInputs() Then
            Return (False)
        End If

        ' AssignMasterData must run first, because it creates header row 0 for a new note and
        ' AssignCalculatedTotals writes totals into that row.
        AssignMasterData(ds)
        AssignCalculatedTotals(ds)
        If UpdateData(ds) = True Then
            Save = True
            If (IsViewMode) Then
                Mode = TMode.View
                ShowInfo("Good Receive Note successfully updated")
            Else
                BindMasterData(ds)
                BindDetailData(ds)
            End If
        End If
    End Function

    ''' <summary>
    ''' The only rule checked is that a receiving site is selected.
    ''' </summary>
    Protected Function ValidateInputs() As Boolean
        Try

            If cmbReceivingSite.SelectedIndex = -1 Then
                MessageBox.Show("Receiving site should be selected", cSession.AppName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return (False)
            End If

            Return (True)

        Catch ex As Exception
            MessageBox.Show(ex.Message, Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        End Try
    End Function

    Private Function LoadData(ByVal HeadOfficeReturnID As Integer) As DataSet
        Try
            ' Fetches the note tables for the current GRNID. On failure the message is shown and
            ' Nothing is returned, which Load checks for before using the data.
            Return (Common.oWS.StockReturnGRNSelect(GRNID, cSession.DealerCode))
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, cSession.AppName)
        End Try
    End Function

    ''' <summary>
    ''' True when at least one detail row has Quantity &gt; 0. When the table is missing, the result
    ''' is False and no message is shown.
    ''' </summary>
    Private Function CheckItemsSelected(ByVal ds As DataSet) As Boolean

        Dim DT As DataTable = ds.Tables("tblGRNDetail")
        If (Not (DT Is Nothing)) Then

            CheckItemsSelected = (DT.Select("Quantity > 0").Length > 0)
            If (Not (CheckItemsSelected)) Then
                ShowExclamation("Items should be selected before finalising")
            End If
        End If

    End Function

    ''' <summary>
    ''' A filter made of just the boolean column name selects the rows where bSelected is True. Each
    ''' selected detail and item row is then cleared to unselected with quantity 0.
    ''' btnStatusType_Click does this before cancelling a note.
    ''' </summary>
    Private Sub UnselectItems(ByVal ds As DataSet)

        Dim dtDetail As DataTable = ds.Tables("tblGRNDetail")
        Dim dtItem As DataTable = ds.Tables("tblGRNItem")

        Dim Dr As DataRow
        Dim DrItems() As DataRow

        DrItems = dtDetail.Select("bSelected")

        For i As Integer = 0 To DrItems.Length - 1

            Dr = DrItems(i)

            Dr("bSelected") = False
            Dr("Quantity") = 0

        Next i

        DrItems = dtItem.Select("bSelected")

        For i As Integer = 0 To DrItems.Length - 1

            Dr = DrItems(i)

            Dr("bSelected") = False
            Dr("Quantity") = 0

        Next i

    End Sub

    ''' <summary>
    ''' Walks the children of OwnerCTRL and recurses into panels and group boxes. Text boxes are
    ''' emptied and their Tag cleared, which drops the courier ID. Date pickers are set to now.
    ''' Combos are reset according to their name. An exception stops the walk at the failing control
    ''' and is shown.
    ''' </summary>
    Private Sub ClearControlValues(ByRef OwnerCTRL As Control)

        Dim CTRL As Control
        Dim sName As String

        Try

            For Each CTRL In OwnerCTRL.Controls

                ' GetType Is compares exact types, so controls derived from TextBox are not
                ' cleared here, unlike the TypeOf checks in EnableControls.
                If CTRL.GetType Is GetType(TextBox) Or CTRL.GetType Is GetType(CurrencyTextBox) Then

                    CTRL.Text = ""
                    CTRL.Tag = Nothing

                ElseIf CTRL.GetType Is GetType(ComboBox) Then

                    sName = CTRL.Name

                    ' Option Compare Text makes these name comparisons case-insensitive. The
                    ' receiving site goes back to the login site, the location goes to the first
                    ' default-return location, and every other combo is left with no selection.
                    If sName = "cmbReceivingSite" Then
                        CType(CTRL, ComboBox).SelectedValue = SiteID
                    ElseIf (sName = "cmbLocation") Then
                        ' BindLookUpData sets cmbLocation's DataSource to a DataView, so this cast
                        ' holds. When the view is empty, the selection is left alone.
                        If Not (CType(CType(CTRL, ComboBox).DataSource, DataView).Count <= 0) Then
                            CType(CTRL, ComboBox).SelectedIndex = 0
                        End If
                    Else
                        CType(CTRL, ComboBox).SelectedIndex = -1
                    End If

                ElseIf (CTRL.GetType Is GetType(DateTimePicker)) Then

                    CType(CTRL, DateTimePicker).Value = Now

                ElseIf CTRL.GetType Is GetType(Panel) Or CTRL.GetType Is GetType(GroupBox) Then

                    ClearControlValues(CTRL)

                End If

            Next

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, cSession.AppName)
        End Try

    End Sub

    Private Sub ClearEditControlValues()

        ClearControlValues(pnlMasterMain)

    End Sub

    ''' <summary>
    ''' Finalise and Cancel are enabled only while the status is Created or Modified; both are
    ''' disabled for any other status.
    ''' </summary>
    Private Sub EnableStatusTypeButtons(ByVal StatusType As Integer)

        Dim fState As Object = _
            StatusType

        If (fState >= lstGRNStatusType("Created")) AndAlso (fState <= lstGRNStatusType("Modified")) Then

            btnOrderFinalised.Enabled = True
            btnOrderCancelled.Enabled = True

        ElseIf (fState = lstGRNStatusType("Finalised")) Then

            btnOrderFinalised.Enabled = False
            btnOrderCancelled.Enabled = False

        Else
            btnOrderFinalised.Enabled = False
            btnOrderCancelled.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Only some controls are switched. txtNote becomes read-only, while other text boxes are
    ''' untouched. Every combo except cmbReceivingSite is enabled or disabled, as are date pickers.
    ''' btnSave is the only button switched. Panels and group boxes are walked recursively.
    ''' </summary>
    Private Sub EnableControls(ByRef OwnerCTRL As Control, ByVal bValue As Boolean)

        Dim CTRL As Control
        Dim sName As String

        For Each CTRL In OwnerCTRL.Controls

            If (TypeOf (CTRL) Is TextBox) Then

                sName = CType(CTRL, TextBox).Name

                If sName = "txtNote" Then
                    CType(CTRL, TextBox).ReadOnly = Not (bValue)
                Else

                End If

            ElseIf (TypeOf (CTRL) Is ComboBox) Then

                sName = CType(CTRL, ComboBox).Name

                If sName = "cmbReceivingSite" Then

                Else
                    CType(CTRL, ComboBox).Enabled = bValue

                End If

            ElseIf (TypeOf (CTRL) Is DateTimePicker) Then

                CType(CTRL, DateTimePicker).Enabled = bValue

            ElseIf (TypeOf (CTRL) Is Button) Then

                sName = CType(CTRL, Button).Name

                If sName = "btnSave" Then

                    CType(CTRL, Button).Enabled = bValue

                Else

                End If

            ElseIf (TypeOf (CTRL) Is Panel) Or (TypeOf (CTRL) Is GroupBox) Then

                EnableControls(CTRL, bValue)

            End If

        Next

    End Sub

    Private Sub EnableEditControls(ByVal bValue As Boolean)

        EnableControls(pnlMasterMain, bValue)
        EnableControls(pnlFooter, bValue)

    End Sub

    ''' <summary>
    ''' The four note tables are emptied first so rows from a previous note cannot remain. Lookup
    ''' tables are not cleared. Merge with preserveChanges False takes the reloaded values.
    ''' MissingSchemaAction.Ignore drops any table or column that dsComposite lacks.
    ''' </summary>
    Private Sub MergeData(ByRef dsComposite As DataSet, ByVal dsReload As DataSet)

        Try

            dsComposite.Tables("tblEventAudit").Clear()
            dsComposite.Tables("tblGRNItem").Clear()
            dsComposite.Tables("tblGRNDetail").Clear()
            dsComposite.Tables("tblGRN").Clear()
            dsComposite.Merge(dsReload, False, MissingSchemaAction.Ignore)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Function MergeLookUpData(ByRef ds As DataSet) As Boolean

        ' Filled before the status is set below, because the OrderStatusTypeID setter looks names
        ' up in this list.
        With lstGRNStatusType
            .Clear()
            .Add("Unknown", 0)
            .Add("Created", 1)
            .Add("Modified", 2)
            .Add("Finalised", 3)
            .Add("Cancelled", 4)
            .Add("Error", 5)

        End With

        If (ds.Tables("tblGRN").Rows.Count < 1) Then
            fReturnCountryID = -1
            ' SetOrderStatusType rejects -1, so the stored status ID is left as it was; on the
            ' first load that is 0.
            OrderStatusTypeID = -1
        Else
            OrderStatusTypeID = CType(ds.Tables("tblGRN").Rows(0).Item("StatusID"), Integer)
        End If

        Try

            ds.Merge(Common.oWS.SiteList(0, cSession.DealerCode))

            ' The session credentials are set on the service object before EmployeeList is called.
            ' A SOAP fault whose message contains either known text shows that text, and the
            ' method returns False. Load then skips binding.
            Dim dsa As New Calritro.View.Common.ws.cCalritroAuthentication
            Try
                dsa.UserName = cSession.UserName
                dsa.Password = cSession.Password
                Common.oWS.cCalritroAuthenticationValue = dsa

                ds.Merge(Common.oWS.EmployeeList(cSession.DealerCode))
                ' The result is set to True here, so a failure in the later lookup calls is shown
                ' by the outer handler while the result stays True.
                MergeLookUpData = True

            Catch ex As System.Web.Services.Protocols.SoapException

                If ex.Message.Contains("Authentication failed") Then
                    MessageBox.Show("Authentication failed", cSession.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf ex.Message.Contains("Please supply credentials") Then
                    MessageBox.Show("Please supply credentials", cSession.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Return False

            Catch ex As Exception
                ' Any other error is passed to the outer handler, which shows it; the result is
                ' then False.
                Throw ex
            End Try

            ds.Merge(Common.oWS.ProductCategoryList(-1, cSession.DealerCode))
            ds.Merge(Common.oWS.TrackableFormatList(0, cSession.DealerCode))

            ' Locations come from the logged-in site. BindLookUpData and btnReturnedItems_Click
            ' both filter them to default-return locations.
            ds.Merge(Common.oWS.SiteLocationList(LogedInSiteID, cSession.DealerCode))

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, cSession.AppName)
        End Try

    End Function

    ''' <summary>
    ''' Binds the lookup combos. Receiving sites are shown sorted by Name with SiteID as the value.
    ''' The location combo shows only default-return locations and selects the first one when any
    ''' exist.
    ''' </summary>
    Protected Sub BindLookUpData(ByVal ds As DataSet)

        Try

            With cmbReceivingSite
                .Items.Clear()
                ' Binding a copy keeps the Name sort on the combo's own table, so the sort does
                ' not affect tblSite in dsMain.
                .DataSource = ds.Tables("tblSite").Copy()
                CType(.DataSource, DataTable).DefaultView.Sort = "Name"
                .ValueMember = "SiteID"
                .DisplayMember = "Name"
            End With

            Dim dt As DataTable = ds.Tables("tblLocation").Copy
            Dim dv As New DataView(dt)
            dv.RowFilter = "isDefaultReturn=True"
            With cmbLocation
                .DataSource = dv
                .DisplayMember = "Name"
                .ValueMember = "LocationID"
                If Not (dv.Count <= 0) Then
                    .SelectedIndex = 0
                End If
            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, cSession.AppName)
        End Try

    End Sub

    ''' <summary>
    ''' Uses two paths. With no header row, the fields are filled with new-note defaults, the status
    ''' panel is disabled and the method returns early. Otherwise every field is loaded from header
    ''' row 0, and setting OrderStatusTypeID there applies the button rules for that status.
    ''' </summary>
    Protected Sub BindMasterData(ByVal ds As DataSet)

        Try

            If (ds.Tables("tblGRN").Rows.Count = 0) Then

                Me.pnlStatusType.Enabled = False

                dtpOrderDate.Value = Today
                ' The next reference comes from GetNextReference for the current site and
                ' workstation with the goods-received reference type.
                txtReference.Text = CStr(GetNextReference(SiteID, WorkstationID, TReference.eGoodsReceived))
                txtEmployee.Text = GetEmployeeFullName(EmployeeID)
                txtStatus.Text = "Creating new note..."

                txtCourier.Text = Me.strCourierName
                txtCourierTrackingNo.Text = Me.strCourierTrackingNo

                Exit Sub

            End If

            Me.pnlStatusType.Enabled = True

            txtCourier.Text = Me.strCourierName
            txtCourierTrackingNo.Text = Me.strCourierTrackingNo

            Dim dr As DataRow = ds.Tables("tblGRN").Rows(0)

            ' A note saved for the first time gets its ID here. Later saves and printing rely on
            ' GRNID being set.
            If (GRNID < 1) Then
                GRNID = CInt(dr.Item("GRNID"))
            End If

            OrderStatusTypeID = CType(dr.Item("StatusID"), Integer)
            txtReference.Text = CType(IIf(IsDBNull(dr.Item("Reference")), "", dr.Item("Reference")), String)

            If (IsDBNull(dr.Item("DateReceived"))) Then
                Me.dtpOrderDate.Text = ""
            Else
                dtpOrderDate.Value = CDate(dr.Item("DateReceived"))
            End If

            ' A null SiteID is treated as site 1, so a positive ID is selected in the combo by
            ' value.
            fReceivingSiteID = CType(IIf(IsDBNull(dr.Item("SiteID")), 1, dr.Item("SiteID")), Integer)
            If (ReceivingSiteID > 0) Then
                Me.cmbReceivingSite.SelectedValue = ReceivingSiteID
            Else
                Me.cmbReceivingSite.SelectedItem = -1
            End If

            ' When the header has a CourierID, the name and SupplierID found in tblSupplier
            ' replace the courier text set above. The ID goes into the text box Tag, which
            ' AssignMasterData writes back as CourierID. When no supplier matches, the name is
            ' blanked.
            If Not (IsDBNull(dr("CourierID"))) Then

                Dim SupplierRow As DataRow = ds.Tables("tblSupplier").Rows.Find(dr("CourierID"))

                If (Not (SupplierRow Is Nothing)) Then
                    txtCourier.Text = CStr(SupplierRow("Name"))
                    txtCourier.Tag = SupplierRow("SupplierID")
                Else
                    txtCourier.Text = ""
                End If

            End If

            txtNote.Text = CType(IIf(IsDBNull(dr.Item("Note")), "", dr.Item("Note")), String)

            txtStatus.Text = lstGRNStatusType.GetKey(lstGRNStatusType.IndexOfValue(OrderStatusTypeID)).ToString
            ' The note shows the employee who created it, not the logged-in employee. A null ID
            ' shows an empty string.
            txtEmployee.Text = CType(IIf(IsDBNull(dr.Item("CreatedEmployeeID")), "", GetEmployeeFullName(CInt(dr.Item("CreatedEmployeeID")))), String)

            If (IsDBNull(dr.Item("TotalValue"))) Then
                txtTotalValue.Amount = 0D
            Else
                txtTotalValue.Amount = CType(dr.Item("TotalValue"), Decimal)
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, cSession.AppName)
        End Try

    End Sub

    ''' <summary>
    ''' Creates a header row only when the note has no ID and no header row yet. The new row starts
    ''' as Created and is linked to HeadOfficeReturnID. Otherwise it updates row 0. The rest of the
    ''' fields are then copied from the controls into row 0 in both cases.
    ''' </summary>
    Protected Sub AssignMasterData(ByRef ds As DataSet)

        Try

            If (GRNID < 1 AndAlso ds.Tables("tblGRN").Rows.Count < 1) Then

                Dim dr As DataRow = ds.Tables("tblGRN").NewRow

                dr.Item("StockReturnID") = HeadOfficeReturnID
                dr.Item("StatusID") = lstGRNStatusType("Created")
                dr.Item("EmployeeID") = EmployeeID
                dr.Item("CreatedEmployeeID") = EmployeeID

                ds.Tables("tblGRN").Rows.Add(dr)

            Else

                Dim dr As DataRow = ds.Tables("tblGRN").Rows(0)

                ' Each save of a Created note stores Modified. Any other status is stored as held:
                ' 1 becomes 2, while 3 (Finalised) set by btnStatusType_Click stays 3.
                dr.Item("StatusID") = IIf(OrderStatusTypeID = lstGRNStatusType("Created"), lstGRNStatusType("Modified"), OrderStatusTypeID)
                dr.Item("UpdatedEmployeeID") = EmployeeID

            End If

            ' With no combo selection the ID becomes 0, so SiteID is saved as DBNull.
            fReceivingSiteID = CType(IIf(cmbReceivingSite.SelectedValue Is Nothing, 0, Me.cmbReceivingSite.SelectedValue), Integer)

            With ds.Tables("tblGRN").Rows(0)

                .Item("SiteID") = IIf(ReceivingSiteID > 0, Me.cmbReceivingSite.SelectedValue, DBNull.Value)
                ' The Tag is filled by BindMasterData or by the courier search and emptied by
                ' ClearControlValues. An empty Tag saves a null CourierID.
                .Item("CourierID") = IIf(txtCourier.Tag Is Nothing, DBNull.Value, CInt(txtCourier.Tag))

                ' An empty reference is saved as DBNull rather than an empty string.
                .Item("Reference") = IIf(txtReference.Text <> "", txtReference.Text, DBNull.Value)

                .Item("DateReceived") = dtpOrderDate.Value
                .Item("Note") = txtNote.Text

            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, cSession.AppName)
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes line quantities, line values, the note TotalValue and the return's receiving
    ''' status from the selected item rows. When details exist but none has Quantity &gt; 0, nothing
    ''' is recalculated and the header keeps its previous TotalValue. An empty detail table still
    ''' runs the loop and sets TotalValue to 0.
    ''' </summary>
    Private Sub AssignCalculatedTotals(ByRef ds As DataSet)

        Dim DR As DataRow

        Dim ItemID As Integer
        Dim ItemPrice As Decimal
        Dim ItemTaxPercentage As Decimal

        Dim ItemTaxValue As Decimal

        Dim ItemQty As Integer
        Dim ItemQtyOutstanding As Integer

        Dim lineTotalQty As Integer
        Dim totalQty As Integer

        Dim lineTotalOutstanding As Integer
        Dim totalOutstanding As Integer

        Dim RowIndex As Integer

        If ds.Tables("tblGRNDetail").Rows.Count > 0 AndAlso ds.Tables("tblGRNDetail").Select("Quantity>0").Length = 0 Then

        Else

            Dim dtDetail As DataTable = ds.Tables("tblGRNDetail")
            Dim dtItem As DataTable = ds.Tables("tblGRNItem")

            Dim bFlag As Boolean
            Dim bSelectedChecked As Boolean

            Dim decCostPerItem As Decimal

            Dim decTotalValue As Decimal
            Dim decNLC As Decimal

            decTotalValue = 0
            decNLC = 0

            Try

                For Each DR In dtDetail.Rows

                    decCostPerItem = 0
                    lineTotalQty = 0
                    ' bFlag is True when the detail line is not selected, that is, when bSelected
                    ' is null or False.
                    bFlag = IIf(IsDBNull(DR("bSelected")) = False AndAlso Boolean.Parse(DR("bSelected")) = True, False, True)

                    Dim drItems() As DataRow
                    ' Each detail line gathers the item rows of its own product.
                    drItems = dtItem.Select("ProductID=" & CType(DR("ProductID"), Integer))

                    For RowIndex = 0 To drItems.Length - 1

                        Dim drs As DataRow
                        drs = drItems(RowIndex)

                        ' For a selected line of a product that is not trackable, the item
                        ' quantity is set to the line's outstanding quantity.
                        If (Not (bFlag) AndAlso (Not (CType(DR("bTrackable"), Boolean)))) Then

                            drs("Quantity") = DR("QtyOutstanding")

                        End If

                        bSelectedChecked = IIf(IsDBNull(drs("bSelected")) = True OrElse CType(drs("bSelected"), Boolean) = False, False, True)

                        ' Only selected items count; a selected item with a null Quantity counts
                        ' as 0.
                        ItemQty = IIf(Not bSelectedChecked OrElse IsDBNull(drs("Quantity")) = True, 0, drs("Quantity"))

                        If (ItemQty > 0) Then

                            ' A new item row, with a null or non-positive GRNItemID, is linked to
                            ' its detail line and stamped as created by the logged-in employee.
                            If (IIf(IsDBNull(drs("GRNItemID")) = True, 0, drs("GRNItemID"))) <= 0 Then

                                drs("GRNDetailID") = DR("GRNDetailID")
                                drs("CreatedEmployeeID") = Me.EmployeeID

                            Else
                                DR("UpdatedEmployeeID") = Me.EmployeeID
                            End If

                            ' A trackable line's value is the sum of each item's quantity times
                            ' its price, rounded to 2 places. The price comes from ActualCost when
                            ' mbActualCost is set and from ProductPrice otherwise, with null read
                            ' as 0.
                            If CType(DR("bTrackable"), Boolean) = True Then
                                If Me.mbActualCost = True Then
                                    If IsDBNull(drs("ActualCost")) Then
                                        ItemPrice = 0
                                    Else
                                        ItemPrice = drs("ActualCost")
                                    End If
                                Else
                                    If IsDBNull(drs("ProductPrice")) Then
                                        ItemPrice = 0
                                    Else
                                        ItemPrice = drs("ProductPrice")
                                    End If
                                End If

                                decCostPerItem += Decimal.Round(ItemQty * ItemPrice, 2)
                            End If

                            If (Not (bFlag) OrElse bSelectedChecked) Then

                                lineTotalQty += ItemQty

                            End If

                        End If

                    Next

                    ' With actual costing, a trackable line's ProductPrice becomes its average
                    ' item cost. For example, two items of quantity 1 costing 10.00 and 12.50 give
                    ' 22.50 / 2 = 11.25.
                    If (mbActualCost = True) Then
                        If (CType(DR("bTrackable"), Boolean) = True) Then
                            If (lineTotalQty > 0) Then
                                DR("ProductPrice") = decCostPerItem / lineTotalQty
                            End If
                        End If
                    End If

                    ' The line quantity is always overwritten by the sum of its selected items, so
                    ' a line with none selected becomes 0.
                    DR("Quantity") = lineTotalQty
                    ItemQty = lineTotalQty

                    If ItemQty > 0 Then

                        ' A new detail row, with a null or non-positive GRNDetailID, gets the
                        ' note's GRNID and a creating employee. An existing row gets an updating
                        ' employee.
                        If (IIf(IsDBNull(DR("GRNDetailID")) = True, 0, DR("GRNDetailID"))) <= 0 Then

                            DR("GRNID") = GRNID
                            DR("CreatedEmployeeID") = Me.EmployeeID

                        Else
                            DR("UpdatedEmployeeID") = Me.EmployeeID
                        End If


                        ' Products that are not trackable are valued as line quantity times
                        ' ProductPrice. Decimal.Round uses banker's rounding, so quantity 3 at
                        ' 4.995 gives 14.985, which rounds to 14.98.
                        If CType(DR("bTrackable"), Boolean) = False Then

                            If IsDBNull(DR("ProductPrice")) Then
                                ItemPrice = 0
                            Else
                                ItemPrice = CType(DR("ProductPrice"), Decimal)
                            End If

                            If IsDBNull(DR("TaxRate")) Then
                                ItemTaxPercentage = 0
                            Else
                                ItemTaxPercentage = CType(DR("TaxRate"), Decimal)
                            End If

                            decCostPerItem = Decimal.Round(ItemQty * ItemPrice, 2)

                        End If

                        DR("Value") = decCostPerItem

                        decTotalValue = decTotalValue + decCostPerItem
                        decNLC = decNLC + CType(Decimal.Round(ItemQty * (ItemPrice * Decimal.Round(ItemTaxPercentage / 100, 4)), 2), Decimal)

                    End If

                    ' totalQty adds up the received quantity of every line, and
                    ' lineTotalOutstanding adds up every line's outstanding quantity, with null
                    ' read as 0.
                    totalQty += ItemQty

                    If (IsDBNull(DR("QtyOutstanding"))) Then
                        ItemQtyOutstanding = 0
                    Else
                        ItemQtyOutstanding = CType(DR("QtyOutstanding"), Integer)
                    End If

                    lineTotalOutstanding += ItemQtyOutstanding
                Next

                Dim DRH As DataRow = ds.Tables("tblGRN").Rows(0)

                ' The status is written only when both sums are positive. For example, 4 received
                ' against 10 outstanding gives Partially_Received, and 10 against 10 gives
                ' Fully_Received.
                If lineTotalOutstanding > 0 AndAlso totalQty > 0 Then

                    If totalQty < lineTotalOutstanding Then
                        DRH("StockReturnStatusID") = TStockReturnStatus.Partially_Received
                    Else
                        DRH("StockReturnStatusID") = TStockReturnStatus.Fully_Received
                    End If

                End If

                DRH.Item("TotalValue") = decTotalValue

                If (IsDBNull(DRH.Item("TotalValue"))) Then
                    txtTotalValue.Amount = 0D
                Else
                    txtTotalValue.Amount = CType(DRH.Item("TotalValue"), Decimal)
                End If

            Catch ex As Exception
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, cSession.AppName)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Any open note returns to Start, which empties the note tables and resets the controls. The
    ''' receiving site ID is then read back from the combo, which the reset put on the login site,
    ''' or set to 1 when nothing is selected.
    ''' </summary>
    Private Sub UndoEdits()

        Try
            Select Case (Mode)

                Case TMode.Add, TMode.Edit, TMode.View
                    Mode = TMode.Start
                    fReceivingSiteID = IIf(IsNothing(Me.cmbReceivingSite.SelectedValue), 1, Me.cmbReceivingSite.SelectedValue)
            End Select

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, cSession.AppName)
        End Try

    End Sub

    ''' <summary>
    ''' Called once at load, before any data is bound to the three grids.
    ''' </summary>
    Private Sub SetDataGridStyles()

        dgDetailSetStyle()
        dgHistorySetStyle()

    End Sub

    ''' <summary>
    ''' The detail grid shows the product code, description and received quantity. The item grid
    ''' shows trackable details, quantity, order references and the return comment. Each grid is
    ''' styled in its own Try block, so a failure styling the first still lets the second be styled.
    ''' </summary>
    Private Sub dgDetailSetStyle()

        Dim dgTableStyle As New DataGridTableStyle

        Try

            GridStyling(dgHRDetail, "Received Products", dgTableStyle, "tblGRNDetail")
            With dgHRDetail
                .TableStyles.Clear()

                With dgTableStyle

                    .GridColumnStyles.Add(AddGridColumnStyle("Product Code", "ProductCode", 100, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))
                    .GridColumnStyles.Add(AddGridColumnStyle("Description", "Description", 200, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))
                    .GridColumnStyles.Add(AddGridColumnStyle(" Qty Received" & vbLf & vbLf, "Quantity", 150, HorizontalAlignment.Right, True, GridColumnType.TextColumn, "", Nothing, False))

                End With

                .TableStyles.Add(dgTableStyle)
            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, cSession.AppName)
        End Try

        Dim dgTableStyle2 As New DataGridTableStyle

        Try

            GridStyling(dgHRItem, "Received Items", dgTableStyle2, "tblGRNItem")

            With dgHRItem
                .TableStyles.Clear()
                With dgTableStyle2

                    .GridColumnStyles.Add(AddGridColumnStyle("Trackable Details", "TrackableDetails", 200, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))
                    .GridColumnStyles.Add(AddGridColumnStyle("Quantity", "Quantity", 100, HorizontalAlignment.Right, True, GridColumnType.TextColumn, "", Nothing, False))
                    .GridColumnStyles.Add(AddGridColumnStyle("PO Reference", "PurchaseOrderReference", 150, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))
                    .GridColumnStyles.Add(AddGridColumnStyle("SO Reference", "SaleOrderReference", 150, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))
                    .GridColumnStyles.Add(AddGridColumnStyle("RO Reference", "ReturnOrderReference", 150, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))
                    .GridColumnStyles.Add(AddGridColumnStyle("Return Comment  " & vbLf, "ReturnComment", 100, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))
                End With

                .TableStyles.Add(dgTableStyle2)
            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, cSession.AppName)
        End Try

    End Sub
    ''' <summary>
    ''' The history grid gets four read-only columns from tblEventAudit: event time, new status,
    ''' previous status and employee. Errors here are shown as an exclamation rather than as
    ''' critical.
    ''' </summary>
    Private Sub dgHistorySetStyle()

        Dim dgTableStyle As New DataGridTableStyle
        Dim EventDateTimeColumnStyle As DataGridTextBoxColumn
        Dim EventStatusColumnStyle As DataGridTextBoxColumn
        Dim PreviousEventStatusColumnStyle As DataGridTextBoxColumn
        Dim EventEmployeeColumnStyle As DataGridTextBoxColumn

        Try

            GridStyling(dgHistory, "History", dgTableStyle, "tblEventAudit")

            EventDateTimeColumnStyle = New DataGridTextBoxColumn
            With EventDateTimeColumnStyle
                .HeaderText = "Event Date & Time"
                .MappingName = "EventDateTime"
                .Width = 150
                .ReadOnly = True
            End With

            EventStatusColumnStyle = New DataGridTextBoxColumn
            With EventStatusColumnStyle
                .HeaderText = "Achieved Status"
                .MappingName = "OrderStatusType"
                .Width = 150
                .ReadOnly = True
            End With

            PreviousEventStatusColumnStyle = New DataGridTextBoxColumn
            With PreviousEventStatusColumnStyle
                .HeaderText = "Previous Status"
                .MappingName = "PreviousOrderStatusType"
                .Width = 150
                .ReadOnly = True
            End With

            EventEmployeeColumnStyle = New DataGridTextBoxColumn
            With EventEmployeeColumnStyle
                .HeaderText = "Employee"
                .MappingName = "EmployeeFullName"
                .Width = 150
                .ReadOnly = True
            End With

            With dgTableStyle

                .GridColumnStyles.Clear()
                .GridColumnStyles.AddRange(New DataGridColumnStyle() {EventDateTimeColumnStyle, EventStatusColumnStyle, PreviousEventStatusColumnStyle, EventEmployeeColumnStyle})

            End With

            With dgHistory
                .TableStyles.Clear()
                .TableStyles.Add(dgTableStyle)
            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, cSession.AppName)
        End Try
    End Sub

    ''' <summary>
    ''' Each grid is bound to the default view of a fresh copy of its table, with adding, editing
    ''' and deleting turned off. Later changes to dsMain, such as new totals, appear only after the
    ''' next call. Each call also replaces DVsri, which drops any product filter set by
    ''' dgSRDetail_Click.
    ''' </summary>
    Protected Sub BindDetailData(ByVal ds As DataSet)

        Try

            DVsrd = ds.Tables("tblGRNDetail").Copy.DefaultView

            With DVsrd
                .AllowNew = False
                .AllowEdit = False
                .AllowDelete = False
            End With

            dgHRDetail.DataSource = DVsrd


            DVsri = ds.Tables("tblGRNItem").Copy.DefaultView

            With DVsri
                .AllowNew = False
                .AllowEdit = False
                .AllowDelete = False
            End With


            dgHRItem.DataSource = DVsri

            DVea = ds.Tables("tblEventAudit").Copy.DefaultView

            With DVea
                .AllowNew = False
                .AllowEdit = False
                .AllowDelete = False
            End With

            dgHistory.DataSource = DVea


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, cSession.AppName)
        End Try

    End Sub

    ''' <summary>
    ''' Builds and shows the received-returns report for the current GRNID. The logged-in employee's
    ''' full name is fetched after setting the credentials, and the company details come from
    ''' GetComapnyDetails. The report gets seven parameter fields, and its data is the first table
    ''' from ReturnReceivedPrintSelect. A SOAP authentication fault shows its message and exits
    ''' without a report. The viewer and report are disposed in Finally.
    ''' </summary>
    Private Sub LoadReport()

        Dim dsRpt As DataSet

        Dim rpt As Calritro.Reports.rptReceiveReturnedPrint
        Dim frm As frmReportViewer

        Dim ds As DataSet
        Dim dsa As Calritro.View.Common.ws.cCalritroAuthentication

        Dim _arrParams(7) As CrystalDecisions.Shared.ParameterField
        Dim _arrPDiscreteValue(7) As CrystalDecisions.Shared.ParameterDiscreteValue
        Dim _arrParamFields As New CrystalDecisions.Shared.ParameterFields

        Dim strCompanyName As String
        Dim strCompanyAddress As String
        Dim strRegistration As String


        Try

            frm = New frmReportViewer
            rpt = New Calritro.Reports.rptReceiveReturnedPrint
            dsa = New Calritro.View.Common.ws.cCalritroAuthentication
            Try

                dsa.UserName = cSession.UserName
                dsa.Password = cSession.Password

                Common.oWS.cCalritroAuthenticationValue = dsa
                ds = Common.oWS.GetEmployee(cSession.LogedInEmployeeID, cSession.DealerCode)
            Catch ex As System.Web.Services.Protocols.SoapException
                If ex.Message.Contains("Authentication failed") Then
                    MessageBox.Show("Authentication failed", cSession.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf ex.Message.Contains("Please supply credentials") Then
                    MessageBox.Show("Please supply credentials", cSession.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Exit Sub
            Catch ex As Exception
                Throw ex
            End Try

            'Get Header info
            GetComapnyDetails(strCompanyName, strCompanyAddress, strRegistration)

            '''''''''''''''''''''''''report params
            _arrParams(0) = New CrystalDecisions.Shared.ParameterField
            _arrPDiscreteValue(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
            _arrParams(1) = New CrystalDecisions.Shared.ParameterField
            _arrPDiscreteValue(1) = New CrystalDecisions.Shared.ParameterDiscreteValue
            _arrParams(2) = New CrystalDecisions.Shared.ParameterField
            _arrPDiscreteValue(2) = New CrystalDecisions.Shared.ParameterDiscreteValue
            _arrParams(3) = New CrystalDecisions.Shared.ParameterField
            _arrPDiscreteValue(3) = New CrystalDecisions.Shared.ParameterDiscreteValue
            _arrParams(4) = New CrystalDecisions.Shared.ParameterField
            _arrPDiscreteValue(4) = New CrystalDecisions.Shared.ParameterDiscreteValue
            _arrParams(5) = New CrystalDecisions.Shared.ParameterField
            _arrPDiscreteValue(5) = New CrystalDecisions.Shared.ParameterDiscreteValue

            _arrParams(0).ParameterFieldName = "CompanyName"
            _arrPDiscreteValue(0).Value = strCompanyName
            _arrParams(0).CurrentValues.Add(_arrPDiscreteValue(0))
            _arrParams(1).ParameterFieldName = "CompanyAddress"
            _arrPDiscreteValue(1).Value = strCompanyAddress
            _arrParams(1).CurrentValues.Add(_arrPDiscreteValue(1))
            _arrParams(2).ParameterFieldName = "CompanyRegistration"
            _arrPDiscreteValue(2).Value = strRegistration
            _arrParams(2).CurrentValues.Add(_arrPDiscreteValue(2))
            _arrParams(3).ParameterFieldName = "Version"
            ' The Version parameter is the application name, a space, and
            ' Application.ProductVersion.
            _arrPDiscreteValue(3).Value = cSession.AppName & " " & Application.ProductVersion
            _arrParams(3).CurrentValues.Add(_arrPDiscreteValue(3))
            _arrParams(4).ParameterFieldName = "CurrencySymbol"
            _arrPDiscreteValue(4).Value = CStr(cSession.CurrencySymbol)
            _arrParams(4).CurrentValues.Add(_arrPDiscreteValue(4))

            _arrParams(5).ParameterFieldName = "Employee"
            ' This needs at least one employee row. If there is none, an exception is raised,
            ' which the outer handler shows.
            _arrPDiscreteValue(5).Value = ds.Tables("tblEmployee").Rows(0).Item("FullName")
            _arrParams(5).CurrentValues.Add(_arrPDiscreteValue(5))
            '''''''''''''''''''''''''report params

            _arrParamFields.Add(_arrParams(0))
            _arrParamFields.Add(_arrParams(1))
            _arrParamFields.Add(_arrParams(2))
            _arrParamFields.Add(_arrParams(3))
            _arrParamFields.Add(_arrParams(4))
            _arrParamFields.Add(_arrParams(5))


            _arrParams(6) = New CrystalDecisions.Shared.ParameterField
            _arrPDiscreteValue(6) = New CrystalDecisions.Shared.ParameterDiscreteValue
            _arrParams(6).ParameterFieldName = "bShowCost"
            ' IsCostShow's result is passed to the report as 1 or 0.
            _arrPDiscreteValue(6).Value = IIf(IsCostShow, 1, 0)
            _arrParams(6).CurrentValues.Add(_arrPDiscreteValue(6))
            _arrParamFields.Add(_arrParams(6))

            frm.crvReport.ParameterFieldInfo = _arrParamFields

            dsRpt = GetRptDS()
            rpt.SetDataSource(dsRpt.Tables(0))
            frm.crvReport.ReportSource = rpt
            frm.ShowDialog()
            frm.Dispose()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, cSession.AppName)
        Finally
            If Not (frm Is Nothing) Then frm.Dispose()
            If Not (rpt Is Nothing) Then rpt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the trading name, full address and registered name from the first company row, using
    ''' an empty string for null columns. When there are no rows, all three are empty. Errors pass
    ''' to the caller.
    ''' </summary>
    Private Sub GetComapnyDetails(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)

        Try
            Dim ds As DataSet = Common.oWS.CompanyList(cSession.DealerCode)
            Dim dr As DataRow

            If ds.Tables(0).Rows.Count > 0 Then
                dr = ds.Tables(0).Rows(0)

                CompanyName = CType(IIf(IsDBNull(dr("TradingName")), "", dr("TradingName")), String)
                CompanyAddress = CType(IIf(IsDBNull(dr("FullAddress")), "", dr("FullAddress")), String)
                Registration = CType(IIf(IsDBNull(dr("RegisteredName")), "", dr("RegisteredName")), String)
            Else

                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Function GetRptDS() As DataSet
        Try
            Return Common.oWS.ReturnReceivedPrintSelect(GRNID, cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The steps run in this order: translate the caption, normalise GRNID, style the grids, check
    ''' the employee, default the receiving site, load the note, merge the lookups, then bind and
    ''' enter Start. Binding and the Start mode run only after MergeLookUpData succeeds, because
    ''' they need the status list and the lookup tables.
    ''' </summary>
    Private Sub frmHeadOfficeReturn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Text = Calritro.View.Common.mCommon.TranslateText(Text, "")

        ' Any ID of 0 or less becomes -1; 7 stays 7.
        GRNID = CType(IIf(GRNID > 0, GRNID, -1), Integer)

        SetDataGridStyles()

        ' With no logged-in employee the form closes rather than act as another one.
        If LogedInEmployeeID = 0 Then
            mCommon.MsgBox("Authentication Failed", MsgBoxStyle.Critical, cSession.AppName)
            Me.Close()
            Exit Sub
        Else
            fEmployeeID = cSession.LogedInEmployeeID
        End If

        ' A session site of 0 is treated as site 1.
        fReceivingSiteID = CType(IIf(SiteID = 0, 1, SiteID), Integer)

        dsMain = LoadData(GRNID)
        ' When loading fails, the form stays open with nothing bound.
        If (dsMain Is Nothing) Then Exit Sub

        ' On failure nothing is bound, and Mode keeps its default Start value without the setter
        ' having run.
        If (Not (MergeLookUpData(dsMain))) Then

        Else

            BindLookUpData(dsMain)

            Mode = TMode.Start

            pnlShowCost.Visible = IsCostShow()

            'Get Actual Cost flag
            If Not (cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing) Then
                ' mbActualCost is True only when the settings table exists and its row with
                ' SystemSettingID 124 has Value "2". A missing table or row leaves it False.
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124").Length > 0 Then

                    If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124")(0).Item("Value") = "2" Then
                        Me.mbActualCost = True
                    Else
                        Me.mbActualCost = False
                    End If

                Else
                    Me.mbActualCost = False
                End If

            Else
                Me.mbActualCost = False
            End If

        End If
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Saves and switches to View on success.
        Save(dsMain, True)
    End Sub
    ''' <summary>
    ''' The current status is kept so it can be restored if the save fails. Finalising needs at
    ''' least one detail line with quantity and a confirmation. Cancelling needs a confirmation and
    ''' first unselects every item. The new status is written to the field directly, and
    ''' AssignMasterData stores it during the save.
    ''' </summary>
    Private Sub btnStatusType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrderCancelled.Click, btnOrderFinalised.Click

        Dim fState As Integer = OrderStatusTypeID

        Select Case CType(sender, Button).Name

            Case ("btnOrderFinalised")

                If ((CheckItemsSelected(dsMain)) = False OrElse (ShowConfirm("Once the receive note is 'Finalised' you cannot change it anymore. Proceed anyway?") <> DialogResult.Yes)) Then

                    Exit Sub

                End If

                fOrderStatusTypeID = lstGRNStatusType("Finalised")

            Case ("btnOrderCancelled")

                If ShowConfirm("Once the receive note is 'Cancelled' you cannot change it anymore. Proceed anyway?") = DialogResult.Yes Then
                    UnselectItems(dsMain)
                    fOrderStatusTypeID = lstGRNStatusType("Cancelled")

                Else

                    Exit Sub

                End If

        End Select

        ' If the save fails, the earlier status is restored through the property, which also
        ' resets the status buttons and text.
        If Not (Save(dsMain, True)) Then

            OrderStatusTypeID = fState

        End If

    End Sub

    ''' <summary>
    ''' Opens the note search. A confirmed choice with a row index reloads the chosen note into
    ''' dsMain and shows it in View. The return reference, receiving status, return site and date
    ''' are then copied from the chosen search row, with null shown as empty.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click

        With New frmStockReturnGRNSearch

            Try

                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' Exit Try still runs the Finally block, so the dialog is disposed.
                    If .DataRowIndex = -1 Then Exit Try

                    GRNID = .GRNID
                    MergeData(dsMain, LoadData(GRNID))
                    Mode = TMode.View

                    Dim dtSearch As DataTable = .dsMain.Tables("tblStockReturnGRNSearch")
                    If Not (dtSearch Is Nothing) Then
                        Dim drSearch As DataRow = dtSearch.Rows(.DataRowIndex)
                        If Not (drSearch Is Nothing) Then
                            Me.txtReturnReference.Text = CType(IIf(IsDBNull(drSearch.Item("ReturnReference")), "", drSearch.Item("ReturnReference")), String)
                            Me.txtTransferStatus.Text = CType(IIf(IsDBNull(drSearch.Item("ReceivingStatus")), "", drSearch.Item("ReceivingStatus")), String)
                            Me.txtReturnSite.Text = CType(IIf(IsDBNull(drSearch.Item("ReturnSite")), "", drSearch.Item("ReturnSite")), String)
                            Me.txtReturnDate.Text = CType(IIf(IsDBNull(drSearch.Item("ReturnDate")), "", drSearch.Item("ReturnDate")), String)

                        End If
                    End If

                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message, cSession.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                .Dispose()
            End Try

        End With

    End Sub

    ''' <summary>
    ''' Lists outstanding returns for the receiving site. A confirmed choice keeps the return ID and
    ''' courier details, then reloads the note. A positive GRNID means a note already exists for
    ''' that return and is shown in View; otherwise a new note starts in Add.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        With New frmStockReturnOutstandingSearch(ReceivingSiteID)

            Try

                If .ShowDialog = Windows.Forms.DialogResult.OK Then

                    HeadOfficeReturnID = .HeadOfficeReturnID

                    Me.strCourierName = .CourierName
                    Me.strCourierID = .CourierID
                    Me.strCourierTrackingNo = .CourierTrackingNumber

                    GRNID = .GRNID
                    MergeData(dsMain, LoadData(GRNID))

                    If (GRNID > 0) Then
                        Mode = TMode.View
                    Else
                        Mode = TMode.Add
                    End If

                    ' The return details are filled after Mode is set, so any clearing done by the
                    ' Mode setter has already run and cannot blank them.
                    Dim dtSearch As DataTable = .dsMain.Tables("tblStockReturnOutstandingSearch")

                    If Not (dtSearch Is Nothing) Then

                        Dim drSearch As DataRow = dtSearch.Rows(.DataRowIndex)

                        If Not (drSearch Is Nothing) Then

                            Me.txtReturnReference.Text = CStr(drSearch.Item("Reference"))
                            Me.txtTransferStatus.Text = CStr(drSearch.Item("ReceivingStatus"))
                            Me.txtReturnSite.Text = CStr(drSearch.Item("ReturnSite"))
                            Me.txtReturnDate.Text = CStr(drSearch.Item("ReturnDate"))

                        End If

                    End If

                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message, cSession.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                .Dispose()
            End Try

        End With

    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try
            Mode = TMode.Edit
        Catch ex As Exception
            MessageBox.Show(ex.Message, cSession.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            UndoEdits()
        Catch ex As Exception
            MessageBox.Show(ex.Message, cSession.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Asks for confirmation only in Add or Edit, with No as the default button; other modes close
    ''' at once.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try

            If Mode = TMode.Edit Or Mode = TMode.Add Then
                If MessageBox.Show("Do you want to exit without saving?", cSession.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                    Me.Close()
                End If
            Else

                Me.Close()


            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, cSession.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub frmHeadOfficeReturn_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    End Sub
    Private Sub btnReturnedItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectItems.Click
        ' Exit if no default return locations are found 

        If (dsMain.Tables("tblLocation").Select("isDefaultReturn=True").Length <= 0) Then
            MessageBox.Show("Receiving site does not have any return locations defined.", cSession.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' In Add or Edit the note is saved first without leaving the screen. This gives a new note
        ' its GRNID through BindMasterData before items are picked. A failed save stops here. In
        ' View the dialog opens without saving.
        If Mode = TMode.Add Or Mode = TMode.Edit Then
            If Save(dsMain, False) = True Then
                Mode = TMode.Edit
            Else
                Exit Sub
            End If
        End If

        With New frmStockReturnGRNDetail
            Try

                .CalritroOwner = Me

                Select Case (.ShowDialog)

                    Case (DialogResult.OK)

                        ' After OK the totals are recomputed from the chosen items. Any modified
                        ' rows then put the form into Edit so the change can be saved.
                        AssignCalculatedTotals(dsMain)

                        If (Not (dsMain.GetChanges(DataRowState.Modified) Is Nothing)) Then

                            Mode = TMode.Edit

                        End If

                    Case (DialogResult.Cancel)

                        ' Cancel rejects the pending changes on detail rows only; changes to
                        ' tblGRNItem stay.
                        dsMain.Tables("tblGRNDetail").RejectChanges()

                End Select

            Catch ex As Exception
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, cSession.AppName)
            Finally
                .Dispose()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Searches courier suppliers. A positive ID fetches that supplier, stores the ID in the
    ''' courier Tag and shows its name. A result of 0 leaves the courier unchanged.
    ''' </summary>
    Private Sub btnCourier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim SupplierId As Integer = 0
        Try
            SupplierId = SearchSupplier(TSupplierType.eCourier)
            If SupplierId > 0 Then
                Dim Ds As DataSet = Common.oWS.SupplierList(SupplierId, cSession.DealerCode)
                txtCourier.Tag = SupplierId
                txtCourier.Text = CStr(Ds.Tables(0).Rows(0)("Name"))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Try
            ' Printing needs a saved note, so nothing happens while GRNID is below 1.
            If GRNID > 0 Then
                Cursor = Cursors.WaitCursor
                LoadReport()
                Cursor = Cursors.Arrow
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, cSession.AppName)
        End Try
    End Sub

    ''' <summary>
    ''' Filters the item grid to the product of the clicked detail row. The grid row index is used
    ''' as an index into dsMain's detail table, so the grid's view must list the rows in the table's
    ''' order. The name "tblGrnDetail" finds tblGRNDetail because DataSet table names match
    ''' case-insensitively when there is no exact match.
    ''' </summary>
    Private Sub dgSRDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgHRDetail.Click
        Dim CurrentRowIndex As Integer = Me.dgHRDetail.CurrentRowIndex
        Dim ProductCode As Integer

        Try

            If CurrentRowIndex > -1 AndAlso Me.dsMain.Tables("tblGrnDetail").Rows.Count > CurrentRowIndex Then

                ProductCode = CType(Me.dsMain.Tables("tblGrnDetail").Rows(CurrentRowIndex).Item("ProductID"), Integer)

                ' Reassigning the filtered view refreshes the item grid; a click outside the rows
                ' leaves the current filter unchanged.
                Me.DVsri.RowFilter = "ProductID=" & ProductCode

                Me.dgHRItem.DataSource = Me.DVsri

            Else

                ProductCode = -1

            End If

        Catch ex As Exception
            ShowError(ex.Message)
        End Try
    End Sub

End Class
