' Lets the user find a purchase order and hand its ID back to the caller, or lists the orders of
' one export batch when a batch reference is set before the form is shown. Load checks that
' reference. In batch mode it locks the filters and binds the batch at once; otherwise the grid
' stays empty until Search runs PurchaseOrderSearch with the typed filters. Both paths go through
' BindData, which binds the first returned table and hides its PurchaseOrderID column. SelectPO
' later reads that hidden column from the current row into PONumber and closes the form with OK.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' Purchase order search: the purchase order screen's Open button picks an order here (PONumber,
''' 0 when none is chosen); the batch PO export's View link lists the orders of one export batch
''' (SupplierID and POBatchReference given).
''' </summary>
Public Class frmPOSearch
    Inherits callarel.frmBase

    Private mfrmCalling As Form
    ''' <summary>
    ''' Stays 0 unless SelectPO reads a usable ID from the current row, so a caller that sees the
    ''' form closed by Close or Esc reads 0 from PONumber.
    ''' </summary>
    Private miPONumber As Integer
    Private miSupplierID As Integer
    ''' <summary>
    ''' Starts as an empty string so that Load treats an unset reference as the ordinary search
    ''' mode. SupplierID is sent both with the batch lookup and with every search.
    ''' </summary>
    Private msPOBatchReference As String = ""
    ''' <summary>
    ''' Holds whatever BindData last received, including Nothing when the server returned no data
    ''' set.
    ''' </summary>
    Private mdsResult As DataSet

    Friend WithEvents lblReference As Label
    Friend WithEvents txtReference As TextBox
    Friend WithEvents lblProduct As Label
    Friend WithEvents txtProductName As TextBox
    Friend WithEvents lblFrom As Label
    Friend WithEvents dtpFrom As DateTimePicker
    Friend WithEvents lblTo As Label
    Friend WithEvents dtpTo As DateTimePicker
    Friend WithEvents btnSearch As Button
    Friend WithEvents dgvDetails As DataGridView
    Friend WithEvents btnSelect As Button
    Friend WithEvents btnClose As Button

    Public Sub New()
        MyBase.New()
        lblReference = New Label With {.Text = "Reference", .Location = New Point(12, 15), .AutoSize = True}
        txtReference = New TextBox With {.Name = "txtReference", .Location = New Point(100, 12), .Width = 150}
        lblProduct = New Label With {.Text = "Product", .Location = New Point(270, 15), .AutoSize = True}
        txtProductName = New TextBox With {.Name = "txtProductName", .Location = New Point(330, 12), .Width = 180}
        lblFrom = New Label With {.Text = "From", .Location = New Point(12, 45), .AutoSize = True}
        dtpFrom = New DateTimePicker With {.Name = "dtpFrom", .Location = New Point(100, 42), .Width = 150, .Format = DateTimePickerFormat.Short, .Value = Date.Today.AddMonths(-1)}
        lblTo = New Label With {.Text = "To", .Location = New Point(270, 45), .AutoSize = True}
        dtpTo = New DateTimePicker With {.Name = "dtpTo", .Location = New Point(330, 42), .Width = 180, .Format = DateTimePickerFormat.Short, .Value = Date.Today}
        btnSearch = New Button With {.Name = "btnSearch", .Text = "Search", .Location = New Point(530, 40), .Size = New Size(90, 26)}
        ' All four anchors let the grid grow with the window while the Select and Close buttons
        ' stay at the bottom-right corner. The grid is read-only with single full-row selection,
        ' so the current row is the one order SelectPO picks.
        dgvDetails = New DataGridView With {.Name = "dgvDetails", .Location = New Point(12, 80), .Size = New Size(608, 300), .ReadOnly = True, _
                                            .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .MultiSelect = False, _
                                            .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .RowHeadersVisible = False, _
                                            .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right}
        btnSelect = New Button With {.Name = "btnSelect", .Text = "Select", .Location = New Point(434, 390), .Size = New Size(90, 26), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        btnClose = New Button With {.Name = "btnClose", .Text = "Close", .Location = New Point(530, 390), .Size = New Size(90, 26), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        Controls.AddRange(New Control() {lblReference, txtReference, lblProduct, txtProductName, lblFrom, dtpFrom, lblTo, dtpTo, btnSearch, dgvDetails, btnSelect, btnClose})
        ClientSize = New Size(632, 428)
        Name = "frmPOSearch"
        Text = "Purchase Order Search"
        ' Enter runs a search and Esc clicks Close. In batch mode btnSearch is disabled, so Enter
        ' no longer searches.
        AcceptButton = btnSearch
        CancelButton = btnClose
    End Sub

    Public Property CallingForm() As Form
        Get
            Return mfrmCalling
        End Get
        Set(ByVal Value As Form)
            mfrmCalling = Value
        End Set
    End Property

    ''' <summary>The chosen order's PurchaseOrderID; 0 when none was chosen.</summary>
    Public ReadOnly Property PONumber() As Integer
        Get
            Return miPONumber
        End Get
    End Property

    Public Property SupplierID() As Integer
        Get
            Return miSupplierID
        End Get
        Set(ByVal Value As Integer)
            miSupplierID = Value
        End Set
    End Property

    ''' <summary>An export batch's reference: the form then lists that batch's orders.</summary>
    Public Property POBatchReference() As String
        Get
            Return msPOBatchReference
        End Get
        Set(ByVal Value As String)
            msPOBatchReference = Value
        End Set
    End Property

    Private Sub frmPOSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Batch mode is chosen only by a non-empty reference. Every filter and the Search
            ' button are then disabled, because the batch lookup takes only the supplier, the
            ' reference and the dealer code. Without a reference nothing is fetched here.
            If msPOBatchReference <> "" Then
                Text = "Purchase Orders of Batch " & msPOBatchReference
                txtReference.Enabled = False
                txtProductName.Enabled = False
                dtpFrom.Enabled = False
                dtpTo.Enabled = False
                btnSearch.Enabled = False
                BindData(Common.oWS.PurchaseOrderBatchDetailsSearch(miSupplierID, msPOBatchReference, cSession.DealerCode))
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Cursor = Cursors.WaitCursor
            ' The zero arguments leave the other IDs unfiltered. The upper bound is the end of the
            ' To day, so orders from that whole day are included: a To date of the 5th becomes the
            ' 6th at midnight minus one second, which is 23:59:59 on the 5th. Only the date part
            ' of From is used, so the range starts at its midnight.
            BindData(Common.oWS.PurchaseOrderSearch(0, txtReference.Text.Trim, 0, miSupplierID, 0, dtpFrom.Value.Date, dtpTo.Value.Date.AddDays(1).AddSeconds(-1), txtProductName.Text.Trim, cSession.DealerCode))
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' A missing data set or one without tables clears the grid. A table with no rows stays bound,
    ''' so its column headers remain visible. Both cases show the same message.
    ''' </summary>
    Private Sub BindData(ByVal dsResult As DataSet)
        mdsResult = dsResult
        If dsResult Is Nothing OrElse dsResult.Tables.Count = 0 Then
            dgvDetails.DataSource = Nothing
            mCommon.MsgBox("No purchase orders found.", MsgBoxStyle.Information, "calritro connect")
            Exit Sub
        End If
        dgvDetails.DataSource = dsResult.Tables(0)
        ' The ID is hidden rather than removed because SelectPO still reads it from the current
        ' row's cells.
        If dgvDetails.Columns.Contains("PurchaseOrderID") Then dgvDetails.Columns("PurchaseOrderID").Visible = False
        If dsResult.Tables(0).Rows.Count = 0 Then mCommon.MsgBox("No purchase orders found.", MsgBoxStyle.Information, "calritro connect")
    End Sub

    Private Sub SelectPO()
        ' Selection needs both a current row and the hidden ID column. Without either, or with a
        ' null or DBNull ID, the form stays open and PONumber is unchanged.
        If dgvDetails.CurrentRow Is Nothing OrElse Not dgvDetails.Columns.Contains("PurchaseOrderID") Then Exit Sub
        Dim oID As Object = dgvDetails.CurrentRow.Cells("PurchaseOrderID").Value
        If oID Is Nothing OrElse IsDBNull(oID) Then Exit Sub
        miPONumber = CInt(oID)
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        SelectPO()
    End Sub

    Private Sub dgvDetails_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvDetails.CellDoubleClick
        ' A double-click on the column header has RowIndex -1 and must not select anything.
        If e.RowIndex >= 0 Then SelectPO()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

End Class
