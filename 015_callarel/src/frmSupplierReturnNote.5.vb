' Loads the lookup tables for supplier return notes, binds them to combo boxes, loads a return
' note or its empty structure from the web service, and switches the form between add, edit and
' idle modes. MergeLookups fetches the lookups into cSession when none are cached there and merges
' them into mdsLookups; BindLookups then reads mdsLookups, so it must run afterwards. ChangeMode
' sets the button states and relies on ClearEditControlValues and EnableEditControls, which walk
' the panels' nested controls recursively. EnableEditControls reads OrderStatusTypeID, so that
' field must be set before controls are enabled.
Option Compare Text

Imports callarel.mCommon
Imports Calritro.View.Common
Imports Calritro.View.Common.Common

Partial Public Class frmSupplierReturnNote
    Inherits frmBase


#Region "Data Collection"
    ''' <summary>
    ''' Returns True only when every merge succeeds; each failure path leaves through Exit Function,
    ''' which returns the default False. The web service is called only while
    ''' cSession.SupplierReturnLookups is Nothing, so later calls reuse the cached set.
    ''' </summary>
    Private Function MergeLookups() As Boolean
        Try
            Dim iCacheSize As Integer
            ' mdsLookups is replaced on every call, so the merges below always start from an empty
            ' set.
            mdsLookups = New DataSet
            Dim dsTemp As New DataSet
            If cSession.SupplierReturnLookups Is Nothing Then
                Dim oAuth As New ws.cSalestarAuthentication
                Try
                    oAuth.UserName = cSession.UserName
                    oAuth.Password = cSession.Password
                    ' The session credentials are attached to oWS before the lookup call, which is
                    ' what the authentication messages below refer to.
                    oWS.cSalestarAuthenticationValue = oAuth
                    Dim Buffer() As Byte = oWS.SupplierReturnLookupList(LogedInSiteID, cSession.DealerCode)
                    cSession.SupplierReturnLookups = DecompressDataSet(Buffer, iCacheSize)
                Catch ex As System.Web.Services.Protocols.SoapException
                    ' A SOAP message matching neither text shows nothing, but the function still
                    ' exits and returns False.
                    If ex.Message.Contains("Authentication failed") Then
                        MessageBox.Show("Authentication failed", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ElseIf ex.Message.Contains("Please supply credentials") Then
                        MessageBox.Show("Please supply credentials", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                    Exit Function
                Catch ex As Exception
                    ' Any other exception is rethrown to the outer Catch, which shows its message.
                    Throw ex
                End Try
            End If

            ' Two tables come straight from the session and five are taken by name from the cached
            ' lookup set; if a named table is absent, Tables returns Nothing and Merge throws,
            ' which the outer Catch reports.
            mdsLookups.Merge(cSession.SiteList)
            mdsLookups.Merge(cSession.SupplierReturnLookups.Tables("tblSupplier"))
            mdsLookups.Merge(cSession.SupplierReturnLookups.Tables("tblEmployee"))
            mdsLookups.Merge(cSession.TrackableFormatList)
            mdsLookups.Merge(cSession.SupplierReturnLookups.Tables("tblSupplierReturnReason"))
            mdsLookups.Merge(cSession.SupplierReturnLookups.Tables("tblLocation"))
            mdsLookups.Merge(cSession.SupplierReturnLookups.Tables("tblDespatchMethod"))
            ' Runs only after mdsLookups holds all seven merged tables.
            LoadTablesFromCache()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
    End Function

    Protected Sub BindLookups()
        Try
            'Filter out inactive suppliers
            Dim dvSuppliers As DataView = New DataView(mdsLookups.Tables("tblSupplier").Copy())
            ' Concatenating True gives the filter "bIsActive=True"; the view wraps a copy, so the
            ' filter leaves the table in mdsLookups untouched.
            dvSuppliers.RowFilter = "bIsActive=" & True
            With cmbSupplier
                .Items.Clear()
                .DataSource = dvSuppliers
                .ValueMember = "SupplierID"
                .DisplayMember = "Name"
            End With

            With cmbSendMethod
                .DisplayMember = "Name"
                .ValueMember = "DispatchMethodID"
                ' Binds a copy of the despatch table; selecting index 0 picks its first row, and
                ' an empty table makes this throw, which the Catch reports.
                .DataSource = mdsLookups.Tables("tblDespatchMethod").Copy()
                .SelectedIndex = 0
            End With

            ' A row with ID 0 is inserted at position 0 of the reason table in mdsLookups itself,
            ' not a copy, so any control later bound to it lists "<<Not Set>>" first; each call
            ' adds another such row.
            Dim drNotSetReason As DataRow = mdsLookups.Tables("tblSupplierReturnReason").NewRow()
            drNotSetReason("SupplierReturnReasonID") = 0
            drNotSetReason("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            mdsLookups.Tables("tblSupplierReturnReason").Rows.InsertAt(drNotSetReason, 0)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' enAdd starts a new unsaved note, enEdit shows loaded data and locks editing when the note is
    ''' completed, enNone empties the data and leaves only New and Open enabled, and enTest changes
    ''' nothing.
    ''' </summary>
    Private Sub ChangeMode(ByVal iMode As TMode)
        Try


            Select Case iMode
                Case TMode.enAdd
                    bIsCompleted = False
                    ' An ID of -1 marks a note not yet saved, the same value LoadData treats as a
                    ' request for the empty structure.
                    miSupplierReturnID = -1
                    miSupplierID = 0

                    ' Controls are cleared first so that binding mdsMain afterwards supplies the
                    ' values shown.
                    ClearEditControlValues()
                    BindMasterData(mdsMain)
                    BindDetailData(mdsMain)
                    ' EnableEditControls reads OrderStatusTypeID, so it is reset to 0 before the
                    ' controls are enabled.
                    OrderStatusTypeID = 0
                    EnableEditControls(True)

                    btnNew.Enabled = False
                    btnOpen.Enabled = False
                    btnSelectItems.Enabled = True
                    btnSave.Enabled = True
                    btnComplete.Enabled = True
                    btnUndo.Enabled = True
                    btnHistory.Enabled = False
                    btnExport.Enabled = False
                    btnPrint.Enabled = False

                    lblSRNStatus.Text = mstrIncompleteText
                    miStatus = 0
                    setProcess()
                    OrderStatusTypeID = 0

                    bIsSaved = False
                Case TMode.enEdit
                    BindMasterData(mdsMain)
                    BindDetailData(mdsMain)

                    ' A completed note keeps Save and Select Items enabled but disables the edit
                    ' controls and Complete, and counts as saved.
                    If bIsCompleted Then
                        btnOpen.Enabled = False
                        btnNew.Enabled = False
                        btnSelectItems.Enabled = True
                        btnSave.Enabled = True
                        btnComplete.Enabled = False
                        EnableEditControls(False)
                        bIsSaved = True


                    Else
                        EnableEditControls(True)
                        btnNew.Enabled = False
                        btnOpen.Enabled = False
                        btnSelectItems.Enabled = True
                        btnSave.Enabled = True
                        btnComplete.Enabled = True
                        bIsSaved = False
                    End If

                    btnUndo.Enabled = True
                    btnHistory.Enabled = True
                    btnExport.Enabled = True
                    btnPrint.Enabled = True
                    setProcess()
                Case TMode.enNone
                    With mdsMain
                        ' Child tables are cleared before tblSupplierReturn, an order that keeps
                        ' any parent-child constraint in mdsMain from rejecting the clear.
                        .Tables("tblEventAudit").Clear()
                        .Tables("tblSupplierReturnItem").Clear()
                        .Tables("tblSupplierReturnDetail").Clear()
                        .Tables("tblSupplierReturn").Clear()
                    End With

                    ClearEditControlValues()
                    EnableEditControls(False)

                    btnNew.Enabled = True
                    btnOpen.Enabled = True
                    btnSelectItems.Enabled = False

                    btnSave.Enabled = False
                    btnComplete.Enabled = False
                    btnUndo.Enabled = False
                    btnHistory.Enabled = False
                    btnExport.Enabled = False
                    btnPrint.Enabled = False
                    ' Disabled here because EnableControls never changes cmbSupplier or
                    ' cmbReturnSite.
                    cmbSupplier.Enabled = False
                    miStatus = 0
                    setProcess()
                Case TMode.enTest
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' For -1 the empty structure is returned, fetched once and then cached in cSession; any other
    ''' ID is fetched every time and its concurrency timestamp recorded. On error a message is shown
    ''' and Nothing is returned.
    ''' </summary>
    Private Function LoadData(ByVal SupplierReturnID As Integer) As DataSet
        Try
            Dim dsData As New DataSet
            If SupplierReturnID = -1 Then
                'Select structure only if we havent got it already
                If cSession.SuppierReturnStructure Is Nothing Then
                    dsData = oWS.SupplierReturnSelect(SupplierReturnID, cSession.DealerCode)

                    Dim dcParent(0) As DataColumn
                    dcParent(0) = dsData.Tables("tblSupplierReturnDetail").Columns("ProductID")
                    ' ProductID is moved to the first column and made the unique primary key, so
                    ' the detail table holds at most one row per product; adding a second row for
                    ' the same product throws a constraint error.
                    dcParent(0).SetOrdinal(0)
                    dcParent(0).Unique = True
                    dsData.Tables("tblSupplierReturnDetail").PrimaryKey = dcParent
                    dsData.Tables("tblSupplierReturnDetail").DefaultView.Sort = "ProductID"


                    cSession.SuppierReturnStructure = dsData
                Else
                    ' The cached DataSet object itself is returned, so changes a caller makes to
                    ' it stay in the session cache.
                    dsData = cSession.SuppierReturnStructure
                End If
            Else
                dsData = oWS.SupplierReturnSelect(SupplierReturnID, cSession.DealerCode)

                Dim dcParent(0) As DataColumn
                dcParent(0) = dsData.Tables("tblSupplierReturnDetail").Columns("ProductID")
                dcParent(0).SetOrdinal(0)
                dcParent(0).Unique = True
                dsData.Tables("tblSupplierReturnDetail").PrimaryKey = dcParent
                dsData.Tables("tblSupplierReturnDetail").DefaultView.Sort = "ProductID"

                ' Uses the field miSupplierReturnID rather than the parameter, so the field must
                ' already hold the ID being loaded.
                tsOriginalTimeStamp = oWS.ConcurrencyCheckGetLastUpdate(13, miSupplierReturnID, cSession.DealerCode)
            End If

            Return dsData
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
    End Function
#End Region

#Region "Edit"
    ''' <summary>
    ''' Clears pnlTop and pnlStatusDisplay as well, which EnableEditControls does not touch.
    ''' </summary>
    Private Sub ClearEditControlValues()
        ClearControlValues(pnlHeaderMain) 'clear master controls
        ClearControlValues(pnlHeaderDetail)
        ClearControlValues(pnlTop)
        ClearControlValues(pnlFooterMain)
        ClearControlValues(pnlStatusDisplay)
        ClearControlValues(pnlDetails)
    End Sub

    ''' <summary>
    ''' Types are matched exactly with GetType, so a control derived from one of these types falls
    ''' through unless it has its own branch.
    ''' </summary>
    Private Sub ClearControlValues(ByRef OwnerCTRL As Control)
        Try
            'recurse through all controls on panels
            For Each ctrl As Control In OwnerCTRL.Controls
                If ctrl.GetType Is GetType(TextBox) Then
                    ctrl.Text = ""
                    ctrl.Tag = Nothing
                ElseIf ctrl.GetType Is GetType(CheckBox) Then
                    CType(ctrl, CheckBox).Checked = False

                    If String.Equals(CType(ctrl, CheckBox).Parent.Name, "pnlStatusDisplay") Then
                        ' After clearing, Tag holds Unchecked, the state a later handler can
                        ' compare against to tell a user click from a code change.
                        CType(ctrl, CheckBox).Tag = CType(ctrl, CheckBox).CheckState 'used to determin if check is user clicked or code clicked
                        CType(ctrl, CheckBox).ForeColor = NOTCOMPLETEDCOLOR
                    End If
                ElseIf ctrl.GetType Is GetType(Label) Then
                    Select Case ctrl.Name
                        Case "lblReturnSite", "lblSRNReference", "lblSRNStatus", "lblEmployee", "lblStatus"
                            ctrl.Text = ""
                        Case "lblTotalValue"
                            ' With a currency symbol of "£" the label reads "£0.00".
                            ctrl.Text = cSession.CurrencySymbol & ("0.00")
                    End Select

                ElseIf ctrl.GetType Is GetType(CurrencyTextBox) Then
                    CType(ctrl, CurrencyTextBox).Amount = 0
                ElseIf ctrl.GetType Is GetType(ComboBox) Then
                    Select Case ctrl.Name
                        Case "cmbReturnSite"
                            ' The return site resets to the logged-in site; every other combo is
                            ' left with no selection.
                            CType(ctrl, ComboBox).SelectedValue = cSession.LogedInSiteID
                        Case Else
                            CType(ctrl, ComboBox).SelectedIndex = -1
                    End Select

                ElseIf ctrl.GetType Is GetType(DateTimePicker) Then
                    CType(ctrl, DateTimePicker).Value = Now

                ElseIf ctrl.GetType Is GetType(TabControl) Then
                    ' A tab control's pages are cleared recursively before the first tab is
                    ' selected again.
                    ClearControlValues(ctrl)
                    CType(ctrl, TabControl).SelectedIndex = 0

                ElseIf ctrl.GetType Is GetType(Panel) Or ctrl.GetType Is GetType(GroupBox) Or ctrl.GetType Is GetType(TabPage) Then
                    ClearControlValues(ctrl)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub EnableEditControls(ByVal bValue As Boolean)
        EnableControls(pnlHeaderMain, bValue)
        EnableControls(pnlHeaderDetail, bValue)
        EnableControls(pnlFooterMain, bValue)
        EnableControls(pnlDetails, bValue)
    End Sub


    ''' <summary>
    ''' Uses TypeOf, so derived controls match here, unlike in ClearControlValues. Several controls
    ''' ignore bValue: the authorisation fields depend on OrderStatusTypeID, and the listed check
    ''' boxes are always enabled.
    ''' </summary>
    Private Sub EnableControls(ByRef OwnerCTRL As Control, ByVal bValue As Boolean)
        'recurse through all controls on panels
        For Each ctrl As Control In OwnerCTRL.Controls
            If TypeOf ctrl Is TextBox Then
                Select Case DirectCast(ctrl, TextBox).Name
                    Case "txtNote", "txtCourier", "txtCourierTrackingNos", "txtCreditNoteReference", "txtCreditNoteTotal", "txtScanItem", "txtDeliveryCost"
                        DirectCast(ctrl, TextBox).ReadOnly = Not bValue
                    Case "txtSupAuthorisationCode", "txtAuthorizedBy"
                        ' The authorisation code and authorised-by fields are editable only when
                        ' OrderStatusTypeID is 8, whether enabling or disabling.
                        If OrderStatusTypeID = 8 Then
                            DirectCast(ctrl, TextBox).ReadOnly = False
                        Else
                            DirectCast(ctrl, TextBox).ReadOnly = True
                        End If
                End Select

            ElseIf TypeOf ctrl Is ComboBox Then
                Select Case DirectCast(ctrl, ComboBox).Name
                    ' Both combos are left as they are; ChangeMode sets cmbSupplier itself.
                    Case "cmbReturnSite", "cmbSupplier"

                    Case Else
                        DirectCast(ctrl, ComboBox).Enabled = bValue
                End Select
            ElseIf TypeOf ctrl Is DateTimePicker Then
                Select Case DirectCast(ctrl, DateTimePicker).Name
                    Case "dtpAuthorizedDate"
                        If OrderStatusTypeID = 8 Then
                            DirectCast(ctrl, DateTimePicker).Enabled = True
                        Else
                            DirectCast(ctrl, DateTimePicker).Enabled = False
                        End If
                    Case Else
                        DirectCast(ctrl, DateTimePicker).Enabled = bValue
                End Select

            ElseIf TypeOf ctrl Is Button Then
                Select Case DirectCast(ctrl, Button).Name
                    Case "btnSave", "btnIncreaseQty", "btnDecreaseQty", "btnEditPrice"
                        DirectCast(ctrl, Button).Enabled = bValue
                        If CType(ctrl, Button).Name = "btnEditPrice" AndAlso bValue Then
                            ' When enabling, the price-edit button follows IsCostShow instead of
                            ' bValue.
                            CType(ctrl, Button).Enabled = IsCostShow()
                        End If
                    Case Else
                End Select

            ElseIf TypeOf ctrl Is CheckBox Then
                Select Case DirectCast(ctrl, CheckBox).Name
                    Case "chkDespatch", "chkReceivedCreditNote", "chkSendToSupplier", "chkSupplierApproval"
                        DirectCast(ctrl, CheckBox).Enabled = True
                End Select

            ElseIf TypeOf ctrl Is Panel Or TypeOf ctrl Is GroupBox Or TypeOf ctrl Is TabPage Or TypeOf ctrl Is TabControl Then
                Select Case ctrl.Name
                    Case "pnlStatusType"
                        ' pnlStatusType is switched as a whole rather than walked, so its children
                        ' keep their own Enabled values.
                        DirectCast(ctrl, Panel).Enabled = bValue
                    Case Else
                        EnableControls(ctrl, bValue)
                End Select
            End If
        Next
    End Sub
#End Region


End Class
