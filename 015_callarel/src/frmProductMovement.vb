' Shows the stock movements of one product over a date range, filtered by transaction type. On
' load, SetControls fills the product labels and a default 30-day range, CreateGridStyle defines
' the grid columns, and BindLookUps fills the type combo; only then is data fetched. Every fetch
' goes through LoadData, which calls oWS.StockMovement and stores the result in dsSource. BindData
' then shows that result in the grid, so it must run after LoadData. The public product fields are
' read on each fetch, and they must still hold the product when the product search dialog returns
' OK.
#Region " Imports "
Imports Calritro.View.Common.Common
Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common.cSession

#End Region


Public Class frmProductMovement

#Region " Members "

    ''' <summary>
    ''' Nothing until the first LoadData call, so BindData draws nothing before a product has been
    ''' loaded.
    ''' </summary>
    Private dsSource As DataSet           'Holds stock movement as dataset 
    ''' <summary>
    ''' Set by the caller before the form is shown; a value of 0 or less makes Load and Search skip
    ''' fetching.
    ''' </summary>
    Public ProductID As Integer             'Holds ProductID of Product in Grid
    ''' <summary>
    ''' ProductName and ProductCode are copied into the labels by SetControls and again after a
    ''' product search returns OK.
    ''' </summary>
    Public ProductName As String
    Public ProductCode As String


#End Region

#Region " Functions & Subs "

    ''' <summary>
    ''' Sub to bind combo
    ''' </summary>
    Private Sub BindLookUps()
        ' Errors are shown here rather than thrown, so Load goes on to its next steps even if the
        ' type list fails.
        Try
            Dim dsLU As New DataSet, dr As DataRow
            dsLU = oWS.TransactionTypeList(DealerCode)

            ' The extra row with ID 0 stands for all types, and that 0 is passed to StockMovement
            ' as the type filter when it is selected.
            dr = dsLU.Tables("tblObjecttype").NewRow
            dr("ObjectTypeID") = 0
            dr("Description") = TranslateText("<< All >>", "")
            ' Inserting at position 0 lets SelectedIndex = 0 below make "All" the default choice.
            dsLU.Tables("tblObjecttype").Rows.InsertAt(dr, 0)
            With cboTransactionType
                .DisplayMember = "Description"
                ' With ObjectTypeID as ValueMember, SelectedValue gives the ID that Load, Search
                ' and the product search pass to LoadData.
                .ValueMember = "ObjectTypeID"
                .DataSource = dsLU.Tables("tblObjecttype")
                .SelectedIndex = 0
            End With
            dsLU = Nothing
            dr = Nothing
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

#Region " Events "

    ''' <summary>
    ''' Handles the event of opening  form
    ''' </summary>
    ''' <param name="sender">The sender.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Private Sub frmProductMovement_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The order matters: SetControls sets the date range and BindLookUps fills the combo
        ' before LoadData reads both.
        Try
            SetControls()
            CreateGridStyle(Me.dgvProductMovement)
            BindLookUps()
            ' With no product given, the grid stays empty until the user picks one through the
            ' product search button.
            If ProductID > 0 Then
                LoadData(ProductID, Me.dtpFromDate.Value, Me.dtpToDate.Value, CInt(cboTransactionType.SelectedValue))
                BindData()

            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Handles the Close event of the btnClose control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Any exception raised while closing is swallowed silently.
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handles the Click event of the btnSearch control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try

            ' The current dates and type are read again, so changing a filter only takes effect
            ' when Search is pressed.
            If ProductID > 0 Then
                LoadData(ProductID, Me.dtpFromDate.Value, Me.dtpToDate.Value, CInt(cboTransactionType.SelectedValue))
                BindData()
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Handles Product search
    ''' </summary>
    ''' <param name="sender">The sender.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Private Sub btnProductSeach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductSeach.Click
        Try
            Dim fProduct As New frmProductSearchNew
            fProduct.CalritroOwner = Me
            fProduct.StartPosition = FormStartPosition.CenterScreen
            fProduct.WindowState = FormWindowState.Normal
            Try
                ' On Cancel nothing changes; on OK the labels and grid are refreshed from the
                ' public product fields.
                If fProduct.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    lblProductName.Text = ProductName
                    lblProductCode.Text = ProductCode
                    LoadData(ProductID, Me.dtpFromDate.Value, Me.dtpToDate.Value, CInt(cboTransactionType.SelectedValue))
                    BindData()
                End If
            Finally
                ' The Finally block disposes the dialog whatever it returned, including when
                ' loading the new data throws.
                fProduct.Dispose()
            End Try
        Catch ex As Exception
            ' Unlike the other handlers, this one reports errors through MessageBox.Show directly.
            System.Windows.Forms.MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " Methods "

    ''' <summary>
    ''' Loads the data.
    ''' </summary>
    ''' <param name="iProductID">The ID product.</param>
    Private Sub LoadData(ByVal iProductID As Integer, ByVal FromDate As Date, ByVal ToDate As Date, ByVal iObjectTypeID As Integer)
        Try
            ' The cursor is restored on both the success and the error path, and the error is
            ' rethrown so that the calling handler shows the message.
            Me.Cursor = BusyMousePointer
            dsSource = New DataSet
            dsSource = oWS.StockMovement(iProductID, FromDate, ToDate, iObjectTypeID, DealerCode)
            Me.Cursor = NormalMousePointer
        Catch ex As Exception
            Me.Cursor = NormalMousePointer
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Sets the controls.
    ''' </summary>
    Private Sub SetControls()
        Try
            Me.lblProductName.Text = ProductName
            Me.lblProductCode.Text = ProductCode
            ' The default window runs from 30 days before today up to today.
            Me.dtpFromDate.Value = Date.Today.AddDays(-30)
            Me.dtpToDate.Value = Date.Today
            Me.dgvProductMovement.DataSource = Nothing
            ' The product search button is hidden when the form is opened from
            ' frmStockDiscrepancyOverView and shown when it is opened from frmMain; for any other
            ' owner it keeps its designer setting.
            If TypeOf Me.CalritroOwner Is frmStockDiscrepancyOverView Then
                Me.btnProductSeach.Visible = False
            ElseIf TypeOf Me.CalritroOwner Is frmMain Then
                Me.btnProductSeach.Visible = True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Creates the grid styles for the stock movement list.
    ''' </summary>
    ''' <param name="dgv">The DGV grid.</param>
    Private Sub CreateGridStyle(ByVal dgv As DataGridView)
        Try
            GridStyling(dgv)

            With dgv
                ' Automatic column generation is turned off, so only the five columns added below
                ' appear, whatever else the table holds.
                .AutoGenerateColumns = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToResizeColumns = True
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True

                With .Columns
                    ' Clearing first keeps a repeated call from adding the same columns twice.
                    .Clear()
                    .Add(AddDataGridViewColumn("Reference", "Reference", 90, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    ' Event times are shown with the month as text and a 12-hour clock with AM/PM.
                    .Add(AddDataGridViewColumn("Date", "EventDate", 140, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm:ss tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Description", "Description", 250, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Quantity", "Quantity", 65, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Employee", "EmployeeName", 160, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                End With
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Binds the data.
    ''' </summary>
    Private Sub BindData()
        Try
            ' This guard skips binding when no data has been loaded yet or when the call returned
            ' a dataset with no tables.
            If Not dsSource Is Nothing AndAlso dsSource.Tables.Count > 0 Then
                ' The view is made read-only so that the grid cannot add, edit or delete rows in
                ' dsSource.
                Dim dv As New DataView(dsSource.Tables("tblStockMovement"))
                With dv
                    .AllowDelete = False
                    .AllowEdit = False
                    .AllowNew = False
                End With
                Me.dgvProductMovement.DataSource = dv
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


#End Region

End Class
