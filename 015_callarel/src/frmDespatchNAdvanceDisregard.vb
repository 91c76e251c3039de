' A dialog that changes the disregarded quantity of one despatch detail row, bounded by what the
' row allows, and adjusts stock for tangible products. Load must run first, because it finds the
' row by DespatchDetailID and keeps it in drDetail, which AvailableQty and the OK handler both
' read. The datasets and tables are held as references to the caller's own objects, so the caller
' sees the new QtyDesregarded in its tblDespatchDetail. The inventory change is done by
' frmDespatchNSimple.UpdateInventoryForDesregard, working on the caller's inventory and audit
' tables.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' Disregard (mode 1) or undo the disregard (mode 2) of a quantity of one despatch line, from the
''' advanced despatch screen: the ordered quantity that is disregarded is not despatched to the
''' customer now. The line's QtyDesregarded changes by the quantity entered, and for a tangible
''' product the stock reserved for the sale is released (disregard) or reserved again (undo).
''' </summary>
Public Class frmDespatchNAdvanceDisregard
    Inherits callarel.frmBase

    Private mdsDespatch As DataSet
    Private mdsSaleLocal As DataSet
    Private mdsInventory As DataSet
    Private mdsNewInventory As DataSet
    Private mdsTrackableItemDespatch As DataSet
    Private iDespatchID As Integer
    Private iSaleID As Integer
    Private iStockSiteID As Integer
    Private iProductID As Integer
    Private iMode As Integer
    Private iDespatchDetailID As Integer
    Private mdtDisregardConnection As DataTable
    Private mdtDisregardConnectionComponent As DataTable
    ''' <summary>
    ''' Set only in Load. It is Nothing until then, and it stays Nothing if Load closes the form for
    ''' lack of a row.
    ''' </summary>
    Private drDetail As DataRow

    Friend WithEvents lblProduct As Label
    Friend WithEvents lblAvailable As Label
    Friend WithEvents lblQuantity As Label
    Friend WithEvents nudQuantity As NumericUpDown
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button

    Public Sub New(ByRef dsDespatch As DataSet, ByRef dsSaleLocal As DataSet, ByRef dsInventory As DataSet, ByRef dsNewInventory As DataSet, ByRef dsTrackableItemDespatch As DataSet, _
                   ByVal DespatchID As Integer, ByVal SaleID As Integer, ByVal StockSiteID As Integer, ByVal ProductID As Integer, ByVal Mode As Integer, ByVal DespatchDetailID As Integer, _
                   ByRef DisregardConnection As DataTable, ByRef DisregardConnectionComponent As DataTable)
        MyBase.New()
        mdsDespatch = dsDespatch
        mdsSaleLocal = dsSaleLocal
        mdsInventory = dsInventory
        mdsNewInventory = dsNewInventory
        mdsTrackableItemDespatch = dsTrackableItemDespatch
        iDespatchID = DespatchID
        iSaleID = SaleID
        iStockSiteID = StockSiteID
        iProductID = ProductID
        iMode = Mode
        iDespatchDetailID = DespatchDetailID
        mdtDisregardConnection = DisregardConnection
        mdtDisregardConnectionComponent = DisregardConnectionComponent

        lblProduct = New Label With {.Name = "lblProduct", .Location = New Point(12, 12), .Size = New Size(300, 18)}
        lblAvailable = New Label With {.Name = "lblAvailable", .Location = New Point(12, 36), .Size = New Size(300, 18)}
        lblQuantity = New Label With {.Text = "Quantity", .Location = New Point(12, 66), .AutoSize = True}
        ' The minimum of 0 allows zero, which OK rejects. Load sets the maximum.
        nudQuantity = New NumericUpDown With {.Name = "nudQuantity", .Location = New Point(110, 63), .Width = 80, .Minimum = 0}
        btnOK = New Button With {.Name = "btnOK", .Text = "OK", .Location = New Point(146, 100), .Size = New Size(80, 26)}
        btnCancel = New Button With {.Name = "btnCancel", .Text = "Cancel", .Location = New Point(232, 100), .Size = New Size(80, 26), .DialogResult = DialogResult.Cancel}
        Controls.AddRange(New Control() {lblProduct, lblAvailable, lblQuantity, nudQuantity, btnOK, btnCancel})
        ClientSize = New Size(326, 138)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmDespatchNAdvanceDisregard"
        ' Any mode other than 1 is treated as undo, both here and in the later quantity and sign
        ' choices.
        Text = IIf(iMode = 1, "Disregard", "Undo Disregard")
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    Private Shared Function Qty(ByVal dr As DataRow, ByVal sColumn As String) As Integer
        ' A missing column or a DBNull counts as 0, so the arithmetic below also works on rows
        ' that lack some quantity columns.
        If Not dr.Table.Columns.Contains(sColumn) OrElse IsDBNull(dr(sColumn)) Then Return 0
        Return CInt(dr(sColumn))
    End Function

    ''' <summary>Mode 1: outstanding less despatched and disregarded; mode 2: what is disregarded.</summary>
    Private Function AvailableQty() As Integer
        If iMode = 1 Then
            ' For example, outstanding 10, despatched 3 and already disregarded 2 gives 5. If
            ' despatched plus disregarded exceed outstanding, the result is clamped to 0 rather
            ' than going negative.
            Return Math.Max(0, Qty(drDetail, "QtyOutstanding") - Qty(drDetail, "QtyDespatched") - Qty(drDetail, "QtyDesregarded"))
        End If
        Return Qty(drDetail, "QtyDesregarded")
    End Function

    Private Sub frmDespatchNAdvanceDisregard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' If no detail row matches, the form closes from Load and nothing is changed.
            Dim drs() As DataRow = mdsDespatch.Tables("tblDespatchDetail").Select("DespatchDetailID=" & iDespatchDetailID)
            If drs.Length = 0 Then
                Close()
                Exit Sub
            End If
            drDetail = drs(0)
            Dim drProduct() As DataRow = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & iProductID)
            ' When the product is not in the session cache, its ID is shown in place of its name.
            lblProduct.Text = IIf(drProduct.Length > 0, CStr(drProduct(0)("Name")), CStr(iProductID))
            lblAvailable.Text = IIf(iMode = 1, "Available to disregard: ", "Disregarded: ") & AvailableQty()
            ' The maximum is set before the value so that the value fits. With 0 available, the
            ' value is 0 and OK refuses it.
            nudQuantity.Maximum = AvailableQty()
            nudQuantity.Value = nudQuantity.Maximum
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Dim iQty As Integer = CInt(nudQuantity.Value)
            If iQty <= 0 Then
                mCommon.MsgBox("Please enter a quantity.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            ' The limit is checked again against the row as it stands when OK is pressed, not only
            ' through the control's maximum.
            If iQty > AvailableQty() Then
                mCommon.MsgBox("The quantity can not be more than " & AvailableQty() & ".", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            ' Disregard adds the quantity and undo subtracts it. For example, undoing 3 of 5
            ' disregarded leaves 2.
            Dim iChange As Integer = IIf(iMode = 1, iQty, -iQty)
            drDetail("QtyDesregarded") = Qty(drDetail, "QtyDesregarded") + iChange
            ' The product counts as tangible unless the row has a non-null bIntangible that is
            ' True.
            Dim bIntangible As Boolean = drDetail.Table.Columns.Contains("bIntangible") AndAlso Not IsDBNull(drDetail("bIntangible")) AndAlso CBool(drDetail("bIntangible"))
            If Not bIntangible Then
                ' The stock change is the opposite sign of the disregard change: disregarding 4
                ' passes -4 and undoing 4 passes +4.
                frmDespatchNSimple.UpdateInventoryForDesregard(iStockSiteID, iProductID, iSaleID, -iChange, mdsNewInventory.Tables("tblInventory"), mdsInventory.Tables("tblInventory"), _
                                                                mdsSaleLocal.Tables("tblInventoryAudit"), mdsSaleLocal.Tables("tblInventoryAuditDetail"))
            End If
            ' OK tells the caller that the row was changed. The Cancel button leaves the result as
            ' Cancel.
            DialogResult = DialogResult.OK
            Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
