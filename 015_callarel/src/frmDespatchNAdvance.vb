' Shows the lines of one despatch and lets the user despatch, disregard, or undo items on them,
' all against DataSets handed in by the caller and edited in place. The constructor takes the
' DataSets and points the table fields into them and into the session cache. Load then builds
' lookups, binds dgvDetails and selects the requested line. Each action opens a frmDespatchNSimple
' or frmDespatchNAdvanceDisregard dialog over the same DataSets, or runs the shared undo functions
' plus frmDespatchNSimple.UpdateInventory. Afterwards it rebinds the grid and reselects the line
' by DespatchDetailID. blBindReady stops the selection handlers from running during a rebind, and
' mbExpandBinBulk (read from a system setting) decides whether inventory updates carry container
' data.
Option Compare Text
Imports Calritro.View.Common
Imports callarel.mCommon


Public Class frmDespatchNAdvance

#Region "Public Properties and Variables"
    ''' <summary>
    ''' Shared, so the resource lookup runs once for all instances; shown by the trackable undo when
    ''' no row in the items grid is ticked.
    ''' </summary>
    Public Shared strNoItemSelected As String = mCommon.GetResourceString("frmDespatchNAdvance_NoItemSelected_Msg")
    ''' <summary>
    ''' Shown by UndoDespatchItemNonTrackable when the quantity asked for is larger than
    ''' QtyDespatched on the line; shared so the shared function can reach it without an instance.
    ''' </summary>
    Public Shared strUndoDespatchQtyExceeded As String = mCommon.GetResourceString("frmDespatchNAdvance_UndoQtyExceeded_Msg")
    ''' <summary>
    ''' Shared field: one value for every instance of this form and for the shared
    ''' UndoDespatchItemTrackable, which skips the connection-component unlink when it equals 3.
    ''' </summary>
    Public Shared iSaleChannelID As Integer

    ''' <summary>
    ''' Instance wrapper over the shared iSaleChannelID, so setting it through any instance changes
    ''' what every instance and the shared undo function see.
    ''' </summary>
    Public Property SaleChannelID() As Integer
        Get
            Return iSaleChannelID
        End Get
        Set(ByVal value As Integer)
            iSaleChannelID = value
        End Set
    End Property
#End Region

#Region "Declarations"

' DataSets
    Public mdsDespatch As DataSet          'Dataset in memory holding all despatch details
    Public mdsSaleLocal As DataSet          'Dataset holding all sale order details for this despatch
    Public mdsLookups As DataSet            'Lookup lists pertaining to this despatch
    Public mdsInventory As DataSet          'Inventory quantities pertaining to this despatch
    Public mdsNewInventory As DataSet           'Inventory changes
    Public mdsTrackableItemDespatch As DataSet 'a dataset holding the details of all trackable items in stock at the current stocksite(s) & physically present
' Data Tables

    Private iDespatchID As Integer ' DespatchID of despatch
    Private iSaleID As Integer          'SaleID of sale
    Private iStockSiteID As Integer         ' Stock Site ID where this is taking place
    Private miDespatchDetailID As Integer ' DespatchDetailID  to chose from product grid while load      'DespatchDetailID of the current product

    Private dtDespatch As DataTable 'table for holding detail of despatch from sale
    Private dtDespatchDetail As DataTable           'table for holding the list of products from despatched items
    Private dtSaleOrder As DataTable       'table for holding all sales data for this despatch
    Private dtSaleOrderItem As DataTable            'Only Individual items
    Private dtSaleOrderDetail As DataTable
    Private dtConnection As DataTable
    Private dtConnectionComponent As DataTable
    Private dtConnectionComponentCommission As DataTable
    Private dtConnectionComponentCashBack As DataTable
    Private dtInventoryAudit As DataTable
    Private dtInventoryAuditDetail As DataTable
    Private dtDisregardConnection As DataTable          'table for holding temporary connection details disregarded 
    Private dtDisregardConnectionComponents As DataTable
    Private dtProduct As DataTable
    Private dtProductBarcode As DataTable
    Private dtTrackableItem As DataTable
    Private dtProductClassTracking As DataTable
    Private dtInventory As DataTable
    Private dtInventoryNew As DataTable
    Private dtInventoryContainer As DataTable
    Private dtInventoryContainerNew As DataTable
    Private dtTrackableFormat As DataTable
    Private dtProductClass As DataTable
    Private dtTrackableItemDespatch As DataTable
    Private dtLookupProduct As DataTable
    Private dtLookupProductCategory As DataTable
    Private dtRefProduct As DataTable
    Private dtRefProductCategory As DataTable

    ' Booleans
    Private blBindReady As Boolean = True
    Private mbExpandBinBulk As Boolean = False
    Private mdtSaleOrderItemCopy As DataTable
    Private mBinBulk As DataSet
    Private bConnectAfterDispatch As Boolean = True
    Private bVerifiedUserRights As Boolean = False
#End Region


    ''' <summary>
    ''' calculates the total despatch value of all th eitems that are selected to be despatched
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property DespatchTotal() As Decimal
        Get
            ' Reads straight from the owning frmDespatchN. SalestarOwner must hold a frmDespatchN
            ' before this is used. Another type makes the cast throw; Nothing makes the member
            ' access throw.
            Return CType(Me.SalestarOwner, frmDespatchN).DespatchTotal
        End Get
        Set(ByVal Value As Decimal)
            CType(Me.SalestarOwner, frmDespatchN).DespatchTotal = Value
        End Set
    End Property
    ''' <summary>
    ''' gets or sets the total despatch tax of all the items that are selected to be despatched
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property DespatchTax() As Decimal
        Get
            ' Same pass-through as DespatchTotal: the tax figure lives on the owner form, so
            ' writing it here changes the owner's value directly.
            Return CType(Me.SalestarOwner, frmDespatchN).DespatchTax
        End Get
        Set(ByVal Value As Decimal)
            CType(Me.SalestarOwner, frmDespatchN).DespatchTax = Value
        End Set
    End Property

#Region "Form events"

    ''' <summary>
    ''' Order matters: lookups first, then the grid bind, then selecting the line given to the
    ''' constructor (which needs the bound grid), and last the exchange-specific button hiding.
    ''' </summary>
    Private Sub frmDespatchNAdvance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            PopulateLookups()
            PopulateDespatchDetails()
            SelectGridRowByDespatcheDetailID(miDespatchDetailID)
            SetControlsforExchange()
        Catch ex As Exception
            ' Any failure during load is only shown; the form still opens with whatever was set up
            ' before the exception.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Close the screen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Only closes. Every action has already written its changes into the shared DataSets, so
        ' there is nothing to save here.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Despatch the selected product to customer. 
    ''' If the selected product is trackable item then the form frmDispatchNSimple will be called.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDespatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDespatch.Click
        Try
            ' GetSelectedProduct returns the DataRow behind the current grid position; with no
            ' current row the click does nothing.
            Dim drSelectedProduct As DataRow = frmDespatchN.GetSelectedProduct(Me.BindingContext, dgvDetails)
            If IsNothing(drSelectedProduct) Then Exit Sub
            ' Saved before the dialog, because PopulateDespatchDetails rebuilds the grid and loses
            ' the current position; the ID is used to reselect the same line afterwards.
            Dim iCurrentDespatchDetailID As Integer = drSelectedProduct.Item("DespatchDetailID")

            ' With connection deferred (bConnectAfterDispatch False), every row held in
            ' mdtSaleOrderItemCopy is imported into the sale's tblSaleOrderItem before the dialog
            ' opens. Select with no arguments returns all rows, so the length test is a row-count
            ' test. ImportRow copies the values and row state of each row.
            If Not bConnectAfterDispatch Then
                If mdtSaleOrderItemCopy IsNot Nothing AndAlso mdtSaleOrderItemCopy.Select.Length > 0 Then
                    For Each dr As DataRow In mdtSaleOrderItemCopy.Rows
                        Me.mdsSaleLocal.Tables("tblSaleOrderItem").ImportRow(dr)
                    Next
                End If
            End If

            ' The mode argument is 1 here, while Despatch (Select) passes 2. The dialog gets the
            ' same DataSet objects this form holds, so this form only needs to re-read them after
            ' the dialog closes.
            Dim f As frmDespatchNSimple = New frmDespatchNSimple(mdsDespatch, mdsSaleLocal, mdsInventory, mdsNewInventory, mdsTrackableItemDespatch, iDespatchID, iSaleID, iStockSiteID, drSelectedProduct.Item("ProductID"), 1, drSelectedProduct.Item("DespatchDetailID"), mdtSaleOrderItemCopy, bConnectAfterDispatch)
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            ' ShowDialog blocks until the dialog closes. The dialog is then disposed, and the grid
            ' rebuilt so the quantities it changed become visible.
            f.ShowDialog()
            f.Dispose()
            Me.PopulateDespatchDetails()

            ' Restores the selection by ID; row positions can differ after the rebind because the
            ' grid is sorted by product code again.
            frmDespatchN.SetSelectedProduct(iCurrentDespatchDetailID, Me.BindingContext, dgvDetails)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    ''' <summary>
    ''' Despatch the selected product to customer. 
    ''' If the selected product is trackable item then the form frmDispatchNSimple will be called.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDespatchSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDespatchSelect.Click
        Try
            ' Same selection guard and deferred-connection import as the Despatch button; only the
            ' dialog mode differs.
            Dim drSelectedProduct As DataRow = frmDespatchN.GetSelectedProduct(Me.BindingContext, dgvDetails)
            If IsNothing(drSelectedProduct) Then Exit Sub
            Dim iCurrentDespatchDetailID As Integer = drSelectedProduct.Item("DespatchDetailID")

            If Not bConnectAfterDispatch Then
                If mdtSaleOrderItemCopy IsNot Nothing AndAlso mdtSaleOrderItemCopy.Select.Length > 0 Then
                    For Each dr As DataRow In mdtSaleOrderItemCopy.Rows
                        Me.mdsSaleLocal.Tables("tblSaleOrderItem").ImportRow(dr)
                    Next
                End If
            End If

            ' Shared with the scan path, so a Yes answer to a scan question and this button open
            ' the same mode-2 dialog for the same line.
            DespatchSelectScanned(drSelectedProduct.Item("ProductID"), iCurrentDespatchDetailID)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Despatch (Select) for the product and line picked, or a scan's question was answered Yes for.
    ''' </summary>
    Private Sub DespatchSelectScanned(ByVal iProductID As Integer, ByVal iCurrentDespatchDetailID As Integer)
        ' Mode 2 dialog for an explicit product and line. iProductID and iCurrentDespatchDetailID
        ' come from the caller, not from the grid, so the scan path can target a line that is not
        ' selected.
        Dim f As frmDespatchNSimple = New frmDespatchNSimple(mdsDespatch, mdsSaleLocal, mdsInventory, mdsNewInventory, mdsTrackableItemDespatch, iDespatchID, iSaleID, iStockSiteID, iProductID, 2, iCurrentDespatchDetailID, mdtSaleOrderItemCopy, bConnectAfterDispatch)
        f.SalestarOwner = Me
        f.StartPosition = FormStartPosition.CenterScreen
        f.ShowDialog()
        f.Dispose()
        ' Rebind and reselect after the dialog, as in the other action handlers, so the grid and
        ' the detail panels show the new quantities.
        Me.PopulateDespatchDetails()
        frmDespatchN.SetSelectedProduct(iCurrentDespatchDetailID, Me.BindingContext, dgvDetails)
    End Sub
    ''' <summary>
    ''' Disregard the selected product i.e. customer is aware of incomplete despatch of the ordered quantity so they need not be reminded of the remaining items.
    ''' If the selected product is trackable item then the form frmDispatchNSimple will be called.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDisregard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisregard.Click
        Try
            ' Disregard and Undo Disregard share this shape. They differ only in the mode passed
            ' to frmDespatchNAdvanceDisregard: 1 here, 2 for undo.
            Dim drSelectedProduct As DataRow = frmDespatchN.GetSelectedProduct(Me.BindingContext, dgvDetails)
            If IsNothing(drSelectedProduct) Then Exit Sub
            Dim iCurrentDespatchDetailID As Integer = drSelectedProduct.Item("DespatchDetailID")

            ' dtDisregardConnection and dtDisregardConnectionComponents came from the constructor.
            ' Passing the same tables to both dialogs lets disregarded connection data collected
            ' by one be seen by the other and by the caller.
            Dim f As frmDespatchNAdvanceDisregard = New frmDespatchNAdvanceDisregard(mdsDespatch, mdsSaleLocal, mdsInventory, mdsNewInventory, mdsTrackableItemDespatch, iDespatchID, iSaleID, iStockSiteID, drSelectedProduct.Item("ProductID"), 1, drSelectedProduct.Item("DespatchDetailID"), dtDisregardConnection, dtDisregardConnectionComponents)
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.ShowDialog()
            f.Dispose()
            Me.PopulateDespatchDetails()

            frmDespatchN.SetSelectedProduct(iCurrentDespatchDetailID, Me.BindingContext, dgvDetails)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Undo Disregard definition of the selected product i.e. ordered quantity of a product is now ready to be despatched to customer.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnUndoDisregard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndoDisregard.Click
        Dim drSelectedProduct As DataRow
        Dim iCurrentDespatchDetailID As Integer
        Try
            drSelectedProduct = frmDespatchN.GetSelectedProduct(Me.BindingContext, dgvDetails)
            If IsNothing(drSelectedProduct) Then Exit Sub
            iCurrentDespatchDetailID = drSelectedProduct.Item("DespatchDetailID")


            ' Mode 2 on the same disregard dialog and the same shared disregard tables as the
            ' Disregard button.
            Dim f As frmDespatchNAdvanceDisregard = New frmDespatchNAdvanceDisregard(mdsDespatch, mdsSaleLocal, mdsInventory, mdsNewInventory, mdsTrackableItemDespatch, iDespatchID, iSaleID, iStockSiteID, drSelectedProduct.Item("ProductID"), 2, drSelectedProduct.Item("DespatchDetailID"), dtDisregardConnection, dtDisregardConnectionComponents)
            f.SalestarOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            f.ShowDialog()
            f.Dispose()
            ' Rebinding here also re-runs ChooseProductWithDetails through the selection handler,
            ' so the Disregard and Undo Disregard buttons are re-enabled from the new quantities.
            PopulateDespatchDetails()


            frmDespatchN.SetSelectedProduct(iCurrentDespatchDetailID, Me.BindingContext, dgvDetails)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Undo despatch the selected trackable item instance from sale and update existing item trackable location to current site/stocksite
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnUndoDespatchTrackable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndoDespatchTrackable.Click
        Try
            Dim blResult As Boolean = True
            ' The selected grid line supplies both the despatch detail ID for the undo and the
            ' product whose ticked items are collected below.
            Dim drSelectedProduct As DataRow = frmDespatchN.GetSelectedProduct(Me.BindingContext, dgvDetails)
            If IsNothing(drSelectedProduct) Then Exit Sub
            Dim iCurrentDespatchDetailID As Integer = drSelectedProduct.Item("DespatchDetailID")

            Dim ProductID, TrackableItemID, LocationID As Integer
            ' Starts empty and grows by one element per collected row with Array.Resize. If it is
            ' still empty after collection, no undo runs and the no-item message is shown.
            Dim dvRows() As DataGridViewRow = New DataGridViewRow() {}
            ' In batch view each ticked row is a batch summary, not an item. It is expanded into
            ' every trackable item of that batch that belongs to this line's sale items.
            If rdoBatch.Checked Then
                Dim sfilter As String = ""
                ' Only the first despatch detail row returned for the product and line is used to
                ' find the sale items.
                Dim drDespatchDetail() As DataRow = frmDespatchNSimple.FindDespatchDetail(drSelectedProduct.Item("ProductID"), iCurrentDespatchDetailID, dtDespatchDetail, 0)
                If drDespatchDetail.Length > 0 Then
                    Dim drSaleItem() As DataRow = frmDespatchNSimple.FindSaleItemD(drDespatchDetail(0).Item("DespatchDetailID"), dtSaleOrderItem)
                    For Each drT As DataRow In drSaleItem
                        ' Builds a comma list of TrackableItemIDs from the line's sale items. For
                        ' example, items 12, 15 and 20 give "12,15,20", which becomes the filter
                        ' "TrackableItemID in ( 12,15,20)".
                        If sfilter.Length = 0 Then
                            sfilter = drT.Item("TrackableItemID").ToString
                        Else
                            sfilter = sfilter & "," & drT.Item("TrackableItemID").ToString
                        End If
                    Next
                    ' A line with no sale items leaves the filter empty, so no batch row can add
                    ' anything and the no-item message follows.
                    If sfilter.Length > 0 Then
                        sfilter = "TrackableItemID in ( " & sfilter & ")"
                        Dim dgv As New DataGridView
                        For Each dgr As DataGridViewRow In Me.dgvDespatchedItemsBatch.Rows
                            If CType(dgr.Cells("bActionSelect").Value, Boolean) = True Then
                                ' "N/A" in the batch grid is turned back into an empty string to
                                ' match the stored BatchNumber. Option Compare Text makes the
                                ' "N/A" test case-insensitive. The batch value is placed inside
                                ' quotes in the filter text as it stands.
                                Dim dr() As DataRow = dtTrackableItemDespatch.Select(sfilter & " and BatchNumber = '" & IIf(dgr.Cells("BatchNumber").Value = "N/A", "", dgr.Cells("BatchNumber").Value) & "'")
                                For Each drow As DataRow In dr
                                    ' This order (product, trackable item, location, container)
                                    ' fixes the cell indexes 0 to 3 read later for batch rows.
                                    Dim values() As Object = New Object() {drow.Item("productID"), drow.Item("TrackableItemID"), drow.Item("LocationID"), drow.Item("ContainerID")}
                                    ' Use a new row as a template to create cell objects
                                    Dim templateRow As DataGridViewRow = New DataGridViewRow()
                                    ' CreateCells uses dgvDespatchedItems only as a column
                                    ' template and fills the cells in order with the values. The
                                    ' row is never added to a grid; it only carries values to the
                                    ' loop below.
                                    templateRow.CreateCells(dgvDespatchedItems, values)
                                    Array.Resize(dvRows, dvRows.GetLength(0) + 1)
                                    dvRows.SetValue(templateRow, dvRows.GetLength(0) - 1)
                                Next
                            End If
                        Next
                    End If
                End If
            Else
                ' Outside batch view the ticked grid rows themselves are collected, and their
                ' cells are read by column name later.
                For Each dgr As DataGridViewRow In Me.dgvDespatchedItems.Rows
                    If CType(dgr.Cells("bActionSelect").Value, Boolean) = True Then
                        Array.Resize(dvRows, dvRows.GetLength(0) + 1)
                        dvRows.SetValue(dgr, dvRows.GetLength(0) - 1)
                    End If
                Next
            End If
            ' -1 means no container. Outside batch view it is only overwritten when bin bulk is
            ' enforced; otherwise the inventory call passes -99 and ignores it.
            Dim itemlocation As Integer = -1
            If dvRows.Length > 0 Then
                For r As Integer = 0 To dvRows.Length - 1
                    If rdoBatch.Checked = True Then
                        ProductID = dvRows(r).Cells(0).Value
                        TrackableItemID = dvRows(r).Cells(1).Value
                        LocationID = dvRows(r).Cells(2).Value
                        ' A DBNull ContainerID becomes -1, the same no-container value used in the
                        ' non-batch path.
                        itemlocation = IIf(dvRows(r).Cells(3).Value Is DBNull.Value, -1, dvRows(r).Cells(3).Value)
                    Else
                        ProductID = dvRows(r).Cells("ProductID").Value
                        TrackableItemID = dvRows(r).Cells("TrackableItemID").Value
                        LocationID = dvRows(r).Cells("LocationID").Value
                        ' ContainerID is read only under bin bulk; the non-bin-bulk inventory call
                        ' below does not take a container.
                        If mbExpandBinBulk = True Then
                            itemlocation = IIf(dvRows(r).Cells("ContainerID").Value Is DBNull.Value, -1, dvRows(r).Cells("ContainerID").Value)
                        End If
                    End If

                    ' Each item is first undone in the in-memory sale and despatch tables. Only if
                    ' that returns True is one unit returned to stock at its LocationID. A False
                    ' result moves on to the next row.
                    If UndoDespatchItemTrackable(ProductID, drSelectedProduct.Item("DespatchDetailID"), TrackableItemID, dtDespatchDetail, dtSaleOrderDetail, dtSaleOrderItem, dtConnectionComponent, dtTrackableItemDespatch, dtConnection, dtProduct, dtProductClass) Then
                        Dim blResultx As Boolean = False
                        ' 2009-06-05 Bin bulk is something we do not need if trackable item is removed but this might cause incorrect inventory structure
                        If mbExpandBinBulk Then
                            ' Under bin bulk the container ID and both container tables go to
                            ' UpdateInventory. Otherwise -99 and Nothing are passed for them,
                            ' matching the other undo and despatch calls in this form.
                            blResultx = frmDespatchNSimple.UpdateInventory(LocationID, 1, ProductID, TrackableItemID, iStockSiteID, iSaleID, dtInventoryNew, dtInventory, dtInventoryAudit, dtInventoryAuditDetail, dtDespatchDetail, itemlocation, dtInventoryContainer, dtInventoryContainerNew)
                        Else
                            blResultx = frmDespatchNSimple.UpdateInventory(LocationID, 1, ProductID, TrackableItemID, iStockSiteID, iSaleID, dtInventoryNew, dtInventory, dtInventoryAudit, dtInventoryAuditDetail, dtDespatchDetail, -99, Nothing, Nothing)
                        End If

                        If blResultx Then

                        Else
                            ' An inventory failure is reported once per item and the loop carries
                            ' on with the remaining rows.
                            blResult = False
                            mCommon.MsgBox(mCommon.GetResourceString("InventoryUpdateFailed_Msg"), MsgBoxStyle.Critical, "salestar connect")
                        End If
                    Else
                        blResult = False
                    End If
                Next


                ' The grid is rebuilt once after all rows are processed, not per item, then the
                ' line is reselected and the total is recomputed.
                PopulateDespatchDetails()

                frmDespatchN.SetSelectedProduct(iCurrentDespatchDetailID, Me.BindingContext, dgvDetails)
                ' Uses the shared frmDespatchN.CalculateDespatchTotal over the detail and sale
                ' detail tables; the DespatchTotal setter writes the result to the owner form.
                DespatchTotal = frmDespatchN.CalculateDespatchTotal(dtDespatchDetail, dtSaleOrderDetail)

            Else
                ' Reached when nothing was ticked, or in batch view when the ticked batches
                ' matched no items of this line.
                mCommon.MsgBox(strNoItemSelected, MsgBoxStyle.Information, "salestar connect")
            End If


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Undo despatch the non-trackable item instance (qty) from sale
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnUndoDespatchNonTrackable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndoDespatchNonTrackable.Click
        Try
            ' The selected line supplies the product and despatch detail ID for the non-trackable
            ' undo.
            Dim drSelectedProduct As DataRow = frmDespatchN.GetSelectedProduct(Me.BindingContext, dgvDetails)
            If IsNothing(drSelectedProduct) Then Exit Sub
            Dim iCurrentDespatchDetailID As Integer = drSelectedProduct.Item("DespatchDetailID")
            ' TryParse fails on empty, non-numeric or out-of-range text, and the > 0 test rejects
            ' zero. The KeyPress handler only limits typed keys to digits and backspace, so pasted
            ' text is still checked here.
            Dim iQtyToUndoDespatch As Integer

            ' Get Quantity 
            If Integer.TryParse(Me.txtNTUndoDespatch.Text, iQtyToUndoDespatch) AndAlso iQtyToUndoDespatch > 0 Then
                ' The quantities are undone in memory first; stock is returned only when that
                ' succeeds.
                If UndoDespatchItemNonTrackable(iQtyToUndoDespatch, drSelectedProduct.Item("ProductID"), drSelectedProduct.Item("DespatchDetailID"), dtDespatchDetail, dtSaleOrderDetail) Then
                    Dim blResult As Boolean = False
                    ' Update inventory while undo despatch to return stock if bin bulk is enforced
                    If mbExpandBinBulk Then
                        ' Non-trackable stock has no location or trackable item, so 0 is passed
                        ' for both, with the undo quantity as the amount. Under bin bulk -1 is
                        ' passed as the container along with the container tables.
                        blResult = frmDespatchNSimple.UpdateInventory(0, iQtyToUndoDespatch, drSelectedProduct.Item("ProductID"), 0, iStockSiteID, iSaleID, dtInventoryNew, dtInventory, dtInventoryAudit, dtInventoryAuditDetail, dtDespatchDetail, -1, dtInventoryContainer, dtInventoryContainerNew)
                    Else
                        blResult = frmDespatchNSimple.UpdateInventory(0, iQtyToUndoDespatch, drSelectedProduct.Item("ProductID"), 0, iStockSiteID, iSaleID, dtInventoryNew, dtInventory, dtInventoryAudit, dtInventoryAuditDetail, dtDespatchDetail, -99, Nothing, Nothing)
                    End If

                    ' On success the grid is rebuilt, the line reselected, the entry box cleared
                    ' and the total recomputed. On inventory failure only the message is shown,
                    ' and the in-memory undo stays applied.
                    If blResult = True Then
                        PopulateDespatchDetails()
                        frmDespatchN.SetSelectedProduct(iCurrentDespatchDetailID, Me.BindingContext, dgvDetails)
                        Me.txtNTUndoDespatch.Text = ""
                        DespatchTotal = frmDespatchN.CalculateDespatchTotal(dtDespatchDetail, dtSaleOrderDetail)
                    Else
                        mCommon.MsgBox(mCommon.GetResourceString("InventoryUpdateFailed_Msg"), MsgBoxStyle.Critical, "salestar connect")
                    End If
                End If
            Else
                ' Shown for empty, zero or unparsable input; no data is touched.
                mCommon.MsgBox(mCommon.GetResourceString("InvalidInput_Msg"), MsgBoxStyle.Information, "salestar connect")
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    ''' <summary>
    ''' Sets the appropriate detail screen for the product selected 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgvDetails_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvDetails.SelectionChanged
        Dim drSelectedProduct As DataRow
        ' Handler body runs only when blBindReady is True. PopulateDespatchDetails sets it False
        ' while it tears down and rebuilds the grid, so selection changes raised during the
        ' rebuild are ignored.
        Try
            ' 2009.05.05    Transfered from sub PopulateDespatchDetails() Exit if not ready (data refresh needs bypass)
            If Not blBindReady Then Exit Sub

            ' Clearing select-all raises chkSelectAll_CheckedChanged, which unticks every row of
            ' the visible items grid. If it was already unchecked, no event is raised.
            chkSelectAll.Checked = False

            drSelectedProduct = frmDespatchN.GetSelectedProduct(Me.BindingContext, dgvDetails)

            ' With no current row, -1 and -1 match no product, so ChooseProductWithDetails reaches
            ' its hide-everything block and disables the action buttons.
            If IsNothing(drSelectedProduct) Then
                ' No selection
                ChooseProductWithDetails(-1, -1)
            Else
                ChooseProductWithDetails(drSelectedProduct.Item("ProductID"), drSelectedProduct.Item("DespatchDetailID"))
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Toggle the filter on the despatched item grid
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkShowDespatchedOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowDespatchedOnly.CheckedChanged
        Try
            ' Only swaps the RowFilter on the grid's DataView. Rows and the current position are
            ' not rebuilt, so no reselect is needed.
            ApplySelectionFilter()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Undo the despatch of already despatched trackable item to the customer through the bar code scan.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rdoScan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoScan.CheckedChanged
        Dim drSelectedProduct As DataRow
        Try
            ' This handler runs both when rdoScan becomes checked and when it becomes unchecked.
            ' It therefore inspects all three radios, and whichever is now checked drives the
            ' layout.
            chkSelectAll.Checked = False

            ' All view: the plain items grid is shown, and scan and batch search are switched off
            ' with the search text cleared.
            If rdoAll.Checked Then
                dgvDespatchedItemsBatch.Visible = False
                dgvDespatchedItems.Visible = True
                txtScan.Enabled = False
                txtBatchSearch.Enabled = False
                txtBatchSearch.Text = String.Empty
                btnSearch.Enabled = False
            ElseIf rdoScan.Checked Then
                dgvDespatchedItemsBatch.Visible = False
                dgvDespatchedItems.Visible = True
                ' The scan box is enabled only while frmDespatchN.blCurrentCompletionStatus is
                ' False, the same flag that disables the action buttons in
                ' ChooseProductWithDetails.
                If Not frmDespatchN.blCurrentCompletionStatus Then
                    txtScan.Enabled = True
                Else
                    txtScan.Enabled = False
                End If
                ' 2009.05.05    Transfered from sub PopulateDespatchDetails() Exit if not ready (data refresh needs bypass)
                If Not blBindReady Then Exit Sub

                ' Only the scan branch refreshes the detail panels here, and only after the
                ' blBindReady guard above.
                drSelectedProduct = frmDespatchN.GetSelectedProduct(Me.BindingContext, dgvDetails)
                If IsNothing(drSelectedProduct) Then
                    ' No selection
                    ChooseProductWithDetails(-1, -1)
                Else
                    ChooseProductWithDetails(drSelectedProduct.Item("ProductID"), drSelectedProduct.Item("DespatchDetailID"))
                End If
                txtBatchSearch.Enabled = False
                txtBatchSearch.Text = String.Empty
                btnSearch.Enabled = False
            Else
                ' Batch view: the batch grid replaces the items grid, scanning is off, and batch
                ' search is enabled.
                dgvDespatchedItems.Visible = False
                dgvDespatchedItemsBatch.Visible = True
                txtScan.Enabled = False
                txtBatchSearch.Enabled = True
                btnSearch.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' validates if the entered character is integer or not
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub textBox_KeyPress_Integer(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNTUndoDespatch.KeyPress
        ' Validating that number entered is either numeric or backspace is pressed.
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8)
    End Sub
    ''' <summary>
    ''' Despatch of a trackable item to the customer through the bar code scan.
    ''' </summary>
    ''' <param name="sScanText"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Scan(ByVal sScanText As String) As Boolean
        ' Returns True when the scan was dealt with, including when only a message was shown;
        ' txtScan_KeyUp then clears the box and refreshes the panels. Exit Function and a caught
        ' exception both return the default False, which leaves the scanned text in the box.
        Try

            Dim iProductID, iTrackableItemID, iLocationID, iDespatchMode As Integer
            ' Starts from the line the form was opened for, not the grid's current line. Each
            ' lookup below tries this line first, then retries with 0 as the line ID.
            Dim iCurrentDespatchDetailID As Integer = miDespatchDetailID
            ' The scan text is matched against trackable items in the despatch stock table and
            ' against product barcodes. The combined count picks the path: 0 goes to the service
            ' lookups, more than 1 is ambiguous, and exactly 1 can be handled directly.
            Dim drsTrackableItem() As DataRow = frmDespatchNSimple.FindTrackableItemDespatch(sScanText, dtTrackableItemDespatch, False)
            Dim drsProduct() As DataRow = frmDespatchNSimple.FindProduct(sScanText, dtProductBarcode, dtProduct)
            Dim iTotalFound As Integer = drsTrackableItem.Length + drsProduct.Length

            If iTotalFound = 0 Then
                ' Collects rows returned by oWS.TrackableItemList calls before they are merged or
                ' inspected.
                Dim dstblCashedTrackableItems As New DataSet
                ' For a manually allocated line, the item is looked up through the service only to
                ' choose the message. ItemStatusID 1 or 2 on a product that is on this despatch
                ' gives the invalid-item text; anything else gives the generic no-items text. Both
                ' return True without despatching.
                If frmDespatchNSimple.FindbManuallyAllocated(iCurrentDespatchDetailID, dtDespatchDetail, dtSaleOrderDetail) Then

                    dstblCashedTrackableItems.Merge(oWS.TrackableItemList(sScanText, cSession.DealerCode))

                    'First Check if this recently piked item is in the grid also.
                    If dstblCashedTrackableItems.Tables(0).Rows.Count > 0 Then
                        ' Only the first returned row is examined.
                        Dim drDSD() As DataRow = frmDespatchNSimple.FindDespatchDetail(dstblCashedTrackableItems.Tables(0).Rows(0).Item("ProductID"), iCurrentDespatchDetailID, dtDespatchDetail, 0)
                        If drDSD.Length > 0 Then
                            ' This item is also in the grid.
                            Dim itemstatus As Integer = dstblCashedTrackableItems.Tables(0).Rows(0).Item("ItemStatusID")
                            If itemstatus = 1 Or itemstatus = 2 Then
                                mCommon.MsgBox("Scanned item is not a valid item for the current sale.", MsgBoxStyle.Information, "salestar connect")
                                Return True
                            End If
                        End If
                    End If

                    mCommon.MsgBox(frmDespatchNSimple.strNoItems, MsgBoxStyle.Information, "salestar connect")
                    Return True
                Else
                    ' Not manually allocated: if the company's bWithLargeStock flag is set (DBNull
                    ' counts as False) and the sale order type is not 3, the stock for this site
                    ' and sale matching the scan is fetched. It is merged into
                    ' dtTrackableItemDespatch and the local search is repeated.
                    If (Not cSession.CompanyData.Tables("tblCompany") Is Nothing AndAlso cSession.CompanyData.Tables("tblCompany").Rows.Count > 0 AndAlso
                        IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0).Item("bWithLargeStock")), False, cSession.CompanyData.Tables("tblCompany").Rows(0).Item("bWithLargeStock")) = True AndAlso
                       dtSaleOrder.Rows(0).Item("SaleOrderTypeID") <> 3) Then
                        dstblCashedTrackableItems.Merge(oWS.TrackableItemList(iStockSiteID, 0, 0, 1, IIf(iSaleID = 0, 0, iSaleID), 0, sScanText, cSession.DealerCode))
                        ' Merging into dtTrackableItemDespatch puts the fetched rows into the
                        ' shared despatch stock table, so later scans and the undo paths find them
                        ' locally.
                        dtTrackableItemDespatch.Merge(dstblCashedTrackableItems.Tables(0))
                        ' 2010.08.25     we inserted to above list
                        drsTrackableItem = frmDespatchNSimple.FindTrackableItemDespatch(txtScan.Text, dtTrackableItemDespatch, False)
                        ' From here iTotalFound counts only trackable rows; drsProduct is still
                        ' empty from the first search. One row lets the despatch block at the end
                        ' proceed.
                        iTotalFound = drsTrackableItem.Length
                        If iTotalFound = 0 Then mCommon.MsgBox(frmDespatchNSimple.strNoItems, MsgBoxStyle.Information, "salestar connect")
                    Else
                        mCommon.MsgBox(frmDespatchNSimple.strNoItems, MsgBoxStyle.Information, "salestar connect")
                    End If

                    ' Same company and order-type condition again. When it holds and the first
                    ' retry found nothing, the fetch, merge and local search run once more, and
                    ' the no-items message can appear a second time.
                    If (Not cSession.CompanyData.Tables("tblCompany") Is Nothing AndAlso cSession.CompanyData.Tables("tblCompany").Rows.Count > 0 AndAlso
                        IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0).Item("bWithLargeStock")), False, cSession.CompanyData.Tables("tblCompany").Rows(0).Item("bWithLargeStock")) = True AndAlso
                       dtSaleOrder.Rows(0).Item("SaleOrderTypeID") <> 3) Then
                        If iTotalFound = 0 Then
                            dstblCashedTrackableItems.Merge(oWS.TrackableItemList(iStockSiteID, 0, 0, 1, IIf(iSaleID = 0, 0, iSaleID), 0, sScanText, cSession.DealerCode))
                            dtTrackableItemDespatch.Merge(dstblCashedTrackableItems.Tables(0))
                            drsTrackableItem = frmDespatchNSimple.FindTrackableItemDespatch(txtScan.Text, dtTrackableItemDespatch, False)
                            iTotalFound = drsTrackableItem.Length
                            If iTotalFound = 0 Then mCommon.MsgBox(frmDespatchNSimple.strNoItems, MsgBoxStyle.Information, "salestar connect")
                        End If
                    Else
                        ' Without the large-stock condition the scan is looked up through the
                        ' service by text alone. If the line counts as manually allocated, the
                        ' same ItemStatusID check and messages as above apply and True is
                        ' returned.
                        dstblCashedTrackableItems.Merge(oWS.TrackableItemList(sScanText, cSession.DealerCode))
                        If frmDespatchNSimple.FindbManuallyAllocated(iCurrentDespatchDetailID, dtDespatchDetail, dtSaleOrderDetail) Then
                            If dstblCashedTrackableItems.Tables(0).Rows.Count > 0 Then
                                Dim drDSD() As DataRow = frmDespatchNSimple.FindDespatchDetail(dstblCashedTrackableItems.Tables(0).Rows(0).Item("ProductID"), iCurrentDespatchDetailID, dtDespatchDetail, 0)
                                If drDSD.Length > 0 Then
                                    Dim itemstatus As Integer = dstblCashedTrackableItems.Tables(0).Rows(0).Item("ItemStatusID")
                                    If itemstatus = 1 Or itemstatus = 2 Then
                                        mCommon.MsgBox("Scanned item is not a valid item for the current sale.", MsgBoxStyle.Information, "salestar connect")
                                        Return True
                                    End If
                                End If
                            End If
                            mCommon.MsgBox(frmDespatchNSimple.strNoItems, MsgBoxStyle.Information, "salestar connect")
                            Return True
                        End If
                    End If
                End If
            Else
                ' Need to select product first
                If iTotalFound > 1 Then
                    ' Several matches: trackable items are tried before products. The first
                    ' candidate whose product is on this despatch (on the opening line, or with
                    ' line ID 0) triggers a Yes/No question. Yes opens the mode-2 dialog for that
                    ' line, and either answer ends the scan with True.
                    If drsTrackableItem.Length > 0 Then
                        For Each drT As DataRow In drsTrackableItem
                            Dim drDSD() As DataRow = frmDespatchNSimple.FindDespatchDetail(drT("ProductID"), iCurrentDespatchDetailID, dtDespatchDetail, 0)
                            If drDSD.Length = 0 Then
                                drDSD = frmDespatchNSimple.FindDespatchDetail(drT("ProductID"), 0, dtDespatchDetail, 0)
                            End If
                            If drDSD.Length > 0 Then
                                If mCommon.MsgBox(frmDespatchNSimple.strManyItemsQuestion, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "salestar connect") = System.Windows.Forms.DialogResult.Yes Then
                                    iProductID = drT("ProductID")
                                    iDespatchMode = 2
                                    iCurrentDespatchDetailID = drDSD(0).Item("DespatchDetailID")
                                    DespatchSelectScanned(iProductID, iCurrentDespatchDetailID)
                                End If
                                Return True
                            End If
                        Next
                    End If
                    ' Products are tried only when no trackable candidate was on the despatch; the
                    ' same line lookup and question apply.
                    If drsProduct.Length > 0 Then
                        ' Check if the product is trackable in This sale.

                        For Each drP As DataRow In drsProduct
                            Dim dr() As DataRow = frmDespatchNSimple.FindDespatchDetail(drP("ProductID"), iCurrentDespatchDetailID, dtDespatchDetail, 0)
                            If dr.Length = 0 Then
                                dr = frmDespatchNSimple.FindDespatchDetail(drP("ProductID"), 0, dtDespatchDetail, 0)
                            End If
                            If dr.Length > 0 Then
                                If mCommon.MsgBox(frmDespatchNSimple.strManyItemsQuestion, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "salestar connect") = System.Windows.Forms.DialogResult.Yes Then
                                    iProductID = drP("ProductID")
                                    iDespatchMode = 2
                                    iCurrentDespatchDetailID = dr(0).Item("DespatchDetailID")
                                    DespatchSelectScanned(iProductID, iCurrentDespatchDetailID)
                                End If
                                Return True
                            End If
                        Next
                    End If
                    ' Several matches, none of them on this despatch.
                    mCommon.MsgBox(frmDespatchNSimple.strProductNotInDespatch, MsgBoxStyle.Information, "salestar connect")
                    Return True
                ElseIf iTotalFound = 1 Then
                    ' A single trackable match marked isAvailableForSale False is refused. A
                    ' DBNull value is not treated as unavailable.
                    If drsTrackableItem.Length = 1 Then
                        If Not IsDBNull(drsTrackableItem(0).Item("isAvailableForSale")) AndAlso drsTrackableItem(0).Item("isAvailableForSale") = False Then
                            mCommon.MsgBox("Item you selected not available for sell.", MsgBoxStyle.Information, "salestar connect")
                            Return True
                        End If
                    End If
                    ' A single barcode match is handled here only when its product class is
                    ' trackable, by offering the select dialog. A non-trackable product falls
                    ' through to the final block, which does nothing for products and returns
                    ' True.
                    If drsProduct.Length = 1 Then
                        ' Is it trackable?
                        Dim drPC() As DataRow = frmDespatchNSimple.FindProductClass(CType(drsProduct(0).Item("ProductClassID"), Integer), dtProductClass)
                        If drPC.Length > 0 AndAlso CType(drPC(0).Item("bTrackable"), Boolean) Then
                            ' Check if the product is in the sale
                            Dim dr() As DataRow = frmDespatchNSimple.FindDespatchDetail(drsProduct(0).Item("ProductID"), iCurrentDespatchDetailID, dtDespatchDetail, 0)
                            If dr.Length = 0 Then
                                dr = frmDespatchNSimple.FindDespatchDetail(drsProduct(0).Item("ProductID"), 0, dtDespatchDetail, 0)
                            End If
                            If dr.Length > 0 Then
                                If mCommon.MsgBox(frmDespatchNSimple.strManyItemsQuestion, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "salestar connect") = System.Windows.Forms.DialogResult.Yes Then
                                    iProductID = drsProduct(0).Item("ProductID")
                                    iDespatchMode = 2
                                    iCurrentDespatchDetailID = dr(0).Item("DespatchDetailID")
                                    DespatchSelectScanned(iProductID, iCurrentDespatchDetailID)
                                End If
                                Return True
                            Else
                                mCommon.MsgBox(frmDespatchNSimple.strProductNotInDespatch, MsgBoxStyle.Information, "salestar connect")
                                Return True
                            End If
                        End If
                    End If
                Else
                    ' No items found
                End If
            End If

            '* 2009.09.01
            Dim blResultx As Boolean = False
            ' A single trackable item is despatched directly. The stock-age check runs only
            ' outside batch view, only until rights have been verified once on this form, and only
            ' when the vso_StockAge setting row exists.
            If drsTrackableItem.Length = 1 Then
                If rdoBatch.Checked = False AndAlso bVerifiedUserRights = False AndAlso (cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso _
                cSession.SystemSettings.Tables("tblSystemSetting").Rows.Count > 0 AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & CInt(modVSOption.VSOption.vso_StockAge).ToString).Length > 0) Then
                    ' The setting's Value converted with CInt is the age limit; 0 or less turns
                    ' the check off.
                    Dim iExceedStockAge As Integer = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & CInt(modVSOption.VSOption.vso_StockAge).ToString)(0).Item("Value"))
                    Dim iStockAge As Integer
                    If iExceedStockAge > 0 Then
                        If dtTrackableItemDespatch.Select("TrackableItemID=" & CInt(drsTrackableItem(0).Item("TrackableItemID")).ToString).Length > 0 Then
                            ' Appending "" turns a DBNull StockAgeValue into an empty string, and
                            ' Val of that is 0, so a missing age never exceeds the limit. With a
                            ' limit of 90, an age of 120 triggers the rights check and an age of
                            ' 60 does not.
                            iStockAge = Val(dtTrackableItemDespatch.Select("TrackableItemID=" & CInt(drsTrackableItem(0).Item("TrackableItemID")).ToString)(0).Item("StockAgeValue") & "")
                            If iStockAge > iExceedStockAge Then
                                ' If the user lacks the exceed-stock-age right, the grid is
                                ' rebuilt and the function exits with False, so the scanned text
                                ' stays in the box.
                                If Not frmUserRightsValidate.VerifyUserRight(CInt(modCommon.SecurityOptionEnum.pm_orde_exceedstockageperm), CInt(modCommon.DatabaseLevelEnum.TransactionActivated), cSession.LogedInEmployeeID, True) Then
                                    Me.PopulateDespatchDetails()
                                    Exit Function
                                Else
                                    ' Kept for the life of this form instance, so later scans skip
                                    ' the rights prompt even for older stock.
                                    bVerifiedUserRights = True
                                End If
                            End If
                        End If
                    End If
                End If

                iProductID = drsTrackableItem(0).Item("ProductID")
                iTrackableItemID = drsTrackableItem(0).Item("TrackableItemID")
                iLocationID = drsTrackableItem(0).Item("LocationID")
                ' The opening line is tried first, then the lookup is repeated with 0 as the line
                ' ID. The first row found becomes the target line for despatch and inventory.
                Dim drsDSD() As DataRow = frmDespatchNSimple.FindDespatchDetail(iProductID, iCurrentDespatchDetailID, dtDespatchDetail, 0)

                If drsDSD.Length = 0 Then
                    drsDSD = frmDespatchNSimple.FindDespatchDetail(iProductID, 0, dtDespatchDetail, 0)
                End If

                If drsDSD.Length > 0 Then
                    iCurrentDespatchDetailID = drsDSD(0).Item("DespatchDetailID")
                Else
                    mCommon.MsgBox(frmDespatchNSimple.strProductNotInDespatch, MsgBoxStyle.Information, "salestar connect")
                    Return True
                End If

                ' With connection deferred, a held row for this trackable item in
                ' mdtSaleOrderItemCopy is imported into dtSaleOrderItem before the despatch. Only
                ' the first such row is imported.
                If Not bConnectAfterDispatch Then

                    If mdtSaleOrderItemCopy IsNot Nothing AndAlso mdtSaleOrderItemCopy.Select("TrackableItemID=" & iTrackableItemID).Length > 0 Then
                        dtSaleOrderItem.ImportRow(mdtSaleOrderItemCopy.Select("TrackableItemID=" & iTrackableItemID)(0))
                    End If
                End If
                ' DespatchItemTrackable updates the in-memory tables. Only when it returns True is
                ' one unit taken from stock (amount -1, the opposite of the +1 used by undo).
                ' Container data is passed only under bin bulk.
                If frmDespatchNSimple.DespatchItemTrackable(iDespatchID, iSaleID, iProductID, iCurrentDespatchDetailID, iTrackableItemID, dtDespatchDetail, dtSaleOrderDetail, dtSaleOrderItem, dtConnectionComponent, dtTrackableItemDespatch, dtConnection, dtProduct, dtProductClass, mdtSaleOrderItemCopy, 0, dtTrackableItem, bConnectAfterDispatch, False) = True Then

                    If mbExpandBinBulk Then
                        blResultx = frmDespatchNSimple.UpdateInventory(iLocationID, -1, iProductID, iTrackableItemID, iStockSiteID, iSaleID, dtInventoryNew, dtInventory, dtInventoryAudit, dtInventoryAuditDetail, dtDespatchDetail, -1, dtInventoryContainer, dtInventoryContainerNew)
                    Else
                        blResultx = frmDespatchNSimple.UpdateInventory(iLocationID, -1, iProductID, iTrackableItemID, iStockSiteID, iSaleID, dtInventoryNew, dtInventory, dtInventoryAudit, dtInventoryAuditDetail, dtDespatchDetail, -99, Nothing, Nothing)
                    End If
                    If blResultx Then
                        ' The total is recomputed only when both the despatch and the inventory
                        ' update succeeded.
                        DespatchTotal = frmDespatchN.CalculateDespatchTotal(dtDespatchDetail, dtSaleOrderDetail)

                        Dim dr() As DataRow = frmDespatchNSimple.FindDespatchDetail(iProductID, iCurrentDespatchDetailID, dtDespatchDetail, 0)
                        If dr(0).Item("QtyOutstandingLine") = 0 Then
                        End If
                    Else
                        ' If inventory cannot be updated despatch must fail
                        UndoDespatchItemTrackable(iProductID, iCurrentDespatchDetailID, iTrackableItemID, dtDespatchDetail, dtSaleOrderDetail, dtSaleOrderItem, dtConnectionComponent, dtTrackableItemDespatch, dtConnection, dtProduct, dtProductClass)
                        mCommon.MsgBox(mCommon.GetResourceString("InventoryUpdateFailed_Msg"), MsgBoxStyle.Critical, "salestar connect")
                    End If

                Else
                    ' Trackable item cannot be despatched
                End If
            ElseIf drsProduct.Length = 1 Then
                ' first of all check if it is not in this batch. in this case this batch presented in this sale screen.


            Else
                ' No items found --- 
            End If
            ' Reaching here counts as handled, including the single-product and nothing-found
            ' branches, so the scan box is cleared.
            Return True
        Catch ex As Exception
            ' After a caught exception the function ends without a Return and yields False, so the
            ' text is not cleared.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")

        End Try
    End Function

#End Region

#Region "Methods"


    ''' <summary>
    ''' Despatch of selected item to current site
    ''' Loads the items and details of them to form.
    ''' </summary>
    ''' <param name="dsDespatch">A dataset holding details about current despatch and a list of prodducts to be despatched</param>
    ''' <param name="dsSaleLocal">A dataset holding details about the sale which its products details are holded in the parameter dsDespatch</param>
    ''' <param name="dsInventory"></param>
    ''' <remarks></remarks>
    Sub New(ByRef dsDespatch As DataSet, ByRef dsSaleLocal As DataSet, ByRef dsInventory As DataSet, ByRef dsNewInventory As DataSet, ByRef dsTrackableItemDespatch As DataSet, ByVal DespatchID As Integer, ByVal SaleID As Integer, ByVal StockSiteID As Integer, ByVal iDespatchDetailID As Integer, ByRef DisregardConnection As DataTable, ByRef DisregardConnectionComponent As DataTable, Optional ByVal dtSaleOrderItemCopy As DataTable = Nothing, Optional ByVal ConnectAfterDispatch As Boolean = True)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mdsDespatch = dsDespatch
        ' The DataSets are kept by reference, and the table fields below point into them. Edits
        ' made through dtDespatchDetail, dtSaleOrderItem and the rest are therefore seen by the
        ' caller and by every dialog given the same DataSets.
        mdsSaleLocal = dsSaleLocal
        mdsInventory = dsInventory
        mdsNewInventory = dsNewInventory
        mdsTrackableItemDespatch = dsTrackableItemDespatch
        iDespatchID = DespatchID
        iSaleID = SaleID
        iStockSiteID = StockSiteID
        ' Tables are fetched by name, and a missing name gives Nothing. Later code uses these
        ' fields without checking, so the caller's DataSets must contain these tables.
        dtDespatch = mdsDespatch.Tables("tblDespatch")
        dtDespatchDetail = mdsDespatch.Tables("tblDespatchDetail")
        dtSaleOrder = mdsSaleLocal.Tables("tblSaleOrder")
        dtSaleOrderDetail = mdsSaleLocal.Tables("tblSaleOrderDetail")
        dtSaleOrderItem = mdsSaleLocal.Tables("tblSaleOrderItem")
        dtConnection = mdsSaleLocal.Tables("tblConnection")
        dtConnectionComponent = mdsSaleLocal.Tables("tblConnectionComponent")
        dtInventoryAudit = mdsSaleLocal.Tables("tblInventoryAudit")
        dtInventoryAuditDetail = mdsSaleLocal.Tables("tblInventoryAuditDetail")
        ' Product, barcode, trackable item and product class data come from the session cache
        ' shared across the application, not from the DataSets passed in.
        dtProduct = cSession.dsCache.Tables("tblProduct")
        dtProductBarcode = cSession.dsCache.Tables("tblProductBarcode")
        dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
        dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")
        dtProductClass = cSession.dsCache.Tables("tblProductClass")
        dtInventory = mdsInventory.Tables("tblInventory")
        ' The new-inventory DataSet supplies the tables UpdateInventory writes stock changes into,
        ' alongside the current-inventory tables.
        dtInventoryNew = mdsNewInventory.Tables("tblInventory")
        dtInventoryContainerNew = mdsNewInventory.Tables("tblInventoryContainer")
        dtInventoryContainer = mdsInventory.Tables("tblInventoryContainer")
        dtTrackableItemDespatch = mdsTrackableItemDespatch.Tables("tblTrackableItem")
        ' The line Load selects first, and the starting line the scan path tries before falling
        ' back.
        miDespatchDetailID = iDespatchDetailID
        dtDisregardConnection = DisregardConnection
        dtDisregardConnectionComponents = DisregardConnectionComponent
        ' Optional and Nothing by default. Each use in this form either checks it against Nothing
        ' first or only passes it on to a dialog or shared method.
        mdtSaleOrderItemCopy = dtSaleOrderItemCopy
        bConnectAfterDispatch = ConnectAfterDispatch

        ' Bin bulk is enforced only when the vso_EnforceBinBulk setting row exists with a non-null
        ' Value; a missing row or DBNull leaves it False.
        If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & CInt(modVSOption.VSOption.vso_EnforceBinBulk)).Length > 0 Then
            mbExpandBinBulk = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & CInt(modVSOption.VSOption.vso_EnforceBinBulk))(0).Item("Value")), False, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & CInt(modVSOption.VSOption.vso_EnforceBinBulk))(0).Item("Value"))
        Else
            mbExpandBinBulk = False
        End If

    End Sub

#End Region

#Region "Private Methods"
#Region "Application specific"

    ''' <summary>
    ''' Sets the screen enablement/Visiblity dependent on parameters specific to application
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetControlsforExchange()
        Try
            ' Only the first sale order row is consulted. Type 2 hides the disregard buttons, and
            ' nothing else in this form makes them visible again.
            If dtSaleOrder IsNot Nothing AndAlso dtSaleOrder.Rows.Count > 0 Then
                If dtSaleOrder.Rows(0).Item("SaleOrderTypeID") = 2 Then
                    'It is exchange
                    ' There is no disregard for exhange sale
                    btnDisregard.Visible = False
                    btnUndoDisregard.Visible = False
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Builds lookup tables: the site's locations and all product categories from the service. It
    ''' also builds product and category lists limited to products with QtyPicked above zero on this
    ''' despatch, and puts an "&lt;&lt; All &gt;&gt;" row with ID 0 at the top of the location and
    ''' category lists.
    ''' </summary>
    Private Sub PopulateLookups()
        Try
            ' A fresh DataSet on each call, so calling this again does not merge a second copy of
            ' the lists.
            mdsLookups = New DataSet

            mdsLookups.Merge(oWS.SiteLocationList(iStockSiteID, cSession.DealerCode))
            mdsLookups.Merge(oWS.ProductCategoryList(-1, cSession.DealerCode))

            ' If the category table has no primary key, ProductCategoryID is made the key, unique
            ' and first column. Clone copies the key, so Rows.Contains can be used on the lookup
            ' copy below.
            If mdsLookups.Tables("tblProductCategory").PrimaryKey.Length = 0 Then
                Dim colPK(0) As DataColumn
                colPK(0) = mdsLookups.Tables("tblProductCategory").Columns("ProductCategoryID")

                colPK(0).SetOrdinal(0)
                colPK(0).Unique = True

                mdsLookups.Tables("tblProductCategory").PrimaryKey = colPK
            End If

            ' Clone gives an empty table with the same schema; Copy gives schema plus all rows.
            ' Rows.Contains on the lookup copy relies on the cached product table having a primary
            ' key.
            dtLookupProduct = dtProduct.Clone()
            dtRefProduct = dtProduct.Copy()
            dtLookupProductCategory = mdsLookups.Tables("tblProductCategory").Clone()
            dtRefProductCategory = mdsLookups.Tables("tblProductCategory").Copy()

            ' Selecting from a copy of tblDespatchDetail means the loop reads snapshot rows rather
            ' than rows of the live table.
            Dim dye() As DataRow = mdsDespatch.Tables("tblDespatchDetail").Copy().Select("QtyPicked > 0")
            Dim iCurrentProductCategoryID As Integer
            For Each drDet As DataRow In dye
                ' Reset per line, so a category is looked up only for a product newly added in
                ' this pass. A second line for the same product skips the category step.
                iCurrentProductCategoryID = 0

                ' Lookup Product Data
                If dtLookupProduct.Rows.Contains(drDet.Item("ProductID")) Then
                Else
                    ' Find the product
                    Dim drs() As DataRow = dtRefProduct.Select("ProductID=" & drDet.Item("ProductID").ToString)

                    If drs.Length > 0 Then
                        ' LoadDataRow with Upsert inserts the row, or updates it if the key
                        ' already exists, in the lookup table.
                        dtLookupProduct.LoadDataRow(drs(0).ItemArray, LoadOption.Upsert)
                        iCurrentProductCategoryID = drs(0).Item("ProductCategoryID")
                    End If
                End If

                ' Lookup Product Category (Next tier)
                If iCurrentProductCategoryID > 0 Then
                    ' Categories already added by an earlier product are not looked up again.
                    If dtLookupProductCategory.Rows.Contains(iCurrentProductCategoryID) Then
                    Else
                        ' Find the Product Category
                        Dim drs() As DataRow = dtRefProductCategory.Select("ProductCategoryID=" & iCurrentProductCategoryID.ToString)
                        If drs.Length > 0 Then dtLookupProductCategory.LoadDataRow(drs(0).ItemArray, LoadOption.Upsert)
                    End If
                End If

            Next

            ' The "All" entry uses ID 0 and goes in at index 0, so it is the first item in the
            ' location list.
            Dim dr As DataRow = mdsLookups.Tables("tblLocation").NewRow
            dr.Item("LocationID") = 0
            dr.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
            mdsLookups.Tables("tblLocation").Rows.InsertAt(dr, 0)

            ' Same "All" entry with ID 0 at the top of the category lookup.
            dr = dtLookupProductCategory.NewRow
            dr.Item("ProductCategoryID") = 0
            dr.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
            dtLookupProductCategory.Rows.InsertAt(dr, 0)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


#End Region
#End Region

#Region "Grid Management Methods"

    ''' <summary>
    ''' Fully resets a grid before it is refilled: unbinds it, removes all rows and columns, then
    ''' applies styling and fixed behaviour. Any exception here is caught and ignored.
    ''' </summary>
    Private Sub GridInitialize(ByRef dgv As System.Windows.Forms.DataGridView)

        Try

            ' Initial Values
            ' tick style, set readonly and set fullrowselect

            dgv.DataSource = Nothing
            ' Rows and columns are cleared only after DataSource is set to Nothing, since rows of
            ' a bound grid cannot be cleared directly.
            dgv.Rows.Clear()
            dgv.Columns.Clear()

            ' Grid styling
            mCommon.GridStyling(dgv)


            dgv.AllowUserToAddRows = False
            dgv.AllowUserToDeleteRows = False
            dgv.AllowUserToOrderColumns = False
            dgv.AllowUserToResizeColumns = True
            dgv.AllowUserToResizeRows = False
            dgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgv.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            dgv.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            dgv.RowHeadersWidth = 22
            ' One full-row selection at a time, matching GetSelectedProduct, which reads a single
            ' current row.
            dgv.MultiSelect = False
            dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgv.RowHeadersVisible = True

            ' Text Wrapping
            dgv.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            ' Disable autogeneration of columns
            dgv.AutoGenerateColumns = False


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds the twelve dgvDetails columns, each bound by its second argument to a tblDespatchDetail
    ''' column. Other code relies on these names: ProductID (hidden but read), ProductCode for
    ''' sorting, and QtyOutstandingLine for row colouring.
    ''' </summary>
    Private Sub GridDraw()
        Try

            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("ProductID", "ProductID", 50, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Product Code", "ProductCode", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Description", "ProductName", 200, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Product Category", "ProductCategoryName", 200, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Allocated Quantity", "QtyPicked", 75, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Despatched Quantity", "QtyDespatched", 80, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Disregarded Quantity", "QtyDesregarded", 80, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Line Outstanding Quantity", "QtyOutstandingLine", 80, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Total Outstanding Quantity", "QtyOutstanding", 80, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Total Ordered Quantity", "QtyOrdered", 75, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Total Backorder Quantity", "QtyOnBackOrder", 75, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Manufacturer", "ManufacturerName", 200, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))


            ' ProductID stays as a hidden column so code can still read it from grid rows.
            dgvDetails.Columns("ProductID").Visible = False
            ' Freezing QtyDespatched keeps it and every column to its left in place during
            ' horizontal scrolling.
            dgvDetails.Columns("QtyDespatched").Frozen = True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' binds the the despatch details to the grid on the screen
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub PopulateDespatchDetails()
        Try
            ' blBindReady is False only while the grid is torn down and its columns rebuilt. It is
            ' set True again before the new DataSource is assigned, so the selection change caused
            ' by binding does refresh the detail panels.
            blBindReady = False
            dgvDetails.DataSource = Nothing
            chkSelectAll.Checked = False

            GridInitialize(Me.dgvDetails)
            GridDraw()

            blBindReady = True

            ' A new DataView over the live tblDespatchDetail on each rebuild. CurrentRows hides
            ' rows marked deleted.
            dgvDetails.DataSource = New DataView(mdsDespatch.Tables("tblDespatchDetail"), "", "", DataViewRowState.CurrentRows)
            ' The show-despatched-only filter is re-applied because the DataView was just
            ' replaced.
            ApplySelectionFilter()
            ' Sorting by product code changes row positions, which is why callers reselect by
            ' DespatchDetailID afterwards.
            Me.dgvDetails.Sort(dgvDetails.Columns("ProductCode"), System.ComponentModel.ListSortDirection.Ascending)

            ' If the form was opened without a despatch ID (below 1), the first tblDespatch row's
            ' ID is taken once one exists. Later dialogs and inventory calls then receive it.
            If iDespatchID < 1 And mdsDespatch.Tables("tblDespatch").Rows.Count > 0 Then
                iDespatchID = mdsDespatch.Tables("tblDespatch").Rows(0).Item("DespatchID")
            End If

            ' Colours are set after binding and sorting, since they are applied per grid row.
            SetGridRowColour(dgvDetails)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Calculates the total despatch
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CalculateDespatchTotal()
        ' Sums ChosenOrderQty times ProductPrice over lines with bActionSelect = 1, plus tax at
        ' TaxRate percent. For example, quantity 2 at price 10 with rate 15 adds 20 to the total
        ' and 3 to the tax. The current row is read from its grid cells instead of from the table.
        Try
            Dim decTotal As Decimal = 0
            Dim decTotalTax As Decimal = 0
            Dim decTemp As Decimal = 0
            Dim sFilter As String = ""
            Dim drsDespatchDetail() As DataRow


            'Filter out current cell
            If IsNothing(dgvDetails.CurrentCell) Then
                sFilter = "bActionSelect = 1"
            Else
                ' The current row's product is left out of the table pass. This excludes every
                ' line with that ProductID, not only the current one.
                sFilter = "bActionSelect = 1 AND ProductID <> " & dgvDetails.CurrentCell.OwningRow.Cells("ProductID").Value.ToString
            End If

            drsDespatchDetail = mdsDespatch.Tables("tblDespatchDetail").Select(sFilter)
            For Each drDespatchDetail As DataRow In drsDespatchDetail
                ' DBNull quantity or price counts as 0, so such a line adds nothing.
                decTemp = CDec(IIf(IsDBNull(drDespatchDetail("ChosenOrderQty")), 0, drDespatchDetail("ChosenOrderQty"))) * CDec(IIf(IsDBNull(drDespatchDetail("ProductPrice")), 0, drDespatchDetail("ProductPrice")))
                decTotal = decTotal + decTemp
                decTotalTax = decTotalTax + (decTemp * CDec(IIf(IsDBNull(drDespatchDetail("TaxRate")), 0, drDespatchDetail("TaxRate"))) / 100)
            Next

            'Add Current cell Line only if it is checked
            If Not IsNothing(dgvDetails.CurrentCell) AndAlso CType(dgvDetails.CurrentCell.OwningRow.Cells("bActionSelect").Value, Boolean) Then
                decTemp = CDec(IIf(IsDBNull(dgvDetails.CurrentCell.OwningRow.Cells("ChosenOrderQty").Value), 0, dgvDetails.CurrentCell.OwningRow.Cells("ChosenOrderQty").Value)) * CDec(IIf(IsDBNull(dgvDetails.CurrentCell.OwningRow.Cells("ProductPrice").Value), 0, dgvDetails.CurrentCell.OwningRow.Cells("ProductPrice").Value))
                decTotal = decTotal + decTemp
                decTotalTax = decTotalTax + (decTemp * CDec(IIf(IsDBNull(dgvDetails.CurrentCell.OwningRow.Cells("TaxRate").Value), 0, dgvDetails.CurrentCell.OwningRow.Cells("TaxRate").Value)) / 100)

            End If
            ' Both setters write through to the owner form.
            DespatchTotal = decTotal
            DespatchTax = decTotalTax

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    Private Function FindSaleDetail(ByVal ProductID As Integer) As DataRow()
        Try
            ' Returns every sale order detail row for the product. After a caught exception it
            ' returns Nothing.
            Return dtSaleOrderDetail.Select("ProductID=" & ProductID.ToString)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    Private Sub ApplySelectionFilter()
        Try
            ' Works on the DataView that PopulateDespatchDetails sets as the grid's DataSource. A
            ' filter of "QtyDespatched > 0" hides lines with nothing despatched.
            If chkShowDespatchedOnly.Checked Then
                CType(dgvDetails.DataSource, DataView).RowFilter = "QtyDespatched > 0"
            Else
                CType(dgvDetails.DataSource, DataView).RowFilter = ""
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

#Region "Shared Despatch-Processing Methods"

    ''' <summary>
    ''' Undo Despatch of an item from a sale order detail line
    ''' </summary>
    ''' <param name="ProductID"></param>
    ''' <param name="DespatchDetailID"></param>
    ''' <param name="TrackableItemID"></param>
    ''' <param name="dtDespatchDetail"></param>
    ''' <param name="dtSaleOrderDetail"></param>
    ''' <param name="dtSaleOrderItem"></param>
    ''' <param name="dtConnectionComponent"></param>
    ''' <param name="dtTrackableItemDespatch"></param>
    ''' <param name="dtConnection"></param>
    ''' <param name="dtProduct"></param>
    ''' <param name="dtProductClass"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function UndoDespatchItemTrackable( _
        ByVal ProductID As Integer, ByVal DespatchDetailID As Integer, ByVal TrackableItemID As Integer, _
        ByRef dtDespatchDetail As DataTable, ByRef dtSaleOrderDetail As DataTable, ByRef dtSaleOrderItem As DataTable, _
        ByRef dtConnectionComponent As DataTable, ByRef dtTrackableItemDespatch As DataTable, ByRef dtConnection As DataTable, _
        ByRef dtProduct As DataTable, ByRef dtProductClass As DataTable _
        ) As Boolean
        ' Reverses one despatched trackable item. The line counts change by one, the sale detail
        ' changes according to the line type, the sale item row is deleted, and the stock item's
        ' ItemStatusID is set to 1. For connectable lines it is also unlinked from its connection
        ' component. Only the complete path returns True; every other path returns the default
        ' False.
        Try
            Dim bDisconnect As Boolean = True
            Dim drDespatchDetail() As DataRow
            Dim drSaleDetail() As DataRow
            ' The sale item is found by TrackableItemID. No match means the item is not on this
            ' sale and nothing is changed.
            Dim drSaleItem() As DataRow = frmDespatchNSimple.FindSaleItem(TrackableItemID, dtSaleOrderItem)
            Dim drCC() As DataRow

            If drSaleItem.Length = 0 Then
                mCommon.MsgBox(frmDespatchNSimple.strProductNotInDespatch, MsgBoxStyle.Information, "salestar connect")
                Exit Function
            Else
                ' The despatch line must match both the product and the DespatchDetailID passed
                ' in.
                drDespatchDetail = frmDespatchNSimple.FindDespatchDetail(ProductID, DespatchDetailID, dtDespatchDetail, 0)
                If drDespatchDetail.Length > 0 Then
                    drSaleDetail = frmDespatchNSimple.FindSaleDetail(ProductID, drDespatchDetail(0).Item("SaleOrderDetailID"), dtSaleOrderDetail)
                    If drSaleDetail.Length > 0 Then
                        ' Update Despatch Detail - Qty
                        ' Update Despatch Detail - Outstanding Lines

                        ' Units etc
                        With drDespatchDetail(0)
                            ' One unit moves from despatched back to outstanding. For example,
                            ' QtyDespatched 3 and QtyOutstandingLine 1 become 2 and 2, and
                            ' QtyOutstanding and AvailableQtyForDisregard each rise by 1.
                            .Item("QtyDespatched") = (.Item("QtyDespatched")) - 1
                            .Item("QtyOutstandingLine") = (.Item("QtyOutstandingLine")) + 1
                            .Item("QtyOutstanding") = (.Item("QtyOutstanding")) + 1
                            .Item("AvailableQtyForDisregard") = (.Item("AvailableQtyForDisregard")) + 1
                            ' -1 drives the sale detail changes. Subtracting it raises
                            ' AllocatedQty and PickListQty by 1; adding it lowers DispatchedQty by
                            ' 1.
                            Dim iUndoQty As Integer = -1
                            ' Update SaleOrderDetail

                            drSaleDetail = frmDespatchNSimple.FindSaleDetail(drDespatchDetail(0).Item("ProductID"), drDespatchDetail(0).Item("SaleOrderDetailID"), dtSaleOrderDetail)
                            ' For intangible lines, connectable or not, DispatchedQty drops by 1
                            ' only while the already reduced QtyDespatched is still above 0. Going
                            ' from 1 to 0 leaves DispatchedQty unchanged.
                            If CType(drDespatchDetail(0).Item("bIntangible"), Boolean) AndAlso Not CType(drDespatchDetail(0).Item("bIsConnectable"), Boolean) Then
                                ' Intangible value
                                If drDespatchDetail(0).Item("QtyDespatched") > 0 Then
                                    With drSaleDetail(0)
                                        .Item("DispatchedQty") = .Item("DispatchedQty") + iUndoQty
                                    End With
                                End If
                            ElseIf CType(drDespatchDetail(0).Item("bIntangible"), Boolean) AndAlso CType(drDespatchDetail(0).Item("bIsConnectable"), Boolean) Then
                                ' Intangible connected value

                                If drDespatchDetail(0).Item("QtyDespatched") > 0 Then
                                    With drSaleDetail(0)
                                        .Item("DispatchedQty") = .Item("DispatchedQty") + iUndoQty
                                    End With
                                End If
                            Else
                                ' Regular value

                                'Auto Insertion
                                With drSaleDetail(0)
                                    ' Regular lines: AllocatedQty rises by 1.
                                    .Item("AllocatedQty") = .Item("AllocatedQty") - iUndoQty

                                    ' Adjust Pick List Qty
                                    Dim blFullStockTaking As Boolean
                                    ' A missing vso_FullStockTaking row or a DBNull Value both
                                    ' count as True.
                                    If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & VSOption.vso_FullStockTaking).Length > 0 Then
                                        blFullStockTaking = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & VSOption.vso_FullStockTaking)(0).Item("Value")), True, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & VSOption.vso_FullStockTaking)(0).Item("Value"))
                                    Else
                                        blFullStockTaking = True
                                    End If

                                    ' With full stock taking on, PickListQty always rises by 1.
                                    ' Otherwise the test compares PickListQty with -1.
                                    If blFullStockTaking Or drSaleDetail(0).Item("PickListQty") >= iUndoQty Then .Item("PickListQty") = .Item("PickListQty") - iUndoQty


                                    ' DispatchedQty on the sale detail drops by 1 for regular
                                    ' lines.
                                    .Item("DispatchedQty") = .Item("DispatchedQty") + iUndoQty
                                End With

                            End If

                        End With

                        ' Update Sale Trackable Items - Undo Despatch usually means remove from sale
                        drSaleItem(0).Delete()

                        ' Update Trackable Items in Stock - Reinstate Item in Stock
                        Dim drTID() As DataRow = frmDespatchNSimple.FindTrackableItemDespatch(TrackableItemID, dtTrackableItemDespatch, True)
                        ' Update Connection Component Link - for this item back to connection components

                        drTID(0)("ItemStatusID") = 1

                        ' At this point the sale item row has been marked deleted and the stock
                        ' item's status set to 1. For connectable lines outside sale channel 3,
                        ' IsConnectionFullyAllocated is checked before the component's
                        ' TrackableItemID and DespatchDetailID are cleared. If it returns True,
                        ' the connection's despatch extras are stripped by
                        ' frmDespatchN.StripIntangibleConnected_UndoDespatched.
                        If CType(drDespatchDetail(0).Item("bIsConnectable"), Boolean) And iSaleChannelID <> 3 Then
                            drCC = frmDespatchNSimple.FindConnectionComponentT(TrackableItemID, dtConnectionComponent)
                            bDisconnect = frmDespatchNSimple.IsConnectionFullyAllocated(drCC(0).Item("ConnectionID"), dtConnectionComponent, dtProduct, dtProductClass)
                            ' The component is looked up again by TrackableItemID before its item
                            ' and line links are cleared to DBNull.
                            drCC = frmDespatchNSimple.FindConnectionComponentT(TrackableItemID, dtConnectionComponent)
                            drCC(0)("TrackableItemID") = DBNull.Value
                            drCC(0)("DespatchDetailID") = DBNull.Value
                            If bDisconnect Then
                                ' Strip Despatch Extras
                                ' 1. Connection
                                frmDespatchN.StripIntangibleConnected_UndoDespatched(drCC(0).Item("ConnectionID"), dtConnection, dtConnectionComponent, dtProduct, dtProductClass, dtDespatchDetail, dtTrackableItemDespatch, dtSaleOrderDetail)
                            End If
                        End If
                        ' True is returned only once every step above has run.
                        Return True
                    End If
                Else
                    mCommon.MsgBox(frmDespatchNSimple.strProductNotInDespatch, MsgBoxStyle.Information, "salestar connect")
                End If
            End If
        Catch ex As Exception
            ' After a caught exception the function returns False, and the callers skip the
            ' inventory update.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function


    ''' <summary>
    ''' chooses the product to with details dependent on trackable or not.
    ''' </summary>
    ''' <param name="ProductID">product identification number</param>
    ''' <param name="DespatchDetailID"></param>
    ''' <remarks></remarks>
    Private Sub ChooseProductWithDetails(ByVal ProductID As Integer, ByVal DespatchDetailID As Integer)
        ' Chooses the trackable or non-trackable panel from the product class's bTrackable flag,
        ' and enables buttons from the despatch line's quantities. For trackable products it
        ' reloads the items grid for the current view. If the product or its class is not found
        ' (for example ID -1), everything is hidden.
        Try
            Dim blTrackable As Boolean = False
            If Not IsNothing(dtProduct) Then
                Dim dr() As DataRow = dtProduct.Select("ProductID=" & ProductID.ToString)
                If dr.Length > 0 Then
                    Dim drProductClass() As DataRow = dtProductClass.Select("ProductClassID=" & dr(0).Item("ProductClassID").ToString)
                    If drProductClass.Length > 0 Then
                        If Not IsNothing(drProductClass(0).Item("bTrackable")) Then
                            blTrackable = drProductClass(0).Item("bTrackable")
                            ' The first despatch line matching the product and line ID drives the
                            ' button states below.
                            Dim drDespatchEntry As DataRow = frmDespatchNSimple.FindDespatchDetail(ProductID, DespatchDetailID, dtDespatchDetail, 0)(0)
                            If blTrackable Then
                                pnlTrackable.Visible = True
                                pnlBinbulk.Visible = True
                                chkSelectAll.Visible = True
                                pnlNonTrackable.Visible = False

                                If Not IsNothing(drDespatchEntry) Then
                                    ' The shared completion flag on frmDespatchN disables every
                                    ' action when set.
                                    If Not frmDespatchN.blCurrentCompletionStatus Then

                                        btnDespatch.Enabled = True
                                        btnDespatchSelect.Enabled = True
                                        ' Disregard stays enabled while despatched plus
                                        ' disregarded is below AvailableQtyForDisregard. For
                                        ' example, 2 + 1 < 5 enables it, while 3 + 2 < 5 does not.
                                        btnDisregard.Enabled = IIf((CInt(drDespatchEntry("QtyDespatched")) + CInt(drDespatchEntry("QtyDesregarded"))) < CInt(drDespatchEntry("AvailableQtyForDisregard")), True, False)
                                        ' Undo Disregard needs at least one disregarded unit.
                                        btnUndoDisregard.Enabled = IIf(CInt(drDespatchEntry("QtyDesregarded")) > 0, True, False)
                                        btnUndoDespatchTrackable.Enabled = True
                                    Else
                                        btnDespatch.Enabled = False
                                        btnDespatchSelect.Enabled = False
                                        btnDisregard.Enabled = False
                                        btnUndoDisregard.Enabled = False
                                        btnUndoDespatchTrackable.Enabled = False
                                    End If
                                Else
                                    ' No detail line selected
                                    pnlTrackable.Visible = False
                                    pnlBinbulk.Visible = False
                                    chkSelectAll.Visible = False
                                    pnlNonTrackable.Visible = False
                                    btnDespatch.Enabled = False
                                    btnDespatchSelect.Enabled = False
                                    btnDisregard.Enabled = False
                                    btnUndoDisregard.Enabled = False
                                    btnUndoDespatchTrackable.Enabled = False
                                End If

                                ' Batch view loads the batch grid filtered by the trimmed batch
                                ' search text; the All and Scan views load the plain items grid.
                                ' The bin bulk setting does not change which grid is loaded.
                                If mbExpandBinBulk Then
                                    If rdoAll.Checked Then
                                        GridInitialize(dgvDespatchedItems)
                                        frmDespatchNSimple.GetDespatchedTrackableItems(dgvDespatchedItems, dtSaleOrderItem, dtDespatchDetail, dtTrackableItemDespatch, ProductID, True, DespatchDetailID, 0)
                                    ElseIf rdoBatch.Checked = True Then
                                        GridInitialize(dgvDespatchedItemsBatch)
                                        frmDespatchNSimple.GetDespatchedTrackableItemsBatch(dgvDespatchedItemsBatch, dtSaleOrderItem, dtDespatchDetail, dtTrackableItemDespatch, ProductID, True, DespatchDetailID, txtBatchSearch.Text.Trim)
                                    Else
                                        GridInitialize(dgvDespatchedItems)
                                        frmDespatchNSimple.GetDespatchedTrackableItems(dgvDespatchedItems, dtSaleOrderItem, dtDespatchDetail, dtTrackableItemDespatch, ProductID, True, DespatchDetailID, 0)
                                    End If
                                Else
                                    ' 2009-06-05
                                    If rdoBatch.Checked = True Then
                                        GridInitialize(dgvDespatchedItemsBatch)
                                        frmDespatchNSimple.GetDespatchedTrackableItemsBatch(dgvDespatchedItemsBatch, dtSaleOrderItem, dtDespatchDetail, dtTrackableItemDespatch, ProductID, True, DespatchDetailID, txtBatchSearch.Text.Trim)
                                    Else
                                        GridInitialize(dgvDespatchedItems)
                                        frmDespatchNSimple.GetDespatchedTrackableItems(dgvDespatchedItems, dtSaleOrderItem, dtDespatchDetail, dtTrackableItemDespatch, ProductID, True, DespatchDetailID, 0)
                                    End If
                                End If

                            Else
                                ' Non-trackable product: quantities are shown in labels, and undo
                                ' works by entered quantity instead of by ticked items.
                                pnlTrackable.Visible = False
                                pnlBinbulk.Visible = False
                                chkSelectAll.Visible = False
                                pnlNonTrackable.Visible = True

                                If Not IsNothing(drDespatchEntry) Then
                                    ' Picked and despatched counts come straight from the despatch
                                    ' line.
                                    lblPicked.Text = drDespatchEntry.Item("QtyPicked")
                                    lblDespatched.Text = drDespatchEntry.Item("QtyDespatched")
                                    If Not frmDespatchN.blCurrentCompletionStatus Then

                                        btnDespatch.Enabled = True
                                        ' Despatch (Select) is for picking trackable items only,
                                        ' so it is off for non-trackable lines.
                                        btnDespatchSelect.Enabled = False
                                        ' For intangible lines, connectable or not, every panel is
                                        ' hidden and despatch and disregard are off. The
                                        ' non-trackable undo button is still enabled below.
                                        If CType(drDespatchEntry("bIntangible"), Boolean) AndAlso Not CType(drDespatchEntry("bIsConnectable"), Boolean) Then
                                            btnDespatch.Enabled = False
                                            pnlTrackable.Visible = False
                                            pnlBinbulk.Visible = False
                                            chkSelectAll.Visible = False
                                            pnlNonTrackable.Visible = False
                                            btnDisregard.Enabled = False
                                            btnUndoDisregard.Enabled = False

                                        ElseIf CType(drDespatchEntry("bIntangible"), Boolean) AndAlso CType(drDespatchEntry("bIsConnectable"), Boolean) Then
                                            btnDespatch.Enabled = False
                                            pnlTrackable.Visible = False
                                            pnlBinbulk.Visible = False
                                            chkSelectAll.Visible = False
                                            pnlNonTrackable.Visible = False
                                            btnDisregard.Enabled = False
                                            btnUndoDisregard.Enabled = False
                                        Else
                                            ' Same disregard rule as for trackable lines, applied
                                            ' to regular non-trackable lines.
                                            btnDisregard.Enabled = IIf((CInt(drDespatchEntry("QtyDespatched")) + CInt(drDespatchEntry("QtyDesregarded"))) < CInt(drDespatchEntry("AvailableQtyForDisregard")), True, False)
                                            btnUndoDisregard.Enabled = IIf(CInt(drDespatchEntry("QtyDesregarded")) > 0, True, False)
                                        End If
                                        btnUndoDespatchNonTrackable.Enabled = True

                                    Else
                                        btnDespatch.Enabled = False
                                        btnDespatchSelect.Enabled = False
                                        btnDisregard.Enabled = False
                                        btnUndoDisregard.Enabled = False
                                        btnUndoDespatchNonTrackable.Enabled = False
                                    End If
                                Else
                                    ' No detail line selected
                                    pnlTrackable.Visible = False
                                    pnlBinbulk.Visible = False
                                    chkSelectAll.Visible = False
                                    pnlNonTrackable.Visible = False
                                    btnDespatch.Enabled = False
                                    btnDespatchSelect.Enabled = False
                                    btnDisregard.Enabled = False
                                    btnUndoDisregard.Enabled = False

                                End If
                            End If
                            ' Leaves before the hide-all block, which runs only when the product
                            ' or its class was not found.
                            Exit Sub
                        End If
                    End If

                End If
            End If
            ' Fallback for an unknown product or class: both panels and the bin bulk panel are
            ' hidden and the main action buttons disabled.
            pnlTrackable.Visible = False
            pnlNonTrackable.Visible = False
            btnDespatch.Enabled = False
            btnDespatchSelect.Enabled = False
            btnDisregard.Enabled = False
            btnUndoDisregard.Enabled = False
            pnlBinbulk.Visible = False
            chkSelectAll.Visible = False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Undo Despatch of a non-trackable item detail 
    ''' </summary>
    ''' <param name="iQty"></param>
    ''' <param name="iProductID"></param>
    ''' <param name="iDespatchDetailID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function UndoDespatchItemNonTrackable(ByVal iQty As Integer, ByVal iProductID As Integer, ByVal iDespatchDetailID As Integer, ByRef dtDespatchDetail As DataTable, ByRef dtSaleOrderDetail As DataTable) As Boolean
        ' Reverses iQty units on a non-trackable or intangible line. Returns True on success. It
        ' returns False for intangible connectable lines, for a quantity above QtyDespatched, for
        ' a missing line or sale detail, and after a caught exception.
        Try
            Dim drDespatchDetail() As DataRow
            Dim drSaleDetail() As DataRow

            drDespatchDetail = frmDespatchNSimple.FindDespatchDetail(iProductID, iDespatchDetailID, dtDespatchDetail, 0)

            If drDespatchDetail.Length > 0 Then

                ' Intangible non-connectable lines go through the empty first branch unchanged.
                ' Only intangible connectable lines are refused, with their own message.
                If CType(drDespatchDetail(0).Item("bIntangible"), Boolean) AndAlso Not CType(drDespatchDetail(0).Item("bIsConnectable"), Boolean) Then
                ElseIf CType(drDespatchDetail(0).Item("bIntangible"), Boolean) AndAlso CType(drDespatchDetail(0).Item("bIsConnectable"), Boolean) Then
                    mCommon.MsgBox(frmDespatchNSimple.strIntangibleConnectedAccess, MsgBoxStyle.Information, "salestar connect")
                    Return False
                End If
                ' The undo cannot exceed what was despatched. With QtyDespatched 5, undoing 3 is
                ' allowed and undoing 6 shows the exceeded message.
                If CInt(drDespatchDetail(0).Item("QtyDespatched")) >= iQty Then
                    drSaleDetail = frmDespatchNSimple.FindSaleDetail(iProductID, drDespatchDetail(0).Item("SaleOrderDetailID"), dtSaleOrderDetail)
                    If drSaleDetail.Length > 0 Then
                        ' Update Despatch Detail - Qty
                        ' Update Despatch Detail - Outstanding Lines
                        With drDespatchDetail(0)
                            ' For example, undoing 3 from QtyDespatched 5 leaves 2, and both
                            ' outstanding counts rise by 3. AvailableQtyForDisregard is not
                            ' changed on this path.
                            .Item("QtyDespatched") = (.Item("QtyDespatched")) - iQty
                            .Item("QtyOutstandingLine") = (.Item("QtyOutstandingLine")) + iQty
                            .Item("QtyOutstanding") = (.Item("QtyOutstanding")) + iQty

                            ' Update SaleOrderDetail
                            Dim iUndoQty As Integer = iQty * -1

                            ' iUndoQty is -iQty. For 3 it is -3, so AllocatedQty and PickListQty
                            ' rise by 3 and DispatchedQty drops by 3.
                            drSaleDetail = frmDespatchNSimple.FindSaleDetail(drDespatchDetail(0).Item("ProductID"), drDespatchDetail(0).Item("SaleOrderDetailID"), dtSaleOrderDetail)

                            If Not CType(drDespatchDetail(0).Item("bIntangible"), Boolean) Then
                                ' Regular value
                                With drSaleDetail(0)
                                    ' Only tangible lines change AllocatedQty and PickListQty.
                                    .Item("AllocatedQty") = .Item("AllocatedQty") - iUndoQty

                                    ' Adjust Pick List Qty
                                    Dim blFullStockTaking As Boolean
                                    If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & VSOption.vso_FullStockTaking).Length > 0 Then
                                        blFullStockTaking = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & VSOption.vso_FullStockTaking)(0).Item("Value")), True, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & VSOption.vso_FullStockTaking)(0).Item("Value"))
                                    Else
                                        blFullStockTaking = True
                                    End If

                                    ' Same pick list rule as the trackable undo: always adjusted
                                    ' under full stock taking, otherwise only when PickListQty is
                                    ' at least the negative undo amount.
                                    If blFullStockTaking Or _
                                       drSaleDetail(0).Item("PickListQty") >= iUndoQty Then _
                                        .Item("PickListQty") = .Item("PickListQty") - iUndoQty
                                End With
                            End If
                            With drSaleDetail(0)
                                ' DispatchedQty is lowered for every line type that reaches here,
                                ' intangible included, without the QtyDespatched > 0 test used in
                                ' the trackable undo.
                                .Item("DispatchedQty") = .Item("DispatchedQty") + iUndoQty
                            End With

                        End With
                        ' Stock is not touched here; the caller runs UpdateInventory after this
                        ' returns True.
                        Return True
                    End If

                Else
                    mCommon.MsgBox(strUndoDespatchQtyExceeded, MsgBoxStyle.Information, "salestar connect")
                End If
            Else
                ' Product not in despatch
                mCommon.MsgBox(frmDespatchNSimple.strProductNotInDespatch, MsgBoxStyle.Information, "salestar connect")
            End If

        Catch ex As Exception

            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

#End Region



#Region "Public Methods"
    ''' <summary>
    ''' Sets the selection to the next(parameter bNextRow as True)/previous item in dgvDetails
    ''' </summary>
    ''' <param name="iCurrentDespatchDetailID"></param>
    ''' <remarks></remarks>
    Public Function SelectSubsequentRowOfGrid(ByVal iCurrentDespatchDetailID As Integer, ByVal bNextRow As Boolean) As DataRow
        ' Moves the grid's current row one step forward or back from the given line. It skips
        ' intangible rows by recursing, as long as at least one row in the view is not intangible.
        ' Returns the row that ends up current, or Nothing when the grid is empty.
        Try
            ' The new DataView is replaced at once by the grid's DataSource. BindingContext on
            ' that view returns the CurrencyManager the grid itself uses.
            Dim DataSource As New DataView
            DataSource = dgvDetails.DataSource
            Dim _cm As CurrencyManager
            _cm = BindingContext(DataSource)
            If _cm.Count > 0 Then
                If Not IsNothing(_cm.Current) Then
                    ' If the given line is not current, it is selected first so the step is taken
                    ' from that line.
                    If CType(_cm.Current, DataRowView).Row.Item("DespatchDetailID") <> iCurrentDespatchDetailID Then
                        frmDespatchN.SetSelectedProduct(iCurrentDespatchDetailID, Me.BindingContext, dgvDetails)
                    End If
                    If bNextRow Then
                        ' At the last row, a forward step does nothing and the current row is
                        ' returned.
                        If _cm.Position = _cm.Count - 1 Then
                        Else
                            _cm.Position = _cm.Position + 1
                            ' ToTable copies the view's rows, and ISNULL counts a missing
                            ' bIntangible as False. An intangible landing row triggers another
                            ' step; at the end of the list the step reverses. With rows A
                            ' (tangible), B (intangible) and C (tangible), next from A lands on B
                            ' and recurses on to C.
                            If CType(_cm.Current, DataRowView).Row.Item("bIntangible") = True AndAlso DataSource.ToTable().Select("ISNULL(bIntangible, False) = False").Length > 0 Then
                                If _cm.Position = _cm.Count - 1 Then
                                    SelectSubsequentRowOfGrid(CType(_cm.Current, DataRowView).Row.Item("DespatchDetailID"), False)
                                Else
                                    SelectSubsequentRowOfGrid(CType(_cm.Current, DataRowView).Row.Item("DespatchDetailID"), True)
                                End If
                            End If
                            ' Called directly with Nothing arguments to refresh the panels and
                            ' buttons for the row just reached.
                            dgvDetails_SelectionChanged(Nothing, Nothing)
                        End If

                    Else
                        ' At the first row, a backward step does nothing.
                        If _cm.Position = 0 Then
                        Else
                            _cm.Position = _cm.Position - 1
                            ' Same intangible skip going backward; at row 0 the recursion turns
                            ' forward instead.
                            If CType(_cm.Current, DataRowView).Row.Item("bIntangible") = True AndAlso DataSource.ToTable().Select("ISNULL(bIntangible, False) = False").Length > 0 Then
                                If _cm.Position = 0 Then
                                    SelectSubsequentRowOfGrid(CType(_cm.Current, DataRowView).Row.Item("DespatchDetailID"), True)
                                Else
                                    SelectSubsequentRowOfGrid(CType(_cm.Current, DataRowView).Row.Item("DespatchDetailID"), False)
                                End If
                            End If
                            dgvDetails_SelectionChanged(Nothing, Nothing)
                        End If
                    End If
                    ' After any recursion, this is whatever row the CurrencyManager finally rests
                    ' on.
                    Return CType(_cm.Current, DataRowView).Row
                Else
                    Return Nothing
                End If
            Else
                Return Nothing
            End If
        Catch ex As Exception
            ' A caught exception returns Nothing after the message.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Function

    ''' <summary>
    ''' Sets the selection to the despatch details item in the dgvDetails
    ''' </summary>
    ''' <param name="DespatchDetailID">despatch details identification number</param>
    ''' <remarks></remarks>
    Public Sub SelectGridRowByDespatcheDetailID(ByVal DespatchDetailID As Integer)
        Dim _cm As CurrencyManager
        Dim iLooper As Integer

        Try
            ' Needs dgvDetails to be bound. It scans the bound list in order, and the first row
            ' with a matching DespatchDetailID becomes current. With no match the position stays
            ' as it was.
            _cm = BindingContext(dgvDetails.DataSource)
            If _cm.Count > 0 Then
                For iLooper = 0 To _cm.Count - 1
                    If CType(_cm.List(iLooper), DataRowView).Row.Item("DespatchDetailID") = DespatchDetailID Then
                        _cm.Position = iLooper
                        Exit For
                    End If
                Next

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' sets the grid row colour to incomplete or complete dependent on despatch
    ''' </summary>
    ''' <param name="dgv"></param>
    ''' <remarks></remarks>
    Public Sub SetGridRowColour(ByRef dgv As DataGridView)
        Try
            ' An empty grid is left as is.
            If dgv.Rows.Count <= 0 Then Exit Sub
            For Each dgr As DataGridViewRow In dgv.Rows
                ' A numeric QtyOutstandingLine of 0 or less marks the row complete; any other
                ' value, including DBNull, marks it incomplete. For example, 0 gives the complete
                ' colour and 2 the incomplete one.
                If IsNumeric(dgv("QtyOutstandingLine", dgr.Index).Value) AndAlso dgv("QtyOutstandingLine", dgr.Index).Value <= 0 Then
                    dgr.DefaultCellStyle.BackColor = mCommon.RowColorComplete
                Else
                    dgr.DefaultCellStyle.BackColor = mCommon.RowColorInComplete
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Like the other two radio handlers, this runs for both checking and unchecking and looks at
    ''' all three radios. The detail panels are refreshed only in the branch for the radio that is
    ''' checked at that moment.
    ''' </summary>
    Private Sub rdoAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoAll.CheckedChanged
        Try
            chkSelectAll.Checked = False

            If rdoAll.Checked Then
                dgvDespatchedItemsBatch.Visible = False
                dgvDespatchedItems.Visible = True
                txtScan.Enabled = False
                ' Same rebind guard as the selection handler: nothing is refreshed while the grid
                ' is being rebuilt.
                If Not blBindReady Then Exit Sub

                Dim drSelectedProduct As DataRow = frmDespatchN.GetSelectedProduct(Me.BindingContext, dgvDetails)
                If IsNothing(drSelectedProduct) Then
                    ' No selection
                    ChooseProductWithDetails(-1, -1)
                Else
                    ChooseProductWithDetails(drSelectedProduct.Item("ProductID"), drSelectedProduct.Item("DespatchDetailID"))
                End If
                ' All view has no batch search, so the search text is cleared and disabled after
                ' the panels reload.
                txtBatchSearch.Enabled = False
                txtBatchSearch.Text = String.Empty
                btnSearch.Enabled = False

            ElseIf rdoScan.Checked = True Then
                dgvDespatchedItemsBatch.Visible = False
                dgvDespatchedItems.Visible = True
                txtScan.Enabled = True
                txtBatchSearch.Enabled = False
                txtBatchSearch.Text = String.Empty
                btnSearch.Enabled = False
            Else
                ' Batch view: the batch grid is shown and search enabled; the items are loaded by
                ' the batch handler or the search.
                dgvDespatchedItems.Visible = False
                dgvDespatchedItemsBatch.Visible = True
                txtScan.Enabled = False
                txtBatchSearch.Enabled = True
                btnSearch.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub rdoBatch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoBatch.CheckedChanged
        Try
            ' Clearing select-all first unticks the rows of the grid that was visible before the
            ' switch.
            chkSelectAll.Checked = False

            If rdoAll.Checked Then
                dgvDespatchedItemsBatch.Visible = False
                dgvDespatchedItems.Visible = True
                txtScan.Enabled = False
                txtBatchSearch.Enabled = False
                txtBatchSearch.Text = String.Empty
                btnSearch.Enabled = False
            ElseIf rdoScan.Checked = True Then
                dgvDespatchedItemsBatch.Visible = False
                dgvDespatchedItems.Visible = True
                txtScan.Enabled = True
                txtBatchSearch.Enabled = False
                txtBatchSearch.Text = String.Empty
                btnSearch.Enabled = False
            Else
                ' Batch view reloads the panels through ChooseProductWithDetails, which fills the
                ' batch grid using the current search text.
                dgvDespatchedItems.Visible = False
                dgvDespatchedItemsBatch.Visible = True
                txtScan.Enabled = False
                ' 2009.05.05    Transfered from sub PopulateDespatchDetails() Exit if not ready (data refresh needs bypass)
                If Not blBindReady Then Exit Sub

                Dim drSelectedProduct As DataRow = frmDespatchN.GetSelectedProduct(Me.BindingContext, dgvDetails)
                If IsNothing(drSelectedProduct) Then
                    ' No selection
                    ChooseProductWithDetails(-1, -1)
                Else
                    ChooseProductWithDetails(drSelectedProduct.Item("ProductID"), drSelectedProduct.Item("DespatchDetailID"))
                End If
                txtBatchSearch.Enabled = True
                ' Focus goes to batch search so the user can type a batch straight away.
                txtBatchSearch.Focus()
                btnSearch.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtScan_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScan.KeyUp
        Try
            Dim drSelectedProduct As DataRow
            ' Only Enter submits a scan. The trimmed text is written back, so Scan and the text
            ' box see the same value.
            If e.KeyCode = Keys.Enter Then
                txtScan.Text = txtScan.Text.Trim
                If txtScan.Text.Length > 0 Then
                    ' Text rejected by frmDespatchNSimple.IsValidScanText is left in the box with
                    ' no message from this form.
                    If frmDespatchNSimple.IsValidScanText(txtScan.Text) Then
                        ' The box is cleared only when Scan returns True; a False result leaves
                        ' the text for correction.
                        If Scan(txtScan.Text) Then
                            txtScan.Text = ""

                            ' Scan may have rebuilt the grid through a dialog, so the panels are
                            ' refreshed only once binding is ready.
                            If Not blBindReady Then Exit Sub

                            drSelectedProduct = frmDespatchN.GetSelectedProduct(Me.BindingContext, dgvDetails)
                            If IsNothing(drSelectedProduct) Then
                                ' No selection
                                ChooseProductWithDetails(-1, -1)
                            Else
                                ChooseProductWithDetails(drSelectedProduct.Item("ProductID"), drSelectedProduct.Item("DespatchDetailID"))
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub chkSelectAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        ' Sets bActionSelect on every row of whichever items grid the current view shows. Setting
        ' Checked to False elsewhere comes through here and unticks all rows.
        Try
            If rdoBatch.Checked = True Then
                For Each dgr As DataGridViewRow In dgvDespatchedItemsBatch.Rows
                    dgr.Cells("bActionSelect").Value = chkSelectAll.Checked
                Next
            Else
                For Each dgr As DataGridViewRow In dgvDespatchedItems.Rows
                    dgr.Cells("bActionSelect").Value = chkSelectAll.Checked
                Next
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub txtBatchSearch_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtBatchSearch.KeyUp
        Try
            ' Enter re-runs ChooseProductWithDetails, which reloads the batch grid filtered by the
            ' trimmed search text when batch view is active.
            If e.KeyCode = Keys.Enter Then
                Me.Cursor = Windows.Forms.Cursors.WaitCursor

                Dim drSelectedProduct As DataRow = frmDespatchN.GetSelectedProduct(Me.BindingContext, dgvDetails)
                If IsNothing(drSelectedProduct) Then
                    ' No selection
                    ChooseProductWithDetails(-1, -1)
                Else
                    ChooseProductWithDetails(drSelectedProduct.Item("ProductID"), drSelectedProduct.Item("DespatchDetailID"))
                End If


            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs after every key release, so the cursor is reset even for keys other than Enter.
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub btnSearch_Click(sender As System.Object, e As System.EventArgs) Handles btnSearch.Click
        Try
            ' Same reload as pressing Enter in the search box; focus then returns to the box for
            ' the next search.
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            Dim drSelectedProduct As DataRow = frmDespatchN.GetSelectedProduct(Me.BindingContext, dgvDetails)
            If IsNothing(drSelectedProduct) Then
                ' No selection
                ChooseProductWithDetails(-1, -1)
            Else
                ChooseProductWithDetails(drSelectedProduct.Item("ProductID"), drSelectedProduct.Item("DespatchDetailID"))
            End If
            txtBatchSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try


    End Sub
End Class
