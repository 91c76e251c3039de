' Windows Forms view for adding products to a price book and removing them from it, driven by a
' presenter that is created lazily and receives this form. On load the form builds a header from
' the price book's category, effective date and network, and gives its three grids the same column
' layout. It then hands control to the presenter. Grid contents live as named tables in the shared
' DataSet mDS: GenerateGridDataSource builds a table from a list of PriceBookCommission items, or
' reuses an existing one, and the selection helpers read the ticked ProductIDs back from those
' tables. Fields such as mSelectedProductID, bInvalidCheck and bLoaded carry state between these
' steps.
Imports Calritro.View.Common
Imports Calritro.View.Common.wsPriceBookAPI


Partial Public Class frmAddRemovePriceBookProducts
    Inherits Calritro.View.Common.frmBase
    Implements Calritro.View.PriceBook.IAddRemovePriceBookProductsView

#Region " Properties "

    Private Property Presenter() As Calritro.View.Presenter.PriceBook.AddRemovePriceBookProductsPresenter
        Get
            ' Created on first access with this form as its view, so every later call shares one
            ' presenter until the setter replaces it.
            If objPresenter Is Nothing Then
                objPresenter = New Calritro.View.Presenter.PriceBook.AddRemovePriceBookProductsPresenter(Me)
            End If
            Return objPresenter
        End Get
        Set(ByVal Value As Calritro.View.Presenter.PriceBook.AddRemovePriceBookProductsPresenter)
            objPresenter = Value
        End Set
    End Property

#End Region

#Region "Private Methods"

    ' Loading Grid Column
    Private Sub CreateGridColumns(ByRef dgvDetails As DataGridView)
        Try
            ' Clearing first lets the method run again on the same grid without duplicating
            ' columns. The settings below give a single-cell-selection, header-less grid whose
            ' rows users can't add, delete or resize.
            dgvDetails.Columns.Clear()

            dgvDetails.AutoGenerateColumns = False
            dgvDetails.EnableHeadersVisualStyles = False
            dgvDetails.RowHeadersVisible = False
            dgvDetails.MultiSelect = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.CellSelect
            dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            dgvDetails.AllowUserToResizeRows = False
            dgvDetails.ColumnHeadersVisible = False
            dgvDetails.AllowUserToResizeColumns = False

            With dgvDetails.Columns
                ' Column order matters because SelectUnselectAll addresses IsSelect and
                ' ProductName by index 1 and 2. The ID columns get width 0, and only IsSelect is a
                ' checkbox column.
                .Add(mCommon.AddDataGridViewColumn("", "ProductID", 0, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.Text, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))
                .Add(mCommon.AddDataGridViewColumn("", "IsSelect", 40, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.CheckBox, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing, False))
                .Add(mCommon.AddDataGridViewColumn("", "ProductName", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.Text, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                .Add(mCommon.AddDataGridViewColumn("", "TariffID", 0, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.Text, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))
                .Add(mCommon.AddDataGridViewColumn("", "ProductTypeID", 0, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.Text, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))
            End With

            ' ProductName fills whatever width is left after the fixed 40-pixel checkbox column.
            dgvDetails.Columns.Item("ProductName").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            mCommon.GridStyling(dgvDetails)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Resetting mSelectedProductID to 0 and dropping the handset table means the next handset call
    ''' to GenerateGridDataSource can't reuse old rows and builds a fresh table.
    ''' </summary>
    Private Sub ClearCombinationSelectParams()
        Try
            Me.bInvalidFocus = False

            mSelectedProductID = 0
            If mDS.Tables.Contains(cHandsetTable) Then
                mDS.Tables.Remove(cHandsetTable)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub Initialize()
        Try
            Dim ctl As ComboBox
            Dim strData As String = String.Empty
            ' Fifteen spaces separate header parts and are added only between parts, never before
            ' the first. With category "Gold" and no date or network, the header is "Category:
            ' Gold", because the colon is padded to three characters.
            Dim strPadText As String = String.Empty.PadLeft(15)

            lblHeader.Text = String.Empty

            If Not PriceBook Is Nothing Then lblPriceBook.Text = PriceBook.Values(0)
            If Not PriceBookCategory Is Nothing AndAlso Not PriceBookCategory.Values(0) Is Nothing Then strData = mCommon.TranslateText("Category", "") & ":".PadRight(3) & PriceBookCategory.Values(0).Trim
            ' DateTime.MinValue means no effective date, so that part is left out.
            If Me.EffectiveFrom > DateTime.MinValue Then
                If strData.Trim.Length > 0 Then strData = String.Concat(strData, strPadText)
                strData &= mCommon.TranslateText("Effective From", "") & ":".PadRight(3) & Me.EffectiveFrom.Date.ToString("dd MMM yyyy")
            End If
            If Not Network Is Nothing AndAlso Not Network.Values(0) Is Nothing Then
                If strData.Trim.Length > 0 Then strData = String.Concat(strData, strPadText)
                strData &= mCommon.TranslateText("Network", "") & ":".PadRight(3) & Network.Values(0).Trim
            End If
            lblHeader.Text = strData

            chkShowCombinations.Checked = False
            pnlGenerateAllCombinations.Visible = False

            ' All three grids share one column layout.
            Me.CreateGridColumns(dgvProductsNotInPriceBook)
            Me.CreateGridColumns(dgvProductsInPriceBook)
            Me.CreateGridColumns(dgvHandsetForTariff)

            chkProductsNotInPriceBookOnlyActive.Checked = True
            chkProductsInPriceBookOnlyActive.Checked = True
            chkHandsetsOnlyActive.Checked = True

            mIsAllCombinationsLoaded = False

            ' GetAll matches the exact runtime type, so controls derived from ComboBox are not
            ' widened.
            For Each ctl In GetAll(Me, GetType(ComboBox))
                ctl.DropDownWidth = 350
            Next
            ' Set last, so bLoaded is True only after every step above has succeeded.
            Me.bLoaded = True
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Ticks or unticks every row and does nothing when the grid is Nothing or empty. The current
    ''' cell is moved onto each row's checkbox before its value is set, then parked on the first
    ''' row's ProductName cell.
    ''' </summary>
    Private Sub SelectUnselectAll(ByRef dgv As DataGridView, ByVal bIsSelect As Boolean)
        Try
            If (Not dgv Is Nothing) AndAlso (dgv.Rows.Count > 0) Then
                Dim iCount As Integer
                For iCount = 0 To dgv.Rows.Count - 1
                    dgv.CurrentCell = dgv.Rows.Item(iCount).Cells(1)
                    dgv.Rows(iCount).Cells("IsSelect").Value = bIsSelect
                Next
                dgv.CurrentCell = dgv.Rows.Item(0).Cells(2)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub ProductsAddRemove()
        Try
            ' bInvalidCheck is True only while this runs, and the Finally resets it even when a
            ' step throws.
            bInvalidCheck = True
            ClearCombinationSelectParams()
            If dgvProductsInPriceBook.Rows.Count > 0 Then
                ' Clearing before reassigning makes the move to row 0's ProductName count as a
                ' change of current cell, even when that cell was already current.
                dgvProductsInPriceBook.CurrentCell = Nothing
                dgvProductsInPriceBook.CurrentCell = dgvProductsInPriceBook.Rows.Item(0).Cells("ProductName")
            Else
                ' With no products in the price book, the handset grid is unbound instead.
                dgvHandsetForTariff.DataSource = Nothing
            End If
        Catch ex As Exception
            Throw ex
        Finally
            bInvalidCheck = False
        End Try
    End Sub

#End Region

#Region "IAddRemovePriceBookProductsView (Public Methods)"

    ' Price Book Product List from Data Table
    Private Function PriceBookCommissionProductList(ByVal dtName As String) As List(Of PriceBookCommission)
        Try
            ' Returns Nothing, not an empty list, when the table is absent or has no rows.
            ' Otherwise it gives one item per row with only ProductID filled, and DBNull becomes
            ' 0.
            If Not mDS.Tables.Contains(dtName) Then Return Nothing
            Dim dtPriceBookPDStr As DataTable = mDS.Tables(dtName)
            If (dtPriceBookPDStr Is Nothing) OrElse (dtPriceBookPDStr.Rows.Count = 0) Then Return Nothing

            Dim oListPBPDS As List(Of PriceBookCommission) = New List(Of PriceBookCommission)
            Dim oPriceBookPDS As PriceBookCommission = Nothing
            For Each objRow As DataRow In dtPriceBookPDStr.Rows
                oPriceBookPDS = New PriceBookCommission

                oPriceBookPDS.ProductID = IIf(IsDBNull(objRow.Item("ProductID")), 0, objRow.Item("ProductID"))
                oListPBPDS.Add(oPriceBookPDS)
            Next
            Return oListPBPDS
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ' Creating Data Table for Grid
    Public Function GenerateGridDataSource(ByVal lData As List(Of PriceBookCommission), _
                                            ByVal strTable As String, _
                                            ByVal bHandset As Boolean, _
                                            ByVal bIsSelect As Boolean) As System.Data.DataTable _
        Implements Calritro.View.PriceBook.IAddRemovePriceBookProductsView.GenerateGridDataSource
        Try
            Dim bIsDataExist As Boolean = False

            ' A handset table is kept only when a product is selected and the table already holds
            ' rows whose TariffID equals it, for example mSelectedProductID 7 with rows at
            ' TariffID 7. Any other existing table of that name is dropped so it can be rebuilt.
            If bHandset AndAlso mDS.Tables.Contains(strTable) Then
                If mSelectedProductID <> 0 Then
                    Dim drSelect As DataRow() = mDS.Tables.Item(strTable).[Select]("TariffID=" & mSelectedProductID.ToString & "")
                    If drSelect.Count > 0 Then
                        bIsDataExist = True
                    Else
                        mDS.Tables.Remove(strTable)
                    End If
                Else
                    mDS.Tables.Remove(strTable)
                End If
            ElseIf mDS.Tables.Contains(strTable) Then
                mDS.Tables.Remove(strTable)
            End If

            If Not lData Is Nothing AndAlso lData.Count > 0 Then
                ' A reused handset table already has its columns, and the rows added below are
                ' appended to the rows already in it.
                If Not bIsDataExist Then
                    mDS.Tables.Add(strTable)
                    With mDS.Tables(strTable).Columns
                        .Add("ProductID", GetType(Int32))
                        .Add("IsSelect", GetType(Boolean))
                        .Add("ProductName", GetType(String))
                        If Not bHandset Then .Add("ProductTypeID", GetType(Int32))
                        If bHandset Then .Add("TariffID", GetType(Int32))
                    End With
                End If

                lData.ForEach(Sub(p As PriceBookCommission)
                                Dim dr As DataRow = mDS.Tables.Item(strTable).NewRow
                                ' Handset rows store the handset's ID and name and keep the item's
                                ' ProductID as TariffID. Other rows store the product itself, and
                                ' their ProductTypeID column is created but not set here, so it
                                ' stays DBNull.
                                dr("ProductID") = If(bHandset, p.HandsetProductID, p.ProductID)
                                If bHandset Then dr("TariffID") = p.ProductID
                                dr("ProductName") = If(bHandset, p.HandsetName, p.ProductName)
                                dr("IsSelect") = bIsSelect
                                mDS.Tables.Item(strTable).Rows.Add(dr)
                            End Sub)
                ' Sorting the DefaultView leaves row order in the table itself unchanged; grids
                ' bound to the table show the sorted view.
                mDS.Tables.Item(strTable).DefaultView.Sort = "ProductName"

                Return mDS.Tables.Item(strTable)
            ElseIf bIsDataExist Then
                Return mDS.Tables.Item(strTable)
            End If
            Return Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function GetAll(ByVal control As Control, ByVal type As System.Type) As IEnumerable(Of Control)
        Try
            ' Recurses depth-first, so the descendants of each child come before the direct
            ' children. The Where keeps only controls whose type is exactly the given one, and the
            ' query walks the tree lazily when enumerated.
            Dim controls = control.Controls.Cast(Of Control)()

            Return controls.SelectMany(Function(ctrl) GetAll(ctrl, type)) _
                           .Concat(controls) _
                           .Where(Function(c) c.[GetType]() Is type)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub ShowHideCombinationPanel(ByVal bShow As Boolean)
        Try
            If bShow Then
                ' For a Width of 920, the first splitter gets 900/3-25 = 275 and the second gets
                ' 300+7.5 = 307.5, which CInt rounds to the even 308. Hiding gives 900/2-20 = 430,
                ' roughly thirds versus halves.
                SplitContainer1.SplitterDistance = CInt((Me.Width - 20) / 3 - 25)
                SplitContainer2.SplitterDistance = CInt((Me.Width - 20) / 3 + 7.5)
            Else
                SplitContainer1.SplitterDistance = CInt((Me.Width - 20) / 2 - 20)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Function GetAddedProductList() As List(Of Integer)
        Try
            ' Collects the ProductIDs of ticked rows in the products-not-in table. It returns
            ' Nothing, not an empty list, when the table is missing or nothing is ticked, so
            ' callers must test for Nothing.
            If mDS.Tables.Contains(cProductsNotInTable) Then
                Dim drSelected As DataRow() = mDS.Tables(cProductsNotInTable).[Select]("IsSelect=True")
                If (Not drSelected Is Nothing) AndAlso (drSelected.Count > 0) Then
                    Dim objlistSelhand As List(Of Integer) = New List(Of Integer)()
                    For Each dr As DataRow In drSelected
                        objlistSelhand.Add(dr("ProductID"))
                    Next
                    Return objlistSelhand
                End If
                Return Nothing
            End If
            Return Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function GetRemovedProductList() As List(Of Integer)
        Try
            ' Works like GetAddedProductList but over the in-price-book table, giving the products
            ' to remove, with the same Nothing result when the table is missing or nothing is
            ' ticked.
            If mDS.Tables.Contains(cProductsInTable) Then
                Dim drSelected As DataRow() = mDS.Tables(cProductsInTable).[Select]("IsSelect=True")
                If (Not drSelected Is Nothing) AndAlso (drSelected.Count > 0) Then
                    Dim objlistSelhand As List(Of Integer) = New List(Of Integer)()
                    For Each dr As DataRow In drSelected
                        objlistSelhand.Add(dr("ProductID"))
                    Next
                    Return objlistSelhand
                End If
                Return Nothing
            End If
            Return Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "Frm Control Events"

    Private Sub frmAddRemovePriceBookProducts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Initialize runs before the presenter's OnFormLoad, so the header, grid columns and
            ' bLoaded are in place before the presenter acts. Errors go to a message box instead
            ' of propagating, and the Finally restores the cursor either way.
            MyBase.Cursor = cSession.BusyMousePointer

            ' Form Initialization
            Initialize()

            ' Raise Presenter 
            Presenter.OnFormLoad()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "calritro connect")
        Finally
            MyBase.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

#End Region

End Class
