' Builds one despatch for a stock transfer in memory and sends it to the server. The constructor
' lays out the controls in code. NewDespatch must run before Items or Save, because it fills the
' four DataSet fields and adds the despatch header row. btnItems_Click hands those same DataSet
' objects to frmDespatchDetail, so any rows it adds to mdsDespatch are what btnSave_Click later
' collects with GetChanges. Option Compare Text makes the = string tests in this file
' case-insensitive.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' The despatch of a stock transfer (the stock transfer's Despatch button): NewDespatch starts a
''' despatch of the transfer's products from its sending site; the products are picked in
''' frmDespatchDetail, which reports the quantity despatched back here; Save sends the despatch
''' to the server (DespatchSave, as a stock transfer despatch).
''' </summary>
Public Class frmDespatch
    Inherits callarel.frmBase

    Private miStockTransferID As Integer
    ''' <summary>
    ''' Passed to DespatchSave with each save.
    ''' </summary>
    Private miDespatchID As Integer
    Private mbNew As Boolean
    Private mbUseActualCost As Boolean
    ''' <summary>
    ''' Set only when NewDespatch finds no product rows; otherwise it stays False.
    ''' </summary>
    Private mbNotValid As Boolean
    ''' <summary>
    ''' Holds the five despatch tables, with tblDespatch first; after NewDespatch, tblDespatch holds
    ''' the one header row.
    ''' </summary>
    Private mdsDespatch As DataSet
    Private mdsProducts As DataSet
    Private mdsInventory As DataSet
    ''' <summary>
    ''' A Clone of mdsInventory, so it has the same tables and columns but starts with no rows.
    ''' </summary>
    Private mdsNewInventory As DataSet
    Private msNewSupplierProductCode As String = ""

    Friend WithEvents lblReference As Label
    Friend WithEvents lblTransfer As Label
    Friend WithEvents lblDespatched As Label
    Friend WithEvents dgvProducts As DataGridView
    Friend WithEvents btnItems As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents btnClose As Button

    Public Sub New(ByVal StockTransferID As Integer, ByVal bNew As Boolean, ByVal bUseActualCost As Boolean)
        MyBase.New()
        miStockTransferID = StockTransferID
        mbNew = bNew
        mbUseActualCost = bUseActualCost
        lblReference = New Label With {.Name = "lblReference", .Location = New Point(12, 12), .Size = New Size(300, 20)}
        lblTransfer = New Label With {.Name = "lblTransfer", .Location = New Point(12, 34), .Size = New Size(600, 20)}
        ' Read-only and single-row, the grid only lists the products; the picking is done in
        ' frmDespatchDetail.
        dgvProducts = New DataGridView With {.Name = "dgvProducts", .Location = New Point(12, 60), .Size = New Size(600, 260), .ReadOnly = True, _
                                             .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False, _
                                             .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
        lblDespatched = New Label With {.Name = "lblDespatched", .Location = New Point(12, 332), .Size = New Size(300, 20)}
        btnItems = New Button With {.Name = "btnItems", .Text = "Items", .Location = New Point(345, 328), .Size = New Size(85, 28)}
        btnSave = New Button With {.Name = "btnSave", .Text = "Save", .Location = New Point(436, 328), .Size = New Size(85, 28)}
        btnClose = New Button With {.Name = "btnClose", .Text = "Close", .Location = New Point(527, 328), .Size = New Size(85, 28)}
        Controls.AddRange(New Control() {lblReference, lblTransfer, dgvProducts, lblDespatched, btnItems, btnSave, btnClose})
        ClientSize = New Size(624, 366)
        Name = "frmDespatch"
        Text = "Despatch"
    End Sub

    ''' <summary>True when NewDespatch found nothing to despatch: the caller then keeps its own screen.</summary>
    Public ReadOnly Property IsNOTValid() As Boolean
        Get
            Return mbNotValid
        End Get
    End Property

    ''' <summary>The total quantity despatched so far, as frmDespatchDetail counts it.</summary>
    Public WriteOnly Property DispatchedQuantity() As Integer
        Set(ByVal Value As Integer)
            lblDespatched.Text = mCommon.TranslateText("Despatched quantity") & ": " & Value
            ' A total of 0 disables Save, and any positive total enables it.
            btnSave.Enabled = Value > 0
        End Set
    End Property

    ''' <summary>A supplier product code frmSupplierProductDetails changed while a product was picked.</summary>
    Public WriteOnly Property NewSupplierProductCode() As String
        Set(ByVal Value As String)
            msNewSupplierProductCode = Value
        End Set
    End Property

    ''' <summary>
    ''' Starts the despatch of the stock transfer: its header (sending and receiving site) and the
    ''' products still to despatch. With none, IsNOTValid is set and the user is told.
    ''' </summary>
    Public Sub NewDespatch()
        Dim dsTransfer As DataSet = Common.oWS.StockTransferSelect(miStockTransferID, cSession.DealerCode)
        ' If the transfer has no row, Rows(0) throws; NewDespatch has no Try, so the exception
        ' reaches its caller.
        Dim drTransfer As DataRow = dsTransfer.Tables("StockTransfer").Rows(0)
        mdsProducts = Common.oWS.DespatchProductList(miStockTransferID, cEnumProduct.enumTransaction.StockTransfer, cSession.DealerCode)
        ' OrElse short-circuits, so Tables(0) is only read once the DataSet exists and has at
        ' least one table.
        If mdsProducts Is Nothing OrElse mdsProducts.Tables.Count = 0 OrElse mdsProducts.Tables(0).Rows.Count = 0 Then
            mbNotValid = True
            mCommon.MsgBox("There is nothing to despatch on this stock transfer.", MsgBoxStyle.Information, "calritro connect")
            Exit Sub
        End If

        ' The despatch tables as the server keeps them (empty for a new despatch), the header
        ' first: frmDespatchDetail reads the header as the first table.
        Dim dsServer As DataSet = Common.oWS.DespatchList(0, 0, cEnumProduct.enumTransaction.StockTransfer, cSession.DealerCode)
        mdsDespatch = New DataSet
        ' Clone copies only the server's schema, so each table starts empty. A table the server
        ' lacks is added with no columns. The array order fixes the table order, which puts
        ' tblDespatch at index 0.
        For Each sTable As String In New String() {"tblDespatch", "tblDespatchDetail", "tblInventoryAudit", "tblInventoryAuditDetail", "tblStockTransferItem"}
            If dsServer IsNot Nothing AndAlso dsServer.Tables.Contains(sTable) Then
                mdsDespatch.Tables.Add(dsServer.Tables(sTable).Clone())
            Else
                mdsDespatch.Tables.Add(sTable)
            End If
        Next
        ' Adds any header column the server schema lacks, so the assignments below cannot fail on
        ' a missing column; when DespatchList returns Nothing, all ten columns are added here.
        Dim dtDespatch As DataTable = DespatchTable(mdsDespatch, "tblDespatch", "DespatchID", "StockTransferID", "Reference", "DespatchDate", "DespatchStatusID", _
                                                   "SendingSiteID", "ReceivingSiteID", "IsCollection", "EmployeeID", "CreatedEmployeeID")
        Dim drDespatch As DataRow = dtDespatch.NewRow
        drDespatch("StockTransferID") = miStockTransferID
        drDespatch("Reference") = mCommon.GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, ObjectType.Despatch)
        drDespatch("DespatchDate") = Now
        drDespatch("DespatchStatusID") = 1
        drDespatch("SendingSiteID") = drTransfer("SendingSiteID")
        drDespatch("ReceivingSiteID") = drTransfer("ReceivingSiteID")
        drDespatch("IsCollection") = False
        drDespatch("EmployeeID") = cSession.LogedInEmployeeID
        drDespatch("CreatedEmployeeID") = cSession.LogedInEmployeeID
        ' The new row is in the Added state, so GetChanges in btnSave_Click always includes the
        ' header, even when no detail rows were added.
        dtDespatch.Rows.Add(drDespatch)

        mdsInventory = Common.oWS.InventoryList(CInt(drTransfer("SendingSiteID")), 0, cSession.DealerCode)
        ' A Nothing reply becomes an empty DataSet so that the Clone below has an object to copy.
        If mdsInventory Is Nothing Then mdsInventory = New DataSet
        mdsNewInventory = mdsInventory.Clone()

        lblReference.Text = mCommon.TranslateText("Despatch") & " " & drDespatch("Reference").ToString
        lblTransfer.Text = mCommon.TranslateText("Stock transfer") & " " & miStockTransferID
        dgvProducts.DataSource = mdsProducts.Tables(0)
        ' Writes the label and disables Save until frmDespatchDetail reports a positive total.
        DispatchedQuantity = 0
    End Sub

    ''' <summary>The table of that name in ds, with at least the columns given.</summary>
    Private Shared Function DespatchTable(ByVal ds As DataSet, ByVal sTable As String, ByVal ParamArray aColumns() As String) As DataTable
        If Not ds.Tables.Contains(sTable) Then ds.Tables.Add(sTable)
        For Each sColumn As String In aColumns
            ' The nested IIf picks the type by name: Reference becomes String, DespatchDate
            ' becomes Date, IsCollection becomes Boolean, and any other name becomes Integer. For
            ' example, SendingSiteID gets Integer. Under Option Compare Text, "reference" would
            ' also match.
            If Not ds.Tables(sTable).Columns.Contains(sColumn) Then ds.Tables(sTable).Columns.Add(sColumn, IIf(sColumn = "Reference", GetType(String), IIf(sColumn = "DespatchDate", GetType(Date), IIf(sColumn = "IsCollection", GetType(Boolean), GetType(Integer)))))
        Next
        Return ds.Tables(sTable)
    End Function

    Private Sub btnItems_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnItems.Click
        Try
            ' Using disposes the detail form once ShowDialog returns; the DataSets it worked on
            ' live on in this form's fields.
            Using frm As New frmDespatchDetail
                frm.CalritroOwner = Me
                frm.Despatch = mdsDespatch
                frm.Inventory = mdsInventory
                frm.NewInventory = mdsNewInventory
                frm.DespatchebleProducts = mdsProducts
                frm.DespatchType = cEnumProduct.enumTransaction.StockTransfer
                ' Passes the label text, which includes the translated "Despatch" prefix, not the
                ' bare reference.
                frm.Reference = lblReference.Text
                ' Matches the IsCollection False written into the header row.
                frm.IsCollection = False
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.ShowDialog()
            End Using
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' GetChanges returns Nothing when nothing changed since the last AcceptChanges, for
            ' example on a Save after a successful one, and then nothing is sent.
            Dim dsChanges As DataSet = mdsDespatch.GetChanges()
            If dsChanges Is Nothing Then Exit Sub
            ' Starts False and is only read after DespatchSave, so unless that call sets it, the
            ' failure message is shown.
            Dim bSuccessful As Boolean
            Common.oWS.DespatchSave(dsChanges, miDespatchID, bSuccessful, cEnumProduct.enumTransaction.StockTransfer, cSession.DealerCode)
            If bSuccessful Then
                ' Marks every row Unchanged so that a later GetChanges would not resend them. On
                ' failure the rows stay pending, so Save can be tried again.
                mdsDespatch.AcceptChanges()
                ' Disabling Items and Save after a successful save stops further picking or saving
                ' on this despatch.
                btnSave.Enabled = False
                btnItems.Enabled = False
                mCommon.MsgBox("The despatch is saved.", MsgBoxStyle.Information, "calritro connect")
            Else
                mCommon.MsgBox("The despatch could not be saved.", MsgBoxStyle.Exclamation, "calritro connect")
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

End Class
