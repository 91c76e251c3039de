' Picks one product for a contract wizard. Creating the form builds its controls and fills the
' network list. The opener then calls ConnectionProductSearch, which keeps the search criteria in
' fields and runs the first search; later searches from the button or from a network change reuse
' those fields. The first table of the result is bound to the grid. Choosing a row hands its ID by
' reflection to a ProductIDs or TrackableItemIDs property on the owner form, and the dialog closes
' with OK only when that hand-over goes through. mbLoadingNetworks stops the combo's own change
' events from starting searches.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' The contract wizards' tariff and handset picker (Browse beside the tariff and the device).
''' ConnectionProductSearch lists the products of a network and service provider that go with the
''' product already chosen (ConnectionProductSearchByConnectionTypeAndPrepay); the picked one goes
''' to the wizard that opened it: a tariff through its ProductIDs, a handset as a stock item through
''' its TrackableItemIDs, so the wizard prices and checks it as it does a pick from its own lists.
''' </summary>
Public Class frmConnectionProductSearch
    Inherits frmBase

    Friend WithEvents cboNetwork As ComboBox
    Friend WithEvents txtName As TextBox
    Friend WithEvents txtCode As TextBox
    Friend WithEvents btnSearch As Button
    Friend WithEvents dgvProducts As DataGridView
    Friend WithEvents btnSelect As Button
    Friend WithEvents btnClose As Button

    ''' <summary>The stock site handsets are taken from (0: the signed-in site).</summary>
    Public iFullFillmentSiteID As Integer
    ''' <summary>Lists every product, not only those that go with the product already chosen.</summary>
    Public Property IsOverrideHandsetTariffRestriction As Boolean

    Private miProductID As Integer
    Private mbShowTariff As Boolean
    Private miServiceProviderID As Integer
    Private miConnectionTypeID As Integer
    Private mbPrepay As Boolean
    ''' <summary>
    ''' Last search result. The grid is bound to its first table, so each grid row is a DataRowView
    ''' of a row in it.
    ''' </summary>
    Private mdsResults As DataSet
    ''' <summary>
    ''' True while the code itself sets the combo's list or value, so
    ''' cboNetwork_SelectedIndexChanged does not search for those changes.
    ''' </summary>
    Private mbLoadingNetworks As Boolean

    Public Sub New()
        Text = "salestar connect - " & mCommon.TranslateText("product search")
        ClientSize = New Size(720, 440)
        Controls.Add(New Label With {.Text = mCommon.TranslateText("Network:"), .Location = New Point(12, 10), .AutoSize = True})
        Controls.Add(New Label With {.Text = mCommon.TranslateText("Name:"), .Location = New Point(212, 10), .AutoSize = True})
        Controls.Add(New Label With {.Text = mCommon.TranslateText("Code:"), .Location = New Point(412, 10), .AutoSize = True})
        cboNetwork = New ComboBox With {.Name = "cboNetwork", .Location = New Point(12, 28), .Width = 190, .DropDownStyle = ComboBoxStyle.DropDownList}
        txtName = New TextBox With {.Name = "txtName", .Location = New Point(212, 28), .Width = 190}
        txtCode = New TextBox With {.Name = "txtCode", .Location = New Point(412, 28), .Width = 190}
        btnSearch = New Button With {.Name = "btnSearch", .Text = mCommon.TranslateText("Search"), .Location = New Point(612, 26), .Width = 96}
        ' Read only, whole-row selection and no new-row line, so CurrentRow is either a bound
        ' result row or Nothing.
        dgvProducts = New DataGridView With {.Name = "dgvProducts", .Location = New Point(12, 60), .Size = New Size(696, 330), .ReadOnly = True, .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right}
        btnSelect = New Button With {.Name = "btnSelect", .Text = mCommon.TranslateText("Select"), .Location = New Point(506, 400), .Width = 96, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        btnClose = New Button With {.Name = "btnClose", .Text = mCommon.TranslateText("Close"), .Location = New Point(612, 400), .Width = 96, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right, .DialogResult = DialogResult.Cancel}
        Controls.AddRange(New Control() {cboNetwork, txtName, txtCode, btnSearch, dgvProducts, btnSelect, btnClose})
        ' Enter runs a search, and Escape closes the dialog with Cancel through btnClose's
        ' DialogResult.
        AcceptButton = btnSearch
        CancelButton = btnClose
        ' Called last, once the combo exists; the flag set inside it keeps the binding from
        ' starting a search.
        LoadNetworks()
    End Sub

    Private Sub LoadNetworks()
        Try
            ' Binding a DataSource selects an item and raises SelectedIndexChanged; the flag stops
            ' that from searching before any criteria are set.
            mbLoadingNetworks = True
            Dim ds As DataSet = Common.oWS.NetworkSelect(0, True, cSession.DealerCode)
            ' If the table is missing, the combo stays empty and SelectedNetworkID gives 0.
            If ds IsNot Nothing AndAlso ds.Tables.Contains("tblNetwork") Then
                cboNetwork.DisplayMember = "Name"
                cboNetwork.ValueMember = "NetworkID"
                cboNetwork.DataSource = ds.Tables("tblNetwork")
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            ' Cleared in Finally, so a failed load does not leave network changes ignored for
            ' good.
            mbLoadingNetworks = False
        End Try
    End Sub

    ''' <summary>
    ''' Lists the products that go with iProductID (the handset when tariffs are searched, the
    ''' tariff when handsets are): tariffs when bShowTariff, else handsets; of this service provider
    ''' and network, of the connection type (1 new, 2 upgrade, 3 tariff change) and prepay or not.
    ''' </summary>
    Public Sub ConnectionProductSearch(ByVal iProductID As Integer, ByVal bShowTariff As Boolean, ByVal iServiceProviderID As Integer, ByVal iNetworkID As Integer, _
                                       Optional ByVal iConnectionTypeID As Integer = 0, Optional ByVal bPrepay As Boolean = False)
        ' Kept in fields because btnSearch and a network change search again with these same
        ' criteria.
        miProductID = iProductID
        mbShowTariff = bShowTariff
        miServiceProviderID = iServiceProviderID
        miConnectionTypeID = iConnectionTypeID
        mbPrepay = bPrepay
        ' A network ID of 0 or less keeps whatever network the combo already shows. A given
        ' network is selected under the flag, so only the Search below runs.
        If iNetworkID > 0 Then
            mbLoadingNetworks = True
            cboNetwork.SelectedValue = iNetworkID
            mbLoadingNetworks = False
        End If
        Search()
    End Sub

    Private Function SelectedNetworkID() As Integer
        ' Gives 0 when nothing is selected or the value is not a number, for example when the
        ' network list is empty.
        If cboNetwork.SelectedValue Is Nothing OrElse Not IsNumeric(cboNetwork.SelectedValue) Then Return 0
        Return CInt(cboNetwork.SelectedValue)
    End Function

    Private Sub Search()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' A fulfilment site of 0 falls back to the signed-in site. For example, 0 with
            ' signed-in site 4 searches site 4.
            Dim iSiteID As Integer = IIf(iFullFillmentSiteID <> 0, iFullFillmentSiteID, cSession.LogedInSiteID)
            ' With the restriction overridden, the product ID sent is 0 instead of miProductID.
            ' The tariff flag goes as 1 or 0, and the name and code boxes are trimmed.
            mdsResults = Common.oWS.ConnectionProductSearchByConnectionTypeAndPrepay(cSession.CountryID, iSiteID, IIf(IsOverrideHandsetTariffRestriction, 0, miProductID), IIf(mbShowTariff, 1, 0), SelectedNetworkID(), miServiceProviderID, cSession.DealerCode, True, txtName.Text.Trim, txtCode.Text.Trim, "", 0, miConnectionTypeID, mbPrepay)
            ' No result, or a result with no table, leaves the grid empty.
            dgvProducts.DataSource = If(mdsResults IsNot Nothing AndAlso mdsResults.Tables.Count > 0, mdsResults.Tables(0), Nothing)
            ' Columns whose names end in ID (case-sensitive, e.g. ProductID, TrackableItemID) are
            ' hidden but stay in the row, where HandOn reads them.
            For Each col As DataGridViewColumn In dgvProducts.Columns
                col.Visible = Not col.Name.EndsWith("ID")
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        Search()
    End Sub

    Private Sub cboNetwork_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboNetwork.SelectedIndexChanged
        ' Visible is False before the dialog is shown, so setting the network in
        ' ConnectionProductSearch beforehand cannot start a second search.
        If Not mbLoadingNetworks AndAlso Visible Then Search()
    End Sub

    Private Sub dgvProducts_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvProducts.CellDoubleClick
        ' RowIndex -1 is the header row, which selects nothing.
        If e.RowIndex >= 0 Then SelectProduct()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelect.Click
        SelectProduct()
    End Sub

    Private Sub SelectProduct()
        Try
            If dgvProducts.CurrentRow Is Nothing Then
                mCommon.MsgBox("Please select a product.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            ' The grid is bound to a DataTable, so the bound item is a DataRowView of a row in
            ' mdsResults.
            Dim drProduct As DataRow = CType(dgvProducts.CurrentRow.DataBoundItem, DataRowView).Row
            ' When HandOn refuses (no stock), the dialog stays open for another pick.
            If Not HandOn(drProduct) Then Exit Sub
            DialogResult = DialogResult.OK
            Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' A tariff goes to the wizard's ProductIDs. A handset goes as a stock item: the row's own
    ''' TrackableItemID, else the first unsold one of the product at the site in the cached stock.
    ''' </summary>
    Private Function HandOn(ByVal drProduct As DataRow) As Boolean
        ' Whichever owner reference is set is used, CalritroOwner first. Its type is not fixed
        ' here, so the ID goes over by reflection.
        Dim oOwner As Object = If(CalritroOwner IsNot Nothing, CalritroOwner, SalestarOwner)
        Dim iProductID As Integer = CInt(drProduct("ProductID"))
        If mbShowTariff Then
            ' A tariff is handed over as a one-element array of its ProductID.
            SetOwnerIDs(oOwner, "ProductIDs", New Integer() {iProductID})
            Return True
        End If
        Dim iTrackableItemID As Integer = 0
        ' A row without this column, or with a null in it, falls back to the cached stock.
        If drProduct.Table.Columns.Contains("TrackableItemID") AndAlso Not IsDBNull(drProduct("TrackableItemID")) Then
            iTrackableItemID = CInt(drProduct("TrackableItemID"))
        End If
        If iTrackableItemID = 0 Then iTrackableItemID = StockItemOf(iProductID)
        ' If both sources give 0 there is no unsold item, so nothing is handed over and False
        ' keeps the dialog open.
        If iTrackableItemID = 0 Then
            mCommon.MsgBox("There is no stock of this handset.", MsgBoxStyle.Information, "salestar connect")
            Return False
        End If
        SetOwnerIDs(oOwner, "TrackableItemIDs", New Integer() {iTrackableItemID})
        Return True
    End Function

    ''' <summary>Sets the wizard's ProductIDs / TrackableItemIDs with its optional arguments at their defaults.</summary>
    Private Shared Sub SetOwnerIDs(ByVal oOwner As Object, ByVal sProperty As String, ByVal iIDs() As Integer)
        ' With no owner, or no public property of that name, the hand-over silently does nothing,
        ' and HandOn still returns True.
        If oOwner Is Nothing Then Exit Sub
        Dim pi As System.Reflection.PropertyInfo = oOwner.GetType().GetProperty(sProperty)
        If pi Is Nothing Then Exit Sub
        ' A property with parameters needs a value for each one. For example, a single Optional
        ' Integer parameter defaulting to 0 gives oIndex = {0}. A plain property gets Nothing as
        ' its index.
        Dim oIndex() As Object = pi.GetIndexParameters().Select(Function(p) DefaultOf(p)).ToArray()
        pi.SetValue(oOwner, iIDs, If(oIndex.Length = 0, Nothing, oIndex))
    End Sub

    Private Shared Function DefaultOf(ByVal p As System.Reflection.ParameterInfo) As Object
        ' An Optional Decimal parameter keeps its default in a DecimalConstantAttribute rather
        ' than in DefaultValue, so that attribute is read first.
        Dim aDecimal() As Object = p.GetCustomAttributes(GetType(System.Runtime.CompilerServices.DecimalConstantAttribute), False)
        If aDecimal.Length > 0 Then Return CType(aDecimal(0), System.Runtime.CompilerServices.DecimalConstantAttribute).Value
        Dim oValue As Object = p.DefaultValue
        ' With no usable default, value types get their zero value (0, False) and reference types
        ' get Nothing.
        If oValue Is Nothing OrElse oValue Is DBNull.Value OrElse oValue Is Type.Missing Then
            Return If(p.ParameterType.IsValueType, Activator.CreateInstance(p.ParameterType), Nothing)
        End If
        Return oValue
    End Function

    Private Function StockItemOf(ByVal iProductID As Integer) As Integer
        ' Stock comes from the session's cached tblTrackableItem, not from the server. With no
        ' cache, no table or no ProductID column, the result is 0.
        Dim dtStock As DataTable = If(cSession.dsCache IsNot Nothing, cSession.dsCache.Tables("tblTrackableItem"), Nothing)
        If dtStock Is Nothing OrElse Not dtStock.Columns.Contains("ProductID") Then Return 0
        Dim sFilter As String = "ProductID=" & iProductID
        Dim iSiteID As Integer = IIf(iFullFillmentSiteID <> 0, iFullFillmentSiteID, cSession.LogedInSiteID)
        ' Each condition is added only if its column exists. For example, product 15 at site 3,
        ' with SiteID and bSold present, gives ProductID=15 AND SiteID=3 AND ISNULL(bSold,0)=0. A
        ' site of 0 drops the site condition.
        If dtStock.Columns.Contains("SiteID") AndAlso iSiteID <> 0 Then sFilter &= " AND SiteID=" & iSiteID
        If dtStock.Columns.Contains("bSold") Then sFilter &= " AND ISNULL(bSold,0)=0"
        Dim drStock() As DataRow = dtStock.Select(sFilter)
        ' The first matching row in table order is used; 0 means nothing matched.
        Return If(drStock.Length > 0, CInt(drStock(0)("TrackableItemID")), 0)
    End Function

End Class
