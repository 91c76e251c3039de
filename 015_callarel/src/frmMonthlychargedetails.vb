' Shows a read-only grid of monthly charges per product, taken from a DataSet that the caller
' passes in. The constructor only stores that DataSet. On Load the grid's columns are built first,
' and then the first table's default view is bound, so each column is filled by matching its data
' property name.
Imports Calritro.View.Common

Public Class frmMonthlychargedetails
    Dim dvPriceProduct As DataView
    Dim mds As DataSet
    Public Sub New(ByVal ds As DataSet)
        MyBase.New()
        InitializeComponent()
        mds = ds
    End Sub
    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = False
            dgvResults.AllowUserToDeleteRows = False
            ' With auto-generation off, only the five columns below appear, and each data property
            ' name must match a column in the first table for its cells to fill.
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.RowHeadersWidth = 22
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            With dgvResults.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Product Code", "ProductCode", 70, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Product Name", "ProductName", 240, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))
                ' A value of 12.5 shows as the session's currency symbol followed by 12.50.
                .Add(mCommon.AddDataGridViewColumn("Monthly Charge", "Monthlycharge", 70, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol + "#0.00"))
                .Add(mCommon.AddDataGridViewColumn("Quantity", "Quantity", 60, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Total ", "Total", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol + "#0.00"))
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub BindData()
        With mds
            ' This step sits outside any Try, so a null DataSet or one with no tables throws here.
            dvPriceProduct = .Tables(0).DefaultView
        End With
        With dvPriceProduct
            .AllowNew = False
            .AllowDelete = False
            .AllowEdit = False
        End With
        dgvResults.DataSource = dvPriceProduct
    End Sub

    Private Sub frmMonthlychargedetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Columns are set up before binding, so AutoGenerateColumns is already off when DataSource
        ' is assigned.
        CreateGridColumnStyle()
        BindData()
    End Sub
End Class
