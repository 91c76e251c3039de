' Lists the stock discrepancies of one site over a date range, resolved or not, and opens the
' stock movements of a chosen row's product. The controls are built in code in the constructor.
' Load fills the sites and a 30-day range; when SetBlindStockTake is set, it also locks the site
' and loads at once, so the three blind stock take properties must be set before the form is
' shown. LoadDiscrepancies turns the filters into one StockDiscrepancyListInfo call and binds its
' first table. Both the Product Movement button and a double-click on a data row go through
' OpenProductMovement.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' The stock discrepancy overview: the discrepancies of a site (of one blind stock take when the
''' blind stock take screen opens it) over a date range, resolved or not
''' (wsMain.StockDiscrepancyListInfo). A discrepancy's product opens its stock movements
''' (frmProductMovement, which hides its own product search when opened from here).
''' </summary>
Public Class frmStockDiscrepancyOverView
    Inherits frmBase

    Friend WithEvents cmbSite As ComboBox
    Friend WithEvents dtpFromDate As DateTimePicker
    Friend WithEvents dtpToDate As DateTimePicker
    Friend WithEvents chkResolved As CheckBox
    Friend WithEvents btnSearch As Button
    Friend WithEvents dgvDiscrepancy As DataGridView
    Friend WithEvents btnProductMovement As Button
    Friend WithEvents btnClose As Button

    ''' <summary>
    ''' Holds the result of the last load; each call to LoadDiscrepancies replaces it.
    ''' </summary>
    Private mdsDiscrepancy As DataSet

    ''' <summary>Set by the blind stock take screen: the list is of its stock take only.</summary>
    Public Property SetBlindStockTake As Boolean
    ''' <summary>
    ''' Both IDs are read only when SetBlindStockTake is True: the stock take ID goes to the query
    ''' as its filter, and the site ID selects and locks the site.
    ''' </summary>
    Public Property SetBlindStockTakeID As Integer
    Public Property SetBlindStockTakeSiteID As Integer

    Public Sub New()
        Text = "salestar connect - " & mCommon.TranslateText("Stock Discrepancy Overview")
        ClientSize = New Size(760, 460)
        Controls.Add(New Label With {.Text = mCommon.TranslateText("Site:"), .Location = New Point(12, 14), .AutoSize = True})
        cmbSite = New ComboBox With {.Name = "cmbSite", .Location = New Point(60, 10), .Width = 170, .DropDownStyle = ComboBoxStyle.DropDownList}
        Controls.Add(New Label With {.Text = mCommon.TranslateText("From:"), .Location = New Point(240, 14), .AutoSize = True})
        dtpFromDate = New DateTimePicker With {.Name = "dtpFromDate", .Location = New Point(285, 10), .Width = 110, .Format = DateTimePickerFormat.Short}
        Controls.Add(New Label With {.Text = mCommon.TranslateText("To:"), .Location = New Point(405, 14), .AutoSize = True})
        dtpToDate = New DateTimePicker With {.Name = "dtpToDate", .Location = New Point(435, 10), .Width = 110, .Format = DateTimePickerFormat.Short}
        chkResolved = New CheckBox With {.Name = "chkResolved", .Text = mCommon.TranslateText("Resolved"), .Location = New Point(555, 12), .AutoSize = True}
        btnSearch = New Button With {.Name = "btnSearch", .Text = mCommon.TranslateText("Search"), .Location = New Point(652, 8), .Width = 96}
        dgvDiscrepancy = New DataGridView With {.Name = "dgvDiscrepancy", .Location = New Point(12, 42), .Size = New Size(736, 366), .ReadOnly = True, .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right}
        btnProductMovement = New Button With {.Name = "btnProductMovement", .Text = mCommon.TranslateText("Product Movement"), .Location = New Point(12, 418), .Width = 130, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left}
        btnClose = New Button With {.Name = "btnClose", .Text = mCommon.TranslateText("Close"), .Location = New Point(652, 418), .Width = 96, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        Controls.AddRange(New Control() {cmbSite, dtpFromDate, dtpToDate, chkResolved, btnSearch, dgvDiscrepancy, btnProductMovement, btnClose})
        ' Pressing Enter anywhere on the form runs the search.
        AcceptButton = btnSearch
    End Sub

    Private Sub frmStockDiscrepancyOverView_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            mCommon.LoadSites(cmbSite, True)
            ' The default range runs from 30 days before today through today.
            dtpFromDate.Value = Date.Today.AddDays(-30)
            dtpToDate.Value = Date.Today
            If SetBlindStockTake Then
                ' The stock take's own discrepancies, whatever their date.
                cmbSite.SelectedValue = SetBlindStockTakeSiteID
                cmbSite.Enabled = False
                ' This early fixed start keeps the 30-day default from cutting off the stock
                ' take's rows; the end date stays today.
                dtpFromDate.Value = #1/1/2000#
                ' Only this branch loads on open; otherwise the grid stays empty until Search is
                ' pressed.
                LoadDiscrepancies()
            Else
                ' Outside a blind stock take, the signed-in site is preselected but stays
                ' changeable.
                cmbSite.SelectedValue = cSession.LogedInSiteID
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub LoadDiscrepancies()
        Dim iSiteID As Integer = 0
        ' With no site selected, 0 goes to the query as the site.
        If cmbSite.SelectedValue IsNot Nothing Then iSiteID = CInt(cmbSite.SelectedValue)
        ' Outside a blind stock take, 0 goes to the query as the stock take.
        Dim iStockTakeID As Integer = If(SetBlindStockTake, SetBlindStockTakeID, 0)
        ' .Date drops the time of day, so both ends are sent as midnight of the chosen days.
        mdsDiscrepancy = Common.oWS.StockDiscrepancyListInfo(0, iSiteID, 0, 0, iStockTakeID, chkResolved.Checked, dtpFromDate.Value.Date, dtpToDate.Value.Date, 0, cSession.DealerCode)
        ' A null result, or one without tables, clears the grid instead of throwing.
        dgvDiscrepancy.DataSource = If(mdsDiscrepancy IsNot Nothing AndAlso mdsDiscrepancy.Tables.Count > 0, mdsDiscrepancy.Tables(0), Nothing)
        ' A new DataSource brings new columns, so hiding runs after every bind. Columns whose
        ' names end in ID, such as ProductID, are hidden but stay in the bound table for
        ' OpenProductMovement.
        For Each col As DataGridViewColumn In dgvDiscrepancy.Columns
            col.Visible = Not col.Name.EndsWith("ID")
        Next
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        Try
            ' The Finally block restores the cursor even when the load fails.
            Me.Cursor = Cursors.WaitCursor
            LoadDiscrepancies()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnProductMovement_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnProductMovement.Click
        OpenProductMovement()
    End Sub

    Private Sub dgvDiscrepancy_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvDiscrepancy.CellDoubleClick
        ' Double-clicks on the header row give RowIndex -1 and are ignored.
        If e.RowIndex >= 0 Then OpenProductMovement()
    End Sub

    ''' <summary>The stock movements of the chosen discrepancy's product.</summary>
    Private Sub OpenProductMovement()
        Try
            If dgvDiscrepancy.CurrentRow Is Nothing Then Exit Sub
            ' This needs the grid to be bound to DataTable rows, which LoadDiscrepancies ensures;
            ' each bound item is then a DataRowView.
            Dim dr As DataRow = CType(dgvDiscrepancy.CurrentRow.DataBoundItem, DataRowView).Row
            ' A result without a ProductID column, or a row whose ProductID is null, opens
            ' nothing.
            If Not dr.Table.Columns.Contains("ProductID") OrElse IsDBNull(dr("ProductID")) Then Exit Sub
            Dim frm As New frmProductMovement
            frm.CalritroOwner = Me
            frm.ProductID = CInt(dr("ProductID"))
            ' Name and code are passed only when the result has those columns.
            If dr.Table.Columns.Contains("ProductName") Then frm.ProductName = dr("ProductName").ToString
            If dr.Table.Columns.Contains("ProductCode") Then frm.ProductCode = dr("ProductCode").ToString
            frm.StartPosition = FormStartPosition.CenterParent
            ' The form is modal, and ShowDialog does not dispose it, hence the Dispose after it.
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
