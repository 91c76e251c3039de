' Shows a supplier's live stock and price for one product, for a deal's trackable products or for
' a list of products. Each constructor stores the selection and loads the supplier's product list.
' On Load the grid columns are built, the supplier's login details are fetched, and supplier
' product codes are gathered and sent to the integration service. The result is then bound with
' unrecognised rows in red. When the owner is a purchase order form, closing copies quantities,
' prices and row colours back into its detail grid. Option Compare Text makes the string = test in
' the closing handler case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Public Class frmCheckAvalibilty
    '////////////////////////
    'Global Declaration
    '/////////////////////////
    Private mdsStock As DataSet
    ''' <summary>
    ''' Default view of the first result table; it is the grid's data source and is reset on every
    ''' bind.
    ''' </summary>
    Private dvData As DataView
    ''' <summary>
    ''' LoadData checks the selection in a fixed order: mProductID when above zero, then mDealID
    ''' when not -1, then mProductIDArr.
    ''' </summary>
    Private mSupplierid As Integer
    Private mProductID As Integer
    Private mProductIDArr() As Integer
    Private mDealID As Integer
    ''' <summary>
    ''' Filled by GetTPointSuppier from the e-business supplier row and passed unchanged to the
    ''' availability call.
    ''' </summary>
    Private mUserName, mPassWord, mURL As String
    ''' <summary>
    ''' This supplier's product list, loaded by every constructor; it maps ProductID to
    ''' SupplierProductCode and back.
    ''' </summary>
    Private dtProductSuppiler As DataTable
    ''' <summary>
    ''' Sent as the channel to the availability service, except when the owner is a purchase order
    ''' form, which always sends "PURCHASE".
    ''' </summary>
    Private mChannel As String = ""
    ''' <summary>
    ''' mSupplierid and mDealID stay 0 here, so the product list is read for supplier 0 and LoadData
    ''' takes the deal branch with deal 0.
    ''' </summary>
    Public Sub New()
        ' //////////////////////////////////////
        ' This call is required by the Windows Form Designer.
        ' //////////////////////////////////////
        InitializeComponent()
        ' //////////////////////////////////////
        ' Add any initialization after the InitializeComponent() call.
        ' ///////////////////////////////////////
        GetSuppilerProductDetails()
    End Sub
    ''' <summary>
    ''' A positive ProductID wins over dealID in LoadData, so the deal is only used when ProductID
    ''' is zero or less.
    ''' </summary>
    Public Sub New(ByVal Supplierid As Integer, ByVal ProductID As Integer, Optional ByVal dealID As Integer = -1)
        ' //////////////////////////////////////
        ' This call is required by the Windows Form Designer.
        ' //////////////////////////////////////
        InitializeComponent()
        ' //////////////////////////////////////
        ' Add any initialization after the InitializeComponent() call.
        ' ///////////////////////////////////////
        mSupplierid = Supplierid
        mProductID = ProductID
        mDealID = dealID
        GetSuppilerProductDetails()
    End Sub
    ''' <summary>
    ''' Sets mDealID to -1 so LoadData skips the deal branch and reaches the array branch, since
    ''' mProductID stays 0.
    ''' </summary>
    Public Sub New(ByVal Supplierid As Integer, ByVal ProductID() As Integer)
        ' //////////////////////////////////////
        ' This call is required by the Windows Form Designer.
        ' //////////////////////////////////////
        InitializeComponent()
        ' //////////////////////////////////////
        ' Add any initialization after the InitializeComponent() call.
        ' ///////////////////////////////////////
        mSupplierid = Supplierid
        mProductIDArr = ProductID
        mDealID = -1
        GetSuppilerProductDetails()
    End Sub

    ''' <summary>
    ''' Must be set before the form loads, because LoadData reads it during Load.
    ''' </summary>
    Public WriteOnly Property Channel() As String
        Set(ByVal value As String)
            mChannel = value
        End Set
    End Property
    '//////////////////////////////////////////////////
    ' Function       :	CreateGridColumnStyle
    '				    set datagrid column style.				    
    ' Throws         :	None
    '//////////////////////////////////////////////////
    Private Sub CreateGridColumnStyle()
        Try
            ' /////////////////////////////////////////////////
            ' Grid style
            '//////////////////////////////////////////////////
            mCommon.GridStyling(dgvResults)

            dgvResults.AllowUserToAddRows = False
            dgvResults.AllowUserToDeleteRows = False
            ' Without auto generation only the five columns below appear, each bound by its data
            ' property name to a result column.
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.RowHeadersWidth = 22
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            With dgvResults.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Product Name", "Name", 214, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Supplier Product Code", "ProductCode", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Available Qty", "QtyInStock", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Supplier Price", "CostPrice", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "#.00"))
                ' The unrecognised column is still added so BindSearchResult can read its cell by
                ' name for every row.
                .Add(mCommon.AddDataGridViewColumn("Unrecognised", "unrecognised", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, , , , , , , , , , False))
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    '//////////////////////////////////////////////////
    ' Function      :	BindSearchResult
    '				    BindSearchResult to grid.				    
    ' Throws        :	None
    '//////////////////////////////////////////////////

    Private Sub BindSearchResult()
        Try
            ' Clears the earlier binding first; if LoadData never called the service, mdsStock is
            ' Nothing and the grid stays empty.
            dvData = Nothing
            dgvResults.DataSource = Nothing
            ' Display result set
            If mdsStock Is Nothing Then Exit Sub


            ' Get first table as Data view
            dvData = mdsStock.Tables(0).DefaultView
            With dvData
                .AllowDelete = False
                .AllowEdit = True
                .AllowNew = False
            End With

            dgvResults.DataSource = dvData
            Dim Col As DataGridViewColumn
            For Each row As DataGridViewRow In dgvResults.Rows
                ' A DBNull flag counts as False, so only rows explicitly flagged True get red text
                ' in every column.
                If IIf(row.Cells("unrecognised").Value Is DBNull.Value, False, row.Cells("unrecognised").Value) = True Then
                    For Each Col In dgvResults.Columns
                        row.Cells(Col.Name).Style.ForeColor = Color.Red
                    Next
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub LoadData()
        Try

            Dim indx As Integer = 0
            Dim Rows() As DataRow
            Dim dsSupplier As DataSet
            Dim dsDealItem As DataSet
            Dim SelectClause As String
            Dim ProductCode() As String = Nothing
            ' An unknown supplier only shows a message; loading goes on with the empty supplier
            ' name.
            dsSupplier = oWS.SupplierList(mSupplierid, cSession.DealerCode)
            If dsSupplier.Tables(0).Rows.Count > 0 Then
                lblSupplierName.Text = dsSupplier.Tables(0).Rows(0)("Name")
            Else
                mCommon.MsgBox("Invalid supplier", MsgBoxStyle.Information, "calritro connect")
            End If

            Me.Cursor = Cursors.WaitCursor
            If mProductID > 0 Then

                ' One slot; it stays Nothing when the product has no row for this supplier, which
                ' later stops the service call.
                ReDim ProductCode(0)
                SelectClause = "ProductID =" & mProductID
                Rows = dtProductSuppiler.Select(SelectClause)
                If Rows.Length > 0 Then
                    ProductCode.SetValue(Rows(0)("SupplierProductCode"), indx)
                End If

            ElseIf mDealID <> -1 Then
                ' For Product Deal
                dsDealItem = oWS.DealList(cSession.DealerCode, mDealID)

                If Not dsDealItem Is Nothing AndAlso dsDealItem.Tables("tblDealItem").Rows.Count > 0 Then
                    If dsDealItem.Tables("tblDealItem").Select("bTrackable = True").Length > 0 Then
                        ' The array is sized to the trackable items, but indx only moves on a
                        ' match, so trailing slots can stay Nothing.
                        ReDim ProductCode(dsDealItem.Tables("tblDealItem").Select("bTrackable = True").Length - 1)
                        indx = 0
                        For Each DealItemRow As DataRow In dsDealItem.Tables("tblDealItem").Select("bTrackable = True")
                            ' Only supplier rows with a non-empty code count here; the array
                            ' branch below does not filter empty codes.
                            Rows = dtProductSuppiler.Select(" isnull(SupplierProductCode,'') <> ''   and ProductID =" & DealItemRow("ProductID"))
                            If Rows.Length > 0 Then
                                ProductCode.SetValue(Rows(0)("SupplierProductCode"), indx)
                                indx = indx + 1
                            End If
                        Next
                    End If
                End If
            ElseIf mProductIDArr.Length > 0 Then
                ' Same sizing rule as the deal branch; for 3 ids with 2 matches the array holds 2
                ' codes and one trailing Nothing.
                ReDim ProductCode(mProductIDArr.Length - 1)
                indx = 0
                For Each id As Integer In mProductIDArr
                    Rows = dtProductSuppiler.Select("ProductID =" & id)
                    If Rows.Length > 0 Then
                        ProductCode.SetValue(Rows(0)("SupplierProductCode"), indx)
                        indx = indx + 1
                    End If
                Next
            End If
            Me.Cursor = Cursors.Arrow

            Me.Cursor = Cursors.WaitCursor
            Dim dsResult As DataSet
            ' Calls the service only when the first slot is filled; because matches fill from slot
            ' 0, an empty first slot means nothing matched.
            If ProductCode IsNot Nothing AndAlso ProductCode.Length > 0 AndAlso Not ProductCode(0) Is Nothing Then
                Dim ws As New wsi.wsIntegration
                ' The integration service URL comes from the uppercased session server path, with
                ' WSMAIN replaced by wsIntegration.
                ws.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")
                dsResult = ws.GetDSProductAvailability(IIf(TypeOf CalritroOwner Is frmPurchaseOrderDetails, "PURCHASE", mChannel), ProductCode, mUserName, mPassWord, mURL, cSession.DealerCode)
                mdsStock = Nothing
                mdsStock = dsResult

                ' The grid binds Name and unrecognised, so they are added when the service result
                ' lacks them.
                If mdsStock.Tables(0).Columns("Name") Is Nothing Then
                    mdsStock.Tables(0).Columns.Add("Name", Type.GetType("System.String"))
                End If
                If mdsStock.Tables(0).Columns("unrecognised") Is Nothing Then
                    mdsStock.Tables(0).Columns.Add("unrecognised", Type.GetType("System.Boolean"))
                End If

                If dsResult.Tables(0).Rows.Count > 0 Then
                    Dim vRows = dsResult.Tables(0).Select
                    For Each rowPrd In vRows
                        ' Quotes are doubled so the code can sit inside the quoted Select filter.
                        Rows = dtProductSuppiler.Select("SupplierProductCode ='" & rowPrd("ProductCode").ToString.Replace("'", "''") & "'")
                        If Rows.Length > 0 Then
                            ' The name comes from the cached product table. A product missing from
                            ' the cache is flagged unrecognised. A code missing from the supplier
                            ' list leaves the flag null, so that row shows in normal colour.
                            Dim resultrows = cSession.dsCache.Tables("tblProduct").Select("ProductID =" & Rows(0)("ProductID"))
                            If resultrows.Length > 0 Then
                                rowPrd("Name") = resultrows(0)("Name")
                                rowPrd("unrecognised") = False
                            Else
                                rowPrd("unrecognised") = True
                            End If
                        End If
                    Next
                End If
                Dim NewRow As DataRow
                ' Requested codes that the service did not return get placeholder rows, with null
                ' quantity and price and the flag True, so they show red. Nothing slots left by
                ' unmatched products are skipped.
                For Each ProdCode In ProductCode
                    If ProdCode Is Nothing Then Continue For
                    Rows = dsResult.Tables(0).Select("ProductCode = '" & ProdCode.Replace("'", "''") & "'")
                    If Rows.Length <= 0 Then
                        NewRow = dsResult.Tables(0).NewRow()
                        dsResult.Tables(0).Rows.Add(NewRow)
                        Dim Prodrows() As DataRow
                        Prodrows = dtProductSuppiler.Select("SupplierProductCode ='" & ProdCode.Replace("'", "''") & "'")
                        If Prodrows.Length > 0 Then
                            Dim resultrows = cSession.dsCache.Tables("tblProduct").Select("ProductID =" & Prodrows(0)("ProductID"))
                            If resultrows.Length > 0 Then
                                NewRow("Name") = resultrows(0)("Name")
                            End If
                        End If
                        NewRow("ProductCode") = ProdCode
                        NewRow("QtyInStock") = DBNull.Value
                        NewRow("CostPrice") = DBNull.Value
                        NewRow("unrecognised") = True
                    End If
                Next
            End If
            Me.Cursor = Cursors.Arrow
        Catch ex As Exception
            ' Resets the cursor on failure too, since the wait cursor may still be set.
            Me.Cursor = Cursors.Arrow
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Looks up this supplier in the e-business list and copies its login, password and address
    ''' into the fields; they stay Nothing when the supplier is not listed.
    ''' </summary>
    Private Function GetTPointSuppier() As Boolean
        Try
            Dim Rows() As DataRow
            Dim ds As DataSet
            ds = oWS.EBusinessSupplierList(cSession.DealerCode)
            If Not ds Is Nothing Then
                If ds.Tables(0).Rows.Count > 0 Then
                    Rows = ds.Tables(0).Select("SupplierID=" & mSupplierid)
                    If Rows.Length > 0 Then
                        mPassWord = Rows(0)("password")
                        mUserName = Rows(0)("LoginID")
                        mURL = Rows(0)("AddressToSend")
                    End If
                End If
            End If
            If mURL Is Nothing OrElse mURL.Trim.Equals("") Then
                Return False
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
    ''' <summary>
    ''' Public and called from every constructor, so dtProductSuppiler is loaded before Load runs
    ''' LoadData.
    ''' </summary>
    Public Sub GetSuppilerProductDetails()
        Try
            dtProductSuppiler = oWS.SuppliersProductList(mSupplierid, 0, cSession.DealerCode).Tables(0)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub frmCheckAvalibilty_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Only a purchase order owner gets results copied back; its detail grid must be bound
            ' to a DataView.
            If TypeOf CalritroOwner Is frmPurchaseOrderDetails Then
                Dim Rows() As DataRow
                For Each rowResult As DataGridViewRow In dgvResults.Rows
                    ' Matches the owner row by trimmed supplier code and updates only the first
                    ' match; available quantity is always copied, price only when not null.
                    Rows = (DirectCast(DirectCast(CalritroOwner, frmPurchaseOrderDetails).dgvDetails.DataSource, DataView).Table.Select("SupplierProductCode='" & rowResult.Cells("ProductCode").Value.ToString.Trim & "'"))
                    Rows(0)("SupplierAvailableQty") = rowResult.Cells("QtyInStock").Value
                    If Not IsDBNull(rowResult.Cells("CostPrice").Value) Then
                        Rows(0)("ProductPrice") = rowResult.Cells("CostPrice").Value

                    End If

                    For Each dgvrow As DataGridViewRow In DirectCast(CalritroOwner, frmPurchaseOrderDetails).dgvDetails.Rows
                        If dgvrow.Cells("SupplierProductCode").Value.ToString.Trim = rowResult.Cells("ProductCode").Value.ToString.Trim Then
                            For Each col As DataGridViewCell In dgvrow.Cells
                                ' Copies the first cell's colour, so rows shown red here are also
                                ' red in the owner's grid.
                                col.Style.ForeColor = rowResult.Cells(0).Style.ForeColor
                            Next
                            Exit For
                        End If
                    Next
                Next
                ' Refreshes the owner grid's current edit so the changed values show.
                DirectCast(CalritroOwner, frmPurchaseOrderDetails).dgvDetails.RefreshEdit()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Order matters: columns must exist before binding, credentials before LoadData sends them,
    ''' and LoadData fills mdsStock before BindSearchResult reads it.
    ''' </summary>
    Private Sub frmCheckAvalibilty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            CreateGridColumnStyle()
            GetTPointSuppier()
            LoadData()
            BindSearchResult()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Closing this way still runs FormClosing, so results are copied to the owner.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
