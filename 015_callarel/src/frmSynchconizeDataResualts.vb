' Shows the first table of a passed-in DataSet in a read-only grid with a fixed set of columns,
' and lets the user open a row's product in the web application. The constructor first builds the
' columns and only then binds the data, so the grid shows just those columns. The bound view is
' kept in a field so the click handler can read the current row's ProductID and ProductTypeID
' through the form's BindingContext. Mouse moves over the Details column switch the cursor to a
' hand.
Option Compare Text

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports Calritro.View.Common


Public Class frmSynchconizeDataResualts

    ''' <summary>
    ''' Default view of the first table; bound to the grid and also used to find the current row on
    ''' click.
    ''' </summary>
    Dim dvSearchData As DataView
    Dim mds As DataSet

    Public Sub New(ByVal ResualtData As DataSet)
        MyBase.New()
        InitializeComponent()
        ' The DataSet must hold at least one table, or binding fails and shows an error message.
        mds = ResualtData
        ' Columns must exist, with auto-generation off, before BindSearchResult sets the
        ' DataSource; otherwise every table column would be added.
        CreateGridColumnStyle()
        BindSearchResult()
    End Sub

    Private Sub BindSearchResult()
        Try
            ' DefaultView belongs to the table, so the edit, delete and add flags set here also
            ' apply to anything else using that table's default view.
            dvSearchData = mds.Tables(0).DefaultView
            With dvSearchData
                .AllowDelete = False
                .AllowEdit = False
                .AllowNew = False
            End With
            dgvResults.DataSource = dvSearchData
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = False
            dgvResults.AllowUserToDeleteRows = False
            ' Keeps the grid to the columns added below even though the table may carry more
            ' fields, such as ProductID and ProductTypeID.
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.RowHeadersWidth = 22

            ' Lets long names and descriptions wrap inside the fixed-width columns.
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgvResults.Columns
                ' Clears any columns already on the grid so only the ones added below remain.
                .Clear()
                .Add(AddDataGridViewColumn("Name", "Name", 220, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Product Code", "ProductCode", 80, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Account Code", "AccountCode", 80, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Active", "bisActive", 50, DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Description", "Description", 220, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                ' The Details image column is added only for admin users on products, so for other
                ' users the Details branches in the event handlers never match.
                If AccessPermited(PermissionModule.Product, PermissionLevel.Admin, cSession.LogedInEmployeeID) Then
                    .Add(AddDataGridViewColumn("Product Details", "Details", 80, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.ImageColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, WinResourceFile.ss_main_product))
                End If

            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub dgvResults_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellContentClick
        Try
            ' Row index -1 is the header row, which has no data to open.
            If e.RowIndex = -1 Then Exit Sub
            If dgvResults.Columns(e.ColumnIndex).Name = "Details" Then
                ' The row is read from the view's current position rather than from e.RowIndex, so
                ' it depends on the clicked row being the current one.
                Dim cm As CurrencyManager = DirectCast(BindingContext(dvSearchData), CurrencyManager)
                Dim ProductID As Integer = CInt(Val(DirectCast(cm.Current, DataRowView)("ProductID")))
                Dim strName As String = CStr(DirectCast(cm.Current, DataRowView)("Name"))
                Dim ProductTypeID As Integer = CInt(DirectCast(cm.Current, DataRowView)("ProductTypeID"))

                OpenProductFromWebApplication(ProductID, ProductTypeID)

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvResults_CellMouseMove(sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvResults.CellMouseMove
        Try
            If e.RowIndex = -1 Then Exit Sub
            ' Uses the same column-name test as the click handler, so the hand cursor shows only
            ' where a click opens a product.
            If dgvResults.Columns(e.ColumnIndex).Name = "Details" Then
                Me.Cursor = Cursors.Hand
            Else
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
