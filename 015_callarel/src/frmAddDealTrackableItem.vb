' Collects the physical trackable items (serial or IMEI style numbers) for a deal's handset, SIM
' and non-connection items, and passes the chosen IDs and prices back to the owning
' frmSaleTariffHandsetMatrix. Loading runs IniSettings, which reads the deal rows, fills the
' labels and builds dsNonConnectable, a one-row-per-unit copy of the non-connection items bound to
' the grid. Scans and browse dialogs resolve a typed number through ScanTrackableItem,
' GetConnectionDefinitionID and GetRestrictedSupplier. Assigned items are marked with ItemStatusID
' 3 in mdtTrackableItem and set back to 1 on release or close, and scans only match status 1.
' Option Compare Text makes the string comparisons with = and <> in this class case-insensitive.
Option Compare Text
Imports Calritro.View.Common

Partial Public Class frmAddDealTrackableItem
    Inherits frmBase

#Region "Variable declarations"
    ''' <summary>
    ''' Deal data from the caller; IniSettings reads its tblDealItem table, and the constructor
    ''' reads ConnectionDefinitionID from the first row of its first table.
    ''' </summary>
    Private mdsDeal As DataSet
    Private mdtProduct As DataTable
    Private mdtTrackableItem As DataTable
    Private mdtProductClassTracking As DataTable
    Private mdtConnectionDefinitionComponent As DataTable
    Private mdtConnectionDefinitionComponentProductClass As DataTable
    Private mdtProductClass As DataTable
    Private mdtProductBarcode As DataTable
    Private miNetworkID As Integer
    Private miServiceProviderID As Integer
    ''' <summary>
    ''' Holds the handset trackable item chosen so far, set through the TrackableItemIDs property;
    ''' btnOK_Click treats Nothing as no handset item chosen yet, and element 0 is copied into
    ''' udtHandset.
    ''' </summary>
    Private iTrackableItemIDs() As Integer
    Private iSelectedProductIDs() As Integer
    Private ofrmConnectionWizard As Object
    Private mdHandsetCommission As Decimal
    Private mdHandsetCashBack As Decimal
    Private mdHandsetPrice As Decimal
    Private mdTariffCommission As Decimal
    Private mdTariffCashBack As Decimal
    Private mdTariffPrice As Decimal
    Private mdSIMPrice As Decimal
    Private miTarrifID As Integer
    Private miHandsetID As Integer
    ''' <summary>
    ''' Structure copies whose boxed values are stored in lblHandset.Tag and lblSIM.Tag; changes to
    ''' these fields reach the labels only when the structure is assigned to Tag again.
    ''' </summary>
    Private udtHandset As Product
    Private udtSIM As Product
    ''' <summary>
    ''' Receives a copy of the deal's non-connection rows in IniSettings, gains the TrackableNo,
    ''' TrackableItem and Browse columns there, and is handed to the owner as
    ''' NonConnectableTrackableItem on OK.
    ''' </summary>
    Private dsNonConnectable As New DataSet
    ''' <summary>
    ''' A value above zero makes GetConnectionDefinitionID return it directly instead of matching
    ''' tariff and handset classes.
    ''' </summary>
    Private miConnectionDefinitionID As Integer = 0
    ''' <summary>
    ''' Value type carrying product and trackable item details; a default instance has pProductID
    ''' and pTrackableItemID at 0, which the scan callers read as "not found".
    ''' </summary>
    Public Structure Product
        Public pProductID As Integer
        Public pProductCode As String
        Public pName As String
        Public pQty As Integer
        Public pTax As Decimal
        Public pPrice As Decimal
        Public pProductTypeID As Integer
        Public pTrackableItemID As Integer
        Public pProductClassID As Integer
        Public pCommissionProviderID As Integer
        Public pTrackableFormatNumber As DataRow
        Public pCommission As Decimal
        Public pCashBack As Decimal
        Public pCost As Decimal
        Public PaymentTermID As Integer
        Public pEBusinessProcessID As Integer
        Public pConnectionComponentID As Integer
        Public pMake As String
        Public pModel As String
    End Structure

#End Region

    ''' <summary>
    ''' Written by the trackable search dialog or by the handset scan; btnAddPhone_Click reads
    ''' element 0 right after the dialog returns OK.
    ''' </summary>
    Public WriteOnly Property TrackableItemIDs() As Integer()
        Set(ByVal Value As Integer())
            iTrackableItemIDs = Value
        End Set
    End Property
    ''' <summary>
    ''' The assigned value is ignored; any assignment just refreshes the TrackableNo cells of the
    ''' non-connectable rows through UpdateNonConnectableGridUsingTrackableNo.
    ''' </summary>
    Public WriteOnly Property UpdateNonConnectableGrid() As Boolean
        Set(ByVal Value As Boolean)
            UpdateNonConnectableGridUsingTrackableNo()
        End Set
    End Property
    Public Sub New()
        Me.InitializeComponent()
    End Sub
    ''' <summary>
    ''' Keeps references to the caller's tables without copying them, so the status changes made by
    ''' UpdateInventory and the RowFilter set in ShowTrackableItemScreen affect the caller's tables
    ''' too.
    ''' </summary>
    Public Sub New(ByVal ds As DataSet, _
                    ByVal dtProduct As DataTable, _
                    ByVal dtTrackableItem As DataTable, _
                    ByVal dtProductClassTracking As DataTable, _
                    ByVal iNetworkID As Integer, _
                    ByVal iServiceProviderID As Integer, _
                    ByVal dtConnectionDefinitionComponent As DataTable, _
                    ByVal dtConnectionDefinitionComponentProductClass As DataTable, _
                    ByVal dtProductClass As DataTable)
        Me.InitializeComponent()
        mdsDeal = ds
        mdtProduct = dtProduct
        mdtTrackableItem = dtTrackableItem
        mdtProductClassTracking = dtProductClassTracking
        mdtConnectionDefinitionComponent = dtConnectionDefinitionComponent
        mdtConnectionDefinitionComponentProductClass = dtConnectionDefinitionComponentProductClass
        mdtProductClass = dtProductClass
        miNetworkID = iNetworkID
        miServiceProviderID = iServiceProviderID
        miConnectionDefinitionID = 0
        ' Both the table count and the column check guard against a deal set that lacks the
        ' connection definition; a DBNull value leaves the ID at 0 so it is worked out later from
        ' the tariff and handset classes.
        If mdsDeal IsNot Nothing AndAlso mdsDeal.Tables.Count > 0 Then
            If mdsDeal.Tables(0).Rows.Count > 0 And Not mdsDeal.Tables(0).Columns("ConnectionDefinitionID") Is Nothing Then
                miConnectionDefinitionID = CType(IIf(mdsDeal.Tables(0).Rows(0)("ConnectionDefinitionID") Is DBNull.Value, 0, mdsDeal.Tables(0).Rows(0)("ConnectionDefinitionID")), Integer)
            End If
        End If
    End Sub
    ''' <summary>
    ''' define the tariff & handset details of the deal
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub IniSettings()
        ' Each connection-item loop keeps the values of the last matching deal row, so with two
        ' tariff rows the label, ID, price and cash back all come from the second one.
        Try
            Dim iProductID As Integer
            Dim drSaleItem As DataRow
            Dim drProduct() As DataRow
            Dim iProductClassID As Integer
            Dim iSIMProductClassID As Integer
            Dim iDealItemCounter As Integer
            Dim iCnt As Integer
            Dim iStart As Integer
            Dim drTracking As DataRow
            Dim drTrackingCheck As DataRow
            lblTariff.Text = ""
            ' ProductTypeID 2 or 3 rows are treated as the tariff, 1 as the handset and 5 as the
            ' SIM; the bConnectionItem test restricts all three loops to rows that belong to the
            ' connection.
            For Each drSaleItem In mdsDeal.Tables("tblDealItem").Select("bConnectionItem =" & 1 & " and (ProductTypeID=2 or ProductTypeID=3)")
                iProductID = CInt(drSaleItem("ProductID"))
                drProduct = mdtProduct.Select("ProductID =" & iProductID)
                If Not drProduct Is Nothing AndAlso drProduct.Length > 0 AndAlso Not drProduct(0) Is Nothing Then
                    ' A missing or empty product name leaves the label empty, which later disables
                    ' the matching Add button and makes its text box read-only.
                    lblTariff.Text = CStr(IIf(Common.IsNullOrEmpty(drProduct(0)("Name")), String.Empty, drProduct(0)("Name")))
                End If
                ' lblTariff.Tag holds the plain tariff ProductID, which GetConnectionDefinitionID
                ' reads back with CInt.
                lblTariff.Tag = iProductID
                miTarrifID = iProductID
                mdTariffPrice = CDec(drSaleItem("Price"))
                mdTariffCashBack = CDec(drSaleItem("CashBack"))
            Next
            lblHandset.Text = ""
            txtHandsetTrackableItemID.Focus()
            For Each drSaleItem In mdsDeal.Tables("tblDealItem").Select("bConnectionItem =" & 1 & " and ProductTypeID=1")
                iProductID = CInt(drSaleItem("ProductID"))
                drProduct = mdtProduct.Select("ProductID =" & iProductID)
                If Not drProduct Is Nothing AndAlso drProduct.Length > 0 AndAlso Not drProduct(0) Is Nothing Then
                    lblHandset.Text = CStr(IIf(Common.IsNullOrEmpty(drProduct(0)("Name")), String.Empty, drProduct(0)("Name")))
                    iProductClassID = CType(IIf(Common.IsNullOrEmpty(drProduct(0)("ProductClassID")), 0, drProduct(0)("ProductClassID")), Integer)
                End If
                miHandsetID = iProductID
                mdHandsetPrice = CDec(drSaleItem("Price"))
                ' Assigning the structure boxes it, so Tag is never Nothing here and the block
                ' always runs: it fills the product and class fields and boxes the updated copy
                ' into Tag again.
                lblHandset.Tag = udtHandset
                If lblHandset.Tag IsNot Nothing Then
                    udtHandset.pProductID = iProductID
                    udtHandset.pProductClassID = iProductClassID
                    lblHandset.Tag = udtHandset
                End If
            Next
            ' With no handset on the deal, the Add button and the scan box are locked so no IMEI
            ' can be attached.
            If lblHandset.Text = "" Then
                btnAddPhone.Enabled = False
                txtHandsetTrackableItemID.ReadOnly = True
            Else
                btnAddPhone.Enabled = True
                txtHandsetTrackableItemID.ReadOnly = False
            End If
            lblSIM.Text = ""
            For Each drSaleItem In mdsDeal.Tables("tblDealItem").Select("bConnectionItem =" & 1 & " and ProductTypeID=5")
                iProductID = CInt(drSaleItem("ProductID"))
                drProduct = mdtProduct.Select("ProductID =" & iProductID)
                If Not drProduct Is Nothing AndAlso drProduct.Length > 0 AndAlso Not drProduct(0) Is Nothing Then
                    lblSIM.Text = CStr(IIf(Common.IsNullOrEmpty(drProduct(0)("Name")), String.Empty, drProduct(0)("Name")))
                    iSIMProductClassID = CType(IIf(Common.IsNullOrEmpty(drProduct(0)("ProductClassID")), 0, drProduct(0)("ProductClassID")), Integer)
                End If
                mdSIMPrice = CDec(drSaleItem("Price"))
                lblSIM.Tag = udtSIM
                If lblSIM.Tag IsNot Nothing Then
                    udtSIM.pProductID = iProductID
                    udtSIM.pProductClassID = iSIMProductClassID
                    lblSIM.Tag = udtSIM
                End If
            Next
            If lblSIM.Text = "" Then
                btnAddSIM.Enabled = False
                txtSIMTrackableItemID.ReadOnly = True
            Else
                btnAddSIM.Enabled = True
                txtSIMTrackableItemID.ReadOnly = False
            End If

            Dim dcTrackableNumber As New DataColumn
            Dim dcTrackableItemID As New DataColumn
            Dim dcBrowse As New DataColumn
            dcTrackableNumber.ColumnName = "TrackableNo"
            dcTrackableNumber.DataType = Type.GetType("System.String")
            dcTrackableItemID.ColumnName = "TrackableItem"
            dcTrackableItemID.DataType = Type.GetType("System.Int32")
            dcBrowse.ColumnName = "Browse"
            dcBrowse.DataType = Type.GetType("System.String")
            ' Copies the rows whose bConnectionItem is 0 or null into dsNonConnectable; the table
            ' exists afterwards only if Merge created it, which is why the next line checks for
            ' Nothing.
            dsNonConnectable.Merge(mdsDeal.Tables("tblDealItem").Select(" IsNull(bConnectionItem,0) =" & 0))
            If Not dsNonConnectable.Tables("tblDealItem") Is Nothing Then
                ' The added columns hold the typed number (TrackableNo), the resolved
                ' TrackableItemID (TrackableItem) and the link text for the grid's browse column.
                dsNonConnectable.Tables("tblDealItem").Columns.Add(dcTrackableNumber)
                dsNonConnectable.Tables("tblDealItem").Columns.Add(dcTrackableItemID)
                dsNonConnectable.Tables("tblDealItem").Columns.Add(dcBrowse)
                For Each drTrackingCheck In dsNonConnectable.Tables("tblDealItem").Rows
                    drTrackingCheck("Browse") = "Browse"
                Next
                iCnt = 0
                iDealItemCounter = 1
                ' Select returns a fixed array, so the rows imported below are not visited again
                ' by this loop.
                Dim row() As DataRow = dsNonConnectable.Tables("tblDealItem").Select("Quantity>1")
                If row.Length > 0 Then

                    For Each drTracking In row
                        iStart = CInt(drTracking("Quantity"))

                        ' A row with Quantity n gets n - 1 extra copies so each unit can carry its
                        ' own trackable number; for Quantity 3 the loop imports two copies,
                        ' leaving three rows that each still show Quantity 3.
                        For iCnt = 1 To iStart - 1
                            dsNonConnectable.Tables("tblDealItem").ImportRow(drTracking)

                        Next

                    Next
                    ' The copies share the original DealItemID, so all rows are renumbered 1, 2, 3
                    ' and so on; the grid click and the column-change handler later find a single
                    ' row by this ID.
                    For Each drTracking In dsNonConnectable.Tables("tblDealItem").Rows
                        drTracking("DealItemID") = iDealItemCounter
                        iDealItemCounter = iDealItemCounter + 1
                    Next

                End If
                ' Column styles must exist before binding because AutoGenerateColumns is turned
                ' off in CreateGridColumnStyle.
                CreateGridColumnStyle()
                BindNonConnectableItems()
                pnlOther.Visible = True
            End If
            If Not dsNonConnectable.Tables("tblDealItem") Is Nothing Then
                If dsNonConnectable.Tables("tblDealItem").Rows.Count = 0 Then
                    pnlOther.Visible = False
                Else
                    pnlOther.Visible = True

                End If
            Else
                pnlOther.Visible = False
            End If

            ' The connection panel is shown only when at least one connection item exists in the
            ' deal.
            If mdsDeal.Tables("tblDealItem").Select("bConnectionItem =" & 1).Length = 0 Then
                pnlConnection.Visible = False
            Else
                pnlConnection.Visible = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub
    ''' <summary>
    ''' Returns the search dialog's result; on an exception the message is shown and the function
    ''' returns the default DialogResult value, which is not OK.
    ''' </summary>
    Private Function ShowTrackableItemScreen(ByVal iProductID As Integer, ByVal iProductClassID As Integer, ByVal sProductName As String, Optional ByVal iSupplierID As Integer = 0) As DialogResult
        Try
            With mdtTrackableItem
                ' The filters are set on the default views of the shared tables so the search
                ' dialog works from them: only available items (ItemStatusID 1) of this product,
                ' narrowed to one supplier when iSupplierID is not 0.
                .DefaultView.RowFilter = "ProductID=" & iProductID & " and ItemStatusID=1" & IIf(iSupplierID = 0, "", " and SupplierID=" & iSupplierID)
            End With
            With mdtProductClassTracking
                .DefaultView.RowFilter = "ProductClassID=" & iProductClassID

            End With
            ' The last argument is Nothing because this path picks a connection handset; the
            ' grid's browse click passes the deal row instead.
            Dim frm As New frmProductTrackableSearch(iProductID, iProductClassID, sProductName, 1, iSupplierID, "", Nothing)
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            ShowTrackableItemScreen = frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
    ''' <summary>
    ''' Looks up the SupplierID fixed for this product's type in the given connection definition, or
    ''' 0 when it is null; a missing product, class or component row makes the indexing throw, and
    ''' the catch also returns 0.
    ''' </summary>
    Private Function GetRestrictedSupplier(ByVal iProductID As Integer, ByVal iConnectionDefinitionID As Integer) As Integer
        Try
            Dim drProduct() As DataRow
            Dim iProductTypeID As Integer
            Dim iProductClassID As Integer
            drProduct = mdtProduct.Select("ProductID=" & iProductID)
            ' Chain is product, then product class, then ProductTypeID, which is the key the
            ' connection definition components use.
            iProductClassID = CInt(drProduct(0)("ProductClassID"))
            iProductTypeID = CInt(mdtProductClass.Select("ProductClassID=" & iProductClassID)(0)("ProductTypeID"))
            If IsDBNull(mdtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID & " and ProductTypeID=" & iProductTypeID)(0)("SupplierID")) Then Return 0
            Return CInt(mdtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID & " and ProductTypeID=" & iProductTypeID)(0)("SupplierID"))
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Finds the connection definition shared by the tariff's and the handset's product classes for
    ''' this network and service provider.
    ''' </summary>
    Private Function GetConnectionDefinitionID(ByVal NetworkID As Integer, ByVal ServiceProviderID As Integer) As Integer
        Try
            Dim drConnectionDefinition() As DataRow
            Dim drConnectionDefinitionHandset() As DataRow
            Dim drConnectionDefinitionHandse As DataRow
            Dim drConnectionDefinitionSI As DataRow
            Dim iPhoneID As Integer
            Dim iTariffID As Integer
            Dim iTariffPriceID As Integer
            Dim iHandsetPriceID As Integer

            ' A definition taken from the deal data always wins over the class match below.
            If miConnectionDefinitionID > 0 Then
                Return miConnectionDefinitionID
            Else
                iTariffID = CInt(lblTariff.Tag)
                iPhoneID = CType(lblHandset.Tag, Product).pProductID
                ' These hold ProductClassIDs, not price IDs; the tariff class and the handset
                ' class are the two keys matched against the component classes.
                iTariffPriceID = CInt(mdtProduct.Select("ProductID=" & iTariffID)(0)("ProductClassID"))
                iHandsetPriceID = CInt(mdtProduct.Select("ProductID=" & iPhoneID)(0)("ProductClassID"))
                drConnectionDefinitionHandset = mdtConnectionDefinitionComponentProductClass.Select("NetworkID=" & NetworkID & " and ServiceProviderID=" & ServiceProviderID & " and ProductClassID=" & iHandsetPriceID)
                drConnectionDefinition = mdtConnectionDefinitionComponentProductClass.Select("NetworkID=" & NetworkID & " and ServiceProviderID=" & ServiceProviderID & " and ProductClassID=" & iTariffPriceID)
                ' Returns the first ConnectionDefinitionID found in both row sets; for example
                ' tariff-class definitions 4 and 7 and handset-class definitions 7 and 9 give 7,
                ' and no overlap gives 0.
                For Each drConnectionDefinitionHandse In drConnectionDefinition
                    For Each drConnectionDefinitionSI In drConnectionDefinitionHandset
                        ' The fields are compared as Object values through late binding.
                        If drConnectionDefinitionHandse("ConnectionDefinitionID") = drConnectionDefinitionSI("ConnectionDefinitionID") Then
                            Return CInt(drConnectionDefinitionHandse("ConnectionDefinitionID"))
                        End If
                    Next
                Next
            End If
            Return 0
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Fills the handset text box with the item's format-type-1 number, then writes the
    ''' format-type-2 value of the same trackable item, looked up through the handset's product
    ''' class, into the SIM text box.
    ''' </summary>
    Private Sub DisplayTrackableNumbers()
        Try
            Dim sTrackableItemFormat As String
            Dim sTrackableItemFormatSIM As String
            Dim iProductClassID As Integer
            Dim udtTrackableItems As Product
            If lblHandset.Tag IsNot Nothing Then
                udtTrackableItems = CType(lblHandset.Tag, Product)
                iProductClassID = udtTrackableItems.pProductClassID
                ' An empty result means the class has no format of that type and the text box is
                ' left unchanged.
                sTrackableItemFormat = GetTrackableColmunName(1, iProductClassID)
                If sTrackableItemFormat <> "" Then
                    txtHandsetTrackableItemID.Text = CStr(mdtTrackableItem.Select("TrackableItemID='" & CType(lblHandset.Tag, Product).pTrackableItemID & "'")(0)(sTrackableItemFormat))
                End If
                ' Uses the handset's product class and trackable item, not the SIM's.
                sTrackableItemFormatSIM = GetTrackableColmunName(2, iProductClassID)
                If sTrackableItemFormatSIM <> "" Then
                    txtSIMTrackableItemID.Text = CStr(mdtTrackableItem.Select("TrackableItemID='" & CType(lblHandset.Tag, Product).pTrackableItemID & "'")(0)(sTrackableItemFormatSIM))

                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Shows the format-type-2 number of the trackable item stored in lblSIM.Tag, leaving the text
    ''' box unchanged when the class has no such format or the item is not in mdtTrackableItem.
    ''' </summary>
    Private Sub DisplaySIMSerail()
        Try
            Dim sTrackableItemFormatSIM As String
            Dim iProductClassID As Integer
            Dim udtTrackableItems As Product
            If lblSIM.Tag IsNot Nothing Then
                udtTrackableItems = CType(lblSIM.Tag, Product)
                iProductClassID = udtTrackableItems.pProductClassID
                sTrackableItemFormatSIM = GetTrackableColmunName(2, iProductClassID)
                If sTrackableItemFormatSIM <> "" Then
                    ' The length check avoids indexing an empty result when the SIM's trackable
                    ' item is absent.
                    If mdtTrackableItem.Select("TrackableItemID='" & CType(lblSIM.Tag, Product).pTrackableItemID & "'").Length > 0 Then
                        txtSIMTrackableItemID.Text = CStr(mdtTrackableItem.Select("TrackableItemID='" & CType(lblSIM.Tag, Product).pTrackableItemID & "'")(0)(sTrackableItemFormatSIM))

                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' returns the trackable item column that holds the given format type for a product class
    ''' </summary>
    ''' <param name="iTrackableFormatTypeID">Specifies the type of the trackable</param>
    ''' <param name="iProductClassID">product class identifier</param>
    ''' <returns>the column name, or an empty string when the product class has no such format</returns>
    ''' <remarks></remarks>
    Private Function GetTrackableColmunName(ByVal iTrackableFormatTypeID As Integer, ByVal iProductClassID As Integer) As String
        ' When no column qualifies the loop ends without a Return, so the function yields Nothing,
        ' which the callers' <> "" test treats the same as an empty string.
        Try
            Dim drProductClassTracking() As DataRow
            Dim iTrackableFormatID As Integer
            ' Only the first tracking row for the class and type is used; for example class 12
            ' with type 1 mapped to TrackableFormatID 4 leads to the column "Format4".
            drProductClassTracking = mdtProductClassTracking.Select("ProductClassID=" & iProductClassID & " AND TrackableFormatTypeID=" & iTrackableFormatTypeID)
            If drProductClassTracking.Length > 0 Then
                iTrackableFormatID = CInt(drProductClassTracking(0)("TrackableFormatID"))
            Else
                Return ""
            End If
            ' A column qualifies only if its extended property gives the same format type and its
            ' name is "Format" followed by the format ID.
            For Each dc As DataColumn In mdtTrackableItem.Columns
                If dc.ExtendedProperties.Contains("TrackableFormatTypeID") AndAlso dc.ExtendedProperties("TrackableFormatTypeID") = iTrackableFormatTypeID AndAlso dc.ColumnName = "Format" & iTrackableFormatID Then
                    Return dc.ColumnName
                End If
            Next
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Builds three unbound columns for the non-connectable grid; with EditOnF2 a cell is edited
    ''' only after F2, which dgvNonConnectable_CellEnter sends.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try
            dgvNonConnectable.AutoGenerateColumns = False
            dgvNonConnectable.EnableHeadersVisualStyles = False
            dgvNonConnectable.RowHeadersVisible = False
            dgvNonConnectable.AllowUserToAddRows = False
            dgvNonConnectable.AllowUserToDeleteRows = False
            dgvNonConnectable.EditMode = DataGridViewEditMode.EditOnF2
            dgvNonConnectable.MultiSelect = False
            dgvNonConnectable.ScrollBars = ScrollBars.Both
            GridStyling(dgvNonConnectable)
            With dgvNonConnectable.Columns
                .Clear()
                ' Only the TrackableNo column is passed False for the fifth argument, and it is
                ' the column users type numbers into, while product name and browse pass True.
                .Add(AddDataGridViewColumn("Product Name", "ProductName", 200, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Trackable No", "TrackableNo", 150, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                ' This is column index 2, the index dgvNonConnectable_CellClick checks before
                ' opening the browse dialog.
                .Add(AddDataGridViewColumn("", "Browse", 60, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Binds the grid to the non-connectable table's default view and routes column changes to
    ''' NonConnectable_ColChange.
    ''' </summary>
    Private Sub BindNonConnectableItems()

        With dsNonConnectable.Tables("tblDealItem")
            ' Only trackable items are listed, although every row was expanded and renumbered in
            ' IniSettings.
            .DefaultView.RowFilter = "bTrackable=1"
            dgvNonConnectable.DataSource = dsNonConnectable.Tables("tblDealItem").DefaultView
            ' The handler is attached to the table, so it runs for edits typed in the grid and for
            ' values written in code alike.
            AddHandler .ColumnChanging, AddressOf NonConnectable_ColChange
        End With
    End Sub
    ''' <summary>
    ''' For rows that already have a TrackableItem but no TrackableNo, fills in the item's
    ''' format-type-1 number and marks the item as assigned.
    ''' </summary>
    Private Sub UpdateNonConnectableGridUsingTrackableNo()
        Dim sTrackableItemFormatNo As String
        Dim iProductClassID As Integer
        Dim iProductID As Integer
        Dim iTrackableItemID As Integer
        Dim sTrackableItemFormat As String
        Dim drNonConnectableKey As DataRow
        ' Comparing with a null TrackableItem does not match the > 0 filter, so rows with no item
        ' are skipped.
        For Each drNonConnectableKey In dsNonConnectable.Tables("tblDealItem").Select("TrackableItem >0")
            If Not IsDBNull(drNonConnectableKey("TrackableItem")) Then
                If IsDBNull(drNonConnectableKey("TrackableNo")) Then
                    iProductID = CInt(drNonConnectableKey("ProductID"))
                    iTrackableItemID = CInt(drNonConnectableKey("TrackableItem"))
                    iProductClassID = CInt(mdtProduct.Select("ProductID=" & iProductID)(0)("ProductClassID"))
                    sTrackableItemFormat = GetTrackableColmunName(1, iProductClassID)
                    If sTrackableItemFormat <> "" Then
                        sTrackableItemFormatNo = CStr(mdtTrackableItem.Select("TrackableItemID='" & iTrackableItemID & "'")(0)(sTrackableItemFormat))
                    End If
                    ' Writing TrackableNo raises ColumnChanging, so NonConnectable_ColChange also
                    ' runs for this value.
                    drNonConnectableKey("TrackableNo") = sTrackableItemFormatNo
                    ' Status 3 marks the item as taken; ScanTrackableItem and the search filter
                    ' only match status 1.
                    UpdateInventory(iProductID, iTrackableItemID, 3)
                End If
            End If

        Next

    End Sub
    ''' <summary>
    ''' Hands the whole non-connectable set, with its TrackableNo and TrackableItem values, to the
    ''' owner when it is a frmSaleTariffHandsetMatrix; other owners receive nothing.
    ''' </summary>
    Private Sub SetNonConnectableTrackableItems()
        Try
            If TypeOf CalritroOwner Is frmSaleTariffHandsetMatrix Then
                DirectCast(CalritroOwner, frmSaleTariffHandsetMatrix).NonConnectableTrackableItem = Me.dsNonConnectable
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' scans the given value & returns the corresponding trackable item product details.
    ''' </summary>
    ''' <param name="sValue">trackable number represents for this item</param>
    ''' <param name="iTrackableFormatTypeID">Specifies the type of the trackable</param>
    ''' <param name="bNonConnectable">checks the item is connectable or not</param>
    ''' <param name="iProductID">product identifier</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ScanTrackableItem(ByVal sValue As String, ByVal iTrackableFormatTypeID As Integer, Optional ByVal bNonConnectable As Boolean = False, Optional ByVal iProductID As Integer = 0) As Product
        ' Returns a default Product (IDs 0) when nothing qualifies, and callers test pProductID or
        ' pTrackableItemID against 0 to detect that.
        Try
            Dim dsLocal As New DataSet
            Dim iConnectionDefinitionID As Integer
            Dim sTrackableColumns() As String
            Dim drTrackableItem() As DataRow
            Dim udtProduct As Product
            Dim udtProductChild As Product
            Dim dcChildColumn As DataColumn
            Dim dcParentColumn As DataColumn
            Dim drChildRelation As DataRelation
            Dim iProductClassID As Integer
            Dim iProductTypeID As Integer
            Dim iSupplierID As Integer
            Dim drProductClass() As DataRow
            Dim drParentTrackableItem As DataRow
            ' Worked out before the search so that supplier and class checks can be applied to
            ' connection items.
            iConnectionDefinitionID = GetConnectionDefinitionID(miNetworkID, miServiceProviderID)
            sTrackableColumns = GetTrackableColmunNames(iTrackableFormatTypeID)
            ' Nothing here means no trackable column has this format type, so the scan cannot
            ' match anything.
            If sTrackableColumns Is Nothing Then Return udtProduct
            dcParentColumn = mdtProduct.Columns("ProductID")
            dcChildColumn = mdtTrackableItem.Columns("ProductID")
            ' The relation links each trackable item to its product row so GetParentRow can reach
            ' the ProductClassID; both tables must belong to cSession.dsCache for the Add to
            ' succeed.
            drChildRelation = New DataRelation("Product_TrackableItem", dcParentColumn, dcChildColumn)
            ' Constraints are switched off before adding the relation so the cached rows are not
            ' checked against the relation's parent key; the relation is removed again in the
            ' Finally block, because adding a second relation with the same name would throw.
            cSession.dsCache.EnforceConstraints = False
            cSession.dsCache.Relations.Add(drChildRelation)
            If bNonConnectable Then
                ' Format columns are tried in order until one holds the value with status 1 for
                ' the given product; single quotes are doubled so they stay part of the filter
                ' value.
                For Each drColumn As String In sTrackableColumns
                    drTrackableItem = cSession.dsCache.Tables("tblTrackableItem").Select(drColumn & "='" & Replace(sValue, "'", "''") & "' and ItemStatusID=1 and ProductID=" & iProductID)
                    If drTrackableItem.Length > 0 Then Exit For
                Next
                ' Non-connectable scans skip the connection definition and supplier checks and
                ' return just the product and trackable item IDs.
                If drTrackableItem.Length = 0 Then Return udtProduct
                udtProduct.pProductID = CInt(drTrackableItem(0)("ProductID"))
                udtProduct.pTrackableItemID = CInt(drTrackableItem(0)("TrackableItemID"))
                Return udtProduct
            End If
            ' Connection scans search every product, and the caller compares the result with the
            ' deal's product afterwards.
            For Each drColumn As String In sTrackableColumns
                drTrackableItem = cSession.dsCache.Tables("tblTrackableItem").Select(drColumn & "='" & Replace(sValue, "'", "''") & "' and ItemStatusID=1")
                If drTrackableItem.Length > 0 Then Exit For
            Next
            If drTrackableItem.Length > 0 Then
                iProductClassID = CInt(mdtProduct.Select("ProductID=" & drTrackableItem(0)("ProductID"))(0)("ProductClassID"))
                iProductTypeID = CInt(mdtProductClass.Select("ProductClassID=" & iProductClassID)(0)("ProductTypeID"))
                ' Without a connection definition any available item matches; with one, the item's
                ' class must belong to the definition and a fixed supplier must match.
                If iConnectionDefinitionID > 0 Then
                    drParentTrackableItem = drTrackableItem(0).GetParentRow("Product_TrackableItem")
                    drProductClass = mdtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionID=" & iConnectionDefinitionID & " and ProductClassID=" & drParentTrackableItem("ProductClassID"))

                    ' The second overload is used here, so a definition without a fixed supplier
                    ' takes the supplier from this trackable item before confirming it through
                    ' ShowProductSupplierScreen.
                    iSupplierID = GetRestrictedSupplier(CInt(drTrackableItem(0)("ProductID")), , CInt(drTrackableItem(0)("TrackableItemID")))

                    ' When the definition fixes a supplier for this product type, an item from any
                    ' other supplier makes the function end with a default Product.
                    If Not IsDBNull(mdtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID & " and ProductTypeID=" & iProductTypeID)(0)("SupplierID")) Then
                        If iSupplierID <> drTrackableItem(0)("SupplierID") Then Exit Function
                    End If
                    ' A class outside the definition gives the not-found message and falls through
                    ' to return the default Product; a supplier of 0 also returns the default.
                    If drProductClass.Length > 0 Then
                        If iSupplierID = 0 Then Return udtProduct
                        udtProductChild.pProductID = CInt(drTrackableItem(0)("ProductID"))
                        udtProductChild.pTrackableItemID = CInt(drTrackableItem(0)("TrackableItemID"))
                        Return udtProductChild
                    Else
                        MsgBox(GetResourceString("frmSaleConnectionWizard_TrackableItem_NotFound"), MsgBoxStyle.Information, "calritro connect")
                    End If
                Else
                    ' Reached when no connection definition could be found, so the item is
                    ' accepted without supplier checks.
                    udtProduct.pProductID = CInt(drTrackableItem(0)("ProductID"))
                    udtProduct.pTrackableItemID = CInt(drTrackableItem(0)("TrackableItemID"))
                    Return udtProduct
                End If
            End If
            Return udtProduct
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            ' Ending here returns the default Product, which the callers treat as not found.
            Exit Function
        Finally
            ' Runs on every exit, including the early returns, so the next scan can add the
            ' relation again.
            If cSession.dsCache.Relations.Contains("Product_TrackableItem") Then
                cSession.dsCache.Relations.Remove("Product_TrackableItem")
            End If
        End Try
    End Function

    ''' <summary>
    ''' Collects the names of all trackable columns whose extended property matches the format type,
    ''' growing the array by one per match; it stays Nothing when none match.
    ''' </summary>
    Private Function GetTrackableColmunNames(ByVal iTrackableFormatTypeID As Integer) As String()
        Dim sTrackableColumns() As String
        Try
            Dim iTrackableColumnsCount As Integer
            For Each dc As DataColumn In mdtTrackableItem.Columns
                ' The property value is compared as an Object through late binding.
                If dc.ExtendedProperties.Contains("TrackableFormatTypeID") AndAlso dc.ExtendedProperties("TrackableFormatTypeID") = iTrackableFormatTypeID Then
                    If Not sTrackableColumns Is Nothing Then iTrackableColumnsCount = sTrackableColumns.Length
                    ' For example with two matches the array is sized 0 to 0, then 0 to 1, keeping
                    ' the first name.
                    ReDim Preserve sTrackableColumns(iTrackableColumnsCount)
                    sTrackableColumns(iTrackableColumnsCount) = dc.ColumnName
                End If
            Next
            Return sTrackableColumns
        Catch ex As Exception
            Return sTrackableColumns
        End Try
    End Function
    ''' <summary>
    ''' Chooses the supplier for a product and confirms it through ShowProductSupplierScreen,
    ''' returning 0 when confirmation fails; dCommission receives the commission found there.
    ''' </summary>
    Private Function GetRestrictedSupplier(ByVal iProductID As Integer, Optional ByRef dCommission As Decimal = 0, Optional ByVal iTrackableItemID As Integer = 0) As Integer
        Try
            Dim drProduct() As DataRow
            Dim drConnectionDefinitionComponent() As DataRow
            Dim iSupplierID As Integer
            Dim iProductTypeID As Integer
            Dim drTracks() As DataRow

            Dim iProductClassID As Integer
            Dim iConnectionDefinitionID As Integer
            ' This overload works out the connection definition itself instead of taking it as a
            ' parameter.
            iConnectionDefinitionID = GetConnectionDefinitionID(miNetworkID, miServiceProviderID)
            drProduct = mdtProduct.Select("ProductID=" & iProductID)
            iProductClassID = CInt(drProduct(0)("ProductClassID"))
            iProductTypeID = CInt(mdtProductClass.Select("ProductClassID=" & iProductClassID)(0)("ProductTypeID"))
            drConnectionDefinitionComponent = mdtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID & " and ProductTypeID=" & iProductTypeID)
            If drConnectionDefinitionComponent IsNot Nothing AndAlso drConnectionDefinitionComponent.Length > 0 Then
                ' A null supplier means the definition leaves the supplier open, so it is picked
                ' by dialog or taken from the scanned item.
                If IsDBNull(drConnectionDefinitionComponent(0)("SupplierID")) Then
                    If iTrackableItemID = 0 Then
                        ' The dialog path passes 0 as supplier, so several suppliers show the
                        ' selection dialog and a cancel gives 0.
                        iSupplierID = ShowProductSupplierScreen(iProductID, dCommission:=dCommission)
                    Else
                        drTracks = mdtTrackableItem.Select("TrackableItemID=" & iTrackableItemID)
                        If drTracks.Length > 0 Then
                            iSupplierID = CInt(drTracks(0)("SupplierID"))
                        End If
                    End If
                    ' The chosen supplier is checked again with its ID; more than one commission
                    ' row for a given supplier also gives 0 here.
                    If ShowProductSupplierScreen(iProductID, iSupplierID, dCommission) = 0 Then
                        Return 0
                    Else
                        Return iSupplierID
                    End If
                Else
                    ' When the service provider pays the commission, the service provider ID is
                    ' used as the supplier instead of the component's supplier.
                    If CType(drConnectionDefinitionComponent(0)("bCommissionPaidByServiceProvider"), Boolean) Then
                        iSupplierID = miServiceProviderID
                    Else
                        iSupplierID = CInt(drConnectionDefinitionComponent(0)("SupplierID"))
                    End If
                    If ShowProductSupplierScreen(iProductID, iSupplierID, dCommission) = 0 Then
                        Return 0
                    Else
                        Return iSupplierID
                    End If

                End If
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' displays the supplier list for a selected product and returns the selected supplier_ID
    '''  </summary>
    ''' <param name="iProductID">Specifies the selected product_ID</param>''' 
    ''' <returns>returns the selected supplier ID</returns>''' 
    ''' <remarks></remarks>
    Private Function ShowProductSupplierScreen(ByVal iProductID As Integer, Optional ByVal iSupplierID As Integer = 0, Optional ByRef dCommission As Decimal = 0) As Integer
        ' The web service call runs before the Try block, so a failure there is not caught by this
        ' method's handler.
        Dim dsCommissionPaymentBySupplier As DataSet = Common.oWS.ProductCommissionBySupplierList(iSupplierID, iProductID, cSession.DealerCode)
        Dim dtCommissionPaymentBySupplier As DataTable = dsCommissionPaymentBySupplier.Tables("tblProductCommission")
        Try
            Dim drSupplier As DataRow
            ' On no rows the result is 0; on one row that supplier is returned without a dialog;
            ' on several rows a dialog is shown only when no supplier was given.
            If dtCommissionPaymentBySupplier Is Nothing OrElse dtCommissionPaymentBySupplier.Rows.Count = 0 Then
                Return 0
            ElseIf dtCommissionPaymentBySupplier.Rows.Count = 1 Then
                drSupplier = dtCommissionPaymentBySupplier.Rows(0)
                ' CountryCommission wins over CategoryCommission, and 0 is used when both are
                ' null; for example null and 2.50 give 2.50.
                dCommission = CDec(IIf(IsDBNull(drSupplier("CountryCommission")), IIf(IsDBNull(drSupplier("CategoryCommission")) = True, 0, drSupplier("CategoryCommission")), drSupplier("CountryCommission")))
                Return CInt(dtCommissionPaymentBySupplier.Rows(0)("SupplierID"))
            ElseIf iSupplierID <> 0 Then
                Return 0
            ElseIf iSupplierID = 0 Then
                ' The dialog is given the full commission table; its chosen SupplierID selects the
                ' row the commission is read from.
                Using dialog As New frmSaleHandsetTariffServiceProviders(dtCommissionPaymentBySupplier)
                dialog.CalritroOwner = Me
                dialog.StartPosition = FormStartPosition.CenterParent
                If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    drSupplier = dtCommissionPaymentBySupplier.Select("SupplierID=" & dialog.SupplierID)(0)
                    dCommission = CDec(IIf(IsDBNull(drSupplier("CountryCommission")), IIf(IsDBNull(drSupplier("CategoryCommission")) = True, 0, drSupplier("CategoryCommission")), drSupplier("CountryCommission")))
                    Return dialog.SupplierID
                Else
                    Return 0
                End If
                End Using
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
    ''' <summary>
    ''' Updates the inventory items status 
    '''  </summary>
    ''' <param name="ProductID">Specifies the ProductID</param>
    ''' <param name="TrackableItemID">Specifies the TrackableItemID</param>''' 
    ''' <remarks></remarks>
    Private Sub UpdateInventory(ByVal ProductID As Integer, Optional ByVal TrackableItemID As Integer = 0, Optional ByVal ItemStatusID As Integer = 3)
        Try
            Dim drProducts() As DataRow
            ' The product lookup has no effect on the result; only the trackable item row is
            ' changed.
            drProducts = mdtProduct.Select("ProductID=" & ProductID)
            If drProducts.Length > 0 Then
                'Shopping Cart Products
            End If
            ' A TrackableItemID of 0 skips the update, and an ID missing from mdtTrackableItem is
            ' skipped silently.
            If TrackableItemID <> 0 Then
                drProducts = mdtTrackableItem.Select("TrackableItemID=" & TrackableItemID)
                If drProducts.Length > 0 Then drProducts(0)("ItemStatusID") = ItemStatusID
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#Region "Events"
    ''' <summary>
    ''' Sets the translated caption, then builds the labels and grid through IniSettings.
    ''' </summary>
    Private Sub frmAddDealTrackableItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Text = Calritro.View.Common.mCommon.TranslateText("scan deal item(s)", "")
            Me.IniSettings()
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Every item assigned to a non-connectable row is set back to status 1 before closing, so
    ''' leaving by this button releases them for later scans.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            If Not dsNonConnectable.Tables("tblDealItem") Is Nothing Then
                For Each dr As DataRow In dsNonConnectable.Tables("tblDealItem").Rows
                    If Not IsDBNull(dr("TrackableItem")) Then
                        UpdateInventory(0, CInt(dr("TrackableItem")), ItemStatusID:=1)
                    End If
                Next
            End If
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Opens the trackable search for the deal's handset, then pushes tariff and handset values and
    ''' the chosen item to the owner.
    ''' </summary>
    Private Sub btnAddPhone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddPhone.Click
        Try

            Dim drProduct As DataRow
            Dim iProductID As Integer
            Dim iConnectionDefinitionID As Integer
            Dim sProductName As String
            Dim udtTrackableItems As Product
            udtTrackableItems = CType(lblHandset.Tag, Product)
            iProductID = udtTrackableItems.pProductID
            ' A ProductID of 0 means IniSettings found no handset, so there is nothing to search
            ' for.
            If iProductID = 0 Then Exit Sub
            drProduct = mdtProduct.Select("ProductID=" & iProductID)(0)
            sProductName = CStr(drProduct("ProductCode") & " - " & drProduct("Name"))
            iConnectionDefinitionID = GetConnectionDefinitionID(miNetworkID, miServiceProviderID)

            ' Without a connection definition the click does nothing and shows no message.
            If iConnectionDefinitionID = 0 Then Exit Sub

            iSelectedProductIDs = New Integer() {iProductID}
            ' Two Integer arguments resolve to the two-Integer GetRestrictedSupplier, so the
            ' search is limited to the definition's fixed supplier or left open when that is 0.
            If ShowTrackableItemScreen(CInt(drProduct("ProductID")), CInt(drProduct("ProductClassID")), sProductName, GetRestrictedSupplier(iProductID, iConnectionDefinitionID)) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            If TypeOf CalritroOwner Is frmSaleTariffHandsetMatrix Then

                DirectCast(CalritroOwner, frmSaleTariffHandsetMatrix).TariffID = miTarrifID
                DirectCast(CalritroOwner, frmSaleTariffHandsetMatrix).HandsetID = miHandsetID
                DirectCast(CalritroOwner, frmSaleTariffHandsetMatrix).TrackableItemIDs = iTrackableItemIDs
                DirectCast(CalritroOwner, frmSaleTariffHandsetMatrix).TariffPrice = mdTariffPrice
                DirectCast(CalritroOwner, frmSaleTariffHandsetMatrix).TariffCashBack = mdTariffCashBack
                DirectCast(CalritroOwner, frmSaleTariffHandsetMatrix).HandsetPrice = mdHandsetPrice
                ' Element 0 of iTrackableItemIDs is expected to be filled once the dialog returned
                ' OK.
                If lblHandset.Tag IsNot Nothing Then
                    udtHandset.pProductID = udtHandset.pProductID
                    udtHandset.pProductClassID = udtHandset.pProductClassID
                    udtHandset.pTrackableItemID = CInt(iTrackableItemIDs(0))
                    lblHandset.Tag = udtHandset
                End If
                ' Refreshes both text boxes from the chosen item before moving the focus on to the
                ' SIM box.
                Me.DisplayTrackableNumbers()
                txtSIMTrackableItemID.Focus()
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Validates that the handset and SIM are filled, then returns the non-connectable rows and the
    ''' tariff ID to the owner with an OK result.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' And evaluates both sides, which is harmless here because neither side has side
            ' effects.
            If miHandsetID > 0 And iTrackableItemIDs Is Nothing Then
                MessageBox.Show("Please select IMEI.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            ElseIf lblSIM.Text.Length > 0 And txtSIMTrackableItemID.Text.Trim = "" Then
                MessageBox.Show("Please select a SIM.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            Else
                ' The non-connectable set is passed on before DialogResult is set and the form
                ' closes.
                SetNonConnectableTrackableItems()
                Me.DialogResult = Windows.Forms.DialogResult.OK
                If TypeOf CalritroOwner Is frmSaleTariffHandsetMatrix Then
                    DirectCast(CalritroOwner, frmSaleTariffHandsetMatrix).TariffID = miTarrifID
                End If
                Me.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Lets the user pick a SIM for the connection, then forwards the SIM price and number to the
    ''' owner.
    ''' </summary>
    Private Sub btnAddSIM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSIM.Click
        Try
            If Not lblSIM.Tag Is Nothing Then
                Dim iConnectionDefinitionID As Integer = GetConnectionDefinitionID(miNetworkID, miServiceProviderID)
                ' The SIM dialog needs a connection definition, so the user is told to choose a
                ' connection first.
                If iConnectionDefinitionID <= 0 Then
                    MsgBox("Please select a connection first.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
                Dim ofrmSaleConnectionSims As New frmSaleConnectionSims(iConnectionDefinitionID)
                Dim udtProduct As Product = DirectCast(lblSIM.Tag, Product)
                If udtProduct.pProductID > 0 Then
                    ofrmSaleConnectionSims.SIMProductID = udtProduct.pProductID
                End If
                ofrmSaleConnectionSims.CalritroOwner = Me
                ofrmSaleConnectionSims.StartPosition = FormStartPosition.CenterScreen
                If ofrmSaleConnectionSims.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' After OK only a non-empty SIM text box is forwarded; an empty one disposes
                    ' the dialog and stops.
                    If txtSIMTrackableItemID.Text.Length = 0 Then
                        ofrmSaleConnectionSims.Dispose()
                        Exit Sub
                    End If
                    If TypeOf CalritroOwner Is frmSaleTariffHandsetMatrix Then
                        DirectCast(CalritroOwner, frmSaleTariffHandsetMatrix).SIMPrice = Me.mdSIMPrice
                        DirectCast(CalritroOwner, frmSaleTariffHandsetMatrix).SIMSerialNumber = txtSIMTrackableItemID.Text.ToString()
                        Me.dgvNonConnectable.Focus()
                    End If

                End If
                ofrmSaleConnectionSims.Dispose()
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Opens the trackable search for a single non-connectable row when its Browse cell is clicked.
    ''' </summary>
    Private Sub dgvNonConnectable_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvNonConnectable.CellClick
        Try
            ' The row is read from the binding's current position on the filtered view, not from
            ' e.RowIndex.
            Dim cmManager As CurrencyManager = CType(Me.BindingContext(CType(dgvNonConnectable.DataSource, DataView)), CurrencyManager)
            ' Index 2 is the Browse link column added last in CreateGridColumnStyle.
            If e.ColumnIndex = 2 Then
                Dim iProductID As Integer = CInt(DirectCast(cmManager.Current, DataRowView)("ProductID"))
                Dim sProductName As String = CStr(DirectCast(cmManager.Current, DataRowView)("ProductName"))
                Dim iDealItemID As Integer = CInt(DirectCast(cmManager.Current, DataRowView)("DealItemID"))
                Dim drTrackableItem As DataRow = dsNonConnectable.Tables("tblDealItem").Select("DealItemID=" & iDealItemID)(0)
                Dim iProductClassID As Integer
                Dim drProduct() As DataRow
                Dim drProductClass As DataRow
                drProduct = mdtProduct.Select("ProductID=" & iProductID)
                If drProduct.Length > 0 Then


                    drProductClass = mdtProduct.Select("ProductID=" & iProductID)(0)
                    iProductClassID = CInt(drProductClass("ProductClassID"))

                    ' Passing the deal row lets the search dialog work with that specific unit's
                    ' row; supplier 0 leaves the search unrestricted.
                    Dim frmNonConnectable As New frmProductTrackableSearch(iProductID, iProductClassID, sProductName, 1, 0, "", drTrackableItem)
                    frmNonConnectable.CalritroOwner = Me
                    frmNonConnectable.StartPosition = FormStartPosition.CenterParent
                    frmNonConnectable.ShowDialog()
                    frmNonConnectable.Dispose()
                Else : mCommon.MsgBox("Selected product is not available", MsgBoxStyle.Critical, "calritro connect")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' On Enter, resolves the typed handset number and, if it belongs to the deal's handset,
    ''' records it and informs the owner.
    ''' </summary>
    Private Sub txtHandsetTrackableItemID_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHandsetTrackableItemID.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                Dim udtProduct As Product
                Dim sProductName As String
                ' The number is tried as format type 1, then 2, then 3, and the first match wins.
                udtProduct = ScanTrackableItem(txtHandsetTrackableItemID.Text.Trim, 1)
                If udtProduct.pProductID <= 0 Then
                    udtProduct = ScanTrackableItem(txtHandsetTrackableItemID.Text.Trim, 2)
                    If udtProduct.pProductID <= 0 Then
                        udtProduct = ScanTrackableItem(txtHandsetTrackableItemID.Text.Trim, 3)
                    End If
                End If
                If udtProduct.pProductID > 0 Then
                    sProductName = CStr(mdtProduct.Select("ProductID =" & udtProduct.pProductID)(0)("Name"))
                    ' Object.Equals compares the names exactly, so Option Compare Text does not
                    ' apply and the case must match.
                    If Object.Equals(lblHandset.Text, sProductName) = False Then
                        MessageBox.Show("The product details that you have entered are not supported by the selected deal", _
                                        "calritro connect", _
                                       MessageBoxButtons.OK, _
                                       MessageBoxIcon.Asterisk)
                        Exit Sub
                    Else
                        ' The box is cleared and then refilled by DisplayTrackableNumbers with the
                        ' stored format-type-1 number.
                        txtHandsetTrackableItemID.Text = ""
                        Me.TrackableItemIDs = New Integer() {udtProduct.pTrackableItemID}
                        If TypeOf CalritroOwner Is frmSaleTariffHandsetMatrix Then
                            DirectCast(CalritroOwner, frmSaleTariffHandsetMatrix).TariffID = miTarrifID
                            DirectCast(CalritroOwner, frmSaleTariffHandsetMatrix).HandsetID = miHandsetID
                            DirectCast(CalritroOwner, frmSaleTariffHandsetMatrix).TrackableItemIDs = iTrackableItemIDs
                            DirectCast(CalritroOwner, frmSaleTariffHandsetMatrix).TariffPrice = Me.mdTariffPrice
                            DirectCast(CalritroOwner, frmSaleTariffHandsetMatrix).TariffCashBack = Me.mdTariffCashBack
                            DirectCast(CalritroOwner, frmSaleTariffHandsetMatrix).HandsetPrice = Me.mdHandsetPrice
                            If lblHandset.Tag IsNot Nothing Then
                                udtHandset.pProductID = udtHandset.pProductID
                                udtHandset.pProductClassID = udtHandset.pProductClassID
                                udtHandset.pTrackableItemID = CInt(iTrackableItemIDs(0))
                                lblHandset.Tag = udtHandset
                            End If
                            Me.DisplayTrackableNumbers()
                            txtSIMTrackableItemID.Focus()
                        End If
                    End If
                Else
                    txtHandsetTrackableItemID.Focus()
                    MsgBox(GetResourceString("frmSaleConnectionWizard_TrackableItem_NotFound"), MsgBoxStyle.Information, "calritro connect")
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Handles the Keyup Event of SIM text Box
    ''' </summary>
    ''' <param name="sender">Control that is passed to this routine to act on</param>
    ''' <param name="e">Specifies in which event is invoked</param>
    ''' <remarks></remarks>
    Private Sub txtSIMTrackableItemID_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSIMTrackableItemID.KeyUp
        ' On Enter, resolves the typed SIM number and forwards the SIM price and number to the
        ' owner.
        Try
            If e.KeyCode = Keys.Enter Then
                Dim udtProduct As Product
                ' SIM numbers are tried as format type 2, then 3.
                udtProduct = ScanTrackableItem(txtSIMTrackableItemID.Text.Trim, 2)
                If udtProduct.pProductID <= 0 Then
                    udtProduct = ScanTrackableItem(txtSIMTrackableItemID.Text.Trim, 3)
                End If
                If udtProduct.pProductID > 0 Then
                    ' Only pTrackableItemID changes; the SIM's product and class come from
                    ' IniSettings, not from the scan.
                    If lblSIM.Tag IsNot Nothing Then
                        udtSIM.pProductID = udtSIM.pProductID
                        udtSIM.pProductClassID = udtSIM.pProductClassID
                        udtSIM.pTrackableItemID = CInt(udtProduct.pTrackableItemID)
                        lblSIM.Tag = udtSIM
                    End If
                    ' Replaces the typed text with the stored format-type-2 number of the matched
                    ' item.
                    DisplaySIMSerail()
                    If TypeOf CalritroOwner Is frmSaleTariffHandsetMatrix Then
                        DirectCast(CalritroOwner, frmSaleTariffHandsetMatrix).SIMPrice = Me.mdSIMPrice
                        DirectCast(CalritroOwner, frmSaleTariffHandsetMatrix).SIMSerialNumber = txtSIMTrackableItemID.Text.ToString()
                        Me.dgvNonConnectable.Focus()
                    End If
                Else
                    MsgBox(GetResourceString("frmSaleConnectionWizard_TrackableItem_NotFound"), MsgBoxStyle.Information, "calritro connect")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the cursor on the TrackableNo column so scanned numbers land in the editable cell.
    ''' </summary>
    Private Sub dgvNonConnectable_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvNonConnectable.CellEnter
        Try
            Dim iTrackableColumnIndex As Integer = dgvNonConnectable.Columns.IndexOf(dgvNonConnectable.Columns("TrackableNo"))
            ' The current cell is moved to TrackableNo once this entry completes, and F2 is sent
            ' there so the cell enters edit mode straight away. Any error is ignored.
            If e.ColumnIndex = iTrackableColumnIndex Then
                SendKeys.Send("{F2}")
            Else
                ' Moving the current cell is posted through BeginInvoke so it runs after this
                ' CellEnter event has finished.
                Me.BeginInvoke(New CellFocusDelegate(AddressOf SetTrackableCell), e.RowIndex, iTrackableColumnIndex)
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    Private Delegate Sub CellFocusDelegate(ByVal iRowIndex As Integer, ByVal iColumnIndex As Integer)
    ''' <summary>
    ''' Runs from the posted call; a row index that no longer exists throws and is ignored.
    ''' </summary>
    Private Sub SetTrackableCell(ByVal iRowIndex As Integer, ByVal iColumnIndex As Integer)
        Try
            dgvNonConnectable.CurrentCell = dgvNonConnectable.Rows(iRowIndex).Cells(iColumnIndex)
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' it is event trigger when non connectable dataGridView column changed
    ''' </summary>
    ''' <param name="Sender"></param>
    ''' <param name="e">"e.ProposedValue " gets the new cell value </param>
    ''' <remarks></remarks>
    Private Sub NonConnectable_ColChange(ByVal Sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        ' Validates a TrackableNo typed into a non-connectable row and links or releases the
        ' matching trackable item.
        Try
            Dim drDealItem As DataRow
            Dim iDealItemID As Integer
            Select Case e.Column.ColumnName
                Case "TrackableNo"
                    ' A Nothing value is replaced by 0 without any lookup.
                    If e.ProposedValue Is Nothing Then
                        e.ProposedValue = 0
                    Else
                        iDealItemID = CInt(e.Row("DealItemID"))
                        drDealItem = dsNonConnectable.Tables("tblDealItem").Select("DealItemID = " & iDealItemID)(0)
                        ' Searches only format type 1 and only this row's product, among items
                        ' with status 1.
                        Dim udtProdcut As Product = ScanTrackableItem(CStr(e.ProposedValue), 1, True, CInt(drDealItem("ProductID")))
                        ' An unknown number becomes DBNull, so the cell clears and no item is
                        ' linked.
                        If udtProdcut.pTrackableItemID = 0 Then
                            e.ProposedValue = DBNull.Value
                        Else
                            ' When the row already holds a different item, that item is released
                            ' to status 1 before the new one is taken.
                            If Not IsDBNull(drDealItem("TrackableItem")) AndAlso CInt(drDealItem("TrackableItem")) <> udtProdcut.pTrackableItemID Then
                                UpdateInventory(0, CInt(drDealItem("TrackableItem")), ItemStatusID:=1)
                            End If
                            ' The item ID is stored before its status is set to 3, so a second
                            ' scan of the same number no longer matches status 1.
                            drDealItem("TrackableItem") = udtProdcut.pTrackableItemID
                            UpdateInventory(CInt(drDealItem("ProductID")), udtProdcut.pTrackableItemID, 3)
                        End If
                    End If

            End Select

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region
End Class
