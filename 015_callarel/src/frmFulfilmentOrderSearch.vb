' Lets the user search fulfilment orders by date range, status, order reference and dealer, and
' pick one to send back to the form that owns it. On load, CreateGridStyle defines the grid
' columns and setDefualt fills the filters. btnSearch_Click calls SetdataToGrid, which stores the
' returned DataSet and its default view in the two fields. btnSelect_Click reads the selected row
' from that view and passes it to the owning frmFulfilmentSales.
Imports Calritro.View.Common

Public Class frmFulfilmentOrderSearch
    Dim mdsFulFilmentList As DataSet
    Dim dvHeader As DataView

    Private Sub SetdataToGrid()
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim FromDate As Date
            Dim ToDate As Date
            ' An unchecked picker means no bound on that side, so a far-off date is used instead:
            ' 1900-01-01 as the lower bound and 2500-01-01 as the upper.
            If Not Me.dtpFromDate.Checked Then
                FromDate = DateSerial(1900, 1, 1)

            Else
                FromDate = Me.dtpFromDate.Value
            End If

            If Not Me.dtpTodate.Checked Then
                ToDate = DateSerial(2500, 1, 1)
            Else
                ToDate = Me.dtpTodate.Value
            End If

            ' The status filter comes from cmbStatus, so the "<<Not Set>>" entry passes -1. The
            ' order reference is trimmed, but the dealer text is passed as typed.
            mdsFulFilmentList = Common.oWS.FulFilmentListForSeachwithDealerName(cSession.DealerCode, 0, FromDate, ToDate, CInt(cmbStatus.SelectedValue), txtOrderRef.Text.Trim, txtDealer.Text)

            ' The default view is kept in dvHeader so btnSelect_Click can find its current row
            ' through the form's BindingContext. Turning off new, delete and edit makes the grid
            ' read-only.
            dvHeader = mdsFulFilmentList.Tables(0).DefaultView
            With dvHeader
                .AllowNew = False
                .AllowDelete = False
                .AllowEdit = False
            End With

            dgvDetails.DataSource = dvHeader

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub CreateGridStyle()

        Try
            mCommon.GridStyling(dgvDetails)
            With dgvDetails
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                ' With AutoGenerateColumns off, the grid shows only the six columns added below,
                ' each bound by name to a column of the returned table.
                .AutoGenerateColumns = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToResizeColumns = False
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            End With
            With dgvDetails.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Dealer", "DealerName", 150, DataGridViewContentAlignment.MiddleLeft))
                .Add(mCommon.AddDataGridViewColumn("Order Reference", "OrderReference", 120, DataGridViewContentAlignment.MiddleLeft))
                .Add(mCommon.AddDataGridViewColumn("Status", "OrderStatus", 100, DataGridViewContentAlignment.MiddleLeft))
                .Add(mCommon.AddDataGridViewColumn("Order Date", "ImportDate", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd-MMM-yyyy"))
                .Add(mCommon.AddDataGridViewColumn("File Name", "FileName", 180, DataGridViewContentAlignment.MiddleLeft))
                ' The session currency symbol is put in front of the number format. With a symbol
                ' of "$", a total of 12.5 shows as "$12.50".
                .Add(mCommon.AddDataGridViewColumn("Order Amount", "OrderTotal", 100, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00"))
            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub setDefualt()
        'load the data to the order status combobox
        Try
            ' Both pickers show today's date but start unchecked, so a search with no changes puts
            ' no limit on dates.
            dtpFromDate.Value = Now.Date
            dtpTodate.Value = Now.Date
            dtpFromDate.Checked = False
            dtpTodate.Checked = False

            Dim dt As New DataTable
            With dt
                .Columns.Add("OrderStatusID", Type.GetType("System.Int32"))
                .Columns.Add("OrderStatus", Type.GetType("System.String"))
            End With
            Dim OrderStatusRow As DataRow = dt.NewRow
            ' -1 is the "<<Not Set>>" choice. Its label goes through TranslateText, but the other
            ' two labels are fixed text.
            OrderStatusRow("OrderStatusID") = -1
            OrderStatusRow("OrderStatus") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>")
            dt.Rows.Add(OrderStatusRow)

            OrderStatusRow = dt.NewRow
            OrderStatusRow("OrderStatusID") = 0
            OrderStatusRow("OrderStatus") = "Incomplete"
            dt.Rows.Add(OrderStatusRow)

            OrderStatusRow = dt.NewRow
            OrderStatusRow("OrderStatusID") = 1
            OrderStatusRow("OrderStatus") = "Complete"
            dt.Rows.Add(OrderStatusRow)

            With cmbStatus
                .DisplayMember = "OrderStatus"
                .ValueMember = "OrderStatusID"
                .DataSource = dt
                ' Selects the "<<Not Set>>" row, so the status filter starts as -1.
                .SelectedValue = -1
            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        SetdataToGrid()
    End Sub

    Private Sub frmFulfilmentOrderSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CreateGridStyle()
        setDefualt()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            ' Before the first search the grid has no rows, so this exits before dvHeader and
            ' mdsFulFilmentList are used.
            If dgvDetails.Rows.Count = 0 Then Exit Sub
            Dim cur As CurrencyManager
            ' The grid is bound to the same view, so this CurrencyManager's Current is the row the
            ' user has selected.
            cur = Me.BindingContext(dvHeader)
            Dim selectrows() As DataRow
            ' Finds the selected order again in the DataSet table by its FulfilmentOrderID, so the
            ' owner gets a DataRow rather than a DataRowView.
            selectrows = mdsFulFilmentList.Tables(0).Select("FulfilmentOrderID = " & CType(cur.Current, DataRowView)("FulfilmentOrderID"))

            ' The first matching row is handed to the owning frmFulfilmentSales before this form
            ' closes.
            CType(Me.SalestarOwner, frmFulfilmentSales).SelectFulfilOrder = selectrows(0)
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

End Class
