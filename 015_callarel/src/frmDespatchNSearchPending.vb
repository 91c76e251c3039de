' Lets the user pick a sale order that is waiting for despatch and reports which despatch, if any,
' should be opened for it. On load, the grid is styled, its fixed columns are added, and pending
' sale orders for the logged-in site, employee and dealer are fetched from the web service and
' bound to it. Select resolves the chosen sale to an existing despatch with status 1 or 3, stores
' both IDs and closes the form. The caller reads DespatchID and SaleID after the form has closed.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmDespatchNSearchPending

#Region "Class variables"
    ''' <summary>
    ''' Both IDs stay 0 if the form is closed without a successful selection, so callers must treat
    ''' 0 as "nothing chosen".
    ''' </summary>
    Private mintDespatchID As Integer = 0
    Private mintSaleID As Integer = 0
#End Region

#Region "class properties"
    Public ReadOnly Property DespatchID() As Integer
        Get
            Return mintDespatchID
        End Get
    End Property

    Public ReadOnly Property SaleID() As Integer
        Get
            Return mintSaleID
        End Get
    End Property
#End Region

#Region "constructor"
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

    ''' <summary>
    ''' Because AutoGenerateColumns is off, only the columns added in GridDraw appear, whatever
    ''' extra columns the bound table holds.
    ''' </summary>
    Private Sub GridInitialize()
        Try
            mCommon.GridStyling(dgvDetails)
            dgvDetails.AutoGenerateColumns = False
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            dgvDetails.AllowUserToOrderColumns = False
            dgvDetails.AllowUserToResizeColumns = True
            dgvDetails.AllowUserToResizeRows = False
            dgvDetails.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgvDetails.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgvDetails.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            dgvDetails.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
            dgvDetails.MultiSelect = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDetails.RowHeadersVisible = False
            dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' The second argument of each column becomes the name that later code looks up, as in
    ''' Columns("SaleDate") for sorting and Cells("SaleOrderRef") in ActionDespatch, so renaming one
    ''' breaks those lookups.
    ''' </summary>
    Private Sub GridDraw()
        Try
            'SaleOrderID
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("SaleOrderID", "SaleOrderID", 50, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            'SaleDate
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Sale Date", "SaleDate", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            'CustomerName
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Customer/Dealer", "CustomerName", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            'SaleOrderRef
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Sale Reference", "SaleOrderRef", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            'ChannelName
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Channel", "ChannelName", 75, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            'SaleOrderStatusDescription
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Sale Status", "SaleOrderStatusDescription", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            'IsPartialDeliveryAcceptedDescription
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Partial Delivery", "IsPartialDeliveryAcceptedDescription", 125, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            ' The column is hidden rather than left out because ActionDespatch reads the sale ID
            ' from the selected row's cells.
            dgvDetails.Columns("SaleOrderID").Visible = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub ListPendingDespatch()
        Try
            lblCount.Text = ""

            Dim byt() As Byte
            ' The service returns the DataSet as a compressed byte array, which
            ' mCommon.DecompressDataSet unpacks into the DataSet below.
            byt = oWS.SaleOrderSearchByWarehouseStatusByte(3, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.DealerCode)
            Dim ds As DataSet
            Dim intSize As Integer
            ds = mCommon.DecompressDataSet(byt, intSize)

            ' Binding to the DefaultView lets ActionDespatch cast DataSource back to a DataView
            ' and reach the underlying table and its relations.
            dgvDetails.DataSource = ds.Tables("tblSaleByWarehouseStatus").DefaultView
            ' Sorting ascending puts the oldest pending sale at the top.
            dgvDetails.Sort(dgvDetails.Columns("SaleDate"), System.ComponentModel.ListSortDirection.Ascending)
            ' The count is taken after binding, giving text such as "[4] record(s) found." with
            ' the suffix passed through translation.
            lblCount.Text = "[" & dgvDetails.Rows.Count & "] " & Calritro.View.Common.mCommon.TranslateText("record(s) found.", "")

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub ActionDespatch()
        Try
            ' Every route that does not end in a selection leaves the stored IDs unchanged and
            ' keeps the form open.
            If IsNothing(dgvDetails.SelectedRows) Then
                MsgBox("No despatch selected", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            ElseIf dgvDetails.SelectedRows.Count = 0 Then
                MsgBox("No despatch selected", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            Else
                Dim dt As DataTable = CType(dgvDetails.DataSource, DataView).Table
                ' The filter is built from the cell's text, so a sale ID of 512 gives "SaleOrderID
                ' = 512". A selected row whose sale is missing from the table counts as no
                ' selection.
                Dim drSales() As DataRow = dt.Select("SaleOrderID = " & dgvDetails.SelectedRows(0).Cells("SaleOrderID").Value.ToString)
                If drSales.Length = 0 Then
                    MsgBox("No despatch selected", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                Else
                    Dim drSaleToDetails() As DataRow = drSales(0).GetChildRows("SaleToDetail")

                    ' Despatches are searched by the selected row's sale reference, with the
                    ' dealer code from the session; every other criterion is a fixed value.
                    Dim ds As DataSet = oWS.DespatchSearch("", dgvDetails.SelectedRows(0).Cells("SaleOrderRef").Value.ToString, 0, New Date(1800, 1, 1), New Date(1800, 1, 1), 0, 0, "", 0, 2, 2, "", cSession.DealerCode)
                    ' If several despatches have status 1 or 3, the first row returned is taken.
                    Dim drDespatch As DataRow() = ds.Tables("tblDespatch").Select("DespatchStatusID=1 OR DespatchStatusID=3")
                    If drDespatch.Length = 0 Then
                        ' A DespatchID of 0 alongside a valid SaleID tells the caller that the
                        ' sale has no despatch in status 1 or 3 yet.
                        mintDespatchID = 0
                        mintSaleID = CInt(dgvDetails.SelectedRows(0).Cells("SaleOrderID").Value)
                    Else
                        mintDespatchID = CInt(drDespatch(0).Item("DespatchID"))
                        mintSaleID = CInt(dgvDetails.SelectedRows(0).Cells("SaleOrderID").Value)
                    End If

                    ' Closing hands control back to the caller, which then reads the two
                    ' properties.
                    Me.Close()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    'events
    Private Sub frmDespatchNSearchPending_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The order matters: columns must exist before binding, and ListPendingDespatch sorts on
        ' the SaleDate column that GridDraw adds.
        Try
            Call GridInitialize()
            Call GridDraw()
            Call ListPendingDespatch()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            ' Closing from here leaves DespatchID and SaleID at whatever values they already held.
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            ' A failed lookup inside ActionDespatch shows its own message and leaves the form
            ' open, so the user can pick again.
            Call ActionDespatch()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
