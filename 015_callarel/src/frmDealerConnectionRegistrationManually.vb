' Builds a connection screen entirely in code, then gathers a dealer, a connection type, a phone
' number, a date and the connection's components before sending them to the service. The data
' lives in mdsConnection: one tblConnection row and the tblConnectionComponent rows shown in the
' grid. The search dialogs call back into the public properties and methods while they are open
' rather than returning values. The connection type must be chosen before any item, because
' SetConnectionDefinition derives the network and service provider that the item checks and
' searches use, and changing the type discards the items picked. On save, the rows are stamped,
' the changes and any hand-entered trackable sets go to the service, and the reply reloads the
' screen.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' Registers by hand a connection that a dealer made with items dispatched to him (the main
''' window's "Dealer Connection Manually" button), or opens one registered before (Open: the
''' connection search hands it back through SetConnection). The dealer comes from the dealer
''' search (SaleDealer) or from the SIM picked (SetDealer); the handset, SIM and tariff come back
''' from the product search, the dispatched items list and the manual trackable entry through
''' SelectedProductID / GetSelectedProducts / AddTrackableDetail, each setting SeachCompleted.
''' Save sends tblConnection and tblConnectionComponent to wsMain.SaveConnectionOnly.
''' </summary>
Public Class frmDealerConnectionRegistrationManually
    Inherits frmBase

    ''' <summary>
    ''' Product type IDs stored on component rows and used in filters; the two tariff types are
    ''' treated as one slot throughout.
    ''' </summary>
    Private Const PRODUCT_HANDSET As Integer = 1
    Private Const PRODUCT_TARIFF As Integer = 2
    Private Const PRODUCT_SHARER_TARIFF As Integer = 3
    Private Const PRODUCT_SIM As Integer = 5

    ''' <summary>
    ''' The dt* fields point into mdsConnection, so NewConnection re-points them whenever
    ''' mdsConnection is replaced.
    ''' </summary>
    Private mdsConnection As DataSet
    Private dtConnection As DataTable
    Private dtConnectionComponent As DataTable
    ''' <summary>
    ''' Tables from the session cache, filled by GetBaseInfo; any of them is Nothing when the cache
    ''' lacks that table.
    ''' </summary>
    Private dtProduct As DataTable
    Private dtConnectionDefinition As DataTable
    Private dtConnectionDefinitionComponent As DataTable
    ''' <summary>
    ''' Trackable number sets for hand-entered items (negative IDs). NewConnection clears them,
    ''' AddTrackableDetail reads them and btnSave_Click sends their tables along.
    ''' </summary>
    Private mdsHandsetTrackableDetail As DataSet
    Private mdsSimTrackableDetail As DataSet
    Private mbSearchCompleted As Boolean
    ''' <summary>
    ''' True while code sets the connection type combo, so its change handler does not delete
    ''' components.
    ''' </summary>
    Private mbLoading As Boolean
    ''' <summary>
    ''' 0 for a connection not yet saved; SetConnection takes it from the connection row it loads.
    ''' </summary>
    Private miConnectionID As Integer
    ''' <summary>
    ''' 0 means no dealer chosen, which SetDealer, ReadyForItems and ValidateConnection all test
    ''' for.
    ''' </summary>
    Private miDealerID As Integer
    ''' <summary>
    ''' These three are derived by SetConnectionDefinition from the selected connection type, and
    ''' are 0 when none is selected.
    ''' </summary>
    Private miConnectionDefinitionID As Integer
    Private miNetworkID As Integer
    Private miServiceProviderID As Integer
    Private miHandsetNetworkID As Integer

    ''' <summary>
    ''' Declared As New so that every control exists before the constructor body lays it out; the
    ''' Handles clauses below bind to these fields.
    ''' </summary>
    Friend WithEvents txtDealer As New TextBox
    Friend WithEvents btnDealer As New Button
    Friend WithEvents cmbConnectionDefinition As New ComboBox
    Friend WithEvents txtPhoneNumber As New TextBox
    Friend WithEvents dtpConnectionDate As New DateTimePicker
    Friend WithEvents cmbAdditionalCommission As New ComboBox
    Friend WithEvents dgvComponents As New DataGridView
    Friend WithEvents btnHandset As New Button
    Friend WithEvents btnSim As New Button
    Friend WithEvents btnTariff As New Button
    Friend WithEvents btnRemove As New Button
    Friend WithEvents btnNew As New Button
    Friend WithEvents btnOpen As New Button
    Friend WithEvents btnSave As New Button
    Friend WithEvents btnClose As New Button

    Public Sub New()
        MyBase.New()
        Me.Name = "frmDealerConnectionRegistrationManually"
        txtDealer.Name = "txtDealer"
        btnDealer.Name = "btnDealer"
        cmbConnectionDefinition.Name = "cmbConnectionDefinition"
        txtPhoneNumber.Name = "txtPhoneNumber"
        dtpConnectionDate.Name = "dtpConnectionDate"
        cmbAdditionalCommission.Name = "cmbAdditionalCommission"
        dgvComponents.Name = "dgvComponents"
        btnHandset.Name = "btnHandset"
        btnSim.Name = "btnSim"
        btnTariff.Name = "btnTariff"
        btnRemove.Name = "btnRemove"
        btnNew.Name = "btnNew"
        btnOpen.Name = "btnOpen"
        btnSave.Name = "btnSave"
        btnClose.Name = "btnClose"
        ' The title comes from a resource string run through translation, and falls back to a
        ' translated fixed text when that is blank.
        Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmDealerConnectionRegistrationManually_Text"), "")
        If Me.Text.Trim = "" Then Me.Text = Calritro.View.Common.mCommon.TranslateText("dealer connection registration", "")
        Me.ClientSize = New Size(640, 440)
        Me.MinimumSize = New Size(560, 420)
        ' Each input row sits 30 px below the last, starting at 12, so iTop ends at 162 after five
        ' rows. Each label is 3 px lower to line up with its input at x 150.
        Dim iTop As Integer = 12
        For Each oPair As KeyValuePair(Of String, Control) In New KeyValuePair(Of String, Control)() { _
                New KeyValuePair(Of String, Control)("Dealer", txtDealer), _
                New KeyValuePair(Of String, Control)("Connection Type", cmbConnectionDefinition), _
                New KeyValuePair(Of String, Control)("Phone Number", txtPhoneNumber), _
                New KeyValuePair(Of String, Control)("Connection Date", dtpConnectionDate), _
                New KeyValuePair(Of String, Control)("Additional Commission", cmbAdditionalCommission)}
            Me.Controls.Add(New Label With {.Text = Calritro.View.Common.mCommon.TranslateText(oPair.Key, ""), .Location = New Point(12, iTop + 3), .AutoSize = True})
            oPair.Value.SetBounds(150, iTop, 300, 22)
            Me.Controls.Add(oPair.Value)
            iTop += 30
        Next
        ' Read-only because only SaleDealer, SetDealer and SetConnection fill it.
        txtDealer.ReadOnly = True
        btnDealer.SetBounds(456, 11, 90, 24)
        cmbConnectionDefinition.DropDownStyle = ComboBoxStyle.DropDownList
        cmbAdditionalCommission.DropDownStyle = ComboBoxStyle.DropDownList
        ' Stays disabled until a chosen connection type binds its list in
        ' BindAdditionalCommisionProduct.
        cmbAdditionalCommission.Enabled = False
        txtPhoneNumber.MaxLength = 20
        dtpConnectionDate.Format = DateTimePickerFormat.Short
        ' With iTop at 162 the grid starts at y 166 with height 440 - 162 - 52 = 226, ending at
        ' 392, above the bottom buttons at 406.
        dgvComponents.SetBounds(12, iTop + 4, 520, 440 - iTop - 52)
        dgvComponents.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        dgvComponents.AllowUserToAddRows = False
        dgvComponents.AllowUserToDeleteRows = False
        dgvComponents.ReadOnly = True
        dgvComponents.RowHeadersVisible = False
        ' With no automatic columns, only the three columns below, bound by DataPropertyName to
        ' component columns, appear; the ID columns stay hidden.
        dgvComponents.AutoGenerateColumns = False
        dgvComponents.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvComponents.MultiSelect = False
        dgvComponents.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        For Each sColumn As String() In New String()() {New String() {"ComponentCode", "Code"}, New String() {"ComponentName", "Product"}, New String() {"TrackableInfo", "Trackable No."}}
            dgvComponents.Columns.Add(New DataGridViewTextBoxColumn With {.Name = sColumn(0), .DataPropertyName = sColumn(0), .HeaderText = Calritro.View.Common.mCommon.TranslateText(sColumn(1), "")})
        Next
        ' The side buttons start level with the grid at x 540 and step 32 px down.
        Dim iButtonTop As Integer = iTop + 4
        For Each oButton As KeyValuePair(Of String, Button) In New KeyValuePair(Of String, Button)() { _
                New KeyValuePair(Of String, Button)("Handset", btnHandset), New KeyValuePair(Of String, Button)("Sim", btnSim), _
                New KeyValuePair(Of String, Button)("Tariff", btnTariff), New KeyValuePair(Of String, Button)("Remove", btnRemove)}
            oButton.Value.Text = Calritro.View.Common.mCommon.TranslateText(oButton.Key, "")
            oButton.Value.SetBounds(540, iButtonTop, 90, 26)
            oButton.Value.Anchor = AnchorStyles.Top Or AnchorStyles.Right
            Me.Controls.Add(oButton.Value)
            iButtonTop += 32
        Next
        ' The bottom buttons sit at x 300, 384, 468 and 552, each 80 px wide, so the last ends at
        ' 632 inside the 640 px client width.
        Dim iLeft As Integer = 300
        For Each oButton As KeyValuePair(Of String, Button) In New KeyValuePair(Of String, Button)() { _
                New KeyValuePair(Of String, Button)("New", btnNew), New KeyValuePair(Of String, Button)("Open", btnOpen), _
                New KeyValuePair(Of String, Button)("Save", btnSave), New KeyValuePair(Of String, Button)("Close", btnClose)}
            oButton.Value.Text = Calritro.View.Common.mCommon.TranslateText(oButton.Key, "")
            oButton.Value.SetBounds(iLeft, 406, 80, 26)
            oButton.Value.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
            Me.Controls.Add(oButton.Value)
            iLeft += 84
        Next
        btnDealer.Text = Calritro.View.Common.mCommon.TranslateText("Search", "")
        ' Only these two are added here; every other control was added in the loops above.
        Me.Controls.AddRange(New Control() {btnDealer, dgvComponents})
    End Sub

#Region "What the search dialogs hand back"
    ''' <summary>
    ''' AddTrackableDetail reads tblTrackableNumber from this set for a hand-entered handset, and
    ''' btnSave_Click merges its tables into the changes.
    ''' </summary>
    Public Property HandsetTrackableDetail() As DataSet
        Get
            Return mdsHandsetTrackableDetail
        End Get
        Set(ByVal value As DataSet)
            mdsHandsetTrackableDetail = value
        End Set
    End Property

    Public Property SimTrackableDetail() As DataSet
        Get
            Return mdsSimTrackableDetail
        End Get
        Set(ByVal value As DataSet)
            mdsSimTrackableDetail = value
        End Set
    End Property

    ''' <summary>False when the last product handed back was refused (the dialog that handed it stays open).</summary>
    Public Property SeachCompleted() As Boolean
        Get
            Return mbSearchCompleted
        End Get
        Set(ByVal value As Boolean)
            mbSearchCompleted = value
        End Set
    End Property

    ''' <summary>The network of the handset picked in the product search.</summary>
    Public WriteOnly Property HandsetNetworkID() As Integer
        Set(ByVal value As Integer)
            miHandsetNetworkID = value
        End Set
    End Property

    ''' <summary>The dealer picked in the dealer search.</summary>
    Public WriteOnly Property SaleDealer() As DataRow
        Set(ByVal value As DataRow)
            ' Nothing is ignored and the current dealer stays. Picking another dealer leaves the
            ' components already picked as they are.
            If value Is Nothing Then Exit Property
            miDealerID = CInt(value("CustomerID"))
            txtDealer.Text = DealerName(value)
        End Set
    End Property

    ''' <summary>
    ''' Products picked for the connection (handset, tariff, SIM or another component) of the
    ''' given type; drTrackableItem is the dispatched item picked for a trackable product.
    ''' </summary>
    Default Public WriteOnly Property SelectedProductID(ByVal Commission As Decimal, ByVal Price As Decimal, ByVal CashBack As Decimal, ByVal ServiceProviderID As Integer, ByVal ProductTypeID As Integer, ByVal DealItemID As Integer, ByVal drTrackableItem As DataRow) As Integer()
        Set(ByVal value As Integer())
            ' Starts False so that any early exit, including an empty array, tells the calling
            ' dialog the pick was refused; only the end of the loop sets True.
            SeachCompleted = False
            If value Is Nothing OrElse value.Length = 0 Then Exit Property
            If miConnectionDefinitionID = 0 Then
                mCommon.MsgBox(Calritro.View.Common.mCommon.TranslateText("Please select the connection type first.", ""), MsgBoxStyle.Exclamation, "calritro connect")
                Exit Property
            End If
            ' IDs are handled in order, so a refusal part-way leaves the earlier ones added. A
            ' handset is checked against the tariff already picked (either tariff type), and a
            ' tariff against the handset; with no counterpart there is no check. For example,
            ' handset 10 with tariff 20 present asks the matrix for (10, 20), and if there is no
            ' row, IsHandsetTariffInMatrix shows its message and the pick stops.
            For Each iProductID As Integer In value
                Dim iOtherID As Integer = 0
                If ProductTypeID = PRODUCT_HANDSET Then
                    iOtherID = ComponentProductID(PRODUCT_TARIFF, PRODUCT_SHARER_TARIFF)
                    If iOtherID > 0 AndAlso Not IsHandsetTariffInMatrix(iProductID, iOtherID) Then Exit Property
                ElseIf ProductTypeID = PRODUCT_TARIFF OrElse ProductTypeID = PRODUCT_SHARER_TARIFF Then
                    iOtherID = ComponentProductID(PRODUCT_HANDSET, PRODUCT_HANDSET)
                    If iOtherID > 0 AndAlso Not IsHandsetTariffInMatrix(iOtherID, iProductID) Then Exit Property
                End If
                ' A service provider passed in wins when positive; otherwise the connection type's
                ' is used.
                Dim drComponent As DataRow = AddComponent(iProductID, ProductTypeID, If(ServiceProviderID > 0, ServiceProviderID, miServiceProviderID))
                If drComponent Is Nothing Then Exit Property
                ' AddTrackableDetail finds the component just added by its type and product and
                ' puts the item's number on it.
                If drTrackableItem IsNot Nothing Then AddTrackableDetail(drTrackableItem, ProductTypeID)
            Next
            SeachCompleted = True
        End Set
    End Property

    ''' <summary>The dispatched item list's name for SelectedProductID.</summary>
    Public WriteOnly Property GetSelectedProducts(ByVal Commission As Decimal, ByVal Quantity As Decimal, ByVal CashBack As Decimal, ByVal ServiceProviderID As Integer, ByVal ProductTypeID As Integer, ByVal DealItemID As Integer, ByVal drTrackableItem As DataRow) As Integer()
        Set(ByVal value As Integer())
            ' Forwards every argument unchanged, so both routes go through the same checks and the
            ' same SeachCompleted result.
            SelectedProductID(Commission, Quantity, CashBack, ServiceProviderID, ProductTypeID, DealItemID, drTrackableItem) = value
        End Set
    End Property
#End Region

#Region "Methods the dialogs call"
    ''' <summary>The cached product tables (after the product search refreshed them).</summary>
    Public Sub GetBaseInfo()
        Try
            ' The collection's name indexer returns Nothing for a missing table, so these fields
            ' can be Nothing; the load handler and AddComponent test for that.
            dtProduct = cSession.dsCache.Tables("tblProduct")
            dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
            dtConnectionDefinitionComponent = cSession.dsCache.Tables("tblConnectionDefinitionComponent")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' The trackable item (handset or SIM) of the connection: its number goes on the component of
    ''' the item's product, which is added when the connection has none yet. Items entered by hand
    ''' (negative IDs) take their numbers from HandsetTrackableDetail / SimTrackableDetail.
    ''' </summary>
    Public Sub AddTrackableDetail(ByVal drTrackableItem As DataRow, ByVal ProductTypeID As Integer, Optional ByVal InitialAdding As Boolean = False)
        Try
            ' False first, so the caller sees the item refused unless the end is reached. An
            ' existing component of the same type and product is reused, so a product pick
            ' followed by its trackable item fills that row; otherwise a new component is added,
            ' which needs a connection type.
            SeachCompleted = False
            If drTrackableItem Is Nothing Then Exit Sub
            Dim iProductID As Integer = CInt(drTrackableItem("ProductID"))
            ' CurrentRows leaves deleted components out of the match.
            Dim drComponent() As DataRow = dtConnectionComponent.Select("ProductTypeID=" & ProductTypeID & " and ProductID=" & iProductID, Nothing, DataViewRowState.CurrentRows)
            Dim dr As DataRow
            If drComponent.Length > 0 Then
                dr = drComponent(0)
            Else
                If miConnectionDefinitionID = 0 Then
                    mCommon.MsgBox(Calritro.View.Common.mCommon.TranslateText("Please select the connection type first.", ""), MsgBoxStyle.Exclamation, "calritro connect")
                    Exit Sub
                End If
                dr = AddComponent(iProductID, ProductTypeID, miServiceProviderID)
                If dr Is Nothing Then Exit Sub
            End If
            Dim iTrackableItemID As Integer = CInt(drTrackableItem("TrackableItemID"))
            Dim dtNumber As DataTable
            ' Hand-entered items carry negative IDs and take their numbers from the set handed
            ' back for their kind; the numbers of other items are fetched from the service with
            ' the dealer code.
            If iTrackableItemID < 0 Then
                Dim dsDetail As DataSet = If(ProductTypeID = PRODUCT_HANDSET, mdsHandsetTrackableDetail, mdsSimTrackableDetail)
                dtNumber = If(dsDetail Is Nothing, Nothing, dsDetail.Tables("tblTrackableNumber"))
            Else
                dtNumber = oWS.TrackableNumberRows(iTrackableItemID, cSession.DealerCode).Tables("tblTrackableNumber")
            End If
            dr("TrackableItemID") = iTrackableItemID
            dr("TrackableInfo") = TrackableNumber(dtNumber, ProductTypeID, drTrackableItem)
            SeachCompleted = True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' The dealer of a dispatched item picked: it becomes the connection's dealer when none is
    ''' chosen; an item dispatched to another dealer is refused (False).
    ''' </summary>
    Public Function SetDealer(ByVal drItem As DataRow) As Boolean
        ' An item without a usable CustomerID is accepted and leaves the dealer unchanged. The
        ' first item with a dealer sets it when none is chosen. After that, only the same dealer
        ' passes: with dealer 12 chosen, an item with CustomerID 15 is refused.
        If drItem Is Nothing OrElse Not drItem.Table.Columns.Contains("CustomerID") OrElse IsDBNull(drItem("CustomerID")) Then Return True
        Dim iItemDealerID As Integer = CInt(drItem("CustomerID"))
        If miDealerID = 0 Then
            miDealerID = iItemDealerID
            txtDealer.Text = DealerName(drItem)
            Return True
        End If
        If miDealerID = iItemDealerID Then Return True
        mCommon.MsgBox(Calritro.View.Common.mCommon.TranslateText("This item was dispatched to another dealer.", ""), MsgBoxStyle.Exclamation, "calritro connect")
        Return False
    End Function

    ''' <summary>
    ''' Shows a registered connection (from the connection search; 0 when the search was closed
    ''' without one, which leaves the screen as it is). dsReturn is the connection as the server
    ''' answered a save.
    ''' </summary>
    Public Sub SetConnection(ByVal ConnectionID As Integer, Optional ByVal dsReturn As DataSet = Nothing, Optional ByVal FromSearch As Boolean = False, Optional ByVal ForEdit As Boolean = False)
        Try
            ' ID 0 with no data set is the search closed without a pick, and the screen stays as
            ' it is. A data set passed in is shown as it is, without a call to the service.
            If ConnectionID <= 0 AndAlso dsReturn Is Nothing Then Exit Sub
            Dim ds As DataSet = dsReturn
            If ds Is Nothing Then
                ' The shared service object gets the session's credentials before it is asked for
                ' the connection.
                Dim oAuthentication As New ws.cCalritroAuthentication
                oAuthentication.UserName = cSession.UserName
                oAuthentication.Password = cSession.Password
                Common.oWS.cCalritroAuthenticationValue = oAuthentication
                ds = Common.oWS.ListConnectionDetail(ConnectionID, cSession.DealerCode)
            End If
            If ds Is Nothing OrElse ds.Tables("tblConnection") Is Nothing OrElse ds.Tables("tblConnection").Rows.Count = 0 Then
                mCommon.MsgBox(Calritro.View.Common.mCommon.TranslateText("The connection was not found.", ""), MsgBoxStyle.Exclamation, "calritro connect")
                Exit Sub
            End If
            ' mbLoading keeps the combo's change handler from deleting the loaded components when
            ' SelectedValue is set below; SetConnectionDefinition is called directly instead, and
            ' Finally clears the flag even after an error.
            mbLoading = True
            ' With a data set given, NewConnection adds no row and resets no fields, so the
            ' dealer, phone and date are filled from the loaded row here.
            NewConnection(ds)
            Dim drConnection As DataRow = dtConnection.Rows(0)
            miConnectionID = CInt(drConnection("ConnectionID"))
            miDealerID = IntegerOf(drConnection, "DealerID")
            txtDealer.Text = If(dtConnection.Columns.Contains("DealerName"), drConnection("DealerName").ToString, "")
            ' When the row names no dealer, the service is asked for the dealer by ID and the name
            ' is taken from its first row.
            If miDealerID > 0 AndAlso txtDealer.Text = "" Then
                Dim dsDealer As DataSet = Common.oWS.CustomerSearchSaleForID(miDealerID, cSession.DealerCode)
                If dsDealer IsNot Nothing AndAlso dsDealer.Tables.Count > 0 AndAlso dsDealer.Tables(0).Rows.Count > 0 Then txtDealer.Text = DealerName(dsDealer.Tables(0).Rows(0))
            End If
            If IntegerOf(drConnection, "ConnectionDefinitionID") > 0 Then cmbConnectionDefinition.SelectedValue = CInt(drConnection("ConnectionDefinitionID"))
            SetConnectionDefinition()
            If dtConnection.Columns.Contains("PhoneNumber") Then txtPhoneNumber.Text = drConnection("PhoneNumber").ToString
            If dtConnection.Columns.Contains("ConnectionDate") AndAlso Not IsDBNull(drConnection("ConnectionDate")) Then dtpConnectionDate.Value = CDate(drConnection("ConnectionDate"))
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            mbLoading = False
        End Try
    End Sub

    ''' <summary>The additional commission products of the connection type, "Not Set" first.</summary>
    Public Sub BindAdditionalCommisionProduct()
        Try
            ' The service's product table is used when present; otherwise an empty table with just
            ' the two bound columns is built, so the Not Set row can still be added.
            Dim dtAdditional As DataTable = Common.oWS.AdditionalCommissionProductList(miConnectionDefinitionID, cSession.DealerCode).Tables("tblProduct")
            If dtAdditional Is Nothing Then
                dtAdditional = New DataTable("tblProduct")
                dtAdditional.Columns.Add("ProductID", GetType(Integer))
                dtAdditional.Columns.Add("Name", GetType(String))
            End If
            ' The Not Set row has ProductID 0, and binding the data source selects the first item,
            ' so a connection without additional commission saves 0.
            Dim dr As DataRow = dtAdditional.NewRow
            dr("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            dr("ProductID") = 0
            dtAdditional.Rows.InsertAt(dr, 0)
            cmbAdditionalCommission.DisplayMember = "Name"
            cmbAdditionalCommission.ValueMember = "ProductID"
            cmbAdditionalCommission.DataSource = dtAdditional.DefaultView
            cmbAdditionalCommission.Enabled = True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

#Region "Screen"
    Private Sub frmDealerConnectionRegistrationManually_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' The cache is read before binding. mbLoading covers the binding because setting
            ' DataSource raises SelectedIndexChanged, and SelectedIndex -1 leaves no type chosen,
            ' so the user must pick one.
            GetBaseInfo()
            mbLoading = True
            If dtConnectionDefinition IsNot Nothing Then
                Dim dvDefinition As New DataView(dtConnectionDefinition)
                ' Inactive types are hidden, and a null bActive counts as active.
                If dtConnectionDefinition.Columns.Contains("bActive") Then dvDefinition.RowFilter = "isnull(bActive,1) = 1"
                ' The combo falls back to showing the ID when the table has no Name column.
                cmbConnectionDefinition.DisplayMember = If(dtConnectionDefinition.Columns.Contains("Name"), "Name", "ConnectionDefinitionID")
                cmbConnectionDefinition.ValueMember = "ConnectionDefinitionID"
                cmbConnectionDefinition.DataSource = dvDefinition
                cmbConnectionDefinition.SelectedIndex = -1
            End If
            ' Starts an empty connection, whose SetConnectionDefinition call sets the derived IDs
            ' to 0.
            NewConnection(Nothing)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            mbLoading = False
        End Try
    End Sub

    Private Sub cmbConnectionDefinition_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbConnectionDefinition.SelectedIndexChanged
        ' Delete removes a component added since the last accept outright, while a component
        ' loaded from the service is marked Deleted and reaches the service as a deletion on save.
        If mbLoading Then Exit Sub
        If dtConnectionComponent IsNot Nothing AndAlso dtConnectionComponent.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length > 0 Then
            ' The items already picked belong to the type chosen before.
            For Each dr As DataRow In dtConnectionComponent.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                dr.Delete()
            Next
        End If
        ' Re-derives the network and service provider from the new type and rebinds the additional
        ' commission list.
        SetConnectionDefinition()
    End Sub

    Private Sub btnDealer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDealer.Click
        Try
            ' The search reports the chosen dealer through SaleDealer while it is open; nothing is
            ' read back here after it closes.
            Dim frm As New frmDealerSearch()
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnHandset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHandset.Click
        ' Only the handset needs a dealer first; the search gets the dealer, the handset product
        ' type, the network and the connection type.
        If Not ReadyForItems(True) Then Exit Sub
        OpenProductSearch(New frmProductSearchForChannels(miDealerID, PRODUCT_HANDSET, 0, miNetworkID, miConnectionDefinitionID, 0))
    End Sub

    Private Sub btnTariff_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTariff.Click
        If Not ReadyForItems(False) Then Exit Sub
        ' The tariff search is given the handset already picked (0 when none) along with the
        ' network and the connection type.
        OpenProductSearch(New frmProductSearchForChannels(mCommon.SaleOrderChannel.All, PRODUCT_TARIFF, ComponentProductID(PRODUCT_HANDSET, PRODUCT_HANDSET), 0, False, False, mCommon.PriceType.Consumer, miNetworkID, miConnectionDefinitionID, False, Nothing, False, 0, 0, 0, 0, False))
    End Sub

    Private Sub btnSim_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSim.Click
        Try
            If Not ReadyForItems(False) Then Exit Sub
            ' SIMs come from the items dispatched to the dealer for the type's service provider.
            ' The dealer can still be 0 here, in which case SetDealer can take it from the SIM
            ' picked.
            Dim frm As New frmSelectingDispachedItems(0, "", miDealerID, PRODUCT_SIM, miServiceProviderID, 0)
            frm.SalestarOwner = Me
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemove.Click
        If dgvComponents.CurrentRow Is Nothing Then Exit Sub
        ' The grid shows only current rows, so the deleted component disappears from it; the
        ' hand-entered trackable sets are not touched.
        CType(dgvComponents.CurrentRow.DataBoundItem, DataRowView).Row.Delete()
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNew.Click
        ' Clearing the combo under mbLoading skips the delete handler; NewConnection then replaces
        ' the whole data set, and its SetConnectionDefinition sees index -1 and sets the IDs to 0.
        mbLoading = True
        cmbConnectionDefinition.SelectedIndex = -1
        mbLoading = False
        NewConnection(Nothing)
    End Sub

    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpen.Click
        Try
            ' The search hands a chosen connection back through SetConnection.
            Dim frm As New frmConnectionSearch()
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Try
            ' The connection row is stamped only after validation passes. Status, active flag and
            ' creator are set only for a connection not yet saved, while the updater is set on
            ' every save.
            If Not ValidateConnection() Then Exit Sub
            Dim drConnection As DataRow = dtConnection.Rows(0)
            drConnection("DealerID") = miDealerID
            drConnection("ConnectionDefinitionID") = miConnectionDefinitionID
            drConnection("NetworkID") = miNetworkID
            drConnection("PhoneNumber") = txtPhoneNumber.Text.Trim
            drConnection("ConnectionDate") = dtpConnectionDate.Value.Date
            If miConnectionID <= 0 Then
                drConnection("ConnectionStatusID") = mCommon.ConnectionStatus.Connected
                drConnection("bActive") = 1
                drConnection("CreatedEmployeeID") = cSession.LogedInEmployeeID
            End If
            drConnection("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            ' No selected value saves 0, the same as the Not Set row.
            drConnection("AdditionalCommissionProductID") = If(cmbAdditionalCommission.SelectedValue Is Nothing, 0, cmbAdditionalCommission.SelectedValue)
            ' Only components added since the last accept take the connection date as their
            ' activation date; those loaded earlier keep theirs.
            For Each dr As DataRow In dtConnectionComponent.Select(Nothing, Nothing, DataViewRowState.Added)
                dr("ActivatedDate") = dtpConnectionDate.Value.Date
            Next
            Dim dsChanges As DataSet = mdsConnection.GetChanges()
            ' With no pending changes nothing is sent and no message appears.
            If dsChanges Is Nothing Then Exit Sub
            ' Items entered by hand (negative IDs) go with the connection, so that the server
            ' records them.
            For Each dsDetail As DataSet In New DataSet() {mdsHandsetTrackableDetail, mdsSimTrackableDetail}
                If dsDetail Is Nothing Then Continue For
                For Each dtDetail As DataTable In dsDetail.Tables
                    ' Only tables whose names are not already among the changes are merged, so the
                    ' connection's own tables are never overwritten by a detail set.
                    If Not dsChanges.Tables.Contains(dtDetail.TableName) Then dsChanges.Merge(dtDetail)
                Next
            Next
            ' A reply with a positive ConnectionID reloads the screen from that reply, replacing
            ' the negative temporary IDs without another call to the service. Otherwise the
            ' changes are accepted locally so the same rows are not sent again. The success
            ' message shows in both cases.
            Dim dsReturn As DataSet = Common.oWS.SaveConnectionOnly(dsChanges, cSession.DealerCode)
            If dsReturn IsNot Nothing AndAlso dsReturn.Tables("tblConnection") IsNot Nothing AndAlso dsReturn.Tables("tblConnection").Rows.Count > 0 _
               AndAlso IntegerOf(dsReturn.Tables("tblConnection").Rows(0), "ConnectionID") > 0 Then
                SetConnection(CInt(dsReturn.Tables("tblConnection").Rows(0)("ConnectionID")), dsReturn)
            Else
                mdsConnection.AcceptChanges()
            End If
            mCommon.MsgBox(mCommon.GetResourceString("FreeTextInv_SaveSuccess"), MsgBoxStyle.Information, "calritro connect")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

#Region "Helpers"
    ''' <summary>A new, empty connection (or the one given) with the columns the screen fills.</summary>
    Private Sub NewConnection(ByVal ds As DataSet)
        ' A data set passed in is used as it is; columns are added only when missing, so the
        ' service's own columns and types stay while the ones the screen writes are sure to exist.
        mdsConnection = If(ds, New DataSet)
        dtConnection = mdsConnection.Tables("tblConnection")
        If dtConnection Is Nothing Then dtConnection = mdsConnection.Tables.Add("tblConnection")
        For Each sColumn As String In New String() {"ConnectionID", "DealerID", "ConnectionDefinitionID", "NetworkID", "ConnectionStatusID", "CreatedEmployeeID", "UpdatedEmployeeID", "AdditionalCommissionProductID"}
            If Not dtConnection.Columns.Contains(sColumn) Then dtConnection.Columns.Add(sColumn, GetType(Integer))
        Next
        If Not dtConnection.Columns.Contains("PhoneNumber") Then dtConnection.Columns.Add("PhoneNumber", GetType(String))
        If Not dtConnection.Columns.Contains("ConnectionDate") Then dtConnection.Columns.Add("ConnectionDate", GetType(Date))
        If Not dtConnection.Columns.Contains("bActive") Then dtConnection.Columns.Add("bActive", GetType(Boolean))
        dtConnectionComponent = mdsConnection.Tables("tblConnectionComponent")
        If dtConnectionComponent Is Nothing Then dtConnectionComponent = mdsConnection.Tables.Add("tblConnectionComponent")
        For Each sColumn As String In New String() {"ConnectionComponentID", "ConnectionID", "ProductID", "Quantity", "TrackableItemID", "CommissionProviderID", "CreatedEmployeeID", "ProductTypeID"}
            If Not dtConnectionComponent.Columns.Contains(sColumn) Then dtConnectionComponent.Columns.Add(sColumn, GetType(Integer))
        Next
        For Each sColumn As String In New String() {"ComponentCode", "ComponentName", "TrackableInfo"}
            If Not dtConnectionComponent.Columns.Contains(sColumn) Then dtConnectionComponent.Columns.Add(sColumn, GetType(String))
        Next
        If Not dtConnectionComponent.Columns.Contains("ActivatedDate") Then dtConnectionComponent.Columns.Add("ActivatedDate", GetType(Date))
        If Not dtConnectionComponent.Columns.Contains("bActive") Then dtConnectionComponent.Columns.Add("bActive", GetType(Boolean))
        ' A new connection gets one row with ConnectionID -1. AddComponent copies that value into
        ' each component, so new components carry -1 until the service's reply replaces it.
        If ds Is Nothing Then
            Dim dr As DataRow = dtConnection.NewRow
            dr("ConnectionID") = -1
            dtConnection.Rows.Add(dr)
            miConnectionID = 0
            miDealerID = 0
            txtDealer.Text = ""
            txtPhoneNumber.Text = ""
            dtpConnectionDate.Value = Date.Today
            mdsHandsetTrackableDetail = Nothing
            mdsSimTrackableDetail = Nothing
            SetConnectionDefinition()
        End If
        ' The view shows only current rows, sorted by product type, so for example the handset (1)
        ' lists before the tariff (2) and the SIM (5).
        dgvComponents.DataSource = New DataView(dtConnectionComponent, "", "ProductTypeID", DataViewRowState.CurrentRows)
    End Sub

    Private Sub SetConnectionDefinition()
        ' Everything is reset to 0 first, so no selection, or a type missing from the table,
        ' leaves all three at 0. The lookup uses the full definitions table, not the combo's
        ' filtered view.
        miConnectionDefinitionID = 0
        miNetworkID = 0
        miServiceProviderID = 0
        If cmbConnectionDefinition.SelectedIndex >= 0 AndAlso cmbConnectionDefinition.SelectedValue IsNot Nothing AndAlso IsNumeric(cmbConnectionDefinition.SelectedValue) Then
            miConnectionDefinitionID = CInt(cmbConnectionDefinition.SelectedValue)
            Dim drDefinition() As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & miConnectionDefinitionID)
            If drDefinition.Length > 0 Then
                miNetworkID = IntegerOf(drDefinition(0), "NetworkID")
                miServiceProviderID = IntegerOf(drDefinition(0), "ServiceProviderID")
            End If
        End If
        ' The commission list is cleared and disabled on every call and bound again only for a
        ' chosen type, so it never shows another type's products.
        cmbAdditionalCommission.DataSource = Nothing
        cmbAdditionalCommission.Enabled = False
        If miConnectionDefinitionID > 0 Then BindAdditionalCommisionProduct()
    End Sub

    ''' <summary>
    ''' A missing connection type blocks every item button; a missing dealer blocks only those that
    ''' pass bDealerNeeded.
    ''' </summary>
    Private Function ReadyForItems(ByVal bDealerNeeded As Boolean) As Boolean
        If miConnectionDefinitionID = 0 Then
            mCommon.MsgBox(Calritro.View.Common.mCommon.TranslateText("Please select the connection type first.", ""), MsgBoxStyle.Exclamation, "calritro connect")
            Return False
        End If
        If bDealerNeeded AndAlso miDealerID = 0 Then
            mCommon.MsgBox(Calritro.View.Common.mCommon.TranslateText("Please select the dealer first.", ""), MsgBoxStyle.Exclamation, "calritro connect")
            Return False
        End If
        Return True
    End Function

    Private Sub OpenProductSearch(ByVal frm As frmProductSearchForChannels)
        Try
            ' Both owner properties point at this form, so the search can reach it through either
            ' one.
            frm.CalritroOwner = Me
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Function ValidateConnection() As Boolean
        Dim sMessage As String = ""
        ' Checks run in order and only the first failure is shown. Spaces are removed before the
        ' digit test, so "0123 456 789" passes while "012-345" fails on the dash. The date may be
        ' today but not later, and a tariff of either type is required while a handset and a SIM
        ' are not.
        If miDealerID = 0 Then
            sMessage = "Please select the dealer."
        ElseIf miConnectionDefinitionID = 0 Then
            sMessage = "Please select the connection type."
        ElseIf txtPhoneNumber.Text.Trim = "" OrElse Not txtPhoneNumber.Text.Trim.Replace(" ", "").All(AddressOf Char.IsDigit) Then
            sMessage = "Please enter a valid phone number."
        ElseIf dtpConnectionDate.Value.Date > Date.Today Then
            sMessage = "The connection date cannot be in the future."
        ElseIf ComponentProductID(PRODUCT_TARIFF, PRODUCT_SHARER_TARIFF) = 0 Then
            sMessage = "Please select the tariff."
        End If
        If sMessage = "" Then Return True
        mCommon.MsgBox(Calritro.View.Common.mCommon.TranslateText(sMessage, ""), MsgBoxStyle.Exclamation, "calritro connect")
        Return False
    End Function

    ''' <summary>The product's component; a handset, tariff or SIM replaces the one of its kind.</summary>
    Private Function AddComponent(ByVal iProductID As Integer, ByVal iProductTypeID As Integer, ByVal iServiceProviderID As Integer) As DataRow
        ' Reads the cache on first use when it is not loaded yet; a product missing from the
        ' cached table is refused with a message and Nothing.
        If dtProduct Is Nothing Then GetBaseInfo()
        Dim drProduct() As DataRow = If(dtProduct Is Nothing, New DataRow() {}, dtProduct.Select("ProductID=" & iProductID))
        If drProduct.Length = 0 Then
            mCommon.MsgBox(Calritro.View.Common.mCommon.TranslateText("The product was not found.", ""), MsgBoxStyle.Exclamation, "calritro connect")
            Return Nothing
        End If
        ' Handset, SIM and tariff are one per kind, and the two tariff types share one slot, so a
        ' sharer tariff replaces a plain tariff. Components of other types pile up instead.
        If iProductTypeID = PRODUCT_HANDSET OrElse iProductTypeID = PRODUCT_SIM OrElse iProductTypeID = PRODUCT_TARIFF OrElse iProductTypeID = PRODUCT_SHARER_TARIFF Then
            Dim sFilter As String = If(iProductTypeID = PRODUCT_TARIFF OrElse iProductTypeID = PRODUCT_SHARER_TARIFF, "ProductTypeID in (2,3)", "ProductTypeID=" & iProductTypeID)
            For Each drOld As DataRow In dtConnectionComponent.Select(sFilter, Nothing, DataViewRowState.CurrentRows)
                drOld.Delete()
            Next
        End If
        Dim dr As DataRow = dtConnectionComponent.NewRow
        ' The new ID is one below the smallest current ID and never above -1: with -1 and -2
        ' present it gets -3, and with only 7 and 9 present it gets -1. Rows marked Deleted are
        ' skipped.
        Dim iMinID As Integer = 0
        For Each drExisting As DataRow In dtConnectionComponent.Rows
            If drExisting.RowState <> DataRowState.Deleted AndAlso Not IsDBNull(drExisting("ConnectionComponentID")) Then iMinID = Math.Min(iMinID, CInt(drExisting("ConnectionComponentID")))
        Next
        dr("ConnectionComponentID") = iMinID - 1
        dr("ConnectionID") = dtConnection.Rows(0)("ConnectionID")
        dr("ProductID") = iProductID
        dr("Quantity") = 1
        dr("ProductTypeID") = iProductTypeID
        dr("CommissionProviderID") = iServiceProviderID
        dr("CreatedEmployeeID") = cSession.LogedInEmployeeID
        dr("bActive") = True
        ' Code and name are copied from the product row when it has those columns, and are empty
        ' otherwise.
        dr("ComponentCode") = If(drProduct(0).Table.Columns.Contains("ProductCode"), drProduct(0)("ProductCode").ToString, "")
        dr("ComponentName") = If(drProduct(0).Table.Columns.Contains("Name"), drProduct(0)("Name").ToString, "")
        dtConnectionComponent.Rows.Add(dr)
        Return dr
    End Function

    ''' <summary>The product of the connection's first component of either type (0 when none).</summary>
    Private Function ComponentProductID(ByVal iProductTypeID As Integer, ByVal iOtherTypeID As Integer) As Integer
        ' Returns 0 when there is no table or no matching component; with several matches, the
        ' first in table order wins.
        If dtConnectionComponent Is Nothing Then Return 0
        Dim dr() As DataRow = dtConnectionComponent.Select("ProductTypeID=" & iProductTypeID & " or ProductTypeID=" & iOtherTypeID, Nothing, DataViewRowState.CurrentRows)
        If dr.Length = 0 Then Return 0
        Return CInt(dr(0)("ProductID"))
    End Function

    Private Function IsHandsetTariffInMatrix(ByVal HandsetID As Integer, ByVal TariffID As Integer) As Boolean
        Try
            ' Uses the connection type's network and service provider, and any returned row means
            ' the pair is allowed. Any exception is treated as not in the matrix, so the message
            ' shows and False comes back.
            Dim dt As DataTable = oWS.HansetTariffInMetrix(miNetworkID, miServiceProviderID, HandsetID, TariffID, cSession.DealerCode).Tables("tblHandsetTariffInMatrixList")
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then Return True
        Catch ex As Exception
        End Try
        mCommon.MsgBox(mCommon.GetResourceString("frmSaleConnectionWizard_CombinationNotInMatrix"), MsgBoxStyle.Information, "calritro connect")
        Return False
    End Function

    ''' <summary>The handset's IMEI (format 1) or the SIM's number (format 2, else 3); the item's own numbers when none is listed.</summary>
    Private Shared Function TrackableNumber(ByVal dtNumber As DataTable, ByVal iProductTypeID As Integer, ByVal drTrackableItem As DataRow) As String
        ' A handset takes only format 1; any other type tries 2, then 3, and the first row found
        ' wins. With no listed number, the item's TrackableNumbers column is used when present,
        ' else an empty string.
        If dtNumber IsNot Nothing Then
            For Each iFormat As Integer In If(iProductTypeID = PRODUCT_HANDSET, New Integer() {1}, New Integer() {2, 3})
                Dim dr() As DataRow = dtNumber.Select("TrackableFormatTypeID=" & iFormat)
                If dr.Length > 0 Then Return dr(0)("TrackableNo").ToString
            Next
        End If
        If drTrackableItem.Table.Columns.Contains("TrackableNumbers") Then Return drTrackableItem("TrackableNumbers").ToString
        Return ""
    End Function

    Private Shared Function DealerName(ByVal dr As DataRow) As String
        ' The first non-blank column in this order gives the name; with none, the CustomerID as
        ' text, such as "42", is shown.
        For Each sColumn As String In New String() {"OrganisationName", "CustomerDispayName", "Customer", "CustomerName", "Name"}
            If dr.Table.Columns.Contains(sColumn) AndAlso dr(sColumn).ToString.Trim <> "" Then Return dr(sColumn).ToString
        Next
        Return dr("CustomerID").ToString
    End Function

    Private Shared Function IntegerOf(ByVal dr As DataRow, ByVal sColumn As String) As Integer
        ' A missing column or a null value gives 0, which the callers treat as none.
        If Not dr.Table.Columns.Contains(sColumn) OrElse IsDBNull(dr(sColumn)) Then Return 0
        Return CInt(dr(sColumn))
    End Function
#End Region

End Class
