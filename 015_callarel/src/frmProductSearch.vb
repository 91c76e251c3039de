Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The till's product search (the retail sale's Product Browse and Receive Buyback, the invoice's
''' product line, the item exchange of a sale return): finds products of the cached product list
''' (cSession.dsCache tblProduct) by code or name, and by category and department under Advanced.
''' Select hands the product to the form that opened it: a trackable product by the in-stock item
''' whose number was entered (the owner's SelectedTrackableItemIDs / ...ForExchange), another by
''' its ID (SelectedProductIDs / ...ForExchange), the invoice its product row (SelectedProduct). A
''' connection product (connectability type 2 or 3) is only returned in ProductID and
''' ConnectabilityTypeID: the retail screen opens the network selection for it.
''' </summary>
Public Class frmProductSearch
    Inherits frmBase

    ''' <summary>The product type of a buy back product, as the retail screen numbers it.</summary>
    Private Const BUYBACK_PRODUCT_TYPE As Integer = 19

    Private ReadOnly miFormID As Integer
    Private mdtTrackableItem As DataTable
    Private mdtProductClassTracking As DataTable
    Private mdvProducts As DataView

    Friend WithEvents txtSearch As TextBox
    Friend WithEvents btnSearch As Button
    Friend WithEvents lnkAdvance As LinkLabel
    Friend WithEvents pnlAdvanced As Panel
    Friend WithEvents cmbCategory As ComboBox
    Friend WithEvents cmbDepartment As ComboBox
    Friend WithEvents dgvProducts As DataGridView
    Friend WithEvents txtTrackableNo As TextBox
    Friend WithEvents btnSelect As Button
    Friend WithEvents btnClose As Button

    Public FulFillmentSiteID As Integer
    Public RetailSiteID As Integer
    ''' <summary>The products are bought back from the customer (Receive Buyback).</summary>
    Public addbuybackproduct As Boolean
    ''' <summary>The product is the new item of an exchange (sale return).</summary>
    Public ItemExchange As Boolean
    ''' <summary>A quick link has already searched: the form's Load does not search again.</summary>
    Public bStopReloadWhenFromRetailQuickLink As Boolean

    Private miProductID As Integer
    Private miConnectabilityTypeID As Integer
    Private msTrackableNumber As String = ""
    Private mbDirectRetailConnectionSale As Boolean
    Private mbLoaded As Boolean

    ''' <summary>Opened by a screen that names itself by number (17 the invoice, 19 the buy back).</summary>
    Public Sub New(ByVal iFormID As Integer)
        MyBase.New()
        miFormID = iFormID
        addbuybackproduct = (iFormID = BUYBACK_PRODUCT_TYPE)
        BuildForm()
    End Sub

    ''' <summary>Opened with the caller's trackable items and class formats (sale returns' exchange).</summary>
    Public Sub New(ByVal dtTrackableItem As DataTable, ByVal dtProductClassTracking As DataTable)
        MyBase.New()
        mdtTrackableItem = dtTrackableItem
        mdtProductClassTracking = dtProductClassTracking
        BuildForm()
    End Sub

    ''' <summary>
    ''' Opened by the retail sale with its trackable items and its connection tables; the connection
    ''' tables stay the sale's (the network selection the sale opens afterwards fills them).
    ''' </summary>
    Public Sub New(ByVal dtTrackableItem As DataTable, ByVal dtProductClassTracking As DataTable, ByVal dtConnection As DataTable, ByVal dtConnectionComponent As DataTable, _
                   ByVal dtInsurance As DataTable, ByVal dtProof As DataTable, ByVal dtProofConnection As DataTable, ByVal dtProofCustomer As DataTable, _
                   ByVal iSaleOrderID As Integer, ByVal iCustomerID As Integer, ByVal dtCreditCheck As DataTable, ByVal drSaleCustomer As DataRow)
        Me.New(dtTrackableItem, dtProductClassTracking)
    End Sub

    Private Sub BuildForm()
        Me.Text = mCommon.TranslateText("Product Search", "")
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(560, 420)
        Me.Controls.Add(New Label With {.Text = mCommon.TranslateText("Code / Name:", ""), .Left = 12, .Top = 15, .Width = 90})
        txtSearch = New TextBox With {.Left = 104, .Top = 12, .Width = 250}
        btnSearch = New Button With {.Text = mCommon.TranslateText("Search", ""), .Left = 362, .Top = 10, .Width = 78}
        lnkAdvance = New LinkLabel With {.Text = mCommon.TranslateText("Advanced", ""), .Left = 450, .Top = 15, .Width = 90}
        pnlAdvanced = New Panel With {.Left = 12, .Top = 40, .Width = 536, .Height = 30, .Visible = False}
        pnlAdvanced.Controls.Add(New Label With {.Text = mCommon.TranslateText("Category:", ""), .Left = 0, .Top = 5, .Width = 70})
        cmbCategory = New ComboBox With {.Left = 72, .Top = 2, .Width = 180, .DropDownStyle = ComboBoxStyle.DropDownList}
        pnlAdvanced.Controls.Add(New Label With {.Text = mCommon.TranslateText("Department:", ""), .Left = 262, .Top = 5, .Width = 80})
        cmbDepartment = New ComboBox With {.Left = 344, .Top = 2, .Width = 180, .DropDownStyle = ComboBoxStyle.DropDownList}
        pnlAdvanced.Controls.AddRange(New Control() {cmbCategory, cmbDepartment})
        dgvProducts = New DataGridView With {.Left = 12, .Top = 76, .Width = 536, .Height = 270, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, _
                                            .ReadOnly = True, .AutoGenerateColumns = False, .RowHeadersVisible = False, .MultiSelect = False, _
                                            .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
        dgvProducts.Columns.Add(mCommon.AddDataGridViewColumn("Code", "ProductCode", 120))
        dgvProducts.Columns.Add(mCommon.AddDataGridViewColumn("Description", "Name", 300))
        dgvProducts.Columns.Add(mCommon.AddDataGridViewColumn("Price", "SellingPrice", 90, DataGridViewContentAlignment.MiddleRight, sFormat:="#0.00"))
        Me.Controls.Add(New Label With {.Text = mCommon.TranslateText("IMEI / Serial:", ""), .Left = 12, .Top = 359, .Width = 90})
        txtTrackableNo = New TextBox With {.Left = 104, .Top = 356, .Width = 200}
        btnSelect = New Button With {.Text = mCommon.TranslateText("Select", ""), .Left = 386, .Top = 384, .Width = 78}
        btnClose = New Button With {.Text = mCommon.TranslateText("Close", ""), .Left = 470, .Top = 384, .Width = 78, .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {txtSearch, btnSearch, lnkAdvance, pnlAdvanced, dgvProducts, txtTrackableNo, btnSelect, btnClose})
        Me.AcceptButton = btnSearch
        Me.CancelButton = btnClose
    End Sub

    Public ReadOnly Property ProductID() As Integer
        Get
            Return miProductID
        End Get
    End Property

    Public ReadOnly Property ConnectabilityTypeID() As Integer
        Get
            Return miConnectabilityTypeID
        End Get
    End Property

    Public ReadOnly Property TrackableNumberProSearch() As String
        Get
            Return msTrackableNumber
        End Get
    End Property

    Public ReadOnly Property IsDirectRetailConnectionSale() As Boolean
        Get
            Return mbDirectRetailConnectionSale
        End Get
    End Property

    Public Property ProductCategoryID() As Integer
        Get
            Return If(cmbCategory.SelectedValue Is Nothing, 0, CInt(cmbCategory.SelectedValue))
        End Get
        Set(ByVal value As Integer)
            OnLoad(False)
            cmbCategory.SelectedValue = value
        End Set
    End Property

    Public Property ProductDepartmentID() As Integer
        Get
            Return If(cmbDepartment.SelectedValue Is Nothing, 0, CInt(cmbDepartment.SelectedValue))
        End Get
        Set(ByVal value As Integer)
            OnLoad(False)
            cmbDepartment.SelectedValue = value
        End Set
    End Property

    Private Sub frmProductSearch_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            OnLoad(Not bStopReloadWhenFromRetailQuickLink)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the category and department lists from the cached products (once) and, with bSearch,
    ''' lists the products.
    ''' </summary>
    Public Overloads Sub OnLoad(ByVal bSearch As Boolean)
        If Not mbLoaded Then
            mbLoaded = True
            If mdtTrackableItem Is Nothing Then mdtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
            If mdtProductClassTracking Is Nothing Then mdtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")
            FillList(cmbCategory, "ProductCategoryID", "ProductCategory", "tblProductCategory")
            FillList(cmbDepartment, "ProductDepartmentID", "ProductDepartment", "tblProductDepartment")
        End If
        If bSearch Then OnSearch()
    End Sub

    ''' <summary>A list of the IDs the cached products use (0: all), named from the cache's table when it has one.</summary>
    Private Sub FillList(ByVal cmb As ComboBox, ByVal sIDColumn As String, ByVal sNameColumn As String, ByVal sTable As String)
        Dim dt As New DataTable()
        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("Name", GetType(String))
        dt.Rows.Add(0, mCommon.TranslateText("All", ""))
        Dim dtProduct As DataTable = cSession.dsCache.Tables("tblProduct")
        If dtProduct IsNot Nothing AndAlso dtProduct.Columns.Contains(sIDColumn) Then
            Dim dtNames As DataTable = cSession.dsCache.Tables(sTable)
            For Each oID As Object In dtProduct.DefaultView.ToTable(True, sIDColumn).Rows.Cast(Of DataRow).Select(Function(r) r(0))
                If IsDBNull(oID) Then Continue For
                Dim sName As String = oID.ToString
                If dtNames IsNot Nothing AndAlso dtNames.Columns.Contains(sIDColumn) AndAlso dtNames.Columns.Contains(sNameColumn) Then
                    Dim dr() As DataRow = dtNames.Select(sIDColumn & "=" & CInt(oID))
                    If dr.Length > 0 Then sName = dr(0)(sNameColumn).ToString
                End If
                dt.Rows.Add(CInt(oID), sName)
            Next
        End If
        cmb.DisplayMember = "Name"
        cmb.ValueMember = "ID"
        cmb.DataSource = dt
    End Sub

    ''' <summary>Shows the category and department filters.</summary>
    Public Sub AdvancedClicked()
        pnlAdvanced.Visible = True
    End Sub

    Private Sub lnkAdvance_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkAdvance.LinkClicked
        pnlAdvanced.Visible = Not pnlAdvanced.Visible
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        OnSearch()
    End Sub

    ''' <summary>
    ''' Lists the cached products whose code or name holds the text, in the chosen category and
    ''' department; the buy back search lists buy back products only.
    ''' </summary>
    Public Sub OnSearch()
        Dim dtProduct As DataTable = cSession.dsCache.Tables("tblProduct")
        If dtProduct Is Nothing Then Exit Sub
        Dim lstFilter As New List(Of String)
        Dim sText As String = txtSearch.Text.Trim.Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]")
        If sText <> "" Then
            Dim lstText As New List(Of String)
            For Each sColumn As String In New String() {"ProductCode", "Name"}
                If dtProduct.Columns.Contains(sColumn) Then lstText.Add(sColumn & " LIKE '%" & sText & "%'")
            Next
            If lstText.Count > 0 Then lstFilter.Add("(" & String.Join(" OR ", lstText) & ")")
        End If
        If ProductCategoryID <> 0 AndAlso dtProduct.Columns.Contains("ProductCategoryID") Then lstFilter.Add("ProductCategoryID=" & ProductCategoryID)
        If ProductDepartmentID <> 0 AndAlso dtProduct.Columns.Contains("ProductDepartmentID") Then lstFilter.Add("ProductDepartmentID=" & ProductDepartmentID)
        If dtProduct.Columns.Contains("ProductTypeID") Then
            lstFilter.Add(If(addbuybackproduct, "ProductTypeID=", "ProductTypeID<>") & BUYBACK_PRODUCT_TYPE)
        End If
        mdvProducts = New DataView(dtProduct, String.Join(" AND ", lstFilter), If(dtProduct.Columns.Contains("ProductName"), "ProductName", ""), DataViewRowState.CurrentRows)
        dgvProducts.DataSource = mdvProducts
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelect.Click
        SelectProduct()
    End Sub

    Private Sub dgvProducts_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvProducts.CellDoubleClick
        If e.RowIndex >= 0 Then SelectProduct()
    End Sub

    ''' <summary>Hands the selected product to the owner (see the class summary) and closes.</summary>
    Friend Sub SelectProduct()
        Try
            If dgvProducts.CurrentRow Is Nothing Then
                MessageBox.Show(mCommon.TranslateText("Please select a product.", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim drProduct As DataRow = CType(dgvProducts.CurrentRow.DataBoundItem, DataRowView).Row
            Dim iProductID As Integer = CInt(drProduct("ProductID"))
            Dim iConnectability As Integer = CInt(ValueOf(drProduct, "ConnectabilityTypeID", 0))
            Dim iTrackableItemID As Integer = 0
            If CBool(ValueOf(drProduct, "IsTrackable", False)) AndAlso Not addbuybackproduct Then
                iTrackableItemID = FindTrackableItem(iProductID, txtTrackableNo.Text.Trim)
                If iTrackableItemID = 0 AndAlso iConnectability <> 2 AndAlso iConnectability <> 3 Then
                    MessageBox.Show(mCommon.TranslateText("Please enter the IMEI or serial number of an item of this product in stock.", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            miProductID = iProductID
            miConnectabilityTypeID = iConnectability
            msTrackableNumber = txtTrackableNo.Text.Trim
            mbDirectRetailConnectionSale = CBool(ValueOf(drProduct, "bDirectRetailConnectionSale", False))

            If TypeOf CalritroOwner Is frmInvoice Then
                CType(CalritroOwner, frmInvoice).SelectedProduct = drProduct
            ElseIf ItemExchange AndAlso TypeOf CalritroOwner Is frmSaleReturnOptions Then
                If iTrackableItemID <> 0 Then
                    CType(CalritroOwner, frmSaleReturnOptions).SelectedTrackableItemIDsForExchange = New Integer() {iTrackableItemID}
                Else
                    CType(CalritroOwner, frmSaleReturnOptions).SelectedProductIDsForExchange = New Integer() {iProductID}
                End If
            ElseIf ItemExchange AndAlso TypeOf CalritroOwner Is frmConsumerReturnOptions Then
                If iTrackableItemID <> 0 Then
                    CType(CalritroOwner, frmConsumerReturnOptions).SelectedTrackableItemIDsForExchange = New Integer() {iTrackableItemID}
                Else
                    CType(CalritroOwner, frmConsumerReturnOptions).SelectedProductIDsForExchange = New Integer() {iProductID}
                End If
            ElseIf TypeOf CalritroOwner Is frmRetailNew AndAlso iConnectability <> 2 AndAlso iConnectability <> 3 Then
                If iTrackableItemID <> 0 Then
                    CType(CalritroOwner, frmRetailNew).SelectedTrackableItemIDs(False, addbuybackproduct) = New Integer() {iTrackableItemID}
                Else
                    CType(CalritroOwner, frmRetailNew).SelectedProductIDs(, False, addbuybackproduct) = New Integer() {iProductID}
                End If
            End If
            Me.DialogResult = DialogResult.OK
            If Not Me.Modal Then Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The in-stock item of the product whose tracking number (any of its Format columns) is the
    ''' number entered, or 0.
    ''' </summary>
    Friend Function FindTrackableItem(ByVal iProductID As Integer, ByVal sNumber As String) As Integer
        If sNumber = "" OrElse mdtTrackableItem Is Nothing Then Return 0
        For Each dr As DataRow In mdtTrackableItem.Select("ProductID=" & iProductID & If(mdtTrackableItem.Columns.Contains("ItemStatusID"), " AND ItemStatusID=" & CInt(ItemStatus.InStock), ""))
            For Each dc As DataColumn In mdtTrackableItem.Columns
                If dc.ColumnName.StartsWith("Format") AndAlso Not IsDBNull(dr(dc)) AndAlso dr(dc).ToString = sNumber Then Return CInt(dr("TrackableItemID"))
            Next
        Next
        Return 0
    End Function

    Private Shared Function ValueOf(ByVal dr As DataRow, ByVal sColumn As String, ByVal oDefault As Object) As Object
        If Not dr.Table.Columns.Contains(sColumn) OrElse IsDBNull(dr(sColumn)) Then Return oDefault
        Return dr(sColumn)
    End Function

End Class
