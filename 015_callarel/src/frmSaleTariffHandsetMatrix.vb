' Shows a network's handset/tariff price matrix and its deals, and turns the user's choice into
' products handed to whichever form should receive them. Picking a network fetches both lists from
' the sale service. A matrix cell yields one tariff and one handset, and a trackable handset first
' asks for its unit. A deal is fetched in full, and its units are picked on another form that
' writes the result back into this form's public properties. The result then goes either to a
' contract wizard owner through late-bound ProductIDs/TrackableItemIDs assignments, or to an open
' or newly created retail sale.
Option Compare Text

Imports Calritro.View.Common.wsSaleServiceAPI

''' <summary>
''' The retail deals and handset/tariff matrix of a network: the main window's Deals button, the
''' retail sale's deal links and the contract wizards' matrix button open it. A matrix cell (a
''' handset with a tariff) or a deal is chosen; a deal's handset, SIM and other trackable units are
''' picked on frmAddDealTrackableItem, which hands them back through TariffID ... NonConnectableTrackableItem.
''' A contract wizard that opened it takes the tariff and handset by its ProductIDs / TrackableItemIDs;
''' from the main window or the retail sale, the deal goes to the retail sale's GetDealDirectly,
''' which opens the connection wizard with it.
''' </summary>
Public Class frmSaleTariffHandsetMatrix
    Inherits frmBase

    Private miCustomerID As Integer
    Private mbOverrideHansetTariffRestriction As Boolean
    Private miNetworkID As Integer
    Private mbLoaded As Boolean
    Private dtMatrix As DataTable
    Private dsDeal As DataSet

    Private ReadOnly tcDealsandMatrix As New TabControl
    Private ReadOnly tpMatrix As New TabPage("Matrix")
    Private ReadOnly tpDeals As New TabPage("Deals")
    Private WithEvents cboNetwork As New ComboBox
    Private WithEvents dgvMatrix As New DataGridView
    Private WithEvents dgvDeals As New DataGridView
    Private WithEvents btnOK As New Button
    Private WithEvents btnClose As New Button

    ''' <summary>The deals tab is shown first.</summary>
    Public Property SelectDealsTab As Boolean

    ' Handed back by frmAddDealTrackableItem for the chosen deal.
    Public Property TariffID As Integer
    Public Property HandsetID As Integer
    Public Property TrackableItemIDs As Integer()
    Public Property TariffPrice As Decimal
    Public Property TariffCashBack As Decimal
    Public Property HandsetPrice As Decimal
    Public Property SIMPrice As Decimal
    Public Property SIMSerialNumber As String
    Public Property NonConnectableTrackableItem As DataSet

    ''' <summary>The network whose deals and matrix are listed; setting it lists them again.</summary>
    Public Property NetworkID() As Integer
        Get
            Return miNetworkID
        End Get
        Set(ByVal value As Integer)
            miNetworkID = value
            If cboNetwork.DataSource IsNot Nothing AndAlso value > 0 Then cboNetwork.SelectedValue = value
            ' Before OnLoad has run, setting the network only stores it, so no service call is
            ' made for a form that is not yet shown.
            If mbLoaded Then ListNetworkData()
        End Set
    End Property

    Public Sub New(ByVal CustomerID As Integer, ByVal bOverrideHansetTariffRestriction As Boolean)
        miCustomerID = CustomerID
        mbOverrideHansetTariffRestriction = bOverrideHansetTariffRestriction
        Me.Name = "frmSaleTariffHandsetMatrix"
        Me.Text = "Deals and Matrix"
        Me.ClientSize = New Size(800, 520)
        cboNetwork.Name = "cboNetwork" : tcDealsandMatrix.Name = "tcDealsandMatrix" : tpMatrix.Name = "tpMatrix" : tpDeals.Name = "tpDeals"
        dgvMatrix.Name = "dgvMatrix" : dgvDeals.Name = "dgvDeals" : btnOK.Name = "btnOK" : btnClose.Name = "btnClose"
        cboNetwork.SetBounds(10, 10, 250, 22)
        cboNetwork.DropDownStyle = ComboBoxStyle.DropDownList
        tcDealsandMatrix.SetBounds(10, 40, 780, 434)
        tcDealsandMatrix.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        For Each dgv As DataGridView In New DataGridView() {dgvMatrix, dgvDeals}
            dgv.Dock = DockStyle.Fill
            dgv.ReadOnly = True
            dgv.AllowUserToAddRows = False
            dgv.RowHeadersVisible = False
            dgv.MultiSelect = False
        Next
        dgvMatrix.SelectionMode = DataGridViewSelectionMode.CellSelect
        dgvDeals.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        tpMatrix.Controls.Add(dgvMatrix)
        tpDeals.Controls.Add(dgvDeals)
        tcDealsandMatrix.TabPages.AddRange(New TabPage() {tpMatrix, tpDeals})
        btnOK.SetBounds(590, 484, 95, 26) : btnOK.Text = "OK"
        btnClose.SetBounds(695, 484, 95, 26) : btnClose.Text = "Close"
        btnOK.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btnClose.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Me.Controls.AddRange(New Control() {cboNetwork, tcDealsandMatrix, btnOK, btnClose})
    End Sub

    Private Sub frmSaleTariffHandsetMatrix_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A caller may run OnLoad itself before showing the form. The flag keeps the Load event
        ' from listing everything a second time.
        If Not mbLoaded Then OnLoad()
    End Sub

    ''' <summary>Lists the networks and the chosen network's matrix and deals.</summary>
    Public Overloads Sub OnLoad()
        Try
            Me.Cursor = cSession.BusyMousePointer
            If cSession.NetworksList IsNot Nothing AndAlso cSession.NetworksList.Tables("tblNetwork") IsNot Nothing Then
                Dim dtNetwork As DataTable = cSession.NetworksList.Tables("tblNetwork")
                cboNetwork.DisplayMember = If(dtNetwork.Columns.Contains("Name"), "Name", "NetworkID")
                cboNetwork.ValueMember = "NetworkID"
                cboNetwork.DataSource = dtNetwork
                ' Zero means no network was asked for, so the combo keeps the first network of the
                ' list.
                If miNetworkID > 0 Then cboNetwork.SelectedValue = miNetworkID
                ' The field is read back from the combo, so later service calls use the network
                ' the combo actually shows.
                If cboNetwork.SelectedValue IsNot Nothing Then miNetworkID = CInt(cboNetwork.SelectedValue)
            End If
            If SelectDealsTab Then tcDealsandMatrix.SelectedTab = tpDeals
            ' The flag is set before listing, so from now on every NetworkID assignment relists at
            ' once.
            mbLoaded = True
            ListNetworkData()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted is raised only by the user's own change, not by the SelectedValue
    ''' assignments in NetworkID and OnLoad, so those never list twice.
    ''' </summary>
    Private Sub cboNetwork_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboNetwork.SelectionChangeCommitted
        If cboNetwork.SelectedValue Is Nothing Then Exit Sub
        miNetworkID = CInt(cboNetwork.SelectedValue)
        ListNetworkData()
    End Sub

    Private Sub ListNetworkData()
        ' Both lists share one handler, so if the matrix call throws, the deal list is not
        ' refreshed either.
        Try
            HandsetTariffMatrixList()
            DealList()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' The network's handset rows against its tariff columns (tblHandsetTariffMatrix): the columns
    ''' before and after the handset's name describe the handset (ProductID, ProductClassID, QtyInStock,
    ''' commissions, VAT, and the commissions for the GP), each tariff column carries its tariff's
    ''' ProductID and per-handset Price/CashBack/Commission in its ExtendedProperties; only the name
    ''' and the tariffs are shown.
    ''' </summary>
    Private Sub HandsetTariffMatrixList()
        Dim iOriginalSize As Integer
        ' The matrix comes back as a compressed byte array, which DecompressDataSet turns into a
        ' DataSet.
        Dim bytesList() As Byte = Common.oWS.SaleHandsetTariffMatrixByteList(cSession.LogedInCountryID, cSession.LogedInSiteID, miNetworkID, 0, 0, 0, 0, False, _
                                                                              cSession.CurrencySymbol, cSession.DealerCode, mCommon.EmployeeAccessPermited(1058, False), mbOverrideHansetTariffRestriction)
        ' The old grid and table are cleared before the checks below. An empty or failed answer
        ' therefore leaves an empty matrix, not the previous network's one.
        dgvMatrix.DataSource = Nothing
        dtMatrix = Nothing
        If bytesList Is Nothing OrElse bytesList.Length = 0 Then Exit Sub
        Dim ds As DataSet = DecompressDataSet(bytesList, iOriginalSize)
        If ds Is Nothing OrElse ds.Tables("tblHandsetTariffMatrix") Is Nothing Then Exit Sub
        dtMatrix = ds.Tables("tblHandsetTariffMatrix")
        dgvMatrix.DataSource = dtMatrix.DefaultView
        ' The same index i is used for the grid and for the table. This relies on the grid having
        ' generated one column per table column, in table order. Columns without a ProductID
        ' extended property are hidden, apart from the name column.
        For i As Integer = 0 To dgvMatrix.Columns.Count - 1
            dgvMatrix.Columns(i).Visible = dtMatrix.Columns(i).ColumnName = "Handset/Tariff" OrElse dtMatrix.Columns(i).ExtendedProperties.ContainsKey("ProductID")
        Next
    End Sub

    ''' <summary>The network's active deals (tblDealList: DealID, Name, Description, Total).</summary>
    Private Sub DealList()
        Dim dsDeals As DataSet = Common.oWS.LatestDealList(cSession.DealerCode, 0, miNetworkID, 0, 0, "", True, False, False, 0, mCommon.EmployeeAccessPermited(1058, False), "")
        ' The grid is cleared first, so a missing tblDealList leaves it empty.
        dgvDeals.DataSource = Nothing
        If dsDeals Is Nothing OrElse dsDeals.Tables("tblDealList") Is Nothing Then Exit Sub
        dgvDeals.DataSource = dsDeals.Tables("tblDealList").DefaultView
        ' DealID stays bound though hidden, because btnOK_Click reads it from the row.
        If dgvDeals.Columns.Contains("DealID") Then dgvDeals.Columns("DealID").Visible = False
    End Sub

    Private Sub dgvMatrix_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvMatrix.CellDoubleClick
        ' Header clicks (row -1) and the first six columns (indexes 0 to 5) do nothing.
        ' SelectMatrixCell uses the same column limit.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex > 5 Then btnOK_Click(btnOK, e)
    End Sub

    Private Sub dgvDeals_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvDeals.CellDoubleClick
        If e.RowIndex >= 0 Then btnOK_Click(btnOK, e)
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' The visible tab decides whether the current deal row or the current matrix cell is
            ' taken.
            If tcDealsandMatrix.SelectedTab Is tpDeals Then
                If dgvDeals.CurrentRow Is Nothing Then Exit Sub
                SelectDeal(CInt(CType(dgvDeals.CurrentRow.DataBoundItem, DataRowView)("DealID")))
            Else
                SelectMatrixCell()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closing by this button is the only path that sets Cancel. Both selection paths set OK.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>A hot deal chosen on the retail sale.</summary>
    Public Sub OnDealSelected(ByVal pDeal As Deal)
        Try
            If pDeal Is Nothing Then Exit Sub
            ' The deal's ObjectID is taken as the DealID that SelectDeal fetches.
            SelectDeal(pDeal.ObjectID)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' The chosen cell's handset and tariff: an available price cell past the handset columns.
    ''' </summary>
    Private Sub SelectMatrixCell()
        If dtMatrix Is Nothing OrElse dgvMatrix.CurrentCell Is Nothing OrElse dgvMatrix.CurrentCell.ColumnIndex <= 5 Then Exit Sub
        ' Appending "" turns a DBNull or Nothing cell into "", so the text checks below cover
        ' empty cells.
        Dim sValue As String = dgvMatrix.CurrentCell.Value & ""
        ' Cells holding these marker texts cannot be chosen, and the form stays open.
        If sValue = "" OrElse sValue = "n/a" OrElse sValue = "restrict" OrElse sValue = "n/a & restrict" Then Exit Sub
        Dim drv As DataRowView = CType(dgvMatrix.CurrentRow.DataBoundItem, DataRowView)
        ' DataPropertyName leads from the grid column back to its DataColumn, whose
        ' ExtendedProperties hold the tariff's keys.
        Dim dcTariff As DataColumn = dtMatrix.Columns(dgvMatrix.CurrentCell.OwningColumn.DataPropertyName)
        Dim iHandsetID As Integer = CInt(drv("ProductID"))
        TariffID = CInt(dcTariff.ExtendedProperties("ProductID"))
        HandsetID = iHandsetID
        ' The per-handset key comes first and the tariff-wide CashBack is the fallback. For
        ' handset 42 the code reads "CashBack:42" and falls back to "CashBack" if that is missing.
        ' Val of "" gives 0 when neither exists.
        TariffCashBack = CDec(Val(If(dcTariff.ExtendedProperties("CashBack:" & iHandsetID), dcTariff.ExtendedProperties("CashBack")) & ""))
        TariffPrice = -1D
        ' If the cell has no "Price:" key for this handset, the handset price becomes 0.
        HandsetPrice = CDec(Val(dcTariff.ExtendedProperties("Price:" & iHandsetID) & ""))
        Dim dHandsetCommission As Decimal = 0D
        If dtMatrix.Columns.Contains("CountryCommission") AndAlso dtMatrix.Columns.Contains("CategoryCommission") Then
            ' The country commission is used unless it is DBNull, in which case the category
            ' commission is used instead. If either column is missing from the table, the
            ' commission stays 0.
            dHandsetCommission = CDec(Val(If(IsDBNull(drv("CountryCommission")), drv("CategoryCommission"), drv("CountryCommission")) & ""))
        End If
        ' As with the cash back, a per-handset "Commission:" key wins over the tariff's
        ' CountryCommission.
        Dim dTariffCommission As Decimal = CDec(Val(If(dcTariff.ExtendedProperties("Commission:" & iHandsetID), dcTariff.ExtendedProperties("CountryCommission")) & ""))

        ' The handset's unit is picked as the wizards pick it.
        TrackableItemIDs = Nothing
        Dim drProduct() As DataRow = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & iHandsetID)
        If drProduct.Length > 0 AndAlso CBool(drProduct(0)("bTrackable")) Then
            Dim frm As New frmProductTrackableSearch(iHandsetID, CInt(drProduct(0)("ProductClassID")), drProduct(0)("ProductCode") & " - " & drProduct(0)("Name"), 1)
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            ' Cancelling the unit search drops the whole choice, and the matrix stays open.
            If frm.ShowDialog() <> DialogResult.OK Then frm.Dispose() : Exit Sub
            TrackableItemIDs = New Integer() {frm.iSelectedTrackableItemID}
            frm.Dispose()
        End If

        Dim oOwner As Object = SalestarOwner
        If IsWizard(oOwner) Then
            ' The owner is late-bound, so these parameterized property assignments are resolved
            ' only at run time against the wizard's own ProductIDs property.
            oOwner.ProductIDs(dTariffCommission, TariffPrice, TariffCashBack) = New Integer() {TariffID}
            If TrackableItemIDs IsNot Nothing Then
                ' A picked unit is handed over by TrackableItemID instead of the handset's
                ' ProductID, never both.
                oOwner.TrackableItemIDs(dHandsetCommission, HandsetPrice) = TrackableItemIDs
            Else
                oOwner.ProductIDs(dHandsetCommission, HandsetPrice) = New Integer() {iHandsetID}
            End If
        Else
            ' Activator.CreateInstance in ShowRetailSale picks the frmRetailNew constructor by the
            ' types of these eleven values, so their order and types must match that constructor.
            ShowRetailSale(New Object() {1, True, 0, dTariffCommission, TariffPrice, TariffCashBack, -1D, New Integer() {TariffID}, dHandsetCommission, HandsetPrice, TrackableItemIDs})
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The deal's units are picked on frmAddDealTrackableItem; the deal then goes to the wizard
    ''' that opened the matrix, or to the retail sale, which opens the connection wizard with it.
    ''' </summary>
    Private Sub SelectDeal(ByVal iDealID As Integer)
        ' The full deal is fetched again by ID. A deal without a tblDealItem table is dropped, and
        ' the form stays open.
        dsDeal = Common.oWS.DealList(cSession.DealerCode, iDealID)
        If dsDeal Is Nothing OrElse dsDeal.Tables("tblDealItem") Is Nothing Then Exit Sub
        Dim iConnectionDefinitionID As Integer = 0
        ' The connection definition is read from the first row of the deal's first table. A blank
        ' value becomes 0, and then the lookup below is skipped.
        If dsDeal.Tables.Count > 0 AndAlso dsDeal.Tables(0).Columns.Contains("ConnectionDefinitionID") AndAlso dsDeal.Tables(0).Rows.Count > 0 Then
            iConnectionDefinitionID = CInt(Val(dsDeal.Tables(0).Rows(0)("ConnectionDefinitionID") & ""))
        End If
        Dim iServiceProviderID As Integer = 0
        Dim dtConnectionDefinition As DataTable = cSession.dsCache.Tables("tblConnectionDefinition")
        If iConnectionDefinitionID > 0 AndAlso dtConnectionDefinition IsNot Nothing Then
            Dim drDefinition() As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)
            If drDefinition.Length > 0 Then
                iServiceProviderID = CInt(Val(drDefinition(0)("ServiceProviderID") & ""))
                ' A network taken from the connection definition is used only when none was chosen
                ' yet.
                If miNetworkID = 0 AndAlso dtConnectionDefinition.Columns.Contains("NetworkID") Then miNetworkID = CInt(Val(drDefinition(0)("NetworkID") & ""))
            End If
        End If
        ' These fields are cleared before the dialog so values from an earlier choice cannot leak
        ' in. The checks below then see only what frmAddDealTrackableItem wrote back.
        TrackableItemIDs = Nothing
        TariffID = 0 : HandsetID = 0
        Dim frm As New frmAddDealTrackableItem(dsDeal, cSession.dsCache.Tables("tblProduct"), cSession.dsCache.Tables("tblTrackableItem"), _
                                               cSession.dsCache.Tables("tblProductClassTracking"), miNetworkID, iServiceProviderID, _
                                               cSession.dsCache.Tables("tblConnectionDefinitionComponent"), _
                                               cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass"), cSession.dsCache.Tables("tblProductClass"))
        frm.CalritroOwner = Me
        frm.StartPosition = FormStartPosition.CenterParent
        ' Cancelling the unit picker drops the deal, and the matrix stays open.
        If frm.ShowDialog() <> DialogResult.OK Then frm.Dispose() : Exit Sub
        frm.Dispose()

        Dim oOwner As Object = SalestarOwner
        If IsWizard(oOwner) Then
            ' A deal without a tariff (TariffID still 0) sends no tariff to the wizard.
            If TariffID > 0 Then oOwner.ProductIDs(-1D, TariffPrice, TariffCashBack, iServiceProviderID, True) = New Integer() {TariffID}
            If TrackableItemIDs IsNot Nothing Then
                oOwner.TrackableItemIDs(0D, HandsetPrice, -1D, True) = TrackableItemIDs
            ElseIf HandsetID > 0 Then
                oOwner.ProductIDs(-1D, HandsetPrice, -1D, iServiceProviderID, True) = New Integer() {HandsetID}
            End If
        Else
            Dim oSale As Object = Nothing
            ' The loop does not stop at a match, so with several retail sales open the last one in
            ' OpenForms receives the deal.
            For Each frmOpen As Form In Application.OpenForms
                If frmOpen.GetType().Name = "frmRetailNew" Then oSale = frmOpen
            Next
            ' Nothing rather than an empty array is passed when the deal carries no tariff.
            Dim iProductIDs() As Integer = If(TariffID > 0, New Integer() {TariffID}, Nothing)
            If oSale IsNot Nothing Then
                ' The deal goes to the open retail sale by late binding, in the same order of
                ' values as the constructor arguments below.
                oSale.GetDealDirectly(1, iConnectionDefinitionID, TariffPrice, TariffCashBack, iProductIDs, HandsetPrice, _
                                      TrackableItemIDs, SIMPrice, SIMSerialNumber, NonConnectableTrackableItem, dsDeal)
            Else
                ShowRetailSale(New Object() {1, iConnectionDefinitionID, TariffPrice, TariffCashBack, iProductIDs, HandsetPrice, _
                                             TrackableItemIDs, SIMPrice, SIMSerialNumber, NonConnectableTrackableItem, dsDeal})
            End If
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>A contract wizard opened the matrix: it takes the products by ProductIDs.</summary>
    Private Function IsWizard(ByVal oOwner As Object) As Boolean
        ' frmRetailNew is excluded by name even if it exposes ProductIDs, so a retail sale owner
        ' is always served through GetDealDirectly or a new sale.
        Return oOwner IsNot Nothing AndAlso oOwner.GetType().GetProperty("ProductIDs") IsNot Nothing AndAlso oOwner.GetType().Name <> "frmRetailNew"
    End Function

    ''' <summary>
    ''' From the main window: a retail sale opens with the chosen products (its deal or matrix
    ''' constructor) and shows the connection wizard for them.
    ''' </summary>
    Private Sub ShowRetailSale(ByVal oArguments() As Object)
        ' The type is looked up by name in this assembly. If it is not found, nothing is shown,
        ' but the caller still closes the matrix with OK.
        Dim tSale As Type = Me.GetType().Assembly.GetType("callarel.frmRetailNew")
        If tSale Is Nothing Then Exit Sub
        Dim frmSale As frmBase = CType(Activator.CreateInstance(tSale, oArguments), frmBase)
        ' The new sale gets the matrix's own owner, not the matrix, since the matrix closes right
        ' after.
        frmSale.CalritroOwner = Me.CalritroOwner
        frmSale.StartPosition = FormStartPosition.CenterScreen
        frmSale.Show()
    End Sub

End Class
