' Lists the products that belong to one product download schedule, in a read-only grid. The caller
' sets BindDataset and ProductDownLoadScheduleID before the form loads. The constructor builds the
' two grid columns. On Load, the detail table is filtered down to that schedule's rows and bound
' to the grid. Errors are shown in a message box rather than raised.
Option Compare Text
Imports System.Windows.Forms
Public Class frmProductDownloadScheduleProductList

    Private dvSearchData As DataView
    Private mdsMainList As DataSet
    ''' <summary>
    ''' Defaults to 0, so if the caller never sets the ID, the filter looks for schedule 0.
    ''' </summary>
    Private mProductDownLoadScheduleID As Integer = 0

#Region "Designer Specified Constructor"

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CreateGridColumnStyle()
    End Sub

    Public WriteOnly Property BindDataset() As DataSet
        Set(ByVal value As DataSet)
            mdsMainList = value
        End Set
    End Property

    Public WriteOnly Property ProductDownLoadScheduleID() As Integer
        Set(ByVal value As Integer)
            mProductDownLoadScheduleID = value
        End Set
    End Property

#End Region

    Private Sub CreateGridColumnStyle()

        Try

            'setting grid designes
            mCommon.GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = False
            dgvResults.AllowUserToDeleteRows = False
            ' With auto-generation off, only the two columns added below appear, whatever other
            ' columns the detail table has.
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True

            dgvResults.RowHeadersWidth = 22
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            'creating grid colum.s
            With dgvResults.Columns

                ' Clearing first means the grid holds exactly these columns.
                .Clear()

                .Add(mCommon.AddDataGridViewColumn("Product Code", "ProductCode", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                .Add(mCommon.AddDataGridViewColumn("Products Name", "ProductName", 300, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub BindProductDetails()
        Try


            ' For an ID of 5, the row filter is "ProductDownLoadScheduleID = 5". CurrentRows
            ' leaves out rows already deleted in the dataset.
            dvSearchData = New DataView(mdsMainList.Tables("tblProductDownLoadScheduleDetail"), "ProductDownLoadScheduleID = " & mProductDownLoadScheduleID, "", DataViewRowState.CurrentRows)

            With dvSearchData
                .AllowDelete = False
                ' Edits made through the view change the rows of the caller's dataset, since the
                ' view is over that table.
                .AllowEdit = True
                .AllowNew = False
            End With

            dgvResults.DataSource = dvSearchData

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmProductDownloadScheduleProductList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' Binding is skipped when no dataset was given or the detail table has no rows, so the
            ' grid stays empty.
            If Not (mdsMainList Is Nothing) AndAlso mdsMainList.Tables("tblProductDownLoadScheduleDetail").Rows.Count > 0 Then
                BindProductDetails()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
