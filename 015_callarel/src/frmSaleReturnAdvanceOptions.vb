' Lets the user set a return reason, destination, location and comment for each tangible item
' being returned on a sale, using a grid bound to the caller's returned-items dataset. The caller
' fills the four data properties before the form loads; Load styles the grid and builds its
' columns from those lookups. Accept asks for confirmation on stock returns, then hands the same
' dataset back to the owning frmSaleReturnOptions and has it reload its return items.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmSaleReturnAdvanceOptions
    Private mdsReturnItems As DataSet
    Private mdsSiteLocation As DataTable
    Private mdsReturnReason As DataTable
    Private mdtReturnDestination As DataTable
    Public Property ReturnItemDataset() As DataSet
        Get
            Return mdsReturnItems
        End Get
        Set(ByVal value As DataSet)
            mdsReturnItems = value
        End Set
    End Property
    ''' <summary>
    ''' Adds a ReturnLocationID column if it is missing and copies each row's LocationID into it, so
    ''' the Return Location combo can use ReturnLocationID as its value member. Assigning the table
    ''' again keeps the existing column and only recopies the values. The table must not be Nothing
    ''' and must have a LocationID column.
    ''' </summary>
    Public Property SiteLocationDataset()
        Get
            Return mdsSiteLocation
        End Get
        Set(ByVal value)
            mdsSiteLocation = value
            Dim dc As DataColumn

            If mdsSiteLocation.Columns("ReturnLocationID") Is Nothing Then
                dc = New DataColumn("ReturnLocationID", Type.GetType("System.Int32"))
                mdsSiteLocation.Columns.Add(dc)
            End If
            Dim drAdd As DataRow
            For Each drAdd In mdsSiteLocation.Rows
                drAdd("ReturnLocationID") = drAdd("LocationID")
            Next
        End Set
    End Property
    Public Property ReturnReasonDataset()
        Get
            Return mdsReturnReason
        End Get
        Set(ByVal value)
            mdsReturnReason = value
        End Set
    End Property
    Public Property ReturnDestination()
        Get
            Return mdtReturnDestination
        End Get
        Set(ByVal value)
            mdtReturnDestination = value
        End Set
    End Property
    Private bReturnDesignationChange As Boolean = False

    Private Sub frmSaleReturnAdvanceOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'overwrite settings from base form
            Me.Text = mCommon.TranslateText("sale return advanced options", "")

            ' Needs all four data properties already set; if one is Nothing, the error is caught
            ' inside BindAdvanceDataGrid and shown there.
            BindAdvanceDataGrid()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgvSaleReturnAdvance_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSaleReturnAdvance.CellValueChanged

    End Sub

    ''' <summary>
    ''' Having this handler means the grid raises no error dialog of its own for bad cell values,
    ''' such as a combo value missing from its lookup list; such errors pass silently.
    ''' </summary>
    Private Sub dgvSaleReturnAdvance_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvSaleReturnAdvance.DataError
        Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click
        Try
            ' Walks every row of the first table, not just the non-intangible rows shown in the
            ' grid. Each row with ReturnStatusID 1 gets its own prompt, and a single No leaves the
            ' form open without passing anything back.
            For Each dr As DataRow In ReturnItemDataset.Tables(0).Rows
                If dr("ReturnStatusID") = 1 Then 'return to stock
                    If mCommon.MsgBox("Do you wish to return this to in stock?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information Or MsgBoxStyle.DefaultButton2, "calritro connect") = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If
                End If
            Next
            ' Throws if the owner is not a frmSaleReturnOptions; the catch below shows the message
            ' and the form stays open.
            CType(CalritroOwner, frmSaleReturnOptions).ReturnedItemsDataSet = ReturnItemDataset
            CType(CalritroOwner, frmSaleReturnOptions).LoadSaleReturnItem(0)
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Function BindAdvanceDataGrid()
        Try

            mCommon.GridStyling2(dgvSaleReturnAdvance)

            ' Only rows with bIntangible = 0 appear. Because the view wraps the dataset's own
            ' table, grid edits write straight into ReturnItemDataset, which Accept passes on.
            Dim dvReturnedItems As New DataView(mdsReturnItems.Tables("tblSaleOrderDetail"), "bIntangible = 0", "", DataViewRowState.CurrentRows)


            With dgvSaleReturnAdvance
                .AutoGenerateColumns = False
                .EnableHeadersVisualStyles = False
                .RowHeadersVisible = False
                .SelectionMode = DataGridViewSelectionMode.CellSelect
                .ScrollBars = ScrollBars.Both
                .DataSource = dvReturnedItems
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
                .MultiSelect = False
            End With

            With dgvSaleReturnAdvance.Columns
                ' With AutoGenerateColumns off, clearing first leaves exactly these five columns,
                ' each bound by name to a field of the view.
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Product Name", "ProductName", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' Each combo stores the value member in the row's bound field and shows the
                ' display member. For example, a row whose ReturnReasonID matches a lookup row
                ' displays that row's ReturnReason text.
                .Add(mCommon.AddDataGridViewColumn("Return Reason", "ReturnReasonID", 150, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.ComboColumn, "", Nothing, mdsReturnReason.DefaultView, "ReturnReason", "ReturnReasonID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Return Destination", "ReturnStatusID", 150, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.ComboColumn, "", Nothing, mdtReturnDestination.DefaultView, "ReturnDestination", "DeturnDestinationID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' Binds to the ReturnLocationID column added in the SiteLocationDataset setter and
                ' shows each location's Name.
                .Add(mCommon.AddDataGridViewColumn("Return Location", "ReturnLocationID", 150, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.ComboColumn, "", Nothing, mdsSiteLocation.DefaultView, "Name", "ReturnLocationID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Comment", "ReturnComment", 400, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
