' Displays commission element history in a grid for one product, supplier and effective date, or
' for one category commission. The caller assigns the write-only properties before showing the
' form, since they are only read when Load fires. Load builds three fixed grid columns, fetches a
' DataSet from one of two service calls chosen by the category commission id, and binds its first
' table. Any failure during Load is reported in an error message box.
Imports Calritro.View.Common
Public Class frmCommissionElementHistory
    ''' <summary>
    ''' These fields are written only through the properties below and read only in LoadData.
    ''' </summary>
    Private mSupplerId, mProductID, mCategoryCommissionId As Integer
    Private meffictiveDate As Date

    ''' <summary>
    ''' A value of -99 makes LoadData query by product, supplier and effective date instead of by
    ''' category commission.
    ''' </summary>
    Public WriteOnly Property CategoryCommissionID() As Integer
        Set(ByVal value As Integer)
            mCategoryCommissionId = value
        End Set
    End Property

    Public WriteOnly Property SuppilerID() As Integer
        Set(ByVal value As Integer)
            mSupplerId = value

        End Set
    End Property

    Public WriteOnly Property ProductID() As Integer
        Set(ByVal value As Integer)
            mProductID = value
        End Set
    End Property

    Public WriteOnly Property EffictiveDate() As Date
        Set(ByVal value As Date)
            meffictiveDate = value
        End Set
    End Property

    ''' <summary>
    ''' AutoGenerateColumns is off, so only the three columns added here appear. Selection colours
    ''' match the normal colours, so a selected row looks unselected.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(Me.dgvResults)
            Me.dgvResults.AllowUserToAddRows = False
            Me.dgvResults.AllowUserToDeleteRows = False
            Me.dgvResults.AutoGenerateColumns = False
            Me.dgvResults.MultiSelect = False
            Me.dgvResults.AllowUserToResizeColumns = True
            Me.dgvResults.RowHeadersVisible = False
            Me.dgvResults.RowsDefaultCellStyle.SelectionBackColor = Me.dgvResults.RowsDefaultCellStyle.BackColor
            Me.dgvResults.RowsDefaultCellStyle.SelectionForeColor = Me.dgvResults.RowsDefaultCellStyle.ForeColor
            Me.dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.[True]
            With Me.dgvResults.Columns
                ' Clearing first stops a repeated call from adding the columns twice.
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Name", "Name", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False))
                ' The session currency symbol becomes part of the format, so with "$" a value of
                ' 12.5 shows as "$12.50".
                .Add(mCommon.AddDataGridViewColumn("Commission", "Commission", 100, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, Calritro.View.Common.cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False))
                .Add(mCommon.AddDataGridViewColumn("Used", "bUsed", 60, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False))

            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only the first table is bound. A failure in LoadData or a DataSet with no tables throws to
    ''' the Load handler.
    ''' </summary>
    Private Sub BindData()
        Dim oData As DataSet = LoadData()
        Dim oView As DataView = oData.Tables(0).DefaultView
        With oView
            ' Rows can't be added or deleted through the view, but edits are allowed.
            .AllowNew = False : .AllowDelete = False : .AllowEdit = True
        End With
        Me.dgvResults.DataSource = oView
    End Sub

    Private Function LoadData() As DataSet
        Try
            ' -99 is a sentinel for the product, country and supplier query, filtered by the
            ' session's country and dealer code.
            If (mCategoryCommissionId = -99) Then
                Return Common.oWS.ProductCommissionCountryList(mProductID, Calritro.View.Common.cSession.LogedInCountryID, 0, mSupplerId, meffictiveDate, 1, Calritro.View.Common.cSession.DealerCode)

            Else
                Return Common.oWS.ProductCategoryCommissionElementList(mCategoryCommissionId, Calritro.View.Common.cSession.DealerCode)
            End If
        Catch ex As Exception
            ' The exception is rethrown so the Load handler shows it.
            Throw ex
        End Try
    End Function
    Private Sub frmCommissionElementHistory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The columns must exist before the data is bound.
            CreateGridColumnStyle()
            BindData()
            ' Shrinks the form by 62 pixels on each load.
            Me.Height = Me.Height - (50 + 12)
            Me.Text = mCommon.TranslateText("Details", "")
        Catch ex As Exception

            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
