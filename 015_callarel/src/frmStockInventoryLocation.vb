' Shows one product's stock quantities for each location of one site in a grid, and each location
' row can expand to show its bin/bulk sub-rows. On load the grid is styled, then Search fetches a
' DataSet from the web service and adds one empty row per location. The RowsAdded handler fills
' every new row from the shared dtView table. Clicking a location's image cell inserts or removes
' its child rows, and RowsAdded fills inserted rows from the bin table filtered by LocationID. The
' mbRefreshing flag and the row-index fields tell RowsAdded whether it is filling location headers
' or child rows.
Option Compare Text
Option Strict Off

Imports Calritro.View.Common
Imports Calritro.View.Stock

Public Class frmStockInventoryLocation

#Region " local variables "

    ''' <summary>
    ''' While True, RowsAdded returns at once; Search sets it around clearing the grid.
    ''' </summary>
    Private mbRemoveing As Boolean = False
    ''' <summary>
    ''' True during Search's bulk add, so RowsAdded treats each new row as a location header read
    ''' from dtView at e.RowIndex; False means the rows are children inserted by an expand.
    ''' </summary>
    Private mbRefreshing As Boolean = False
    ''' <summary>
    ''' miFromRowIndex and miToRowIndex bound the inclusive range of grid rows holding the child
    ''' rows being inserted, and RowsAdded refills that whole range.
    ''' </summary>
    Private miFromRowIndex As Integer = 0
    Private miToRowIndex As Integer = 0
    ''' <summary>
    ''' Grid index of the location row last clicked in column 0. -1 means none, and then RowsAdded
    ''' leaves dtView as the location table.
    ''' </summary>
    Private miClickedRow As Integer = -1
    Private dsSearch As DataSet
    ''' <summary>
    ''' Shared by all handlers: Search sets it to the location table, and clicks and RowsAdded
    ''' replace it with one location's filtered bin table.
    ''' </summary>
    Private dtView As DataTable
    ''' <summary>
    ''' Set by the constructor. The value 4 hides grid column 3; any other value hides column 2.
    ''' </summary>
    Private miColumnType As Integer
    ''' <summary>
    ''' Each image copies its resource, or falls back to an empty 16x16 bitmap when the resource is
    ''' Nothing, so image cells always get a bitmap.
    ''' </summary>
    Private PLUS As Bitmap = If(WinResourceFile.ss_sub_plus_16 Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.ss_sub_plus_16))
    Private MINUS As Bitmap = If(WinResourceFile.ss_sub_minus_16 Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.ss_sub_minus_16))
    Private BLANK As Bitmap = If(WinResourceFile.blank Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.blank))
    ''' <summary>
    ''' FontNormal goes into column templates; FontBold marks location header rows.
    ''' </summary>
    Private FontNormal As New Font("Tahoma", 7)
    Private FontBold As New Font("Tahoma", 7, FontStyle.Bold)
    Private miProductID As Integer
    Private miSiteID As Integer
    Private bIsVisibleGRNView As Boolean = False
    Private iStatus As Integer = 0
    Private icategorySiteID As Integer = 0
    Private icategoryProductID As Integer = 0

    Public Property IsVisibleGRNView() As Boolean
        Get
            Return bIsVisibleGRNView
        End Get
        Set(ByVal value As Boolean)
            bIsVisibleGRNView = value
        End Set
    End Property

    ''' <summary>
    ''' Status, CategorySiteID and CategoryProductID are read only by btnViewGRNs_Click, which
    ''' passes them to the GRN details form.
    ''' </summary>
    Public Property Status() As Integer
        Get
            Return (iStatus)
        End Get
        Set(ByVal value As Integer)
            iStatus = value
        End Set
    End Property

    Public Property CategorySiteID() As Integer
        Get
            Return icategorySiteID
        End Get
        Set(ByVal value As Integer)
            icategorySiteID = value
        End Set
    End Property

    Public Property CategoryProductID() As Integer
        Get
            Return (icategoryProductID)
        End Get
        Set(ByVal value As Integer)
            icategoryProductID = value
        End Set
    End Property

#End Region

#Region " Init "

    ''' <summary>
    ''' Stores the column mode, site and product that Search later sends to the web service.
    ''' </summary>
    Public Sub New(ByVal ColumnType As Integer, ByVal SiteID As Integer, ByVal ProductID As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.miColumnType = ColumnType
        Me.miSiteID = SiteID
        Me.miProductID = ProductID
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch. It resets the expand state, fetches the data, then adds one
    ''' row per location while mbRefreshing is True, so RowsAdded fills each row as a header.
    ''' </summary>
    Private Sub Search()
        Try

            miFromRowIndex = 0
            miToRowIndex = 0
            ' Resetting to -1 keeps RowsAdded from replacing dtView with a bin table while headers
            ' are being added.
            miClickedRow = -1
            mbRemoveing = True
            dgvDetails.Rows.Clear()
            mbRemoveing = False
            GridStyling(dgvDetails)
            dgvDetails.RowHeadersVisible = False
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            mbRefreshing = True
            ' The returned DataSet is read through two tables: tblStockInventoryLocation for
            ' headers and tblStockInventoryLocationBinBulk for child rows.
            dsSearch = oWS.StockInventoryLocationSearch(miSiteID, miProductID, cSession.DealerCode)
            dgvDetails.Columns(0).Visible = True
            dgvDetails.Columns(1).Width = 185

            If miColumnType = 4 Then
                dgvDetails.Columns(3).Visible = False
            Else
                dgvDetails.Columns(2).Visible = False
            End If

            If (dsSearch IsNot Nothing) Then

                If (dsSearch.Tables("tblStockInventoryLocation") IsNot Nothing) AndAlso _
                (dsSearch.Tables("tblStockInventoryLocation").Rows.Count > 0) Then

                    ' dtView must be set before rows are added because RowsAdded reads
                    ' dtView.Rows(e.RowIndex). Rows are appended in order, so grid row i matches
                    ' table row i.
                    dtView = dsSearch.Tables("tblStockInventoryLocation")
                    Dim i As Integer = 0
                    For Each r As DataRow In dsSearch.Tables("tblStockInventoryLocation").Rows
                        dgvDetails.Rows.Add(New DataGridViewRow)
                    Next
                End If
            End If
            mbRefreshing = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Styles the grid and its column templates; Load calls it before Search.
    ''' </summary>
    Private Sub IniSettings()
        Try
            GridStyling(dgvDetails)
            dgvDetails.RowHeadersVisible = False
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False

            AddHandler dgvDetails.RowsAdded, AddressOf dgvDetails_RowsAdded

            ' Column 0 (the image column) is left alone. Column 1 is left aligned, the other
            ' columns right aligned; column 8 is blue and columns 13 and 14 are red.
            For Each dgvc As DataGridViewColumn In dgvDetails.Columns
                If dgvc.Index > 0 Then
                    dgvc.CellTemplate.Style.Font = FontNormal
                    dgvc.SortMode = DataGridViewColumnSortMode.NotSortable
                    If dgvc.Index = 1 Then
                        dgvc.CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Else
                        dgvc.CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        If dgvc.Index = 8 Then
                            dgvc.CellTemplate.Style.ForeColor = Color.Blue
                        ElseIf dgvc.Index = 13 Or dgvc.Index = 14 Then
                            dgvc.CellTemplate.Style.ForeColor = Color.Red
                        End If
                    End If
                End If
            Next


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

#Region " Util "

    ''' <summary>
    ''' Returns only the bin/bulk rows whose LocationID matches. It returns Nothing when LocationID
    ''' is 0 or less, when no DataSet is loaded, or when nothing matches.
    ''' </summary>
    Private Function TableToView(ByVal LocationID As Integer) As DataTable
        Try

            If (LocationID > 0 And dsSearch IsNot Nothing) Then

                If (dsSearch.Tables("tblStockInventoryLocationBinBulk") IsNot Nothing) AndAlso _
                (dsSearch.Tables("tblStockInventoryLocationBinBulk").Select("LocationID =" & LocationID).Length > 0) Then

                    Dim dsList As New DataSet
                    ' Merging the selected DataRow array copies the rows into a new DataSet under
                    ' the source table's name, so looking up that name returns just this
                    ' location's rows.
                    dsList.Merge(dsSearch.Tables("tblStockInventoryLocationBinBulk").Select("LocationID =" & LocationID))
                    Return dsList.Tables("tblStockInventoryLocationBinBulk")
                End If
            End If

            Return Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return Nothing
        End Try
    End Function

#End Region

#Region " Event "

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Order matters: IniSettings styles the grid before Search fills it. btnViewGRNs shows only
    ''' when IsVisibleGRNView is True and the ItemSearch user-right check passes.
    ''' </summary>
    Private Sub frmStockInventoryLocation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            pnlSelection.Visible = False
            IniSettings()
            Search()
            If bIsVisibleGRNView = True Then
                Dim bAllowUserRights As Boolean = False
                If (CheckUserRight(Rights.ItemSearch, bAllowUserRights, False)) Then
                    btnViewGRNs.Visible = True
                Else
                    btnViewGRNs.Visible = False
                End If
            Else
                btnViewGRNs.Visible = False
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Toggles a location row when its image cell in column 0 is clicked. Header clicks (RowIndex
    ''' -1) and child rows tagged "BLANK" are ignored.
    ''' </summary>
    Private Sub dgvDetails_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellContentClick

        Try
            If e.RowIndex = -1 Then
                Exit Sub
            End If
            If e.ColumnIndex = 0 Then
                Dim iChildRows As Integer = 0
                Dim cell As DataGridViewTextBoxCell = dgvDetails.Rows(e.RowIndex).Cells(1)
                Dim img As DataGridViewImageCell = dgvDetails.Rows(e.RowIndex).Cells(0)

                ' Tags are Objects compared to strings; Option Strict Off allows this and Option
                ' Compare Text makes the match case-insensitive.
                If img.Tag IsNot Nothing AndAlso img.Tag <> "BLANK" Then

                    ' Recorded before the inserts so RowsAdded can find the clicked location's
                    ' LocationID in Cells(1).Tag.
                    miClickedRow = e.RowIndex

                    If cell.Tag IsNot Nothing Then
                        dtView = TableToView(cell.Tag)
                        iChildRows = dtView.Rows.Count

                        If iChildRows > 0 Then

                            If (img.Tag = "EXPAND") Then
                                img.Value = MINUS
                                img.Tag = "COLLAPS"
                                ' Rows are inserted one at a time after the clicked row. For
                                ' example, clicking row 2 with 3 bin rows sets From to 3 while To
                                ' steps through 3, 4, 5. Each insert raises RowsAdded, which
                                ' refills rows 3..To from dtView rows 0 onward.
                                miFromRowIndex = e.RowIndex + 1
                                miToRowIndex = e.RowIndex
                                For i As Integer = 0 To iChildRows - 1
                                    miToRowIndex += 1
                                    dgvDetails.Rows.Insert(miToRowIndex, New DataGridViewRow)
                                Next
                            Else
                                ' Collapsing removes the same number of rows directly below the
                                ' clicked row. This assumes the bin row count has not changed
                                ' since the expand.
                                miToRowIndex = e.RowIndex + 1
                                For i As Integer = 0 To iChildRows - 1
                                    dgvDetails.Rows.RemoveAt(miToRowIndex)
                                Next
                                img.Value = PLUS
                                img.Tag = "EXPAND"
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Fills each newly added row. When mbRefreshing is True it writes one location header;
    ''' otherwise it rewrites every child row from miFromRowIndex to miToRowIndex.
    ''' </summary>
    Private Sub dgvDetails_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvDetails.RowsAdded
        Try
            Dim iSerialRemainingQty As Decimal = 0
            If mbRemoveing Then Exit Sub
            Dim iNextRow As Integer = 0
            Dim row As DataGridViewRow = dgvDetails.Rows(e.RowIndex)
            Dim cell As New DataGridViewTextBoxCell
            Dim img As DataGridViewImageCell

            If miClickedRow >= 0 Then
                cell = dgvDetails.Rows(miClickedRow).Cells(1)
                ' Rebuilds dtView as the clicked location's bin table. The header branch relies on
                ' miClickedRow being -1 so dtView stays the location table.
                dtView = TableToView(CType(cell.Tag.ToString, Integer))
            End If
            img = dgvDetails.Rows(e.RowIndex).Cells(0)
            If Not mbRefreshing Then

                iNextRow = 0
                ' The row at index i takes bin row iNextRow, so child rows keep the bin table's
                ' order. Each child gets the BLANK image, which makes it unclickable.
                For i As Integer = miFromRowIndex To miToRowIndex
                    iSerialRemainingQty = 0
                    row = dgvDetails.Rows(i)
                    img = dgvDetails.Rows(i).Cells(0)
                    'infomation
                    row.Cells(1).Value = dtView.Rows(iNextRow)("Name")
                    row.Cells(2).Value = dtView.Rows(iNextRow)("QtyInStock")
                    row.Cells(3).Value = dtView.Rows(iNextRow)("QtyReturnPool")

                    iNextRow += 1
                    img.Value = BLANK
                    img.Tag = "BLANK"
                Next

            Else
                'header
                If (dsSearch.Tables("tblStockInventoryLocationBinBulk") IsNot Nothing) AndAlso _
                (dsSearch.Tables("tblStockInventoryLocationBinBulk").Select("LocationID =" & dtView.Rows(e.RowIndex)("LocationID")).Length > 0) Then
                    ' A header gets the plus image and the "EXPAND" tag only when the bin table
                    ' has rows for its LocationID; otherwise it gets the blank image.
                    img.Value = PLUS
                    img.Tag = "EXPAND"
                Else
                    img.Value = BLANK
                    img.Tag = "BLANK"
                End If
                row.Cells(1).Value = dtView.Rows(e.RowIndex)("Name")
                ' The LocationID kept in the Tag is what the click handler and RowsAdded use later
                ' to filter the bin table.
                row.Cells(1).Tag = dtView.Rows(e.RowIndex)("LocationID")
                row.Cells(1).Style.Font = FontBold
                row.Cells(2).Value = dtView.Rows(e.RowIndex)("QtyInStock")
                row.Cells(2).Style.Font = FontBold
                row.Cells(3).Value = dtView.Rows(e.RowIndex)("QtyReturnPool")
                row.Cells(3).Style.Font = FontBold
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try



    End Sub

#End Region

    ''' <summary>
    ''' Opens the GRN details form modally, with this form as owner, passing the three category
    ''' properties. It disposes the form once the dialog closes.
    ''' </summary>
    Private Sub btnViewGRNs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewGRNs.Click
        Dim frm As New frmStockDetailsWithActualCost(iStatus, icategorySiteID, icategoryProductID)
        frm.SalestarOwner = Me
        frm.StartPosition = FormStartPosition.CenterParent
        frm.ShowDialog()
        frm.Dispose()
    End Sub
End Class
