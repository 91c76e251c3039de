' Loads one supplier return note and its lookup lists from the web service into dsMain, shows them
' in combo boxes, text boxes and three grids, and writes edits back. The Mode property switches
' the screen between Start, Add, Edit and View, while the OrderStatusTypeID setter enables buttons
' to match the return's status, using the names and ids held in the shared StatusTypeList. Saving
' runs ValidateInputs, AssignMasterData, AssignCalculatedTotals and UpdateData in that order, and
' UpdateData replaces the return tables with the service's reply through MergeData. The Load
' handler must call LoadData and MergeLookUpData before BindLookUpData and Mode = Start, because
' binding and the status display read the tables and list entries those calls create. Option
' Compare Text makes string comparisons here, such as the control-name Select Case blocks, ignore
' case.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.ws

Public Class frmSupplierReturn
    'Public variables
    Public Const SHOW_EXCEPTION As Boolean = True
    ''' <summary>
    ''' Holds the return header (tblSupplierReturn, read as a single row) and its detail, item and
    ''' event audit tables, plus the site, supplier, employee and status lookup tables merged in by
    ''' MergeLookUpData. Mode Start and MergeData clear only the four return tables, so the lookups
    ''' stay for the life of the form.
    ''' </summary>
    Public dsMain As DataSet
    ''' <summary>
    ''' A value below 1 marks a return not yet saved. Load turns any non-positive value into -1 and
    ''' Mode Add resets it to -1, while BindMasterData copies the real id from the loaded header
    ''' row. Preview and the report query need it to be above 0.
    ''' </summary>
    Public SupplierReturnID As Integer

    'Private Variables
    Private fReturnSiteID As Integer
    Private fReturnCountryID As Integer
    Private fReceivingSiteID As Integer
    Private fSupplierID As Integer
    Private fEmployeeID As Integer
    ''' <summary>
    ''' Changed through the OrderStatusTypeID setter, which filters values. The exception is
    ''' btnStatusType_Click, which writes the field directly and relies on the save that follows to
    ''' refresh the display.
    ''' </summary>
    Private fOrderStatusTypeID As Integer
    Dim PrevRowIndex As Integer = -1

    'Private Variables
    Private DVsrd As DataView
    Private DVsri As DataView
    Private DVea As DataView

    Private fMode As TMode
    ''' <summary>
    ''' Screen states applied by the Mode setter. btnClose_Click and btnReturnedItems_Click treat
    ''' Add and Edit as the states that may hold unsaved work.
    ''' </summary>
    Public Enum TMode As Short
        Start = 0
        Add = 1
        Edit = 2
        View = 4
    End Enum
    ''' <summary>
    ''' Numeric ids of the return statuses, the same numbers StatusTypeList maps names to. Code
    ''' compares SupplierReturnStatusID values against them, for example 3 for Finalised and 7 for
    ''' Credit note not received.
    ''' </summary>
    Public Enum TOrderStatusType As Short
        Unknown = 0
        Created = 1
        Modified = 2
        Finalised = 3
        Partially_Credited = 4
        Fully_Credited = 5
        Cancelled = 6
        Credit_Note_Not_Received = 7
    End Enum

    ''' <summary>
    ''' Maps status display names to ids and is refilled by MergeLookUpData. It is declared As
    ''' Object, so calls on it are late bound. A SortedList keeps its keys in name order, so
    ''' GetKey(IndexOfValue(id)) turns an id back into its name; for example, 3 gives "Finalised".
    ''' Because it is Shared, every open instance of this form uses the same list. Looking up a name
    ''' that is not a key returns Nothing.
    ''' </summary>
    Public Shared StatusTypeList As Object = New System.Collections.SortedList

    Public Function ShowInfo(ByVal Info As String) As DialogResult
        Return MessageBox.Show(Info, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
    End Function

    ''' <summary>
    ''' Returns DialogResult.Yes or DialogResult.No. Callers in this form go ahead only on Yes.
    ''' </summary>
    Public Function ShowConfirm(ByVal Msg As String) As DialogResult
        Return MessageBox.Show(Msg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
    End Function

    Public Function ShowExclamation(ByVal Msg As String) As DialogResult
        Return MessageBox.Show(Msg, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
    End Function

    ''' <summary>
    ''' Offers OK and Cancel, so a caller can read DialogResult.Cancel as a refusal.
    ''' </summary>
    Public Function ShowWarning(ByVal Warning As String) As DialogResult
        Return MessageBox.Show(Warning, "calritro connect", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
    End Function

    ''' <summary>
    ''' With SHOW_EXCEPTION on, the text is the message, then a colon, a carriage return and
    ''' Exception. For example, UpdateData's call shows "Error Saving: :" with the service error on
    ''' the next line.
    ''' </summary>
    Public Function ShowError(ByVal Msg As String, Optional ByVal Exception As String = "") As DialogResult
        If SHOW_EXCEPTION Then
            Return MessageBox.Show(Msg & ":" & vbCr & Exception, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Else
            Return MessageBox.Show(Msg, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End If
    End Function

    ''' <summary>
    ''' Rows.Find needs tblEmployee to have a primary key in the merged schema. An id that is not
    ''' found leaves Row as Nothing, and the indexing that follows throws. A space follows the first
    ''' name only when one is present, so FirstName "Ann" with a null LastName gives "Ann ", and two
    ''' nulls give "".
    ''' </summary>
    Public Function GetEmployeeFullName(ByVal EmployeeID As Integer) As String
        Dim Row As DataRow = dsMain.Tables("tblEmployee").Rows.Find(EmployeeID)
        Return (IIf(IsDBNull(Row("FirstName")), "", Row("FirstName") & " ") & IIf(IsDBNull(Row("LastName")), "", Row("LastName")))
    End Function

    ''' <summary>
    ''' The three session-backed properties re-read cSession on every call, so they always reflect
    ''' its current logged-in country, site and workstation.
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

    Public ReadOnly Property SupplierID() As Integer
        Get
            Return fSupplierID
        End Get
    End Property

    Public ReadOnly Property EmployeeID() As Integer
        Get
            Return fEmployeeID
        End Get
    End Property

    ''' <summary>
    ''' The setter first passes the value to SetOrderStatusType, which updates the buttons and
    ''' returns False for ids it does not handle, such as -1 or 8. Only accepted ids are stored and
    ''' shown in txtStatus. This is why MergeLookUpData's attempt to set -1 leaves the field at its
    ''' previous value.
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

    ''' <summary>
    ''' Each state sets which buttons and controls are enabled. fMode changes only after the branch
    ''' finishes. If a step throws, the exception goes back to the caller, whose button handler
    ''' shows it, and Mode keeps its old value.
    ''' </summary>
    Public Property Mode() As TMode
        Set(ByVal Value As TMode)
            Try
                Select Case Value
                    ' Start discards the loaded return. The four return tables are emptied before
                    ' BindDetailData, so the grids rebind to empty views, and only New and Open
                    ' stay usable.
                    Case TMode.Start
                        With dsMain
                            .Tables("tblEventAudit").Clear()
                            .Tables("tblSupplierReturnItem").Clear()
                            .Tables("tblSupplierReturnDetail").Clear()
                            .Tables("tblSupplierReturn").Clear()
                        End With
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
                        cmbSupplier.Enabled = False

                    ' Add can only be reached from Start, where the return tables are empty, so
                    ' BindMasterData takes its defaults branch. Clearing SupplierReturnID and
                    ' fSupplierID first means no supplier is picked, and AssignMasterData adds a
                    ' fresh header row on save.
                    Case TMode.Add
                        SupplierReturnID = -1
                        fSupplierID = 0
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
                    Case TMode.Edit
                        ' Status 3 (Finalised) lets only the credit note panel change. The second
                        ' tab is shown and, if no post-return status is chosen yet, Credit note
                        ' not received (7) is preselected; ValidateInputs accepts that status
                        ' without a credit note reference or total. Any other status reopens all
                        ' edit controls on the first tab.
                        If OrderStatusTypeID = 3 Then
                            EnableControls(pnlCreditNote, True)
                            tcStatus.SelectedIndex = 1
                            If cmbPostReturnStatus.SelectedIndex = -1 Then
                                cmbPostReturnStatus.SelectedValue = TOrderStatusType.Credit_Note_Not_Received
                            End If
                            btnNew.Enabled = False
                            btnOpen.Enabled = False
                            btnEdit.Enabled = False
                            btnSelectItems.Enabled = False
                            btnSave.Enabled = True
                            btnCancel.Enabled = True
                            btnPreview.Enabled = True
                        Else
                            EnableEditControls(True)
                            tcStatus.SelectedIndex = 0
                            btnNew.Enabled = False
                            btnOpen.Enabled = False
                            btnEdit.Enabled = False
                            btnSelectItems.Enabled = True
                            btnSave.Enabled = True
                            btnCancel.Enabled = True
                            btnPreview.Enabled = True
                        End If

                    ' View does not touch btnEdit or btnSelectItems. Their state comes from
                    ' SetOrderStatusType, which runs when BindMasterData sets OrderStatusTypeID
                    ' from the header row.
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
                Throw ex
            End Try
        End Set
        Get
            ' Assigning to the property name inside Get sets its return value, so this returns
            ' fMode.
            Mode = fMode
        End Get
    End Property

    ''' <summary>
    ''' These three read the controls rather than dsMain, so they include unsaved edits.
    ''' </summary>
    Public ReadOnly Property SiteName() As String
        Get
            Return cmbReturnSite.GetItemText(cmbReturnSite.SelectedItem)
        End Get
    End Property

    Public ReadOnly Property SupplierName() As String
        Get
            Return cmbSupplier.GetItemText(cmbSupplier.SelectedItem)
        End Get
    End Property

    Public ReadOnly Property Reference() As String
        Get
            Return txtReference.Text
        End Get
    End Property

    ''' <summary>
    ''' Fetches the return by id and makes ProductID the detail table's primary key, moved to the
    ''' first column, so each product has at most one detail row and rows can be found by product.
    ''' If the service call fails, or existing rows repeat a ProductID so the key cannot be set, the
    ''' error is shown and the function returns Nothing. Load and btnOpen_Click both check for
    ''' Nothing.
    ''' </summary>
    Private Function LoadData(ByVal SupplierReturnID As Integer) As DataSet
        Dim ds As DataSet
        Dim PrimaryKeyCols(0) As DataColumn

        Try
            ds = Common.oWS.SupplierReturnSelect(SupplierReturnID, cSession.DealerCode)

            PrimaryKeyCols(0) = ds.Tables("tblSupplierReturnDetail").Columns("ProductID")
            PrimaryKeyCols(0).SetOrdinal(0)
            PrimaryKeyCols(0).Unique = True
            ds.Tables("tblSupplierReturnDetail").PrimaryKey = PrimaryKeyCols
            ds.Tables("tblSupplierReturnDetail").DefaultView.Sort = "ProductID"

            Return ds
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Shows the supplier search modally for the given supplier type and returns the SupplierId it
    ''' ends with. If anything throws, the error is shown and the function returns 0, the Integer
    ''' default.
    ''' </summary>
    Private Function SearchSupplier(ByVal SupplierTypeID As Integer) As Integer
        Dim frm As New frmSupplierSearch
        Dim SupplierID As Integer
        Try
            frm.SupplierType = SupplierTypeID
            frm.ShowDialog()
            SupplierID = frm.SupplierId
            frm.Dispose()
            Return SupplierID
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Enables buttons and panels for a status id and reports whether it knows the id. The cases
    ''' compare against late-bound StatusTypeList lookups: 1 to 2 keep editing open, 3 opens only
    ''' the credit note panel, and 4, 5, 6 and 7 lock everything. There is no "Error" key, so that
    ''' lookup gives Nothing, which compares as 0, and Unknown (0) lands in that branch. Any other
    ''' value, such as -1, reaches Case Else and returns False without calling
    ''' EnableStatusTypeButtons.
    ''' </summary>
    Private Function SetOrderStatusType(ByVal StatusType As Integer) As Boolean
        Select Case StatusType
            Case StatusTypeList("Created") To StatusTypeList("Modified")

                Me.btnEdit.Enabled = True
                Me.btnSelectItems.Enabled = True
                Me.pnlCreditNote.Enabled = False

            Case StatusTypeList("Finalised")

                Me.EnableEditControls(False)
                Me.btnSelectItems.Enabled = False
                Me.btnEdit.Enabled = True
                Me.pnlCreditNote.Enabled = True

            Case StatusTypeList("Partially Credited"), _
                StatusTypeList("Fully Credited"), _
                StatusTypeList("Credit note not received")

                Me.EnableEditControls(False)
                Me.btnEdit.Enabled = False
                Me.btnSelectItems.Enabled = False
                Me.pnlCreditNote.Enabled = False

            Case StatusTypeList("Cancelled")

                Me.EnableEditControls(False)
                Me.btnEdit.Enabled = False
                Me.btnSelectItems.Enabled = False
                Me.pnlCreditNote.Enabled = False

            Case StatusTypeList("Error")

                Me.EnableEditControls(False)
                Me.btnEdit.Enabled = False
                Me.btnSelectItems.Enabled = False
                Me.pnlCreditNote.Enabled = False

            Case Else
                Return False

        End Select

        ' Reached only for accepted ids, so the finalise and cancel buttons always match the
        ' status just applied.
        Me.EnableStatusTypeButtons(StatusType)
        Return True
    End Function

    ''' <summary>
    ''' Sends only the pending changes to the service and reloads DS from its reply. Returns True
    ''' only when the call and the merge both succeed. Returns False, the default, when nothing has
    ''' changed or when the call throws, in which case the error is shown.
    ''' </summary>
    Private Function UpdateData(ByRef DS As DataSet) As Boolean
        Dim dsChanges As DataSet
        Dim dtRow As DataTable
        ' GetChanges returns Nothing when no row in DS is added, modified or deleted, and then no
        ' service call is made.
        dsChanges = DS.GetChanges

        If Not (dsChanges Is Nothing) Then
            dtRow = DS.Tables("tblSupplierReturnDetail")
            ' Applies when the detail table holds exactly one row with a negative
            ' SupplierReturnDetailID and a positive Quantity. The detail rows in the change set
            ' are then replaced by that single row. AcceptChanges commits every pending change in
            ' the detail table of DS, and SetModified then marks the row Modified, so it reaches
            ' the service as a modified row rather than an added one.
            If Not dtRow Is Nothing _
                AndAlso dtRow.Rows.Count = 1 AndAlso dtRow.Rows(0)("SupplierReturnDetailID") < 0 _
                AndAlso dtRow.Rows(0)("Quantity") > 0 Then

                If Not dsChanges.Tables("tblSupplierReturnDetail") Is Nothing Then
                    dsChanges.Tables("tblSupplierReturnDetail").Clear()

                    dtRow.AcceptChanges()
                    dtRow.Rows(0).SetModified()
                    dsChanges.Merge(dtRow)
                End If
            End If

            Try
                ' The reply replaces the four return tables in DS (see MergeData), so after a save
                ' DS holds what the service returned rather than the local edits.
                MergeData(DS, Common.oWS.SupplierReturnUpdate(dsChanges, cSession.DealerCode))
                UpdateData = True

            Catch ex As Exception
                ShowError("Error Saving: ", ex.Message)

            End Try
        End If

    End Function

    ''' <summary>
    ''' Validates, copies the controls into the header row, recalculates the detail values and the
    ''' total, then saves. With IsViewMode the form switches to View, which rebinds from dsMain and
    ''' confirms. Otherwise it rebinds in place and the current mode stays. Returns False when
    ''' validation fails, nothing has changed or the service call fails. Callers always pass dsMain,
    ''' and both rebinding paths read dsMain for the detail grids.
    ''' </summary>
    Public Function Save(ByRef ds As DataSet, Optional ByVal IsViewMode As Boolean = False) As Boolean
        Dim ok As Boolean

        ok = ValidateInputs()

        If ok Then
            AssignMasterData(ds)
            AssignCalculatedTotals(ds)
            ok = UpdateData(ds)
            If ok Then
                Save = True
                If IsViewMode Then
                    Mode = TMode.View
                    ShowInfo("Supplier Return Note successfully updated")
                Else
                    BindMasterData(ds)
                    BindDetailData(dsMain)
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' A supplier must be selected. When a post-return status other than Credit note not received
    ''' (7) is chosen, a non-blank credit note reference and a non-zero total are also required. For
    ''' example, status 5 with reference "CN1" and total 0 shows the total message and returns
    ''' False. With no post-return status, or with status 7, the supplier alone is enough.
    ''' </summary>
    Protected Function ValidateInputs() As Boolean
        Dim ok As Boolean = False

        If cmbSupplier.SelectedIndex > -1 Then
            ' SelectedItem is a DataRowView from the filtered status view, reached late bound
            ' through its Row.
            If Not (cmbPostReturnStatus.SelectedItem Is Nothing OrElse _
                cmbPostReturnStatus.SelectedItem.Row("SupplierReturnStatusID") = TOrderStatusType.Credit_Note_Not_Received) Then
                If txtCreditNoteReference.Text.Trim <> "" Then
                    If txtCreditNoteTotal.Amount <> 0 Then
                        ok = True
                    Else
                        ShowExclamation("Please enter the credit note total")
                    End If
                Else
                    ShowExclamation("Please enter the credit note reference")
                End If
            Else
                ok = True
            End If
        Else
            ShowExclamation("Please select a supplier")
        End If

        Return ok
    End Function

    ''' <summary>
    ''' True when at least one detail row has a Quantity above 0; otherwise a message is shown. If
    ''' the detail table is missing, it returns False without a message.
    ''' </summary>
    Private Function CheckItemsSelected(ByVal ds As DataSet) As Boolean
        Dim dt As DataTable = ds.Tables("tblSupplierReturnDetail")

        If Not dt Is Nothing Then
            CheckItemsSelected = dt.Select("Quantity > 0").Length > 0
            If CheckItemsSelected = False Then
                ShowExclamation("Items should be selected before finalising")
            End If
        End If
    End Function

    ''' <summary>
    ''' Fetches the report data for the current SupplierReturnID. Errors go back to LoadReport's
    ''' handler.
    ''' </summary>
    Private Function GetRptDS() As DataSet
        Try
            Return Common.oWS.SupplierReturnPrintSelect(SupplierReturnID, cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Fills the three ByRef strings from the first row of the company list, turning null columns
    ''' into "". With no rows, all three become "". Errors pass to the caller.
    ''' </summary>
    Private Sub GetComapnyDetails(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)
        Try
            Dim dr As DataRow
            Dim ds As DataSet = Common.oWS.CompanyList(cSession.DealerCode)
            If ds.Tables(0).Rows.Count > 0 Then
                dr = ds.Tables(0).Rows(0)
                CompanyName = IIf(IsDBNull(dr("TradingName")), "", dr("TradingName"))
                CompanyAddress = IIf(IsDBNull(dr("FullAddress")), "", dr("FullAddress"))
                Registration = IIf(IsDBNull(dr("RegisteredName")), "", dr("RegisteredName"))
            Else
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The filter "bReturned" selects rows whose boolean column is True. Each selected row, in both
    ''' the detail and the item tables, is marked not returned with quantity 0. The cancel button
    ''' runs this before saving, so AssignCalculatedTotals then counts nothing for those rows.
    ''' </summary>
    Private Sub UnselectItems(ByVal ds As DataSet)
        Dim dtSRD As DataTable = ds.Tables("tblSupplierReturnDetail")
        Dim dtSRI As DataTable = ds.Tables("tblSupplierReturnItem")
        Dim drSRD, drSRI As DataRow

        For Each drSRD In dtSRD.Select("bReturned")
            drSRD("bReturned") = False
            drSRD("Quantity") = 0
        Next

        For Each drSRI In dtSRI.Select("bReturned")
            drSRI("bReturned") = False
            drSRI("Quantity") = 0
        Next
    End Sub

    ''' <summary>
    ''' Walks the container's controls recursively and resets each one by its exact type. Text boxes
    ''' get "" and no Tag, currency boxes get 0, and combos lose their selection, except
    ''' cmbReturnSite, which goes back to the logged-in SiteID. Date pickers get the current time,
    ''' and tab controls return to their first tab after their pages are cleared. Because GetType Is
    ''' compares exact types, a subclass of a listed control is left unchanged. An exception stops
    ''' the walk and shows a message.
    ''' </summary>
    Private Sub ClearControlValues(ByRef OwnerCTRL As Control)
        Try
            For Each ctrl As Control In OwnerCTRL.Controls
                If ctrl.GetType Is GetType(TextBox) Then
                    ctrl.Text = ""
                    ctrl.Tag = Nothing
                ElseIf ctrl.GetType Is GetType(CurrencyTextBox) Then
                    CType(ctrl, CurrencyTextBox).Amount = 0
                ElseIf ctrl.GetType Is GetType(ComboBox) Then
                    Select Case ctrl.Name
                        Case "cmbReturnSite"
                            CType(ctrl, ComboBox).SelectedValue = SiteID
                        Case Else
                            CType(ctrl, ComboBox).SelectedIndex = -1
                    End Select
                ElseIf ctrl.GetType Is GetType(DateTimePicker) Then
                    CType(ctrl, DateTimePicker).Value = Now()
                ElseIf ctrl.GetType Is GetType(TabControl) Then
                    ClearControlValues(ctrl)
                    CType(ctrl, TabControl).SelectedIndex = 0
                ElseIf (ctrl.GetType Is GetType(Panel)) Or _
                    (ctrl.GetType Is GetType(GroupBox)) Or (ctrl.GetType Is GetType(TabPage)) Then
                    ClearControlValues(ctrl)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub ClearEditControlValues()
        ClearControlValues(Me.pnlMasterMain)
    End Sub

    ''' <summary>
    ''' Finalise and Cancel are offered only while the status is Created or Modified (1 or 2). Every
    ''' other status, including Finalised, disables both.
    ''' </summary>
    Private Sub EnableStatusTypeButtons(ByVal StatusType As Integer)
        Select Case StatusType
            Case StatusTypeList("Created") To StatusTypeList("Modified")

                Me.btnOrderFinalised.Enabled = True
                Me.btnOrderCancelled.Enabled = True

            Case StatusTypeList("Finalised")

                Me.btnOrderFinalised.Enabled = False
                Me.btnOrderCancelled.Enabled = False

            Case Else
                Me.btnOrderFinalised.Enabled = False
                Me.btnOrderCancelled.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Walks the container recursively but toggles only chosen controls. The listed text boxes
    ''' switch ReadOnly, every combo except the return site and supplier switches Enabled, date
    ''' pickers switch Enabled, and btnSave is the only button that changes. TypeOf matches
    ''' subclasses too, unlike the exact type test in ClearControlValues. The site and supplier
    ''' combos are left to the Mode setter and BindMasterData.
    ''' </summary>
    Private Sub EnableControls(ByRef OwnerCTRL As Control, ByVal bValue As Boolean)
        For Each ctrl As Control In OwnerCTRL.Controls
            If TypeOf ctrl Is TextBox Then
                Select Case CType(ctrl, TextBox).Name
                    Case "txtNote", "txtCourier", "txtCourierTrackingNo", _
                      "txtSupplierAuthorisationReference", "txtCreditNoteReference", _
                      "txtCreditNoteTotal"
                        CType(ctrl, TextBox).ReadOnly = Not bValue
                    Case Else
                End Select
            ElseIf TypeOf ctrl Is ComboBox Then
                Select Case CType(ctrl, ComboBox).Name
                    Case "cmbReturnSite", "cmbSupplier"
                    Case Else
                        CType(ctrl, ComboBox).Enabled = bValue
                End Select
            ElseIf TypeOf ctrl Is DateTimePicker Then
                CType(ctrl, DateTimePicker).Enabled = bValue
            ElseIf TypeOf ctrl Is Button Then
                Select Case CType(ctrl, Button).Name
                    Case "btnSave"
                        CType(ctrl, Button).Enabled = bValue
                    Case Else
                End Select
            ElseIf (TypeOf ctrl Is Panel) Or _
                    (TypeOf ctrl Is GroupBox) Or _
                    (TypeOf ctrl Is TabPage) Or _
                    (TypeOf ctrl Is TabControl) Then
                Select Case ctrl.Name
                    Case "pnlStatusType"
                        ' pnlStatusType is switched as a whole rather than walked, so its child
                        ' buttons keep the state EnableStatusTypeButtons gave them.
                        CType(ctrl, Panel).Enabled = bValue
                    Case Else
                        EnableControls(ctrl, bValue)
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Used by Add, Edit, View and SetOrderStatusType. True opens the master and footer panels for
    ''' editing, and False locks them.
    ''' </summary>
    Private Sub EnableEditControls(ByVal bValue As Boolean)
        EnableControls(Me.pnlMasterMain, bValue)
        EnableControls(Me.pnlFooter, bValue)
    End Sub

    ''' <summary>
    ''' Empties the four return tables and merges in the reloaded data with preserveChanges False
    ''' and MissingSchemaAction.Ignore. Tables or columns that dsComposite lacks are dropped rather
    ''' than added, and the lookup tables are left as they are. btnOpen_Click and UpdateData both
    ''' use this method.
    ''' </summary>
    Private Sub MergeData(ByRef dsComposite As DataSet, ByVal dsReload As DataSet)
        Try
            dsComposite.Tables("tblEventAudit").Clear()
            dsComposite.Tables("tblSupplierReturnItem").Clear()
            dsComposite.Tables("tblSupplierReturnDetail").Clear()
            dsComposite.Tables("tblSupplierReturn").Clear()

            dsComposite.Merge(dsReload, False, MissingSchemaAction.Ignore)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Must run before any status is shown, because it refills StatusTypeList, which setting
    ''' OrderStatusTypeID reads. It then merges sites, suppliers, employees, statuses, product
    ''' categories, trackable formats and return reasons into ds. It returns True only once the
    ''' employee list has merged; a SOAP failure there, or any earlier error, returns False and Load
    ''' stops before binding. Errors in the last four merges are shown, but the result stays True.
    ''' </summary>
    Private Function MergeLookUpData(ByRef ds As DataSet) As Boolean
        Dim auth As cCalritroAuthentication
        StatusTypeList.Clear()
        StatusTypeList.Add("Unknown", 0)
        StatusTypeList.Add("Created", 1)
        StatusTypeList.Add("Modified", 2)
        StatusTypeList.Add("Finalised", 3)
        StatusTypeList.Add("Partially Credited", 4)
        StatusTypeList.Add("Fully Credited", 5)
        StatusTypeList.Add("Cancelled", 6)
        StatusTypeList.Add("Credit note not received", 7)

        ' A new return has no header row. The country is marked -1 and the status is set to -1,
        ' which SetOrderStatusType rejects, so the status stays unchanged.
        If ds.Tables("tblSupplierReturn").Rows.Count < 1 Then
            fReturnCountryID = -1
            OrderStatusTypeID = -1
        Else
            OrderStatusTypeID = ds.Tables("tblSupplierReturn").Rows(0)("SupplierReturnStatusID")
        End If

        Try
            ds.Merge(Common.oWS.SiteList(0, cSession.DealerCode))
            ds.Merge(Common.oWS.SupplierList(-1, cSession.DealerCode))
            ' The session user name and password go into the authentication header object set on
            ' the shared service proxy. It is set just before the employee list call and stays on
            ' the proxy for the calls after it.
            auth = New cCalritroAuthentication
            Try
                auth.UserName = cSession.UserName
                auth.Password = cSession.Password
                Common.oWS.cCalritroAuthenticationValue = auth

                ds.Merge(Common.oWS.EmployeeList(cSession.DealerCode))
                MergeLookUpData = True
            Catch SoapEx As System.Web.Services.Protocols.SoapException
                ' Only these two message texts get their own dialog. Any other SOAP fault also
                ' returns False, but without a message.
                If SoapEx.Message.Contains("Authentication failed") Then
                    MessageBox.Show("Authentication failed", _
                        "calritro connect", MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
                ElseIf SoapEx.Message.Contains("Please supply credentials") Then
                    MessageBox.Show("Please supply credentials", _
                        "calritro connect", MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
                End If
                MergeLookUpData = False
                Exit Function
            Catch ex As Exception
                Throw ex
            End Try

            ds.Merge(Common.oWS.SupplierReturnStatusList(0, cSession.DealerCode))
            ds.Merge(Common.oWS.ProductCategoryList(-1, cSession.DealerCode))
            ds.Merge(Common.oWS.TrackableFormatList(0, cSession.DealerCode))
            ds.Merge(Common.oWS.SupplierReturnReasonList(0, cSession.DealerCode))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Each combo binds to a copy of its lookup table, so the combos and dsMain never share a
    ''' DataTable. Items.Clear runs before DataSource is assigned. The post-return status combo
    ''' lists only the statuses whose bPostReturnStatus flag is True.
    ''' </summary>
    Protected Sub BindLookUpData(ByVal ds As DataSet)
        Dim dv As DataView

        Try
            With cmbReturnSite
                .Items.Clear()
                .DataSource = ds.Tables("tblSite").Copy
                .ValueMember = "SiteID"
                .DisplayMember = "Name"
            End With

            With cmbSupplier
                .Items.Clear()
                .DataSource = ds.Tables("tblSupplier").Copy
                .ValueMember = "SupplierID"
                .DisplayMember = "Name"
            End With

            dv = ds.Tables("tblSupplierReturnStatus").Copy.DefaultView
            dv.RowFilter = "bPostReturnStatus"
            With cmbPostReturnStatus
                .Items.Clear()
                .DataSource = dv
                .ValueMember = "SupplierReturnStatusID"
                .DisplayMember = "Name"
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' With no header row, it fills in defaults for a new return: the site from ReturnSiteID when
    ''' above 0 (otherwise the logged-in SiteID), the supplier from SupplierID when above 0, today's
    ''' date, the next reference for this site and workstation, and the current employee. With a
    ''' header row, it copies each column into its control, turning nulls into "" or 0, and sets
    ''' SupplierReturnID and OrderStatusTypeID; setting the status also resets the buttons through
    ''' SetOrderStatusType. The supplier combo is editable only for a new return.
    ''' </summary>
    Protected Sub BindMasterData(ByVal ds As DataSet)
        Dim r As DataRow

        Try
            If ds.Tables("tblSupplierReturn").Rows.Count = 0 Then
                'no data in binding data structure, use default values where necessary
                Me.pnlStatusType.Enabled = False
                Me.cmbSupplier.Enabled = True

                ' After Load, fReturnSiteID is the logged-in SiteID, or 1 when that is 0. So with
                ' SiteID 0 this selects site 1, unless the site combo has changed it since.
                Me.cmbReturnSite.SelectedValue = IIf(ReturnSiteID > 0, ReturnSiteID, SiteID)
                Me.cmbPostReturnStatus.SelectedIndex = -1
                If SupplierID > 0 Then
                    Me.cmbSupplier.SelectedValue = SupplierID
                Else
                    Me.cmbSupplier.SelectedIndex = -1
                End If

                Me.dtpOrderDate.Value = Today
                txtReference.Text = GetNextReference(SiteID, WorkstationID, cDefaultTransactionType.ecSupplierReturn)
                txtEmployee.Text = GetEmployeeFullName(EmployeeID)
            Else
                Me.pnlStatusType.Enabled = True
                Me.cmbSupplier.Enabled = False

                r = ds.Tables("tblSupplierReturn").Rows(0)
                SupplierReturnID = r("SupplierReturnID")
                OrderStatusTypeID = r("SupplierReturnStatusID")

                ' A null ReturnSiteID falls back to site 1.
                fReturnSiteID = IIf(IsDBNull(r("ReturnSiteID")), 1, r("ReturnSiteID"))
                cmbReturnSite.SelectedValue = ReturnSiteID

                txtReference.Text = IIf(IsDBNull(r("Reference")), "", r("Reference"))

                If IsDBNull(r("Date")) Then
                    dtpOrderDate.Text = ""
                Else
                    dtpOrderDate.Value = r("Date")
                End If

                fSupplierID = r("SupplierID")
                If SupplierID > 0 Then
                    cmbSupplier.SelectedValue = SupplierID
                Else
                    cmbSupplier.SelectedIndex = -1
                End If

                If Not IsDBNull(r("CourierName")) Then
                    txtCourier.Text = r("CourierName")
                Else
                    txtCourier.Text = ""
                End If
                Me.txtCourierTrackingNo.Text = IIf(IsDBNull(r("CourierTrackingNumber")), "", r("CourierTrackingNumber"))
                Me.txtNote.Text = IIf(IsDBNull(r("Note")), "", r("Note"))
                Me.txtStatus.Text = CStr(Me.StatusTypeList.GetKey(Me.StatusTypeList.IndexOfValue(OrderStatusTypeID)))
                ' Shows the creator's name, looked up in tblEmployee; a new return shows the
                ' current EmployeeID instead.
                txtEmployee.Text = IIf(IsDBNull(r("CreatedEmployeeID")), "", GetEmployeeFullName(r("CreatedEmployeeID")))
                If IsDBNull(r("TotalValue")) Then
                    txtTotalValue.Amount = 0
                Else
                    txtTotalValue.Amount = r("TotalValue")
                End If
                If Not IsDBNull(r("SupplierAuthorisationReference")) Then
                    Me.txtSupplierAuthorisationReference.Text = r("SupplierAuthorisationReference")
                Else
                    Me.txtSupplierAuthorisationReference.Text = ""
                End If

                If IsDBNull(r("PostReturnStatusID")) Then
                    Me.cmbPostReturnStatus.SelectedIndex = -1
                Else
                    Me.cmbPostReturnStatus.SelectedValue = CInt(r("PostReturnStatusID"))
                End If

                If Not IsDBNull(r("SupplierCreditNoteReference")) Then
                    Me.txtCreditNoteReference.Text = r("SupplierCreditNoteReference")
                Else
                    Me.txtCreditNoteReference.Text = ""
                End If

                If Not IsDBNull(r("SupplierCreditNoteTotal")) Then
                    txtCreditNoteTotal.Amount = r("SupplierCreditNoteTotal")
                Else
                    txtCreditNoteTotal.Amount = 0
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Binds the detail, item and history grids to read-only views of table copies. The item grid
    ''' starts filtered to the first detail row's ProductID and takes its description as the
    ''' caption. With no detail rows, the filter "ProductID=-1" shows nothing and the caption is
    ''' blank. Visual Basic identifiers ignore case, so DgSRDetail and dgSRDetail name the same
    ''' grid, as do DgSRItem and dgSRItem.
    ''' </summary>
    Protected Sub BindDetailData(ByVal ds As DataSet)
        Dim DT As DataTable = ds.Tables("tblSupplierReturnDetail")
        Dim ProductID As Integer
        Dim sCaption As String

        Try
            If DT.Rows.Count > 0 Then
                ProductID = DT.Rows(0)("ProductID")
                sCaption = CStr(DT.Rows(0)("Description")) & " - Details"
            Else
                ProductID = -1
                sCaption = ""
            End If

            DVsrd = DT.Copy.DefaultView
            With DVsrd
                .AllowNew = False
                .AllowEdit = False
                .AllowDelete = False
            End With
            DgSRDetail.DataSource = DVsrd

            DVsri = (ds.Tables("tblSupplierReturnItem")).Copy.DefaultView
            DVsri.RowFilter = "ProductID=" & ProductID
            With DVsri
                .AllowNew = False
                .AllowEdit = False
                .AllowDelete = False
            End With
            DgSRItem.DataSource = DVsri
            DgSRItem.CaptionText = sCaption

            DVea = (ds.Tables("tblEventAudit")).Copy.DefaultView
            With DVea
                .AllowNew = False
                .AllowEdit = False
                .AllowDelete = False
            End With
            dgHistory.DataSource = DVea
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' On the first save of a new return (no id and no header row), it adds a header row with
    ''' status Created and the current employee as creator. Otherwise it updates row 0, moving
    ''' Created (1) to Modified (2) and keeping any other status (3 stays 3), and records the
    ''' current employee as updater. Both paths then copy every editable control into the row,
    ''' storing DBNull for an unset site, supplier or post-return status or an empty reference.
    ''' Errors are shown and not rethrown, so Save carries on.
    ''' </summary>
    Protected Sub AssignMasterData(ByRef ds As DataSet)
        Dim r As DataRow

        Try
            If SupplierReturnID < 1 AndAlso ds.Tables("tblSupplierReturn").Rows.Count < 1 Then
                r = ds.Tables("tblSupplierReturn").NewRow
                r("SupplierReturnStatusID") = StatusTypeList("Created")
                r("EmployeeID") = EmployeeID
                r("CreatedEmployeeID") = EmployeeID
                ds.Tables("tblSupplierReturn").Rows.Add(r)
            Else
                r = ds.Tables("tblSupplierReturn").Rows(0)
                r("SupplierReturnStatusID") = IIf(OrderStatusTypeID = StatusTypeList("Created"), _
                    StatusTypeList("Modified"), OrderStatusTypeID)
                r("UpdatedEmployeeID") = EmployeeID
            End If

            ' SelectedValue is Nothing when no site is chosen; that gives 0, and the next
            ' statement then stores DBNull.
            fReturnSiteID = IIf(cmbReturnSite.SelectedValue Is Nothing, 0, cmbReturnSite.SelectedValue)
            r("ReturnSiteID") = IIf( _
                    ReturnSiteID > 0, _
                    cmbReturnSite.SelectedValue, _
                    DBNull.Value)

            r("SupplierID") = IIf( _
                    cmbSupplier.SelectedValue > 0, _
                    cmbSupplier.SelectedValue, _
                        DBNull.Value)

            r("CourierName") = txtCourier.Text
            r("CourierTrackingNumber") = txtCourierTrackingNo.Text
            r("Reference") = IIf(txtReference.Text <> "", txtReference.Text, DBNull.Value)
            r("Date") = dtpOrderDate.Value
            r("Note") = txtNote.Text
            r("TotalValue") = txtTotalValue.Amount
            r("SupplierCreditNoteTotal") = txtCreditNoteTotal.Amount
            r("PostReturnStatusID") = IIf( _
                    cmbPostReturnStatus.SelectedValue > 0, _
                    cmbPostReturnStatus.SelectedValue, _
                    DBNull.Value)
            r("SupplierAuthorisationReference") = txtSupplierAuthorisationReference.Text
            r("SupplierCreditNoteReference") = txtCreditNoteReference.Text

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes each detail row's Quantity and Value from its item rows and writes the sum of the
    ''' values to the header's TotalValue. For a returned non-trackable product, every item row
    ''' takes QtyInReturnPool as its quantity, and only item rows flagged bReturned count. For
    ''' example, a non-trackable product with QtyInReturnPool 3, one returned item and price 12.50
    ''' gives quantity 3 and value 37.50. A trackable product with returned items priced 10.00 and
    ''' 15.50 gives value 25.50.
    ''' </summary>
    Private Sub AssignCalculatedTotals(ByRef ds As DataSet)
        Dim dtDetails As DataTable = ds.Tables("tblSupplierReturnDetail")
        Dim dtItems As DataTable = ds.Tables("tblSupplierReturnItem")
        Dim drSRD As DataRow
        Dim drSRI As DataRow
        Dim RowHasBeenReturned As Boolean
        Dim DetailQtyChecker As Boolean
        Dim DetailRowQty As Integer
        Dim ItemRowQty As Integer
        Dim TotalValue As Decimal = 0
        Dim DetailRowValue As Decimal
        Dim TotalDetailRowQty As Integer
        Dim TotalVAT As Decimal = 0
        Dim DetailProductPrice As Decimal
        Dim DetailTaxRate As Decimal

        Try
            For Each drSRD In dtDetails.Rows
                DetailRowValue = 0
                TotalDetailRowQty = 0
                RowHasBeenReturned = If(Not IsDBNull(drSRD("bReturned")) AndAlso drSRD("bReturned"), True, False)
                ' Items are matched to their detail row by ProductID, which relies on LoadData's
                ' rule of one detail row per product.
                For Each drSRI In dtItems.Select("ProductID=" & CInt(drSRD("ProductID")))
                    If RowHasBeenReturned AndAlso Not drSRD("bTrackable") Then
                        drSRI("Quantity") = drSRD("QtyInReturnPool")
                    End If

                    DetailQtyChecker = If(IsDBNull(drSRI("bReturned")) OrElse Not drSRI("bReturned"), False, True)

                    ' An item whose bReturned is null or False counts as 0, whatever its Quantity.
                    ItemRowQty = If(DetailQtyChecker AndAlso Not IsDBNull(drSRI("Quantity")), drSRI("Quantity"), 0)

                    If ItemRowQty > 0 Then
                        ' Item rows without a positive id are new, so the return id and the
                        ' creating employee are stamped on them here.
                        If IIf(IsDBNull(drSRI("SupplierReturnItemID")), 0, drSRI("SupplierReturnItemID")) <= 0 Then
                            drSRI("SupplierReturnID") = SupplierReturnID
                            drSRI("CreatedEmployeeID") = EmployeeID
                        Else
                            drSRD("UpdatedEmployeeID") = EmployeeID
                        End If

                        If drSRD("bTrackable") Then
                            DetailProductPrice = IIf(IsDBNull(drSRI("ProductPrice")), 0, drSRI("ProductPrice"))
                            ' Decimal.Round to two places rounds midpoints to even, so 2.345
                            ' becomes 2.34. Because rounding is done per item, a trackable value
                            ' is the sum of the rounded item amounts.
                            DetailRowValue += Decimal.Round(ItemRowQty * DetailProductPrice, 2)
                        End If

                        If DetailQtyChecker Or RowHasBeenReturned Then
                            TotalDetailRowQty += ItemRowQty
                        End If
                    End If
                Next
                ' The detail quantity is always overwritten with the counted total. A row whose
                ' items are all unreturned ends with Quantity 0 and is skipped below.
                drSRD("Quantity") = TotalDetailRowQty
                DetailRowQty = TotalDetailRowQty

                ' Only rows with a positive quantity are stamped and valued. A zero-quantity row
                ' keeps its previous Value and adds nothing to TotalValue.
                If DetailRowQty > 0 Then
                    If IIf(IsDBNull(drSRD("SupplierReturnDetailID")), 0, drSRD("SupplierReturnDetailID")) <= 0 Then
                        drSRD("SupplierReturnID") = SupplierReturnID
                        drSRD("CreatedEmployeeID") = EmployeeID

                    Else
                        drSRD("UpdatedEmployeeID") = EmployeeID
                    End If

                    If drSRD("bTrackable") = False Then
                        DetailProductPrice = IIf(IsDBNull(drSRD("ProductPrice")), 0, drSRD("ProductPrice"))
                        DetailTaxRate = IIf(IsDBNull(drSRD("TaxRate")), 0, drSRD("TaxRate"))
                        DetailRowValue = Decimal.Round(DetailRowQty * DetailProductPrice, 2)
                    End If
                    drSRD("Value") = DetailRowValue
                    TotalValue += DetailRowValue

                    TotalVAT += Decimal.Round(DetailRowQty * (DetailProductPrice * Decimal.Round(DetailTaxRate / 100, 4)), 2)
                End If
            Next

            ' Relies on AssignMasterData having made sure a header row exists; Save always calls
            ' it first.
            With ds.Tables("tblSupplierReturn").Rows(0)
                .Item("TotalValue") = TotalValue
            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Every active mode goes back to Start, which empties the return tables rather than reloading
    ''' them, so a return must be opened again to be viewed.
    ''' </summary>
    Private Sub UndoEdits()
        Try
            Select Case Mode
                Case TMode.Add
                    Mode = TMode.Start

                Case TMode.Edit, TMode.View
                    Mode = TMode.Start

            End Select

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub SetDataGridStyles()
        dgDetailSetStyle()
        DgHistorySetStyle()
    End Sub

    ''' <summary>
    ''' Column styles are matched to DataTable columns by their mapping names. The grids show views
    ''' of table copies, and a copy keeps its TableName, so the names passed to GridStyling still
    ''' identify those tables. "#0.00" shows CreditedAmount with two decimals.
    ''' </summary>
    Protected Sub dgDetailSetStyle()
        Dim TS As New DataGridTableStyle

        Try
            GridStyling(Me.dgSRDetail, "Returned products", TS, "tblSupplierReturnDetail")
            With dgSRDetail.TableStyles
                .Clear()
                With TS.GridColumnStyles
                    .Add(AddGridColumnStyle("Product Code", "ProductCode", 100, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Supplier Product Code", "SupplierProductCode", 120, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Description", "Description", 200, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Qty Returned", "Quantity", 150, HorizontalAlignment.Right, True, GridColumnType.TextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("SupplierAuthorisationReference", "SupplierAuthorisationReference", 100, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("SupplierCreditNoteReference", "SupplierCreditNoteReference", 100, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("SupplierCreditNoteDate", "SupplierCreditNoteDate", 100, HorizontalAlignment.Right, True, GridColumnType.TextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("CreditedAmount", "CreditedAmount", 100, HorizontalAlignment.Right, True, GridColumnType.TextColumn, "#0.00", Nothing, False))

                End With
                .Add(TS)
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

        TS = New DataGridTableStyle
        Try
            GridStyling(Me.dgSRItem, "Returned items", TS, "tblSupplierReturnItem")
            With dgSRItem.TableStyles
                .Clear()
                With TS.GridColumnStyles
                    .Add(AddGridColumnStyle("Trackable Details", "TrackableDetails", 200, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Quantity", "Quantity", 100, HorizontalAlignment.Right, True, GridColumnType.TextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("P/O Reference", "PurchaseOrderReference", 150, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("S/O Reference", "SaleOrderReference", 150, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("R/O Reference", "ReturnOrderReference", 150, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("R/A Number", "SupplierAuthorisationReference", 100, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))
                    .Add(AddGridColumnStyle("Return Comment", "ReturnComment", 100, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))

                End With
                .Add(TS)
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Builds four fixed-width, read-only text columns for the event audit grid in a new table
    ''' style, replacing any existing style. SetDataGridStyles calls it as DgHistorySetStyle, which
    ''' names the same method.
    ''' </summary>
    Private Sub dgHistorySetStyle()
        Dim TS As New DataGridTableStyle
        Dim ColStyle1, ColStyle2, ColStyle3, ColStyle4 As DataGridTextBoxColumn

        Try
            GridStyling(dgHistory, "History", TS, "tblEventAudit")
            ' define the grid columns
            ColStyle1 = New DataGridTextBoxColumn
            With ColStyle1
                .HeaderText = "Event Date & Time"
                .MappingName = "EventDateTime"
                .Width = 150
                .ReadOnly = True
            End With

            ColStyle2 = New DataGridTextBoxColumn
            With ColStyle2
                .HeaderText = "Achieved Status"
                .MappingName = "OrderStatusType"
                .Width = 150
                .ReadOnly = True
            End With

            ColStyle3 = New DataGridTextBoxColumn
            With ColStyle3
                .HeaderText = "Previous Status"
                .MappingName = "PreviousOrderStatusType"
                .Width = 150
                .ReadOnly = True
            End With

            ColStyle4 = New DataGridTextBoxColumn
            With ColStyle4
                .HeaderText = "Employee"
                .MappingName = "EmployeeFullName"
                .Width = 150
                .ReadOnly = True
            End With

            ' add the collection of columns to the table style
            TS.GridColumnStyles.Clear()
            TS.GridColumnStyles.AddRange(New DataGridColumnStyle() {ColStyle1, ColStyle2, ColStyle3, ColStyle4})
            dgHistory.TableStyles.Clear()
            dgHistory.TableStyles.Add(TS)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Passes five named parameters (company name, address, registration, version text and currency
    ''' symbol) to the report viewer. It binds the first table of the print query as the report's
    ''' data source and shows the viewer modally. The parameter names must match those defined in
    ''' the report. The Finally block closes and disposes the report and the viewer even when a step
    ''' fails.
    ''' </summary>
    Private Sub LoadReport()
        Dim Form As New frmReportViewer
        Dim rpt As New Calritro.Reports.rptSupplierReturnNote
        Try
            Dim DS As DataSet
            Dim CompanyName, CompanyAddress, Registration As String
            Dim ParameterFields(5) As CrystalDecisions.Shared.ParameterField
            Dim ParameterFieldValues(5) As CrystalDecisions.Shared.ParameterDiscreteValue
            Dim ParameterFieldDefinitions As CrystalDecisions.Shared.ParameterFields

            GetComapnyDetails(CompanyName, CompanyAddress, Registration)

            ParameterFields(0) = New CrystalDecisions.Shared.ParameterField
            ParameterFieldValues(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
            ParameterFields(1) = New CrystalDecisions.Shared.ParameterField
            ParameterFieldValues(1) = New CrystalDecisions.Shared.ParameterDiscreteValue
            ParameterFields(2) = New CrystalDecisions.Shared.ParameterField
            ParameterFieldValues(2) = New CrystalDecisions.Shared.ParameterDiscreteValue
            ParameterFields(3) = New CrystalDecisions.Shared.ParameterField
            ParameterFieldValues(3) = New CrystalDecisions.Shared.ParameterDiscreteValue
            ParameterFields(4) = New CrystalDecisions.Shared.ParameterField
            ParameterFieldValues(4) = New CrystalDecisions.Shared.ParameterDiscreteValue
            ParameterFields(0).ParameterFieldName = "CompanyName"
            ParameterFieldValues(0).Value = CompanyName
            ParameterFields(0).CurrentValues.Add(ParameterFieldValues(0))
            ParameterFields(1).ParameterFieldName = "CompanyAddress"
            ParameterFieldValues(1).Value = CompanyAddress
            ParameterFields(1).CurrentValues.Add(ParameterFieldValues(1))
            ParameterFields(2).ParameterFieldName = "CompanyRegistration"

            ParameterFieldValues(2).Value = Registration
            ParameterFields(2).CurrentValues.Add(ParameterFieldValues(2))
            ParameterFields(3).ParameterFieldName = "Version"
            ' The version text is the fixed product label followed by the application's
            ' ProductVersion.
            ParameterFieldValues(3).Value = "calritro connect " & System.Windows.Forms.Application.ProductVersion.ToString
            ParameterFields(3).CurrentValues.Add(ParameterFieldValues(3))
            ParameterFields(4).ParameterFieldName = "Currency"

            ParameterFieldValues(4).Value = cSession.CurrencySymbol
            ParameterFields(4).CurrentValues.Add(ParameterFieldValues(4))
            ParameterFieldDefinitions = New CrystalDecisions.Shared.ParameterFields()

            ParameterFieldDefinitions.Add(ParameterFields(0))
            ParameterFieldDefinitions.Add(ParameterFields(1))
            ParameterFieldDefinitions.Add(ParameterFields(2))
            ParameterFieldDefinitions.Add(ParameterFields(3))
            ParameterFieldDefinitions.Add(ParameterFields(4))
            Form.crvReport.ParameterFieldInfo = ParameterFieldDefinitions

            DS = GetRptDS()
            rpt.SetDataSource(DS.Tables(0))
            Form.crvReport.ReportSource = rpt
            Form.ShowDialog()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            rpt.Close()
            rpt.Dispose()
            Form.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The order matters: the grid styles and employee id are set first, LoadData fetches the
    ''' return, MergeLookUpData fills the status list and lookups, and only then are the combos
    ''' bound and Mode set to Start. When no employee is logged in (id 0), the current employee
    ''' falls back to 1. A site id of 0 falls back to site 1.
    ''' </summary>
    Private Sub frmSupplierReturn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "calritro connect - " & Calritro.View.Common.mCommon.TranslateText(Me.Text, "")
        ' Any id of 0 or below becomes -1, the marker for an unsaved return.
        SupplierReturnID = IIf(SupplierReturnID > 0, SupplierReturnID, -1)
        SetDataGridStyles()

        If LogedInEmployeeID = 0 Then
            Console.Write("Authentication Failed")
            fEmployeeID = 1
        Else
            fEmployeeID = LogedInEmployeeID
        End If
        fReturnSiteID = IIf(SiteID = 0, 1, SiteID)


        dsMain = LoadData(SupplierReturnID)
        ' On a load or authentication failure the form stays unbound and Mode is never set.
        If dsMain Is Nothing OrElse Not MergeLookUpData(dsMain) Then
            Exit Sub
        End If

        Call BindLookUpData(dsMain)
        ' Start empties the return tables, so even a return loaded by id here is not shown until
        ' it is opened.
        Mode = TMode.Start
    End Sub

    ''' <summary>
    ''' Saves with IsViewMode set: on success the form switches to View and confirms; on failure it
    ''' stays in its current mode.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Save(dsMain, True)
    End Sub

    ''' <summary>
    ''' Handles both Finalise and Cancel. The current status is remembered and the new status is
    ''' written straight to the field, skipping the setter; Save then stores it through
    ''' AssignMasterData. Finalising needs at least one item with a quantity and a confirmation.
    ''' Cancelling needs a confirmation and first zeroes all returned quantities. If Save fails, the
    ''' old status is put back through the setter so the buttons match it again.
    ''' </summary>
    Private Sub btnStatusType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrderCancelled.Click, _
        btnOrderFinalised.Click

        Dim storeOrderStatusTypeID As Integer = OrderStatusTypeID
        Select Case CType(sender, Button).Name
            Case "btnOrderFinalised"
                If Not CheckItemsSelected(dsMain) _
                    OrElse ShowConfirm("Once the order is 'Finalised' you cannot change it anymore. Proceed anyway?") <> DialogResult.Yes Then
                    Exit Sub
                Else
                    fOrderStatusTypeID = StatusTypeList("Finalised")
                End If
            Case "btnOrderCancelled"
                If ShowConfirm("Once the order is 'Cancelled' you cannot change it anymore. Proceed anyway?") = DialogResult.Yes Then
                    UnselectItems(dsMain)
                    fOrderStatusTypeID = StatusTypeList("Cancelled")
                Else
                    Exit Sub
                End If
            Case Else
        End Select


        If Not Save(dsMain, True) Then
            OrderStatusTypeID = storeOrderStatusTypeID
        End If
    End Sub

    ''' <summary>
    ''' The search form supplies the chosen id. Only when LoadData returns data does the form take
    ''' that id, replace the return tables in dsMain and switch to View. The search form is disposed
    ''' in every case.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Dim frm As New frmSupplierReturnSearch
        Try
            If frm.ShowDialog() = DialogResult.OK Then
                Dim dsLoaded As DataSet = LoadData(frm.SupplierReturnID)
                If Not dsLoaded Is Nothing Then
                    SupplierReturnID = frm.SupplierReturnID
                    MergeData(dsMain, dsLoaded)
                    Mode = TMode.View
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            frm.Dispose()
        End Try
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            Mode = TMode.Add
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try
            Mode = TMode.Edit
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Cancel discards the loaded or new return by going back to Start.
    ''' </summary>
    Private Sub btnCancel_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            UndoEdits()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Closing during Add or Edit asks for confirmation first; answering No keeps the form open
    ''' with its edits.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            If Mode = TMode.Edit Or Mode = TMode.Add Then
                If ShowConfirm("Do you want to exit without saving?") = DialogResult.Yes Then
                    Me.Close()
                End If
            Else
                Me.Close()
            End If
        Catch ex As Exception
            ShowError(ex.Message)
        End Try
    End Sub

    Private Sub frmSupplierReturn_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

    End Sub

    ''' <summary>
    ''' In Add or Edit, the return is saved first without switching to View and is then set to Edit;
    ''' a failed save stops here. In View, the dialog opens without saving. After OK, the form goes
    ''' to Edit when dsMain has modified rows. After Cancel, changes to the detail and item tables
    ''' are rolled back.
    ''' </summary>
    Private Sub btnReturnedItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectItems.Click

        If Mode = TMode.Add Or Mode = TMode.Edit Then
            If Save(dsMain, False) Then
                Mode = TMode.Edit
            Else
                Exit Sub
            End If

        End If

        Dim frm As New frmSupplierReturnDetail
        Try
            frm.CalritroOwner = Me
            Select Case frm.ShowDialog()
                Case Windows.Forms.DialogResult.OK
                    ' GetChanges(DataRowState.Modified) is Nothing when no row was modified, and
                    ' then the mode is left as it is.
                    If Not dsMain.GetChanges(DataRowState.Modified) Is Nothing Then
                        Mode = TMode.Edit
                    End If
                Case Windows.Forms.DialogResult.Cancel
                    ' Both the detail and the item tables are rolled back.
                    dsMain.Tables("tblSupplierReturnDetail").RejectChanges()
                    dsMain.Tables("tblSupplierReturnItem").RejectChanges()
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            frm.Dispose()
        End Try

    End Sub

    Private Sub btnCourier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Opens the supplier search with type 0. A positive result becomes the current supplier and
    ''' enables item selection; a result of 0 changes nothing.
    ''' </summary>
    Private Sub btnSupplier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim SupplierID As Integer = 0
        Dim dsSupplier As DataSet

        Try
            SupplierID = SearchSupplier(0)
            If SupplierID > 0 Then
                dsSupplier = Common.oWS.SupplierList(SupplierID, cSession.DealerCode)
                fSupplierID = SupplierID
                btnSelectItems.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only a saved return (id above 0) can be previewed; otherwise the click does nothing.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Try
            If SupplierReturnID > 0 Then
                Me.LoadReport()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' fReturnSiteID takes the selected value only when it is an Int32; anything else, including no
    ''' selection, gives 0. For example, while a combo has its DataSource but not yet its
    ''' ValueMember, SelectedValue is the DataRowView itself, which also gives 0 here.
    ''' </summary>
    Private Sub cmbReturnSite_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReturnSite.SelectedIndexChanged
        If Not cmbReturnSite.SelectedValue Is Nothing AndAlso cmbReturnSite.SelectedValue.GetType.Equals(System.Type.GetType("System.Int32")) Then
            fReturnSiteID = cmbReturnSite.SelectedValue
        Else
            fReturnSiteID = 0
        End If
    End Sub

    Private Sub dgSRDetail_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgSRDetail.MouseUp
        Dim rowIndex As Integer = dgSRDetail.CurrentRowIndex
        Dim tmpProductID As Integer
        Try
            ' The grid's current row index is used directly as an index into dsMain's detail
            ' table, and the item view is then refiltered to that row's product. A click with no
            ' valid row leaves the filter unchanged.
            If rowIndex > -1 AndAlso dsMain.Tables("tblSupplierReturnDetail").Rows.Count > rowIndex Then
                tmpProductID = dsMain.Tables("tblSupplierReturnDetail").Rows(rowIndex)("ProductID")
                DVsri.RowFilter = "ProductID=" & tmpProductID
                dgSRItem.DataSource = DVsri
            Else
                tmpProductID = -1 'No Details
            End If
        Catch ex As Exception
            ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The credit note reference and total are usable only when a post-return status other than
    ''' Credit note not received (7) is selected, which is the same case in which ValidateInputs
    ''' requires them.
    ''' </summary>
    Private Sub cmbPostReturnStatus_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPostReturnStatus.SelectedValueChanged
        If Not cmbPostReturnStatus.SelectedItem Is Nothing AndAlso cmbPostReturnStatus.SelectedItem.Row("SupplierReturnStatusID") <> TOrderStatusType.Credit_Note_Not_Received Then
            txtCreditNoteReference.Enabled = True
            txtCreditNoteTotal.Enabled = True
            lblCNReference.Enabled = True
            lblCNTotal.Enabled = True
        Else
            txtCreditNoteReference.Enabled = False
            txtCreditNoteTotal.Enabled = False
            lblCNReference.Enabled = False
            lblCNTotal.Enabled = False
        End If
    End Sub

End Class
