' Lets the user pick one already-sold trackable item for a connection component of a given product
' type, and hands the choice back to the connection wizard that owns the form. The constructor
' builds an in-memory details table from the sale order tables passed in and the session's cached
' product and component tables. It keeps only items whose supplier and product class fit the
' component. On load that table is bound through a sorted view to the grid, whose columns and
' colours are then set up. The select button reads the hidden ID cells of the single chosen row
' and writes them into the owning wizard, which decides whether the dialog may close.
Imports Calritro.View.Common

Public Class frmDespatchedProductSerchForB2B
    ''' <summary>
    ''' View over mdtProductDetails that the grid binds to; created in the constructor but given its
    ''' table only on load, and only when rows exist.
    ''' </summary>
    Private mdvResult As DataView
    Private mConnectionDefinitionID As Integer
    Private mProductTypeID As Integer
    ''' <summary>
    ''' Sale order tables supplied by the caller; items link to their detail through
    ''' SaleOrderDetailID.
    ''' </summary>
    Private mdtSaleOrderItem As DataTable
    Private mdtSaleOrderDetail As DataTable
    Private dtConnectionDefinitionComponentProductClass As DataTable
    Private dtConnectionDefinitionComponent As DataTable
    Private dtProduct As DataTable
    ''' <summary>
    ''' Rows shown in the grid, one per accepted sale order item; its schema comes from
    ''' CreateProductDetailStrcture and its rows from CreateProductDetails.
    ''' </summary>
    Private mdtProductDetails As DataTable

    ''' <summary>
    ''' Fills mdtProductDetails before the form is shown: it finds the component for this connection
    ''' and product type, walks each non-connectable sale order detail of that type and each of its
    ''' items, and adds an item only when its product exists in the cache, its supplier fits and its
    ''' product class is linked to the component.
    ''' </summary>
    Public Sub New(ByVal ConnectionDefinitionID As Integer, ByVal ProductTypeID As Integer, ByVal dtSaleOrderItem As DataTable, ByVal dtSaleOrderDetail As DataTable)
        Dim intComponentSupplierID As Integer
        Try
            ' This call is required by the Windows Form Designer.
            InitializeComponent()
            mConnectionDefinitionID = ConnectionDefinitionID
            mProductTypeID = ProductTypeID
            mdtSaleOrderItem = dtSaleOrderItem
            mdtSaleOrderDetail = dtSaleOrderDetail
            Dim intSaleOrderDetailID As Integer = 0
            Dim intProductID As Integer = 0
            Dim intSupplierID As Integer = 0
            Dim intProductClassID As Integer = 0
            Dim intConnectionDefinitionComponentID As Integer = 0
            'create structure for details grid
            mdtProductDetails = New DataTable
            mdvResult = New DataView
            ' The schema must exist before any CreateProductDetails call below adds rows.
            CreateProductDetailStrcture()
            dtConnectionDefinitionComponentProductClass = cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
            dtConnectionDefinitionComponent = cSession.dsCache.Tables("tblConnectionDefinitionComponent")
            dtProduct = cSession.dsCache.Tables("tblProduct")
            'Get details from frmB2BConnectionWizard
            Dim drConnectionDefinitionComponent() As DataRow
            ' Only the first matching component row is used; if none matches, the component ID and
            ' supplier both stay 0.
            drConnectionDefinitionComponent = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID = " + CStr(mConnectionDefinitionID) + "and ProductTypeID = " + CStr(mProductTypeID))
            If drConnectionDefinitionComponent IsNot Nothing AndAlso drConnectionDefinitionComponent.Length > 0 Then
                intConnectionDefinitionComponentID = IIf(IsDBNull(drConnectionDefinitionComponent(0)("ConnectionDefinitionComponentID")), 0, drConnectionDefinitionComponent(0)("ConnectionDefinitionComponentID"))
                intComponentSupplierID = IIf(IsDBNull(drConnectionDefinitionComponent(0)("SupplierID")), 0, drConnectionDefinitionComponent(0)("SupplierID"))

            End If
            Dim drSaleOrderDetail() As DataRow
            ' Details of other product types, or with bIsConnectable set to True, are skipped; a
            ' null bIsConnectable counts as False, and CurrentRows leaves out deleted rows.
            drSaleOrderDetail = mdtSaleOrderDetail.Select("ProductTypeID =" + CStr(mProductTypeID) + "and IsNull(bIsConnectable, False) =False", Nothing, DataViewRowState.CurrentRows)
            For i As Integer = 0 To drSaleOrderDetail.Length - 1
                Dim drSODetail As DataRow
                drSODetail = drSaleOrderDetail(i)
                intSaleOrderDetailID = IIf(IsDBNull(drSODetail("SaleOrderDetailID")), 0, drSODetail("SaleOrderDetailID"))
                Dim drSaleOrderItem() As DataRow
                ' Reads the constructor argument, which is the same table stored in
                ' mdtSaleOrderItem.
                drSaleOrderItem = dtSaleOrderItem.Select("SaleOrderDetailID =" + CStr(intSaleOrderDetailID))
                If drSaleOrderItem IsNot Nothing AndAlso drSaleOrderItem.Length > 0 Then
                    For Each drSOItem As DataRow In drSaleOrderItem
                        intProductID = IIf(IsDBNull(drSOItem("ProductID")), 0, drSOItem("ProductID"))
                        intSupplierID = IIf(IsDBNull(drSOItem("SupplierID")), 0, drSOItem("SupplierID"))
                        Dim drProduct() As DataRow
                        drProduct = dtProduct.Select("ProductID =" + CStr(intProductID))
                        If drProduct IsNot Nothing AndAlso drProduct.Length > 0 Then
                            intProductClassID = IIf(IsDBNull(drProduct(0)("ProductClassID")), 0, drProduct(0)("ProductClassID"))
                        End If
                        ' A component supplier of 0 accepts any item supplier; otherwise they must
                        ' be equal, so with component supplier 7, an item from supplier 7 passes
                        ' and one from supplier 9 is skipped.
                        If drProduct.Length > 0 AndAlso (intComponentSupplierID = 0 Or intComponentSupplierID = intSupplierID) Then
                            Dim drConnectionDefinitionComponentProductClass() As DataRow
                            ' The product's class must be listed against the chosen component in
                            ' the cached link table, or the item is not offered.
                            drConnectionDefinitionComponentProductClass = dtConnectionDefinitionComponentProductClass.Select("ProductClassID =" + CStr(intProductClassID) + "and ConnectionDefinitionComponentID = " + CStr(intConnectionDefinitionComponentID))
                            If drConnectionDefinitionComponentProductClass IsNot Nothing AndAlso drConnectionDefinitionComponentProductClass.Length > 0 Then
                                ' Only the first product row found for the ID is copied into the
                                ' grid row.
                                CreateProductDetails(drProduct(0), drSOItem)
                            End If
                        End If
                    Next
                End If
            Next

        Catch ex As Exception
            ' Any failure while loading propagates to the code creating the form, so construction
            ' fails instead of showing a partial list.
            Throw (ex)
        End Try
    End Sub

    Private Sub dgvDetails_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub

    Private Sub frmDespatchedProductSerchForB2B_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' With no matching items the grid is left unbound and unstyled, though the form still
            ' opens.
            If mdtProductDetails IsNot Nothing AndAlso mdtProductDetails.Rows.Count > 0 Then
                mdvResult.Table = mdtProductDetails
                mdvResult.AllowNew = False
                ' Edits are allowed on existing rows, but rows cannot be added or deleted through
                ' the view.
                mdvResult.AllowEdit = True
                mdvResult.AllowDelete = False
                mdvResult.Sort = "ProductCode"
                dgvDetails.DataSource = mdvResult
                ' Columns are defined after binding, and GridStyling runs last so its settings win
                ' over those made in CreateGridColumnStyle.
                CreateGridColumnStyle()
                GridStyling(dgvDetails)
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    Private Sub CreateGridColumnStyle()
        Try
            ' With auto-generation off, only the columns added below appear; clearing first stops
            ' a repeat call from doubling them.
            dgvDetails.AutoGenerateColumns = False
            dgvDetails.EnableHeadersVisualStyles = False
            dgvDetails.RowHeadersVisible = True
            dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            With dgvDetails.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Product Code", "ProductCode", 125, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Product Description", "ProductDescription", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Trackable Item Details", "TrackableDetails", 300, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' In the four ID columns below, both leading text arguments equal the field name
                ' that btnSelect_Click reads by, and the argument after -1 is False where the
                ' three text columns pass True.
                .Add(mCommon.AddDataGridViewColumn("ProductID", "ProductID", 20, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("TrackableItemID", "TrackableItemID", 20, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("ProductTypeID", "ProductTypeID", 20, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("SaleOrderDetailID", "SaleOrderDetailID", 20, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
            End With
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only sets appearance properties on the grid it is given; no data or columns are touched.
    ''' </summary>
    Public Sub GridStyling(ByRef dgv As DataGridView)
        Try
            ' Hides the row headers that CreateGridColumnStyle turned on, since this runs after it
            ' during load.
            dgv.RowHeadersVisible = False
            Dim colFaceColor As System.Drawing.Color
            Dim dgvColStyleHead As New DataGridViewCellStyle
            Dim dgvColStyleCell As New DataGridViewCellStyle
            Dim dgvColStyleAltCell As New DataGridViewCellStyle

            With dgvColStyleHead
                .WrapMode = DataGridViewTriState.True
                ' Header cells use a blue fill with white bold text and wrap long titles.
                .BackColor = System.Drawing.Color.FromArgb(110, 150, 214)
                .ForeColor = System.Drawing.Color.FromArgb(255, 255, 255)
                .Font = New Font("Tahoma", 8, FontStyle.Bold)
            End With

            With dgvColStyleCell
                .BackColor = System.Drawing.Color.GhostWhite
                .ForeColor = System.Drawing.Color.MidnightBlue
                .Font = New Font("Tahoma", 8)

                .SelectionBackColor = Color.LightSeaGreen
                .SelectionForeColor = Color.Yellow
            End With

            With dgvColStyleAltCell
                .BackColor = Color.FromArgb(170, 201, 233)
                .ForeColor = System.Drawing.Color.MidnightBlue
                ' Selection colours equal the normal ones, so selecting a row does not change how
                ' its header looks.
                .SelectionBackColor = .BackColor
                .SelectionForeColor = .ForeColor
            End With

            With dgv
                .BackColor = System.Drawing.Color.GhostWhite
                .BackgroundColor = System.Drawing.Color.FromArgb(228, 235, 247)
                .BorderStyle = BorderStyle.None
                .GridColor = Color.RoyalBlue
                .ColumnHeadersDefaultCellStyle = dgvColStyleHead
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
                .RowsDefaultCellStyle = dgvColStyleCell
                ' Setting both the rows default and the row template applies the cell style to
                ' existing and newly created rows.
                .RowTemplate.DefaultCellStyle = dgvColStyleCell
                .EnableHeadersVisualStyles = False
                .RowHeadersDefaultCellStyle = dgvColStyleAltCell
            End With

        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies product fields and the item's trackable fields into one new grid row; a null source
    ''' value stays null in the row.
    ''' </summary>
    Private Sub CreateProductDetails(ByVal drProdcutData As DataRow, ByVal drSaleOrderItemData As DataRow)
        Try
            Dim drProductDetails As DataRow
            ' NewRow gives a row with the details schema and its default values, which every
            ' assignment below then overwrites.
            drProductDetails = mdtProductDetails.NewRow
            drProductDetails("ProductCode") = drProdcutData("ProductCode")
            drProductDetails("ProductDescription") = drProdcutData("Name")
            drProductDetails("TrackableDetails") = drSaleOrderItemData("TrackableInfo")
            drProductDetails("ProductID") = drProdcutData("ProductID")
            drProductDetails("TrackableItemID") = drSaleOrderItemData("TrackableItemID")
            drProductDetails("ProductTypeID") = drProdcutData("ProductTypeID")
            drProductDetails("SaleOrderDetailID") = drSaleOrderItemData("SaleOrderDetailID")
            ' The row joins the table only once every field is set, so a failed copy leaves no
            ' half-filled row.
            mdtProductDetails.Rows.Add(drProductDetails)
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Defines the seven grid columns: three text columns that default to an empty string, and four
    ''' Int64 ID columns that default to 0.
    ''' </summary>
    Private Sub CreateProductDetailStrcture()
        'This sub is used to createstructure for details grid
        Try
            'create new column product code
            Dim mProductCode As New DataColumn()
            mProductCode.ColumnName = "ProductCode"
            mProductCode.DataType = Type.GetType("System.String")
            mProductCode.DefaultValue = ""

            'create new column product description
            Dim mProductDescription As New DataColumn()
            mProductDescription.ColumnName = "ProductDescription"
            mProductDescription.DataType = Type.GetType("System.String")
            mProductDescription.DefaultValue = ""

            'create new column TrackableDetails
            Dim mTrackableDetails As New DataColumn()
            mTrackableDetails.ColumnName = "TrackableDetails"
            mTrackableDetails.DataType = Type.GetType("System.String")
            mTrackableDetails.DefaultValue = ""


            'create new column ProductID
            Dim mProductID As New DataColumn()
            mProductID.ColumnName = "ProductID"
            ' IDs are stored as Int64, but btnSelect_Click parses them with Int32.Parse, so a
            ' value past the Int32 range makes selection fail with a message instead of returning
            ' a choice.
            mProductID.DataType = Type.GetType("System.Int64")
            mProductID.DefaultValue = 0

            'create new column TrackableItemID
            Dim mTrackableItemID As New DataColumn()
            mTrackableItemID.ColumnName = "TrackableItemID"
            mTrackableItemID.DataType = Type.GetType("System.Int64")
            mTrackableItemID.DefaultValue = 0


            'create new column ProductTypeID
            Dim mProductTypeID As New DataColumn()
            mProductTypeID.ColumnName = "ProductTypeID"
            mProductTypeID.DataType = Type.GetType("System.Int64")
            mProductTypeID.DefaultValue = 0

            'create new column SaleOrderDetailID
            Dim mSaleOrderDetailID As New DataColumn()
            mSaleOrderDetailID.ColumnName = "SaleOrderDetailID"
            mSaleOrderDetailID.DataType = Type.GetType("System.Int64")
            mSaleOrderDetailID.DefaultValue = 0



            'add columns of mProductdetail table
            mdtProductDetails.TableName = "Details"
            mdtProductDetails.Columns.Add(mProductCode)
            mdtProductDetails.Columns.Add(mProductDescription)
            mdtProductDetails.Columns.Add(mTrackableDetails)
            mdtProductDetails.Columns.Add(mProductID)
            mdtProductDetails.Columns.Add(mTrackableItemID)
            mdtProductDetails.Columns.Add(mProductTypeID)
            mdtProductDetails.Columns.Add(mSaleOrderDetailID)

        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            Dim intProductID As Integer
            Dim intTrackableIemID As Integer
            Dim intProductTypeID As Integer
            Dim intSaleOrderDetailID As Integer
            ' Exactly one selected row is needed; zero or several rows give an information message
            ' and leave the form open.
            If IsNothing(dgvDetails.SelectedRows) Then
                mCommon.MsgBox("No Items selected.", MsgBoxStyle.Information, "salestar connect")
            ElseIf dgvDetails.SelectedRows.Count = 0 Then
                mCommon.MsgBox("No Items selected.", MsgBoxStyle.Information, "salestar connect")
            ElseIf dgvDetails.SelectedRows.Count > 1 Then
                mCommon.MsgBox("No sale order selected.", MsgBoxStyle.Information, "salestar connect")
            ElseIf dgvDetails.SelectedRows.Count = 1 Then
                ' Each ID goes through its string form, so a null cell turns into an empty string
                ' and Int32.Parse throws, which the catch below shows as a message.
                intProductID = Int32.Parse(dgvDetails.SelectedRows(0).Cells("ProductID").Value.ToString())
                intTrackableIemID = Int32.Parse(dgvDetails.SelectedRows(0).Cells("TrackableItemID").Value.ToString())
                intProductTypeID = Int32.Parse(dgvDetails.SelectedRows(0).Cells("ProductTypeID").Value.ToString())
                intSaleOrderDetailID = Int32.Parse(dgvDetails.SelectedRows(0).Cells("SaleOrderDetailID").Value.ToString())
                ' If the owner is not the connection wizard, the click does nothing and the form
                ' stays open.
                If TypeOf SalestarOwner Is frmB2BConnectionWizard Then
                    ' The wizard's TrackableItemID property is keyed by product, product type and
                    ' sale order detail, and the chosen trackable item ID is written under that
                    ' key.
                    DirectCast(SalestarOwner, frmB2BConnectionWizard).TrackableItemID(intProductID, intProductTypeID, intSaleOrderDetailID) = intTrackableIemID
                    ' The wizard decides whether the search is complete; until it says so, the
                    ' form stays open for another pick.
                    If Not DirectCast(SalestarOwner, frmB2BConnectionWizard).SeachCompleted Then
                        Exit Sub
                    End If

                    ' Setting DialogResult ends a modal showing of this form with OK.
                    Me.DialogResult = DialogResult.OK
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub frmDespatchedProductSerchForB2B_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Runs on every resize and sets the start position to the centre of the screen each time.
        Me.StartPosition = FormStartPosition.CenterScreen
    End Sub
End Class
