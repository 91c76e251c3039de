' Windows form for creating, viewing, editing, finalising, cancelling and printing a stock return
' sent from a returning site to a receiving site, with all data fetched and saved through web
' service calls on Common.oWS. On load the return, or an empty one, becomes dsMain, lookup lists
' are merged into it and the site combos are bound. The Mode setter then decides which buttons and
' fields are usable, and the OrderStatusTypeID setter can lock editing further according to the
' status. Saving runs ValidateInputs, AssignMasterData, AssignCalculatedTotals and UpdateData in
' that order, and the service's reply replaces the open-return tables before the controls are
' rebound. The grids show read-only copies of those tables, so they change only when rebound, and
' Option Compare Text makes string comparisons with = and InStr ignore case.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Common.ws
Imports System.Web.Services.Protocols
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Salestar.Reports


Public Class frmHeadOfficeReturn
    Inherits frmBase

    ''' <summary>
    ''' When True, ShowError appends the exception text to every error box; when False only the
    ''' message is shown.
    ''' </summary>
    Public Const SHOW_EXCEPTION As Boolean = True

    Private PrevRowIndex As Integer = -1
    ''' <summary>
    ''' Holds the header, detail, item and event-audit tables of the open return plus the merged
    ''' lookup tables for sites, employees, product categories and trackable formats. It is public,
    ''' so code holding a reference to this form can read it; MergeData, AssignMasterData and
    ''' AssignCalculatedTotals all write into it.
    ''' </summary>
    Public dsMain As DataSet
    ''' <summary>
    ''' Read-only views over copies of the detail and item tables, rebuilt by BindDetailData; DVsri
    ''' is also refiltered by product when a detail row is clicked.
    ''' </summary>
    Private DVsrd As DataView
    Private DVsri As DataView

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Function ShowInfo(ByVal Info As String) As DialogResult
        Return MessageBox.Show(Info, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
    End Function

    Public Function ShowConfirm(ByVal Msg As String) As DialogResult
        Return MessageBox.Show(Msg, "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
    End Function

    Public Function ShowExclamation(ByVal Msg As String) As DialogResult
        Return MessageBox.Show(Msg, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
    End Function

    Public Function ShowWarning(ByVal Warning As String) As DialogResult
        Return MessageBox.Show(Warning, "salestar connect", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
    End Function

    ''' <summary>
    ''' With SHOW_EXCEPTION set, Msg and Exception are joined by a colon and a carriage return, so
    ''' ShowError("Error Saving: ", "timeout") shows "Error Saving: :" with "timeout" on the next
    ''' line.
    ''' </summary>
    Public Function ShowError(ByVal Msg As String, Optional ByVal Exception As String = "") As DialogResult
        If SHOW_EXCEPTION = True Then
            Return MessageBox.Show(Msg & ":" & vbCr & Exception, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Else
            Return MessageBox.Show(Msg, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End If
    End Function

    ''' <summary>
    ''' Finds the employee by primary key in the tblEmployee table merged by MergeLookUpData. A null
    ''' FirstName or LastName is left out; when only the last name is null the result keeps the
    ''' trailing space after the first name. An ID with no row makes Find return Nothing, and
    ''' reading its columns then throws.
    ''' </summary>
    Public Overloads Function GetEmployeeFullName(ByVal EmployeeID As Integer) As String
        Dim drE As DataRow = dsMain.Tables("tblEmployee").Rows.Find(EmployeeID)
        Return CStr(IIf(IsDBNull(drE("FirstName")), "", drE("FirstName") & " ") & IIf(IsDBNull(drE("LastName")), "", drE("LastName")))
    End Function

    ''' <summary>
    ''' Session values for the logged-in site and workstation; SiteID seeds the default returning
    ''' site and, with WorkstationID, the next reference number for a new return.
    ''' </summary>
    Public ReadOnly Property CountryID() As Integer
        Get
            Return cSession.LogedInCountryID
        End Get
    End Property

    Public ReadOnly Property SiteID() As Integer
        Get
            Return cSession.LogedInSiteID
        End Get
    End Property

    Public ReadOnly Property WorkstationID() As Integer
        Get
            Return cSession.LogedInWorkstationID
        End Get
    End Property

    ''' <summary>
    ''' Identifier of the return on screen; a value below 1 means it has not been saved yet.
    ''' BindMasterData copies it from the header row only while it is below 1, and LoadReport and
    ''' newly created detail and item rows use it.
    ''' </summary>
    Public HeadOfficeReturnID As Integer

    Private fCountryID As Integer
    ''' <summary>
    ''' fReturnSiteID follows cmbReturnSite through its SelectedIndexChanged handler and
    ''' AssignMasterData; fReceivingSiteID is read back from its combo on save, with 0 meaning no
    ''' selection.
    ''' </summary>
    Private fReturnSiteID As Integer
    Private fReturnCountryID As Integer
    Private fWorkstationID As Integer
    Private fReceivingSiteID As Integer
    Private fEmployeeID As Integer
    Private fOrderStatusTypeID As Integer

    Public ReadOnly Property ReturnSiteID() As Integer
        Get
            Return fReturnSiteID
        End Get
    End Property

    Public ReadOnly Property ReturnCountryID() As Integer
        Get
            Return fReturnCountryID
        End Get
    End Property

    Public ReadOnly Property ReceivingSiteID() As Integer
        Get
            Return fReceivingSiteID
        End Get
    End Property

    Public ReadOnly Property EmployeeID() As Integer
        Get
            Return fEmployeeID
        End Get
    End Property

    ''' <summary>
    ''' SetOrderStatusType runs first to adjust buttons and edit controls; only if it accepts the
    ''' value is the value stored and its name shown, found by reverse lookup in StatusTypeList (3
    ''' gives "Finalised"). A rejected value such as -1 leaves both the field and the text
    ''' unchanged.
    ''' </summary>
    Public Property OrderStatusTypeID() As Integer
        Get
            Return fOrderStatusTypeID
        End Get
        Set(ByVal Value As Integer)
            If SetOrderStatusType(Value) = True Then
                fOrderStatusTypeID = Value
                txtStatus.Text = CStr(StatusTypeList.GetKey(StatusTypeList.IndexOfValue(Value)))
            End If
        End Set
    End Property

    Private fMode As TMode

    ''' <summary>
    ''' The numeric values are 0, 1, 2 and 4; the Mode setter switches on them.
    ''' </summary>
    Public Enum TMode As Short
        Start = 0
        Add = 1
        Edit = 2
        View = 4
    End Enum

    ''' <summary>
    ''' Maps status names to numeric IDs. It is shared by every instance of the form and refilled by
    ''' MergeLookUpData on each load. As a SortedList it is ordered by name, so positions carry no
    ''' meaning and lookups go by key or through IndexOfValue.
    ''' </summary>
    Public Shared StatusTypeList As New SortedList

    ''' <summary>
    ''' Members number from 0 to 8 in the same order as the values MergeLookUpData puts into
    ''' StatusTypeList.
    ''' </summary>
    Public Enum TStockReturnStatus As Short
        Unknown = 0
        Created
        Modified
        Finalised
        Despatched
        Partially_Received
        Fully_Received
        Cancelled
        _Error
    End Enum


    ''' <summary>
    ''' Each mode sets which buttons and fields are usable. fMode is stored only after every UI
    ''' update has succeeded, so an exception rethrown here leaves the previous mode in place.
    ''' </summary>
    Public Property Mode() As TMode
        Get
            Return fMode
        End Get
        Set(ByVal Value As TMode)
            Try
                Select Case Value
                    Case TMode.Start
                        ' Child tables are cleared before the header table, the same order
                        ' MergeData uses, so no detail, item or audit row is left behind a removed
                        ' header.
                        With dsMain
                            .Tables("tblEventAudit").Clear()
                            .Tables("tblHeadOfficeReturnItem").Clear()
                            .Tables("tblHeadOfficeReturnDetail").Clear()
                            .Tables("tblHeadOfficeReturn").Clear()
                        End With
                        ' Rebinding the now empty tables empties the grids, which show copies
                        ' rather than dsMain itself.
                        BindDetailData(dsMain)
                        pnlStatusType.Enabled = False
                        ClearEditControlValues()
                        EnableEditControls(False)
                        btnNew.Enabled = True
                        btnOpen.Enabled = True
                        btnEdit.Enabled = False
                        btnSelectItems.Enabled = False
                        btnSave.Enabled = False
                        btnCancel.Enabled = False
                        btnPreview.Enabled = False
                        cmbReturnSite.Enabled = False
                        cmbReceivingSite.Enabled = False
                    Case TMode.Add
                        ' btnNew is enabled only in Start, where the tables were just cleared, so
                        ' BindMasterData below finds no header row and fills in defaults for a new
                        ' return.
                        HeadOfficeReturnID = -1
                        fReceivingSiteID = 0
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
                    ' Edit changes only control state; the data already bound stays on screen.
                    Case TMode.Edit
                        EnableEditControls(True)
                        btnNew.Enabled = False
                        btnOpen.Enabled = False
                        btnEdit.Enabled = False
                        btnSelectItems.Enabled = True
                        btnSave.Enabled = True
                        btnCancel.Enabled = True
                        btnPreview.Enabled = True
                    ' View rebinds from dsMain, and BindMasterData runs the OrderStatusTypeID
                    ' setter, so btnEdit and btnSelectItems follow the return's status for every
                    ' status that SetOrderStatusType accepts.
                    Case TMode.View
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
                Throw (ex)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Display texts of the selected sites; with no selection GetItemText yields an empty string.
    ''' </summary>
    Public ReadOnly Property ReturnSiteName() As String
        Get
            Return cmbReturnSite.GetItemText(cmbReturnSite.SelectedItem)
        End Get
    End Property

    Public ReadOnly Property ReceivingSiteName() As String
        Get
            Return cmbReceivingSite.GetItemText(cmbReceivingSite.SelectedItem)
        End Get
    End Property

    Public ReadOnly Property Reference() As String
        Get
            Return txtReference.Text
        End Get
    End Property

    ''' <summary>
    ''' Opens the supplier search modally for the given supplier type and returns the chosen
    ''' SupplierId. If anything throws, the error is shown and the function returns 0, the default
    ''' for an unassigned Integer result.
    ''' </summary>
    Private Function SearchSupplier(ByVal SupplierTypeID As Integer) As Integer
        Dim frmS As New frmSupplierSearch

        Try
            frmS.SupplierType = SupplierTypeID
            frmS.ShowDialog()
            SearchSupplier = frmS.SupplierId
            frmS.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Status ranges come from StatusTypeList: 1 to 2 (Created, Modified) keep editing and item
    ''' selection open, while 3 to 6 (Finalised through Fully Received) and 7 (Cancelled) lock them.
    ''' Values outside every case, such as -1 or 8, return False before EnableStatusTypeButtons is
    ''' reached, so the finalise and cancel buttons keep their state.
    ''' </summary>
    Private Function SetOrderStatusType(ByVal StatusType As Integer) As Boolean
        Select Case StatusType
            Case StatusTypeList("Created") To StatusTypeList("Modified")
                btnEdit.Enabled = True
                btnSelectItems.Enabled = True
            Case StatusTypeList("Finalised") To StatusTypeList("Fully Received")
                EnableEditControls(False)
                btnEdit.Enabled = False
                btnSelectItems.Enabled = False
            Case StatusTypeList("Closed")
                EnableEditControls(False)
                btnEdit.Enabled = False
                btnSelectItems.Enabled = False
            Case StatusTypeList("Cancelled")
                EnableEditControls(False)
                btnEdit.Enabled = False
                btnSelectItems.Enabled = False
            Case Else
                Return False
        End Select
        Call EnableStatusTypeButtons(StatusType)
        Return True
    End Function

    ''' <summary>
    ''' Sends the whole data set, not only the changes, with the dealer code to
    ''' HeadOfficeReturnUpdate; MergeData then replaces the open-return tables in dsMain with the
    ''' returned data. Returns True only after that merge. With no pending changes no call is made
    ''' and the function returns its default False, as it also does after any caught error.
    ''' </summary>
    Protected Function UpdateData(ByRef ds As DataSet) As Boolean
        Dim dsChanges As DataSet = ds.GetChanges()
        If (Not dsChanges Is Nothing) Then
            Try
                MergeData(dsMain, Common.oWS.HeadOfficeReturnUpdate(ds, cSession.DealerCode))
                Return True
            Catch ex As Exception
                ' InStr follows Option Compare Text here, so the match ignores case; concurrency
                ' and foreign key failures both show the same resource message.
                If InStr(ex.Message, "Concurrency") Then
                    mCommon.MsgBox(GetResourceString("ConcurrencyErr_Msg"), MsgBoxStyle.Information, "salestar connect")
                ElseIf InStr(ex.Message, "FOREIGN KEY") Then
                    mCommon.MsgBox(GetResourceString("ConcurrencyErr_Msg"), MsgBoxStyle.Information, "salestar connect")
                Else
                    ShowError("Error Saving: ", ex.Message)
                End If
            End Try
        End If
    End Function

    ''' <summary>
    ''' AssignMasterData must run before AssignCalculatedTotals, because a new return only gets its
    ''' header row there and the totals are written to Rows(0). A failed validation or update leaves
    ''' Save False and the screen unchanged. With IsViewMode the form switches to View, which
    ''' rebinds everything; otherwise only master and detail data are rebound and the caller picks
    ''' the mode.
    ''' </summary>
    Public Overloads Function Save(ByRef ds As DataSet, Optional ByVal IsViewMode As Boolean = False) As Boolean
        If ValidateInputs() = True Then
            AssignMasterData(ds)
            AssignCalculatedTotals(ds)
            If UpdateData(ds) = True Then
                Save = True
                If IsViewMode = True Then
                    Mode = TMode.View
                    ShowInfo("Stock Return Note successfully updated")
                Else
                    BindMasterData(ds)
                    BindDetailData(dsMain)
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Decided on form load from system setting 124; when True, trackable products are valued from
    ''' each item row's ActualCost instead of its ProductPrice.
    ''' </summary>
    Dim mbActualCost As Boolean = False
    ''' <summary>
    ''' Requires both site combos to have a selection and to hold different site values; each
    ''' failure shows its own warning and returns False.
    ''' </summary>
    Protected Function ValidateInputs() As Boolean
        ValidateInputs = False
        If cmbReturnSite.SelectedIndex = -1 Or cmbReceivingSite.SelectedIndex = -1 Then
            MessageBox.Show("Both returning & receiving site should be selected", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf cmbReceivingSite.SelectedValue = cmbReturnSite.SelectedValue Then
            MessageBox.Show("Returning site & receiving site cannot be the same", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ValidateInputs = True
        End If
    End Function

    ''' <summary>
    ''' Checked before finalising: needs at least one detail row with Quantity above 0 and, when the
    ''' item table exists, at least one item row matching the bReturned filter. A missing detail
    ''' table returns False without a message.
    ''' </summary>
    Private Function CheckItemsSelected(ByVal ds As DataSet) As Boolean
        Dim dt As DataTable = ds.Tables("tblHeadOfficeReturnDetail")
        Dim dtr As DataTable = ds.Tables("tblHeadOfficeReturnItem")

        If Not dt Is Nothing Then
            If Not dtr Is Nothing Then
                CheckItemsSelected = (dt.Select("Quantity > 0").Length > 0 And dtr.Select("bReturned > 0").Length > 0)
            Else
                CheckItemsSelected = (dt.Select("Quantity > 0").Length > 0)
            End If
            If CheckItemsSelected = False Then
                ShowExclamation("Items should be selected before finalising")
            End If
        End If
    End Function

    ''' <summary>
    ''' Used when cancelling: every returned detail and item row is unflagged and its Quantity set
    ''' to 0, so the cancelled return is saved with no quantities. Select("bReturned") picks the
    ''' rows whose boolean flag is True.
    ''' </summary>
    Private Sub UnselectItems(ByVal ds As DataSet)
        Dim rObjects() As DataRow
        Dim rOjbect As DataRow
        Dim i As Integer
        Dim dt As DataTable = ds.Tables("tblHeadOfficeReturnDetail")
        Dim dtr As DataTable = ds.Tables("tblHeadOfficeReturnItem")

        rObjects = dt.Select("bReturned")
        For i = 0 To rObjects.Length - 1
            rOjbect = rObjects(i)
            rOjbect("bReturned") = False
            rOjbect("Quantity") = 0
        Next i

        rObjects = dtr.Select("bReturned")
        For i = 0 To rObjects.Length - 1
            rOjbect = rObjects(i)
            rOjbect("bReturned") = False
            rOjbect("Quantity") = 0
        Next i
    End Sub

    ''' <summary>
    ''' Walks the controls recursively through panels and group boxes. Types are matched exactly, so
    ''' a TextBox subclass other than CurrencyTextBox is not cleared. The returning site resets to
    ''' the session site, every other combo to no selection, and date pickers to the current time.
    ''' </summary>
    Private Overloads Sub ClearControlValues(ByRef OwnerCTRL As Control)
        Try
            Dim ctl As Control
            For Each ctl In OwnerCTRL.Controls
                If ctl.GetType() Is GetType(TextBox) Or ctl.GetType() Is GetType(CurrencyTextBox) Then
                    ctl.Text = ""
                    ctl.Tag = Nothing
                ElseIf ctl.GetType() Is GetType(ComboBox) Then

                    Select Case ctl.Name
                        Case "cmbReturnSite"
                            CType(ctl, ComboBox).SelectedValue = SiteID
                        Case Else
                            CType(ctl, ComboBox).SelectedIndex = -1
                    End Select
                ElseIf ctl.GetType() Is GetType(DateTimePicker) Then
                    CType(ctl, DateTimePicker).Value = Now
                ElseIf ctl.GetType() Is GetType(Panel) Or ctl.GetType() Is GetType(GroupBox) Then
                    Call ClearControlValues(ctl)
                End If
            Next
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clears only controls inside pnlMasterMain; the grids are emptied by rebinding instead.
    ''' </summary>
    Private Overloads Sub ClearEditControlValues()
        Call ClearControlValues(pnlMasterMain)
    End Sub

    ''' <summary>
    ''' Finalise and cancel are offered only for Created and Modified (1 to 2); every other status
    ''' disables both.
    ''' </summary>
    Private Sub EnableStatusTypeButtons(ByVal StatusType As Integer)
        Select Case StatusType
            Case StatusTypeList("Created") To StatusTypeList("Modified")
                btnOrderFinalised.Enabled = True
                btnOrderCancelled.Enabled = True
            Case StatusTypeList("Finalised")
                btnOrderFinalised.Enabled = False
                btnOrderCancelled.Enabled = False
            Case Else
                btnOrderFinalised.Enabled = False
                btnOrderCancelled.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Unlike ClearControlValues this uses TypeOf, so subclasses count. Only the note and courier
    ''' text boxes toggle ReadOnly. Both site combos are skipped because the Mode setter and
    ''' BindMasterData set their Enabled state. Among buttons only btnSave is touched, and
    ''' pnlStatusType is enabled as a whole without visiting its children.
    ''' </summary>
    Private Overloads Sub EnableControls(ByRef OwnerCTRL As Control, ByVal bValue As Boolean)
        Dim ctl As Control
        For Each ctl In OwnerCTRL.Controls
            If TypeOf ctl Is TextBox Then
                Select Case CType(ctl, TextBox).Name
                    Case "txtNote", "txtCourier", "txtCourierTrackingNo"
                        CType(ctl, TextBox).ReadOnly = Not bValue
                End Select
            ElseIf TypeOf ctl Is ComboBox Then
                Select Case CType(ctl, ComboBox).Name
                    Case "cmbReturnSite", "cmbReceivingSite"
                    Case Else
                        CType(ctl, ComboBox).Enabled = bValue
                End Select
            ElseIf TypeOf ctl Is DateTimePicker Then
                CType(ctl, DateTimePicker).Enabled = bValue
            ElseIf TypeOf ctl Is Button Then
                Select Case CType(ctl, Button).Name
                    Case "btnSave"
                        CType(ctl, Button).Enabled = bValue
                    Case Else
                End Select
            ElseIf TypeOf ctl Is Panel Or TypeOf ctl Is GroupBox Then
                Select Case ctl.Name
                    Case "pnlStatusType"
                        CType(ctl, Panel).Enabled = bValue
                    Case Else
                        Call EnableControls(ctl, bValue)
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Applies the same state to the master panel and the footer panel.
    ''' </summary>
    Private Sub EnableEditControls(ByVal bValue As Boolean)
        Call EnableControls(pnlMasterMain, bValue)
        Call EnableControls(pnlFooter, bValue)
    End Sub

    ''' <summary>
    ''' Fetches one return with its detail, item and audit tables from the service and passes
    ''' exceptions to the caller. On form load it runs with -1 when no ID was set beforehand, and
    ''' the result becomes dsMain.
    ''' </summary>
    Private Function LoadData(ByVal HeadOfficeReturnID As Integer) As DataSet
        Try
            Return Common.oWS.HeadOfficeReturnSelect(HeadOfficeReturnID, cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Clears the four open-return tables, then merges the reloaded data into them.
    ''' MissingSchemaAction.Ignore drops any table or column that dsComposite lacks, so its schema
    ''' stays fixed; lookup tables such as tblSite are not cleared and remain.
    ''' </summary>
    Private Overloads Sub MergeData(ByRef dsComposite As DataSet, ByVal dsReload As DataSet)
        Try
            dsComposite.Tables("tblEventAudit").Clear()
            dsComposite.Tables("tblHeadOfficeReturnItem").Clear()
            dsComposite.Tables("tblHeadOfficeReturnDetail").Clear()
            dsComposite.Tables("tblHeadOfficeReturn").Clear()

            dsComposite.Merge(dsReload, False, MissingSchemaAction.Ignore)
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Must run before anything reads a status: it refills StatusTypeList, then sets
    ''' OrderStatusTypeID from the header row, and that setter looks names up in the list. With no
    ''' header row the status is set to -1, which SetOrderStatusType rejects. The session user name
    ''' and password are put on the shared service object before EmployeeList is called and stay
    ''' there for later calls. Known authentication SOAP faults show a message and return False so
    ''' the form load stops; other errors are rethrown.
    ''' </summary>
    Private Function MergeLookUpData(ByRef ds As DataSet) As Boolean
        With StatusTypeList
            .Clear()
            .Add("Unknown", 0)
            .Add("Created", 1)
            .Add("Modified", 2)
            .Add("Finalised", 3)
            .Add("Despatched", 4)
            .Add("Partially Received", 5)
            .Add("Fully Received", 6)
            .Add("Cancelled", 7)
            .Add("Error", 8)
        End With
        If ds.Tables("tblHeadOfficeReturn").Rows.Count < 1 Then
            fReturnCountryID = -1
            OrderStatusTypeID = -1
        Else
            OrderStatusTypeID = CInt(ds.Tables("tblHeadOfficeReturn").Rows(0)("HeadOfficeReturnStatusID"))
        End If
        Try
            ds.Merge(Common.oWS.SiteList(0, cSession.DealerCode))
            Dim cSA As New ws.cSalestarAuthentication()
            Try
                cSA.UserName = cSession.UserName
                cSA.Password = cSession.Password
                Common.oWS.cSalestarAuthenticationValue = cSA
                ds.Merge(Common.oWS.EmployeeList(cSession.DealerCode))
                MergeLookUpData = True
            Catch ex As SoapException
                If ex.Message.Contains("Authentication failed") Then
                    MessageBox.Show("Authentication failed", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf ex.Message.Contains("Please supply credentials") Then
                    MessageBox.Show("Please supply credentials", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                MergeLookUpData = False
                Exit Function
            Catch ex As Exception
                Throw ex
            End Try
            ' Reached only when the employee list loaded, so a SOAP fault above also skips the
            ' product categories and trackable formats.
            ds.Merge(Common.oWS.ProductCategoryList(-1, cSession.DealerCode))

            'Setting Serial & Batch Number Format
            ds.Merge(Common.oWS.TrackableFormatList(0, cSession.DealerCode))
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' Each combo gets its own copy of tblSite, so their sorting, filtering and current position
    ''' stay independent. The returning site lists every site; the receiving site lists only active
    ''' rows whose SiteTypeID is 1 or 5. Both use SiteID as value and Name as display text.
    ''' </summary>
    Protected Sub BindLookUpData(ByVal ds As DataSet)
        Try
            With cmbReturnSite
                .Items.Clear()
                .DataSource = ds.Tables("tblSite").Copy()
                CType(.DataSource, DataTable).DefaultView.Sort = "Name"
                .ValueMember = "SiteID"
                .DisplayMember = "Name"
            End With
            Dim dv As DataView = ds.Tables("tblSite").Copy().DefaultView
            dv.RowFilter = "(bIsActive)AND((SiteTypeID=1)OR(SiteTypeID=5))"
            With cmbReceivingSite
                .Items.Clear()
                dv.Sort = "Name"
                .DataSource = dv
                .ValueMember = "SiteID"
                .DisplayMember = "Name"
            End With
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' With no header row it fills defaults for a new return: the returning site from ReturnSiteID
    ''' (1 when not positive), today's date, a fresh reference from GetNextReference and the current
    ''' employee. Otherwise it copies the first header row into the controls, enables the status
    ''' panel and locks the receiving site combo.
    ''' </summary>
    Protected Sub BindMasterData(ByVal ds As DataSet)
        Try
            If ds.Tables("tblHeadOfficeReturn").Rows.Count = 0 Then
                pnlStatusType.Enabled = False
                cmbReceivingSite.Enabled = True

                cmbReturnSite.SelectedValue = IIf(ReturnSiteID > 0, ReturnSiteID, 1)
                dtpOrderDate.Value = Today
                txtReference.Text = GetNextReference(SiteID, WorkstationID, 16)
                txtEmployee.Text = GetEmployeeFullName(EmployeeID)
                pnlStatusType.Enabled = False
                txtStatus.Text = "Creating new order..."
            Else
                pnlStatusType.Enabled = True
                cmbReceivingSite.Enabled = False

                Dim dr As DataRow
                dr = ds.Tables("tblHeadOfficeReturn").Rows(0)
                ' After the first save of a new return HeadOfficeReturnID is still below 1, so the
                ' ID assigned by the service is picked up here from the merged row.
                If HeadOfficeReturnID < 1 Then
                    HeadOfficeReturnID = CInt(dr("HeadOfficeReturnID"))
                End If
                ' Runs the status setter, which locks editing and the item buttons for finalised,
                ' despatched, received or cancelled returns.
                OrderStatusTypeID = CInt(dr("HeadOfficeReturnStatusID"))
                ' A null returning site falls back to site 1.
                fReturnSiteID = IIf(IsDBNull(dr("ReturnSiteID")), 1, dr("ReturnSiteID"))
                cmbReturnSite.SelectedValue = ReturnSiteID
                txtReference.Text = IIf(IsDBNull(dr("Reference")), "", dr("Reference"))
                If IsDBNull(dr("Date")) Then
                    dtpOrderDate.Text = ""
                Else
                    dtpOrderDate.Value = dr("Date")
                End If
                ' A null receiving site also becomes 1, so the else branch is reached only for a
                ' stored value of 0 or below.
                fReceivingSiteID = IIf(IsDBNull(dr("ReceivingSiteID")), 1, dr("ReceivingSiteID"))
                If ReceivingSiteID > 0 Then
                    cmbReceivingSite.SelectedValue = ReceivingSiteID
                Else
                    cmbReceivingSite.SelectedItem = -1
                End If

                If Not IsDBNull(dr("CourierName")) Then
                    txtCourier.Text = dr("CourierName")
                Else
                    txtCourier.Text = ""
                End If
                txtCourierTrackingNo.Text = IIf(IsDBNull(dr("CourierTrackingNumber")), "", dr("CourierTrackingNumber"))

                txtNote.Text = IIf(IsDBNull(dr("Note")), "", dr("Note"))
                txtStatus.Text = CStr(StatusTypeList.GetKey(StatusTypeList.IndexOfValue(OrderStatusTypeID)))
                txtEmployee.Text = IIf(IsDBNull(dr("CreatedEmployeeID")), "", GetEmployeeFullName(CInt(dr("CreatedEmployeeID"))))
                If IsDBNull(dr("TotalValue")) Then
                    txtTotalValue.Amount = 0
                Else
                    txtTotalValue.Amount = CDec(dr("TotalValue"))
                End If


            End If
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    Protected Sub AssignMasterData(ByRef ds As DataSet)
        Try
            ' bAdd is 1 only when there is neither a saved ID nor a header row, that is on the
            ' first save of a new return; the new row starts as Created with the current employee
            ' as both owner and creator.
            Dim bAdd As Integer = IIf(HeadOfficeReturnID < 1 AndAlso ds.Tables("tblHeadOfficeReturn").Rows.Count < 1, 1, 0)
            Dim dr As DataRow
            If bAdd Then
                dr = ds.Tables("tblHeadOfficeReturn").NewRow()
                dr("HeadOfficeReturnStatusID") = StatusTypeList("Created")
                dr("EmployeeID") = EmployeeID
                dr("CreatedEmployeeID") = EmployeeID
                ds.Tables("tblHeadOfficeReturn").Rows.Add(dr)
            Else
                dr = ds.Tables("tblHeadOfficeReturn").Rows(0)
                ' Saving a Created return moves it to Modified, and any other status is written
                ' unchanged, which is how the Finalised or Cancelled value set by
                ' btnStatusType_Click reaches the row. For example, 1 becomes 2 while 3 stays 3.
                dr("HeadOfficeReturnStatusID") = CInt(IIf(OrderStatusTypeID = StatusTypeList("Created"), StatusTypeList("Modified"), OrderStatusTypeID))
                dr("UpdatedEmployeeID") = EmployeeID
            End If

            ' Site IDs are refreshed from the combos; no selection becomes 0 in the fields and
            ' DBNull in the row.
            fReturnSiteID = CInt(IIf(cmbReturnSite.SelectedValue Is Nothing, 0, cmbReturnSite.SelectedValue))
            fReceivingSiteID = CInt(IIf(cmbReceivingSite.SelectedValue Is Nothing, 0, cmbReceivingSite.SelectedValue))
            dr("ReturnSiteID") = IIf(ReturnSiteID > 0, cmbReturnSite.SelectedValue, DBNull.Value)
            dr("ReceivingSiteID") = IIf(ReceivingSiteID > 0, cmbReceivingSite.SelectedValue, DBNull.Value)

            dr("CourierName") = txtCourier.Text
            dr("CourierTrackingNumber") = txtCourierTrackingNo.Text

            ' An empty reference is stored as DBNull rather than as an empty string.
            dr("Reference") = IIf(txtReference.Text <> "", txtReference.Text, DBNull.Value)
            dr("Date") = dtpOrderDate.Value
            dr("Note") = txtNote.Text
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes each detail row's Quantity and Value from its item rows and writes the sum of
    ''' detail values into the header's TotalValue and txtTotalValue, so the header row must already
    ''' exist. Trackable products are valued item by item; non-trackable products take their item
    ''' quantity from QtyInReturnPool and are valued at the detail row's ProductPrice.
    ''' </summary>
    Private Sub AssignCalculatedTotals(ByRef ds As DataSet)
        ' If detail rows exist but none has a stored Quantity above 0, nothing is recomputed and
        ' the header TotalValue is set to 0.
        If ds.Tables("tblHeadOfficeReturnDetail").Rows.Count > 0 Then
            If ds.Tables("tblHeadOfficeReturnDetail").Select("Quantity>0").Length = 0 Then
                ds.Tables("tblHeadOfficeReturn").Rows(0)("TotalValue") = 0D
                txtTotalValue.Amount = 0
                Exit Sub
            End If
        End If
        Dim dt As DataTable = ds.Tables("tblHeadOfficeReturnDetail")
        Dim dtr As DataTable = ds.Tables("tblHeadOfficeReturnItem")
        Dim bIsNull As Boolean
        Dim bReturned As Boolean
        Dim bReturnedTaxed As Boolean
        Dim iQuantity As Integer
        Dim dRUnitPrice As Decimal
        Dim dTotalValue As Decimal = 0
        Dim dTotalTax As Decimal = 0
        Dim dLTotalValue As Decimal
        Dim dLTaxRate As Decimal
        Dim dr2 As DataRow
        Dim iReturned As Integer
        Dim rAllocate() As DataRow

        Try
            For Each dR As DataRow In dt.Rows
                dLTotalValue = 0
                iReturned = 0

                ' bIsNull holds True when bReturned has a value; a null flag counts as not
                ' returned.
                bIsNull = Not IsDBNull(dR("bReturned"))
                bReturned = bIsNull AndAlso CBool(dR("bReturned"))

                ' Item rows are matched to the detail row by ProductID.
                rAllocate = dtr.Select("ProductID=" & CInt(dR("ProductID")))
                For iR As Integer = 0 To rAllocate.Length - 1
                    dr2 = rAllocate(iR)
                    ' For a returned non-trackable product every matching item row takes the pool
                    ' quantity; QtyInReturnPool 3 sets each such item row's Quantity to 3.
                    If bReturned = True AndAlso CBool(dR("bTrackable")) = False Then 'Non Trackable Products
                        dr2("Quantity") = dR("QtyInReturnPool")
                    End If

                    bReturnedTaxed = Not IsDBNull(dr2("bReturned")) AndAlso CBool(dr2("bReturned"))
                    ' Only item rows flagged bReturned and holding a quantity count; all others
                    ' add nothing to quantity or value.
                    iQuantity = CInt(IIf(bReturnedTaxed AndAlso Not IsDBNull(dr2("Quantity")), dr2("Quantity"), 0))
                    If iQuantity > 0 Then
                        ' An item row without a positive ID is new and gets the return ID and
                        ' creator; an existing one gets the updating employee.
                        If CInt(IIf(IsDBNull(dr2("HeadOfficeReturnItemID")), 0, dr2("HeadOfficeReturnItemID"))) <= 0 Then
                            dr2("HeadOfficeReturnID") = HeadOfficeReturnID
                            dr2("CreatedEmployeeID") = EmployeeID
                        Else
                            dr2("UpdatedEmployeeID") = EmployeeID
                        End If

                        ' Trackable items are valued one by one, each rounded to 2 places. With
                        ' mbActualCost True, items of quantity 1 at ActualCost 10 and quantity 2
                        ' at 13 give 10 + 26 = 36.
                        If CBool(dR("bTrackable")) = True Then
                            If mbActualCost = True Then
                                If IsDBNull(dr2("ActualCost")) Then
                                    dRUnitPrice = 0
                                Else
                                    dRUnitPrice = CDec(dr2("ActualCost"))
                                End If
                            Else
                                If IsDBNull(dr2("ProductPrice")) Then
                                    dRUnitPrice = 0
                                Else
                                    dRUnitPrice = CDec(dr2("ProductPrice"))
                                End If
                            End If
                            dLTotalValue += Math.Round(iQuantity * dRUnitPrice, 2)
                        End If
                        If bReturnedTaxed = True Or bReturned = True Then iReturned += iQuantity
                    End If
                Next iR
                ' With actual costs the detail ProductPrice becomes the average per unit: in the
                ' example 36 over 3 returned units gives 12.
                If mbActualCost = True AndAlso CBool(dR("bTrackable")) = True AndAlso iReturned > 0 Then dR("ProductPrice") = dLTotalValue / iReturned
                ' Quantity is overwritten on every detail row, so a product with no returned items
                ' drops to 0 and keeps whatever Value it had.
                dR("Quantity") = iReturned
                iQuantity = iReturned
                If iQuantity > 0 Then
                    If CInt(IIf(IsDBNull(dR("HeadOfficeReturnDetailID")), 0, dR("HeadOfficeReturnDetailID"))) <= 0 Then
                        dR("HeadOfficeReturnID") = HeadOfficeReturnID
                        dR("CreatedEmployeeID") = EmployeeID
                    Else
                        dR("UpdatedEmployeeID") = EmployeeID
                    End If
                    ' Non-trackable rows are valued here, after the item loop: quantity times the
                    ' detail ProductPrice, rounded to 2 places, so 3 at 12.50 gives 37.50.
                    If CBool(dR("bTrackable")) = False Then
                        If IsDBNull(dR("ProductPrice")) Then
                            dRUnitPrice = 0
                        Else
                            dRUnitPrice = CDec(dR("ProductPrice"))
                        End If
                        If IsDBNull(dR("TaxRate")) Then
                            dLTaxRate = 0
                        Else
                            dLTaxRate = CDec(dR("TaxRate"))
                        End If
                        dLTotalValue = Math.Round(iQuantity * dRUnitPrice, 2)
                    End If
                    ' For trackable rows this is the per-item sum built in the loop above.
                    dR("Value") = dLTotalValue
                    dTotalValue += dLTotalValue
                    dTotalTax += Math.Round(iQuantity * (dRUnitPrice * Math.Round(dLTaxRate / 100, 4)), 2)


                End If
            Next dR

            ' The header TotalValue is the sum of the line values just set, and the total box
            ' mirrors it.
            With ds.Tables("tblHeadOfficeReturn").Rows(0)
                .Item("TotalValue") = dTotalValue
                If IsDBNull(.Item("TotalValue")) Then
                    txtTotalValue.Amount = 0
                Else
                    txtTotalValue.Amount = CDec(.Item("TotalValue"))
                End If
            End With
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Cancelling from Add, Edit or View discards the open return by returning to Start, which
    ''' clears all open-return tables; in Start there is nothing to undo.
    ''' </summary>
    Private Sub UndoEdits()
        Try
            Select Case Mode
                Case TMode.Add
                    Mode = TMode.Start
                Case TMode.Edit
                    Mode = TMode.Start
                Case TMode.View
                    Mode = TMode.Start
                Case TMode.Start
            End Select
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    Private Sub SetDataGridStyles()
        dgDetailSetStyle()
        dgHistorySetStyle()
    End Sub

    ''' <summary>
    ''' The mapping names must match the column names of the detail and item tables, or those
    ''' columns stay empty. Each grid's existing styles are cleared before the new style is added.
    ''' </summary>
    Protected Sub dgDetailSetStyle()
        Dim dgTS As New DataGridTableStyle

        Try

            mCommon.GridStyling(dgHRDetail, "Returned Products", dgTS, "tblHeadOfficeReturnDetail")

            With dgHRDetail
                .TableStyles.Clear()
                With dgTS
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Product Code", "ProductCode", 100, HorizontalAlignment.Left, True, GridColumnType.TextColumn, ""))
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Description", "Description", 200, HorizontalAlignment.Left, True, GridColumnType.TextColumn, ""))
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Qty Returned", "Quantity", 150, HorizontalAlignment.Right, True, GridColumnType.TextColumn, ""))
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Quantity In Return Pool", "QtyInReturnPool", 150, HorizontalAlignment.Right, True, GridColumnType.TextColumn, ""))
                End With
                .TableStyles.Add(dgTS)
            End With
        Catch ex As Exception
            Throw (ex)
        End Try

        Dim dgTPOs As New DataGridTableStyle
        Try

            mCommon.GridStyling(dgHRItem, "Returned Items", dgTPOs, "tblHeadOfficeReturnItem")

            With dgHRItem
                .TableStyles.Clear()
                With dgTPOs
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Trackable Details", "TrackableDetails", 200, HorizontalAlignment.Left, True, GridColumnType.TextColumn, ""))
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Quantity", "Quantity", 100, HorizontalAlignment.Right, True, GridColumnType.TextColumn, ""))
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("PO Reference", "PurchaseOrderReference", 150, HorizontalAlignment.Left, True, GridColumnType.TextColumn, ""))
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("SO Reference", "SaleOrderReference", 150, HorizontalAlignment.Left, True, GridColumnType.TextColumn, ""))
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("RO Reference", "ReturnOrderReference", 150, HorizontalAlignment.Left, True, GridColumnType.TextColumn, ""))
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Return Comment", "ReturnComment", 100, HorizontalAlignment.Left, True, GridColumnType.TextColumn, ""))
                End With
                .TableStyles.Add(dgTPOs)
            End With
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other grid setup, errors here are shown in a message box and not rethrown, so the
    ''' form load carries on.
    ''' </summary>
    Private Sub dgHistorySetStyle()
        Dim dgTS As New DataGridTableStyle

        Try
            mCommon.GridStyling(dgHistory, "History", dgTS, "tblEventAudit")

            Dim dgtcAcceptedDS As New DataGridTextBoxColumn
            With dgtcAcceptedDS
                .HeaderText = "Event Date & Time"
                .MappingName = "EventDateTime"
                .Width = 150
                .ReadOnly = True
            End With

            Dim dgtcStatus As New DataGridTextBoxColumn
            With dgtcStatus
                .HeaderText = "Achieved Status"
                .MappingName = "OrderStatusType"
                .Width = 150
                .ReadOnly = True
            End With

            Dim dgtcPreviousStatus As New DataGridTextBoxColumn
            With dgtcPreviousStatus
                .HeaderText = "Previous Status"
                .MappingName = "PreviousOrderStatusType"
                .Width = 150
                .ReadOnly = True
            End With

            Dim dgtcApprovingEmp As New DataGridTextBoxColumn
            With dgtcApprovingEmp
                .HeaderText = "Employee"
                .MappingName = "EmployeeFullName"
                .Width = 150
                .ReadOnly = True
            End With

            dgTS.GridColumnStyles.Clear()
            dgTS.GridColumnStyles.AddRange(New DataGridColumnStyle() {dgtcAcceptedDS, dgtcStatus, dgtcPreviousStatus, dgtcApprovingEmp})

            dgHistory.TableStyles.Clear()
            dgHistory.TableStyles.Add(dgTS)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Dim DVea As DataView
    ''' <summary>
    ''' Binds each grid to the default view of a copy of its table with adding, editing and deleting
    ''' turned off. Because these are copies, later changes to dsMain appear only after this runs
    ''' again, as the Mode setter and Save do. dgSRDetail_Click relies on the unsorted copy keeping
    ''' dsMain's row order.
    ''' </summary>
    Private Sub BindDetailData(ByVal ds As DataSet)
        Try
            DVsrd = ds.Tables("tblHeadOfficeReturnDetail").Copy.DefaultView
            With DVsrd
                .AllowNew = False
                .AllowEdit = False
                .AllowDelete = False
            End With
            dgHRDetail.DataSource = DVsrd


            DVsri = ds.Tables("tblHeadOfficeReturnItem").Copy.DefaultView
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
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the report parameters (company name, address and registration, a version text from
    ''' Application.ProductVersion, the currency symbol and a 1 or 0 bShowCost flag from
    ''' IsCostShow), loads the print data for HeadOfficeReturnID and shows the viewer modally.
    ''' Errors are shown here rather than rethrown, and the Finally block closes and disposes the
    ''' report and viewer whatever happens.
    ''' </summary>
    Private Sub LoadReport()
        Dim frmC As frmReportViewer = Nothing
        Dim rptDoc As Salestar.Reports.rptHeadOfficeReturn = Nothing
        Try
            frmC = New frmReportViewer
            rptDoc = New Salestar.Reports.rptHeadOfficeReturn
            Dim CompanyName, CompanyAddress, CompanyRegistration As String

            GetComapnyDetails(CompanyName, CompanyAddress, CompanyRegistration)
            Dim arrParam(6) As ParameterField
            Dim arrPDV(6) As ParameterDiscreteValue
            Dim paramCol As New CrystalDecisions.Shared.ParameterFields

            arrParam(0) = New ParameterField
            arrPDV(0) = New ParameterDiscreteValue
            arrParam(1) = New ParameterField
            arrPDV(1) = New ParameterDiscreteValue
            arrParam(2) = New ParameterField
            arrPDV(2) = New ParameterDiscreteValue
            arrParam(3) = New ParameterField
            arrPDV(3) = New ParameterDiscreteValue
            arrParam(4) = New ParameterField
            arrPDV(4) = New ParameterDiscreteValue

            arrParam(0).ParameterFieldName = "CompanyName"
            arrPDV(0).Value = CompanyName
            arrParam(0).CurrentValues.Add(arrPDV(0))

            arrParam(1).ParameterFieldName = "CompanyAddress"
            arrPDV(1).Value = CompanyAddress
            arrParam(1).CurrentValues.Add(arrPDV(1))

            arrParam(2).ParameterFieldName = "CompanyRegistration"
            arrPDV(2).Value = CompanyRegistration
            arrParam(2).CurrentValues.Add(arrPDV(2))

            arrParam(3).ParameterFieldName = "Version"
            arrPDV(3).Value = "salestar connect " & Application.ProductVersion.ToString
            arrParam(3).CurrentValues.Add(arrPDV(3))

            arrParam(4).ParameterFieldName = "CurrencySymbol"
            arrPDV(4).Value = cSession.CurrencySymbol
            arrParam(4).CurrentValues.Add(arrPDV(4))

            paramCol.Add(arrParam(0))
            paramCol.Add(arrParam(1))
            paramCol.Add(arrParam(2))
            paramCol.Add(arrParam(3))
            paramCol.Add(arrParam(4))

            arrParam(5) = New ParameterField
            arrPDV(5) = New ParameterDiscreteValue
            arrParam(5).ParameterFieldName = "bShowCost"
            arrPDV(5).Value = IIf(IsCostShow(), 1, 0)
            arrParam(5).CurrentValues.Add(arrPDV(5))
            paramCol.Add(arrParam(5))
            frmC.crvReport.ParameterFieldInfo = paramCol

            Dim ds As DataSet = GetRptDS()
            ' Only the first table of the print data set feeds the report.
            rptDoc.SetDataSource(ds.Tables(0))

            frmC.crvReport.ReportSource = rptDoc
            frmC.ShowDialog()

            frmC.Dispose()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            If Not rptDoc Is Nothing Then
                rptDoc.Close()
                rptDoc.Dispose()
            End If
            If Not frmC Is Nothing Then
                frmC.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Reads the first row of the company list; a null column gives an empty string, and an empty
    ''' list leaves all three values empty. The registration text comes from the RegisteredName
    ''' column.
    ''' </summary>
    Private Sub GetComapnyDetails(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)
        Try
            Dim ds As DataSet = Common.oWS.CompanyList(cSession.DealerCode)
            Dim dr As DataRow
            If ds.Tables(0).Rows.Count > 0 Then
                dr = ds.Tables(0).Rows(0)
                CompanyName = IIf(IsDBNull(dr.Item("TradingName")), "", dr.Item("TradingName"))
                CompanyAddress = IIf(IsDBNull(dr.Item("FullAddress")), "", dr.Item("FullAddress"))
                Registration = IIf(IsDBNull(dr.Item("RegisteredName")), "", dr.Item("RegisteredName"))
            Else
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
            End If

        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Uses HeadOfficeReturnID, so it only makes sense for a saved return, which is what
    ''' btnPreview_Click checks.
    ''' </summary>
    Private Function GetRptDS() As DataSet
        Try
            Return Common.oWS.HeadOfficeReturnPrintSelect(HeadOfficeReturnID, cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Function


#Region " Event Handling "

    ''' <summary>
    ''' Order matters: the grids are styled, the employee and returning site fixed, the return
    ''' loaded and lookup data merged (stopping on an authentication failure). The combos are bound
    ''' before Mode Start, because clearing the controls sets cmbReturnSite to the session site and
    ''' needs its data source.
    ''' </summary>
    Private Sub frmHeadOfficeReturn_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Text = TranslateText("return stock")
        HeadOfficeReturnID = IIf(HeadOfficeReturnID > 0, HeadOfficeReturnID, -1)
        Call SetDataGridStyles()

        ' With no logged-in employee (0), employee 1 is used.
        If LogedInEmployeeID = 0 Then
            fEmployeeID = 1
        Else
            fEmployeeID = cSession.LogedInEmployeeID
        End If

        ' A session site of 0 falls back to site 1.
        fReturnSiteID = CInt(IIf(SiteID = 0, 1, SiteID))

        dsMain = LoadData(HeadOfficeReturnID)
        If MergeLookUpData(dsMain) = False Then
            Exit Sub
        End If
        BindLookUpData(dsMain)
        Mode = TMode.Start

        pnlShowCost.Visible = IsCostShow()

        ' mbActualCost is True only when tblSystemSetting exists, has a row with SystemSettingID
        ' 124 and that row's Value equals "2"; every other case leaves it False.
        If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing Then
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124").Length > 0 Then
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124")(0)("Value") = "2" Then
                    mbActualCost = True
                Else
                    mbActualCost = False
                End If
            Else
                mbActualCost = False
            End If
        Else
            mbActualCost = False
        End If
    End Sub

    ''' <summary>
    ''' Saves in view mode, so success ends in View with a confirmation message. Only exceptions
    ''' escaping Save reach the handler below, since service errors are already handled inside
    ''' UpdateData.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Try
            Save(dsMain, True)
        Catch ex As Exception
            ' Other exceptions are shown as a saving error.
            If InStr(ex.Message, "COLUMN FORIGN") Then
                mCommon.MsgBox(GetResourceString("ConcurrencyErr_Msg"), MsgBoxStyle.Information, "salestar connect")
            Else
                ShowError("Error Saving: ", ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Handles both finalise and cancel. The new status goes straight into fOrderStatusTypeID,
    ''' skipping the property's UI logic; Save then writes it through AssignMasterData, and the
    ''' rebind in View mode runs the setter, which locks the form. If Save fails, the field gets its
    ''' previous status back.
    ''' </summary>
    Private Sub btnStatusType_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOrderFinalised.Click, btnOrderCancelled.Click
        Dim PrevOrderStatusTypeID As Integer = OrderStatusTypeID
        Select Case CType(sender, Button).Name
            Case "btnOrderFinalised"
                ' Finalising needs items with quantities and a Yes; OrElse skips the confirmation
                ' when no items are chosen.
                If CheckItemsSelected(dsMain) = False OrElse ShowConfirm("Once the order is 'Finalised' you cannot change it anymore. Proceed anyway?") = DialogResult.No Then
                    Exit Sub
                End If
                fOrderStatusTypeID = StatusTypeList("Finalised")
            Case "btnOrderCancelled"
                If (ShowConfirm("Once the order is 'Cancelled' you cannot change it anymore. Proceed anyway?") = DialogResult.Yes) Then
                    ' Items are unselected before the save so the cancelled return is stored
                    ' without quantities.
                    Call UnselectItems(dsMain)
                    fOrderStatusTypeID = StatusTypeList("Cancelled")
                Else
                    Exit Sub
                End If
        End Select
        If Save(dsMain, True) = False Then
            fOrderStatusTypeID = PrevOrderStatusTypeID
        End If
    End Sub

    ''' <summary>
    ''' A return picked in the search dialog replaces the open-return tables in dsMain and is shown
    ''' in View mode; any other dialog result leaves the form as it was.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpen.Click
        Try
            Dim frmC As New frmHeadOfficeReturnSearch
            If frmC.ShowDialog() = DialogResult.OK Then
                HeadOfficeReturnID = frmC.HeadOfficeReturnID
                MergeData(dsMain, LoadData(HeadOfficeReturnID))
                Mode = TMode.View
            End If
            frmC.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNew.Click
        Try
            Mode = TMode.Add
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click
        Try
            Mode = TMode.Edit
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Try
            Call UndoEdits()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only Add and Edit can hold unsaved work, so only those modes ask before closing, with No as
    ''' the default button.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Try
            If Mode = TMode.Edit Or Mode = TMode.Add Then
                If MessageBox.Show("Do you want to exit without saving?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                    Me.Close()
                End If
            Else
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmHeadOfficeReturn_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    End Sub

    ''' <summary>
    ''' In Add or Edit the return is saved first, without View mode, so the header row exists and
    ''' HeadOfficeReturnID is known before items are picked; a failed save stops here. In other
    ''' modes no save happens.
    ''' </summary>
    Private Sub btnReturnedItems_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectItems.Click
        If Mode = TMode.Add Or Mode = TMode.Edit Then
            If Save(dsMain) = True Then
                Mode = TMode.Edit
            Else
                Exit Sub
            End If
        End If

        Dim frmC As New frmHeadOfficeReturnDetail
        Try
            frmC.SalestarOwner = Me
            ' OK recomputes totals and moves to Edit when any row is modified; Cancel rejects
            ' pending changes in the detail table only; Ignore does nothing.
            Select Case frmC.ShowDialog()
                Case DialogResult.OK
                    AssignCalculatedTotals(dsMain)
                    If Not dsMain.GetChanges(DataRowState.Modified) Is Nothing Then
                        Mode = TMode.Edit
                    End If
                Case DialogResult.Cancel
                    dsMain.Tables("tblHeadOfficeReturnDetail").RejectChanges()
                Case DialogResult.Ignore
            End Select
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            frmC.Dispose()
        End Try
    End Sub

    Private Sub btnCourier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCourier.Click
    End Sub

    ''' <summary>
    ''' Only a saved return (ID above 0) can be previewed. LoadReport handles its own errors, so the
    ''' wait cursor is reset after it returns.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPreview.Click
        Try
            Dim iPos As Integer = HeadOfficeReturnID
            If iPos > 0 Then
                Me.Cursor = Cursors.WaitCursor
                Call LoadReport()
                Me.Cursor = Cursors.Arrow
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Filters the item grid to the product of the clicked detail row. The grid row index is used
    ''' directly on dsMain's detail table, which lines up while the bound copy is unsorted; a click
    ''' outside any row changes nothing.
    ''' </summary>
    Private Sub dgSRDetail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles dgHRDetail.Click
        Dim iPos As Integer = dgHRDetail.CurrentRowIndex

        Try
            Dim iProductID As Integer
            If iPos > -1 AndAlso dsMain.Tables("tblHeadOfficeReturnDetail").Rows.Count > iPos Then
                iProductID = CInt(dsMain.Tables("tblHeadOfficeReturnDetail").Rows(iPos)("ProductID"))
                DVsri.RowFilter = "ProductID=" & iProductID
                dgHRItem.DataSource = DVsri
            Else
                iProductID = -1
            End If
        Catch ex As Exception
            ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps fReturnSiteID in step with the combo. While a data source is being attached
    ''' SelectedValue can be Nothing or a row object instead of an Int32, and either case stores 0.
    ''' </summary>
    Private Sub cmbReturnSite_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbReturnSite.SelectedIndexChanged
        If cmbReturnSite.SelectedValue Is Nothing OrElse cmbReturnSite.SelectedValue.GetType.Equals(System.Type.GetType("System.Int32")) = False Then
            fReturnSiteID = 0
        Else
            fReturnSiteID = CInt(cmbReturnSite.SelectedValue)
        End If
    End Sub

End Class
