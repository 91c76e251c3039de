' Shows the product lines of one supplier despatch and lets the user despatch items or undo
' despatches, all against datasets that the caller passes in and keeps. The top grid dgvDetails is
' bound to a DataView of tblDespatchDetail. Picking a row stores its ProductID in miProductID, and
' FillProductMoreInfo then shows either the trackable item grid, filtered from mdsSupplierReturn
' Table1, or the quantity labels for a non-trackable product. Despatching opens
' frmSupplierDespatchSimple modally on the same datasets. Undoing a despatch lowers the despatch
' quantities and then calls frmSupplierDespatchSimple.UpdateInventory. Load must fill mdsCache and
' create mbsProducts before any row is selected, because selection reads both. Option Compare Text
' makes this file's = , <> and Select Case string comparisons case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Public Class frmSupplierDespatchAdvance
    Inherits callarel.frmBase

#Region "Declarations"

#Region "DataSets and Databinding"

    ''' <summary>
    ''' Despatch dataset from the constructor; it supplies tblDespatchDetail, tblInventoryAudit and
    ''' tblInventoryAuditDetail, and every edit made here lands in the caller's object.
    ''' </summary>
    Private mdsDespatch As DataSet
    ''' <summary>
    ''' Supplier return dataset from the constructor; Table1 holds one row per trackable item
    ''' (Selected, DespatchDetailID, TrackableItemID, LocationID, ContainerID and Format columns),
    ''' and tblSupplierReturnItem is kept in step by the trackable undo.
    ''' </summary>
    Private mdsSupplierReturn As DataSet
    ''' <summary>
    ''' Local copy of six tables merged from cSession.dsCache; it is replaced by a new DataSet on
    ''' every call to LoadTablesFromCache.
    ''' </summary>
    Private mdsCache As DataSet
    ''' <summary>
    ''' Wraps the same DataView that dgvDetails shows, so a sort or RowFilter set through the grid
    ''' also applies to Find and Current here.
    ''' </summary>
    Private mbsProducts As BindingSource


#End Region

#Region "Class members"

    'Hold ID of Current selected Product
    Private miProductID As Integer
    ''' <summary>
    ''' Class of the current product, looked up in FillProductMoreInfo and used by
    ''' ShowRelevantFields to pick the tracking formats.
    ''' </summary>
    Private miProductClassID As Integer
    ''' <summary>
    ''' Chooses between the trackable panel and the non-trackable panel for the current product.
    ''' </summary>
    Private mbTrackable As Boolean
    ''' <summary>
    ''' When True, FillProductMoreInfo disables every despatch and undo control and makes the item
    ''' grid read-only.
    ''' </summary>
    Private mbCompleted As Boolean
    ''' <summary>
    ''' View over Table1 filtered to one despatch detail; BindTrackable replaces it on each call.
    ''' </summary>
    Private dv As DataView
    ''' <summary>
    ''' Inventory dataset from the constructor, passed on to frmSupplierDespatchSimple and to
    ''' UpdateInventory.
    ''' </summary>
    Private dsInventory As System.Data.DataSet

#End Region

#End Region

#Region "Messages"

    ''' <summary>
    ''' Shared fields, so the resource lookup runs once for the type, not once per form.
    ''' </summary>
    Public Shared strNoItemSelected As String = GetResourceString("frmDespatchNAdvance_NoItemSelected_Msg")
    Public Shared strUndoDespatchQtyExceeded As String = GetResourceString("frmDespatchNAdvance_UndoQtyExceeded_Msg")

#End Region

#Region "Form events"

    'Page is Loaded
    Private Sub frmSupplierDespatchAdvance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The order of these steps matters: the cache and the product grid must exist before a row
        ' is selected, because selecting a row calls FillProductMoreInfo.
        Try

            ' FillProductMoreInfo looks products and classes up in mdsCache, so the cache is
            ' filled first.
            Me.LoadTablesFromCache()

            ' GridInitialize clears the columns and turns AutoGenerateColumns off, so
            ' BindProductGrid has to add every column itself afterwards.
            Call Me.GridInitialize(Me.dgvDespatchedItems)
            Call Me.GridInitialize(Me.dgvDetails)

            Call Me.BindProductGrid()
            'select If product ID =-1 then select Fistrow ELSE Select choosen item row
            If miProductID = -1 Then
                Call SelectFirstRowOfProductGrid()
            Else
                ' If the product is not in the view, Find returns -1 and Rows(-1) throws; the
                ' catch inside SelectGridRowByProductID shows the message.
                Call SelectGridRowByProductID(miProductID)
            End If
            ' Reads the row with SystemSettingID 44; a missing table, a missing row or a DBNull
            ' value all leave the flag False. It is read after selection because only the undo
            ' handlers use it.
            If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44").Length > 0 Then
                ' IIf evaluates both branches before choosing, and the chosen value is converted
                ' implicitly to Boolean.
                mbExpandBinBulk = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0)("Value")), False, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0)("Value"))
            Else
                mbExpandBinBulk = False
            End If
        Catch ex As Exception
            ' Any failure during load is shown to the user and the form stays open.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Only closes the form; the despatch changes have already been written into the shared
    ''' datasets.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Set from system setting 44 in Load. When True, the undo handlers call the UpdateInventory
    ''' overload that also takes a container ID and the two container tables.
    ''' </summary>
    Private mbExpandBinBulk As Boolean = False

    'Will select the neccessary item
    Private Sub dgvDetails_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvDetails.MouseUp

        ' Clicking a row makes it the current product and refreshes the lower panel.
        Try

            If IsNothing(dgvDetails.CurrentRow) Then Exit Sub

            If dgvDetails.CurrentRow.Index >= 0 Then

                ' The BindingContext entry for the grid's DataView is the currency manager the
                ' grid itself uses, so Current is the row the user clicked.
                Dim cmProduct As CurrencyManager = CType(MyBase.BindingContext(dgvDetails.DataSource), CurrencyManager)
                Dim drv As DataRowView = CType(cmProduct.Current, DataRowView)
                miProductID = drv("ProductID")
                FillProductMoreInfo()

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the despatch dialog in mode 1 for the selected product. The datasets are passed
    ''' through, so whatever the dialog changes is seen by this form and its caller.
    ''' </summary>
    Private Sub btnDespatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDespatch.Click
        Dim cmProduct As CurrencyManager
        Dim drv As DataRowView
        Dim iProductID As Integer

        Try

            ' Both checks give the same message: a grid with no current row, or a negative index,
            ' has nothing to despatch.
            If dgvDetails.CurrentRow Is Nothing Then
                MessageBox.Show("Products should be selected to despatch.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If dgvDetails.CurrentRow.Index < 0 Then
                MessageBox.Show("Products should be selected to despatch.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            cmProduct = CType(MyBase.BindingContext(dgvDetails.DataSource), CurrencyManager)
            drv = CType(cmProduct.Current, DataRowView)
            iProductID = CType(drv("ProductID"), Integer)

            ' The mode argument 1 is the only difference from btnDespatchSelect_Click, which
            ' passes 2.
            Dim despatchCreate As New frmSupplierDespatchSimple("", iProductID, mdsDespatch, mdsSupplierReturn, 1, dsInventory)
            despatchCreate.CalritroOwner = Me
            despatchCreate.StartPosition = FormStartPosition.CenterScreen
            ' ShowDialog blocks until the dialog closes, and the dialog is disposed straight
            ' afterwards.
            despatchCreate.ShowDialog()
            despatchCreate.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Same flow as btnDespatch_Click, but it opens the dialog with mode 2.
    ''' </summary>
    Private Sub btnDespatchSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDespatchSelect.Click
        Dim cmProduct As CurrencyManager
        Dim drv As DataRowView
        Dim iProductID As Integer

        Try

            If dgvDetails.CurrentRow Is Nothing Then
                MessageBox.Show("Products should be selected to despatch.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If dgvDetails.CurrentRow.Index < 0 Then
                MessageBox.Show("Products should be selected to despatch.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            cmProduct = CType(MyBase.BindingContext(dgvDetails.DataSource), CurrencyManager)
            drv = CType(cmProduct.Current, DataRowView)
            iProductID = CType(drv("ProductID"), Integer)


            Dim despatchCreate As New frmSupplierDespatchSimple("", iProductID, mdsDespatch, mdsSupplierReturn, 2, dsInventory)
            despatchCreate.CalritroOwner = Me
            despatchCreate.StartPosition = FormStartPosition.CenterScreen
            despatchCreate.ShowDialog()
            despatchCreate.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' UndoDespatchTrackableItem catches its own exceptions, so this catch only sees errors raised
    ''' outside it.
    ''' </summary>
    Private Sub btnUndoDespatchTrackable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndoDespatchTrackable.Click

        Try

            UndoDespatchTrackableItem()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Non-trackable undo: parse the quantity, lower the despatch detail, then put the stock back
    ''' through UpdateInventory, and refresh only if the detail update succeeded.
    ''' </summary>
    Private Sub btnUndoDespatchNonTrackable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndoDespatchNonTrackable.Click
        Dim iUndoQty As Integer
        Dim blnIsUndoneSuccessfully As Boolean

        Try

            ' Accepts only a positive integer: "3" goes on with 3, while "0", "-2" or "abc" show
            ' the invalid-input message.
            If Integer.TryParse(txtNTUndoDespatch.Text, iUndoQty) AndAlso iUndoQty > 0 Then
                ' Passes DespatchDetailID 0, so FindDespatchDetail looks the row up by product.
                blnIsUndoneSuccessfully = frmSupplierDespatchAdvance.UndoDespatchNonTrackableItem(iUndoQty, miProductID, 0, mdsDespatch.Tables("tblDespatchDetail"))
                If blnIsUndoneSuccessfully Then
                    Dim blnIsDespatchNoteSavedSuccessfully As Boolean = False
                    Dim iGenNumber As Integer = -1
                    If mbExpandBinBulk = True Then
                        ' Passes 0 where the trackable undo passes a location and a trackable item
                        ' ID, and the typed quantity where that path passes 1. The trailing -1 is
                        ' the container argument of the longer overload.
                        blnIsDespatchNoteSavedSuccessfully = frmSupplierDespatchSimple.UpdateInventory(0, iUndoQty, miProductID, 0, cSession.LogedInSiteID, iGenNumber, dsInventory.Tables("tblInventoryNew"), dsInventory.Tables("tblInventory"), mdsDespatch.Tables("tblInventoryAudit"), mdsDespatch.Tables("tblInventoryAuditDetail"), mdsDespatch.Tables("tblDespatchDetail"), -1, dsInventory.Tables("tblInventoryContainer"), dsInventory.Tables("tblInventoryContainerNew"))
                    Else
                        blnIsDespatchNoteSavedSuccessfully = frmSupplierDespatchSimple.UpdateInventory(0, iUndoQty, miProductID, 0, cSession.LogedInSiteID, iGenNumber, dsInventory.Tables("tblInventoryNew"), dsInventory.Tables("tblInventory"), mdsDespatch.Tables("tblInventoryAudit"), mdsDespatch.Tables("tblInventoryAuditDetail"), mdsDespatch.Tables("tblDespatchDetail"))
                    End If
                    ' The box is cleared and the labels are reloaded from the updated despatch
                    ' detail row.
                    txtNTUndoDespatch.Text = ""
                    FillProductMoreInfo() 'refresh values on screen
                End If
            Else
                MsgBox(GetResourceString("InvalidInput_Msg"), MsgBoxStyle.Information, "calritro connect")
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub

    ''' <summary>
    ''' Refilters the product list. If rows remain, the first one is selected; otherwise the item
    ''' grid is rebound with the filter DespatchDetailID = 0, since there is no product row to take
    ''' a detail ID from.
    ''' </summary>
    Private Sub chkShowDespatchedOnly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowDespatchedOnly.CheckedChanged

        Try

            Call Me.ApplySelectionFilter()

            ' The grid's DataSource is the DataView created in BindProductGrid, so this Count is
            ' the number of rows left after the filter.
            If CType(dgvDetails.DataSource, DataView).Count > 0 Then
                Call Me.SelectFirstRowOfProductGrid()
            Else
                Dim sFilter As String = "DespatchDetailID = 0"
                BindTrackable(sFilter)
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try

    End Sub

    ''' <summary>
    ''' Reapplies the complete/incomplete row colours after the user sorts the product grid.
    ''' </summary>
    Private Sub dgvDetails_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.Sorted

        Try

            Call Me.SetGridRowColour(dgvDetails)

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Methods"

    'Constructor
    Public Sub New(ByVal iProductID As Integer, ByRef dsDespatch As DataSet, ByRef dsSupplierReturn As DataSet, ByVal bCompleted As Boolean, ByVal Inventory As DataSet)

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.mdsDespatch = dsDespatch
        ' The constructor only stores its arguments. The datasets are reference objects, so this
        ' form and the caller share the same tables.
        Me.mdsSupplierReturn = dsSupplierReturn
        Me.miProductID = iProductID
        Me.mbCompleted = bCompleted
        Me.dsInventory = Inventory

    End Sub

    'Load cached tables
    Private Sub LoadTablesFromCache()
        ' A fresh DataSet is built on every call, so calling it again after UpdateProductCache
        ' picks up product rows that were added to the session cache.
        Try
            'Initilize dataset
            mdsCache = New DataSet
            mdsCache.Merge(cSession.dsCache.Tables("tblProductBarcode"))
            mdsCache.Merge(cSession.dsCache.Tables("tblProductClassTracking"))
            mdsCache.Merge(cSession.dsCache.Tables("tblTrackableItem"))
            mdsCache.Merge(cSession.dsCache.Tables("tblProduct"))
            mdsCache.Merge(cSession.dsCache.Tables("tblProductClass"))
            mdsCache.Merge(cSession.dsCache.Tables("tblTrackableFormat"))

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    'Binding Description Grid
    Private Sub BindProductGrid()
        ' The local dv hides the field of the same name, so the item grid's view held in the field
        ' is not affected here.
        Try

            Dim dv As New DataView(mdsDespatch.Tables("tblDespatchDetail"))
            mbsProducts = New BindingSource
            mbsProducts.DataSource = dv
            ' The grid is bound to the DataView itself, which mbsProducts also wraps, so both see
            ' the same order and filter.
            dgvDetails.DataSource = mbsProducts.DataSource

            ' The second argument is the name the grid uses for the column: "ProductCode" is used
            ' below for sorting, and SetGridRowColour reads "QtyOutstandingForReturn".
            dgvDetails.Columns.Add(AddDataGridViewColumn("ProductID", "ProductID", 50, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn))
            dgvDetails.Columns.Add(AddDataGridViewColumn("Product Code", "ProductCode", 100, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn))
            dgvDetails.Columns.Add(AddDataGridViewColumn("Description", "ProductName", 200, DataGridViewContentAlignment.TopLeft, True, GridColumnType.TextColumn))
            dgvDetails.Columns.Add(AddDataGridViewColumn("Despatched Quantity", "QtyDespatched", 80, DataGridViewContentAlignment.TopRight, True, GridColumnType.TextColumn))
            dgvDetails.Columns.Add(AddDataGridViewColumn("Outstanding Quantity", "QtyOutstandingForReturn", 80, DataGridViewContentAlignment.TopRight, True, GridColumnType.TextColumn))
            dgvDetails.Columns.Add(AddDataGridViewColumn("Returned Quantity", "QtyReturned", 80, DataGridViewContentAlignment.TopRight, True, GridColumnType.TextColumn))
            dgvDetails.Columns.Add(AddDataGridViewColumn("Total Quantity Despatched", "TotQtyDespatchedForReturn", 80, DataGridViewContentAlignment.TopRight, True, GridColumnType.TextColumn))
            dgvDetails.Columns("ProductID").Visible = False
            ' Sorting the bound grid sorts the shared DataView, so row 0 after load is the lowest
            ' product code.
            dgvDetails.Sort(dgvDetails.Columns("ProductCode"), ComponentModel.ListSortDirection.Ascending)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    'Highlight first row of grid
    Public Sub SelectFirstRowOfProductGrid()
        ' With an empty grid, Rows(0) throws and the catch shows the message;
        ' chkShowDespatchedOnly_CheckedChanged checks Count first to avoid this.
        Dim drv As DataRowView
        Try

            dgvDetails.Rows(0).Selected = True
            drv = CType(mbsProducts.Current, DataRowView)
            ' Setting CurrentCell also moves the grid's current row to row 0.
            dgvDetails.CurrentCell = dgvDetails.Rows(0).Cells("ProductCode")
            miProductID = drv("ProductID")
            FillProductMoreInfo()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    'Highlihgt a particular grid row 
    Public Sub SelectGridRowByProductID(ByVal iProductID As Integer)
        Try

            ' Find returns an index into the shared view, which is the grid's row index because
            ' the grid shows that same view.
            dgvDetails.Rows(mbsProducts.Find("ProductID", iProductID)).Selected = True
            dgvDetails.CurrentCell = dgvDetails.Rows(mbsProducts.Find("ProductID", iProductID)).Cells("ProductCode")
            miProductID = iProductID
            FillProductMoreInfo()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    'Fill in All the values according to the selected row
    Private Sub FillProductMoreInfo()
        ' Derives everything on screen for miProductID: its first tblDespatchDetail row, its class
        ' and trackability from mdsCache, and then which panel and controls are shown.
        Dim drDespatchDetail As DataRow
        Dim strFilter As String

        Try

            ' A product with no despatch detail row leaves the screen as it was.
            If mdsDespatch.Tables("tblDespatchDetail").Select("ProductID = " & miProductID).Length > 0 Then

                drDespatchDetail = mdsDespatch.Tables("tblDespatchDetail").Select("ProductID = " & miProductID)(0)
                ' A product that is not yet in the local cache is fetched into the session cache,
                ' and mdsCache is rebuilt so the lookup below can find it.
                If mdsCache.Tables("tblProduct").Select("ProductID=" & miProductID).Length = 0 Then
                    UpdateProductCache(miProductID)
                    LoadTablesFromCache()
                End If
                ' Select(...)(0) throws if the product or its class is still missing; the catch
                ' reports it.
                miProductClassID = CType(mdsCache.Tables("tblProduct").Select("ProductID=" & miProductID)(0)("ProductClassID"), Integer)
                mbTrackable = CType(mdsCache.Tables("tblProductClass").Select("ProductClassID=" & miProductClassID)(0)("bTrackable"), Boolean)

                'if product class is trackable
                'then set trackable grids required values
                'else display simple sub details on screen

                If mbTrackable Then

                    pnlTrackable.Visible = True
                    pnlNonTrackable.Visible = False
                    btnDespatchSelect.Enabled = Not mbCompleted
                    dgvDespatchedItems.ReadOnly = mbCompleted
                    ' Example: a detail row with DespatchDetailID 17 builds the filter
                    ' "DespatchDetailID=17", so only item rows linked to that despatch line are
                    ' listed.
                    strFilter = "DespatchDetailID=" & drDespatchDetail("DespatchDetailID")
                    BindTrackable(strFilter)

                Else

                    ' Non-trackable products show only the two counters from the despatch detail
                    ' row.
                    lblReturned.Text = drDespatchDetail("QtyReturned")
                    lblDespatched.Text = drDespatchDetail("QtyDespatched")
                    pnlTrackable.Visible = False
                    pnlNonTrackable.Visible = True
                    btnDespatchSelect.Enabled = False
                    txtNTUndoDespatch.Enabled = Not mbCompleted

                End If

                'form wide buttons
                btnDespatch.Enabled = Not mbCompleted
                ' These buttons are set the same way for both kinds of product, and all are off
                ' once the despatch is completed.
                btnUndoDespatchTrackable.Enabled = Not mbCompleted
                btnUndoDespatchNonTrackable.Enabled = Not mbCompleted

            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    'bind trackable items grid
    Private Function BindTrackable(ByVal sFilter As String)
        ' Declared without a return type, so it returns Object (Nothing); callers ignore the
        ' result.
        Dim idx As Integer
        Dim dgvColumn As DataGridViewTextBoxColumn
        Dim dgvChkColumn As DataGridViewCheckBoxColumn

        Try

            ' CurrentRows excludes deleted rows, and the view replaces the field dv.
            dv = New DataView(mdsSupplierReturn.Tables("Table1"), sFilter, "", DataViewRowState.CurrentRows)

            With dv
                .AllowDelete = False
                ' Edits are allowed so that ticking the Selected check box writes back into
                ' Table1, where UndoDespatchTrackableItem reads it.
                .AllowEdit = True
                .AllowNew = False
            End With

            With dgvDespatchedItems
                .DataSource = dv
                ' Columns are rebuilt from Table1's schema on each bind. DataPropertyName is not
                ' set here; ShowRelevantFields binds only the columns it recognises.
                .Columns.Clear()

                For idx = 0 To mdsSupplierReturn.Tables("Table1").Columns.Count - 1
                    ' Every column except Selected becomes a read-only text column named after its
                    ' data column, with the column's Caption as the header.
                    If mdsSupplierReturn.Tables("Table1").Columns(idx).ColumnName <> "Selected" Then
                        dgvColumn = New DataGridViewTextBoxColumn
                        dgvColumn.Name = mdsSupplierReturn.Tables("Table1").Columns(idx).ColumnName
                        dgvColumn.HeaderText = mdsSupplierReturn.Tables("Table1").Columns(idx).Caption
                        dgvColumn.ReadOnly = True
                        .Columns.Add(dgvColumn)
                    Else
                        dgvChkColumn = New DataGridViewCheckBoxColumn
                        dgvChkColumn.Name = "Selected"
                        dgvChkColumn.ReadOnly = False
                        .Columns.Add(dgvChkColumn)
                    End If
                Next

            End With


            GridStyling(Me.dgvDespatchedItems)
            GridStylingSetEditableColor(Me.dgvDespatchedItems)
            Me.ShowRelevantFields(Me.dgvDespatchedItems)

            ' The product grid is recoloured here because the outstanding quantities may have
            ' changed since it was last drawn.
            Me.SetGridRowColour(Me.dgvDetails)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function

    'According to the class tracking show relevant field to user
    Private Sub ShowRelevantFields(ByRef dgv As DataGridView)
        ' Hides every column, then shows only Selected and the Format columns whose format ID is
        ' listed for miProductClassID in tblProductClassTracking, giving each one its header name
        ' and binding.
        Dim drProductClassTracking() As DataRow
        Dim idx As Integer
        Dim dgvColumn As DataGridViewColumn
        Dim extFmt As String
        Dim fmt As String
        Dim drTrackableFormat As Object

        Try

            If mdsCache.Tables("tblProductClassTracking") Is Nothing Then Exit Sub

            ' The tracking rows for the current product class drive which Format columns become
            ' visible.
            drProductClassTracking = mdsCache.Tables("tblProductClassTracking").Select("ProductClassID =" & miProductClassID)


            ' Starting from all hidden with blank headers means a column only shows if a rule
            ' below turns it on.
            For Each dgvColumn In dgv.Columns
                dgvColumn.ReadOnly = True
                dgvColumn.Visible = False
                dgvColumn.HeaderText = ""
            Next

            For Each dgvColumn In dgv.Columns
                Select Case dgvColumn.Name
                    Case "TempID"
                        dgvColumn.Visible = False
                        dgvColumn.ReadOnly = True
                        dgvColumn.DataPropertyName = "TempID"
                        dgvColumn.HeaderText = "TempID"
                    Case "ProductID"
                        dgvColumn.Visible = False
                        dgvColumn.ReadOnly = True
                        dgvColumn.DataPropertyName = "ProductID"
                        dgvColumn.HeaderText = "ProductID"
                    Case "TrackableItemID"
                        dgvColumn.Visible = False
                        dgvColumn.ReadOnly = True
                        dgvColumn.DataPropertyName = "TrackableItemID"
                        dgvColumn.HeaderText = "TrackableItemID"
                    Case "ItemStatusName"
                        dgvColumn.Width = 75
                        dgvColumn.ReadOnly = True
                        dgvColumn.Visible = False
                        dgvColumn.HeaderText = "Status"
                        dgvColumn.DataPropertyName = "ItemStatusName"
                    ' Selected is the only editable column and is moved to the left edge.
                    Case "Selected"
                        dgvColumn.Width = 65
                        dgvColumn.ReadOnly = False
                        dgvColumn.Visible = True
                        dgvColumn.DataPropertyName = "Selected"
                        dgvColumn.DisplayIndex = 0

                End Select

                ' Each column is checked against every tracking row of the class.
                For idx = 0 To drProductClassTracking.Length - 1

                    extFmt = dgvColumn.Name

                    If extFmt.StartsWith("Format") Then

                        ' Strips the six-letter "Format" prefix: a column named "Format12" gives
                        ' "12", which is compared with CStr(TrackableFormatID).
                        fmt = extFmt.Substring(6, extFmt.Length - 6)
                        If CStr(drProductClassTracking(idx)("TrackableFormatID")) = fmt Then
                            dgvColumn.ReadOnly = True
                            dgvColumn.Visible = True
                            dgvColumn.Width = 125
                            ' The header text comes from tblTrackableFormat's Name; Select(...)(0)
                            ' throws if that format is not cached, and the catch reports it.
                            drTrackableFormat = mdsCache.Tables("tblTrackableFormat").Select("TrackableFormatID=" & drProductClassTracking(idx)("TrackableFormatID"))(0)
                            dgvColumn.HeaderText = drTrackableFormat("Name")
                            dgvColumn.DataPropertyName = "Format" & drProductClassTracking(idx)("TrackableFormatID")
                        End If

                    End If

                Next

            Next

            If mdsCache.Tables("tblProductClassTracking") Is Nothing Then Exit Sub
            dgv.Refresh()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    'reset all the rows of grid
    Private Sub RefeshItemGrid()
        Dim row As DataRow
        Try

            If Not IsNothing(mdsSupplierReturn) Then

                ' Clears Selected on every Table1 row, for all products, not only the current one.
                For Each row In mdsSupplierReturn.Tables("Table1").Rows
                    row.Item("Selected") = False
                Next

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    'Grid initialization
    Private Sub GridInitialize(ByRef dgv As DataGridView)
        ' Empties the grid and applies a fixed style: single full-row selection and no user
        ' adding, deleting, reordering or resizing.
        Try

            With dgv
                .DataSource = Nothing
                ' Clear rows and all columns
                .Rows.Clear()
                .Columns.Clear()
                'set all grid properties
                GridStyling(dgv)
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = False
                .AllowUserToResizeColumns = False
                .AllowUserToResizeRows = False
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
                .RowHeadersWidth = 22
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .RowHeadersVisible = True
                .DefaultCellStyle.WrapMode = DataGridViewTriState.[True]
                ' With auto-generation off, only the columns added by the caller are shown.
                .AutoGenerateColumns = False
            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try

    End Sub

    'undo the despatch
    Private Sub UndoDespatchTrackableItem()
        ' Each ticked item of the current product is unlinked from its despatch line and returned
        ' to stock one unit at a time. The despatch detail counters then move by the number of
        ' items undone.
        Dim drDetail As DataRow
        Dim drTI As DataRow
        Dim drTIDistinct As DataRow()
        Dim idx As Integer
        Dim result As Boolean


        Try

            ' Drop changes of deleted field from dataset
            mdsSupplierReturn.AcceptChanges()

            ' Only ticked rows for the current product are taken; if none are ticked, nothing
            ' changes.
            drTIDistinct = mdsSupplierReturn.Tables("Table1").Select("Selected=1 AND ProductID=" & miProductID)

            If drTIDistinct.Length > 0 Then

                For idx = 0 To drTIDistinct.Length - 1

                    ' Unlinks the item in Table1 and clears its tick, so it drops out of this
                    ' despatch line's filtered view.
                    drTIDistinct(idx)("DespatchDetailID") = System.DBNull.Value
                    drTIDistinct(idx)("Selected") = 0
                    ' The matching tblSupplierReturnItem row, found by TrackableItemID, is
                    ' unlinked too; (0) throws if it is missing.
                    drTI = mdsSupplierReturn.Tables("tblSupplierReturnItem").Select("TrackableItemID=" & drTIDistinct(idx)("TrackableItemID"))(0)
                    drTI("DespatchDetailID") = System.DBNull.Value
                    result = False
                    Dim iGenNumber As Integer = -1
                    If mbExpandBinBulk Then
                        ' Quantity 1 per item at the item's own location. Val(ContainerID & "")
                        ' turns a null ContainerID into 0, which sends -1; ContainerID 8 sends 8.
                        result = frmSupplierDespatchSimple.UpdateInventory(drTIDistinct(idx)("LocationID"), 1, miProductID, drTIDistinct(idx)("TrackableItemID"), cSession.LogedInSiteID, iGenNumber, dsInventory.Tables("tblInventoryNew"), dsInventory.Tables("tblInventory"), mdsDespatch.Tables("tblInventoryAudit"), mdsDespatch.Tables("tblInventoryAuditDetail"), mdsDespatch.Tables("tblDespatchDetail"), IIf(Val(drTIDistinct(idx)("ContainerID") & "") > 0, drTIDistinct(idx)("ContainerID"), -1), dsInventory.Tables("tblInventoryContainer"), dsInventory.Tables("tblInventoryContainerNew"))
                    Else
                        result = frmSupplierDespatchSimple.UpdateInventory(drTIDistinct(idx)("LocationID"), 1, miProductID, drTIDistinct(idx)("TrackableItemID"), cSession.LogedInSiteID, iGenNumber, dsInventory.Tables("tblInventoryNew"), dsInventory.Tables("tblInventory"), mdsDespatch.Tables("tblInventoryAudit"), mdsDespatch.Tables("tblInventoryAuditDetail"), mdsDespatch.Tables("tblDespatchDetail"))
                    End If

                Next

                ' The detail row is fetched by product with DespatchDetailID 0, as in the
                ' non-trackable undo.
                drDetail = frmSupplierDespatchSimple.FindDespatchDetail(miProductID, 0, mdsDespatch.Tables("tblDespatchDetail"))(0)

                ' Example: 3 items undone with QtyDespatched 10 and QtyOutstandingForReturn 2
                ' gives QtyDespatched 7 and outstanding 5; TotQtyDespatchedForReturn also drops by
                ' 3.
                drDetail("QtyDespatched") = drDetail("QtyDespatched") - drTIDistinct.Length
                drDetail("TotQtyDespatchedForReturn") = drDetail("TotQtyDespatchedForReturn") - drTIDistinct.Length
                drDetail("QtyOutstandingForReturn") = drDetail("QtyOutstandingForReturn") + drTIDistinct.Length

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    'undo the despatch for non trackable items
    Public Shared Function UndoDespatchNonTrackableItem(ByVal iUndoDespatchedQty As Integer, ByVal iProductID As Integer, ByVal iDespatchDetailID As Integer, ByRef dtDespatchDetail As DataTable) As Boolean
        ' Shared, so it works on any despatch detail table without a form instance. It returns
        ' True only when the quantity could be taken back, and callers use that to decide whether
        ' to update inventory.
        Dim drDespatchDetail As DataRow
        Dim iPreviousQty As Integer

        Try

            drDespatchDetail = frmSupplierDespatchSimple.FindDespatchDetail(iProductID, iDespatchDetailID, dtDespatchDetail)(0)
            iPreviousQty = CType(drDespatchDetail("QtyDespatched"), Integer)

            'cannot undo despatch more than previously despatched
            If iPreviousQty >= iUndoDespatchedQty Then

                ' Example: 5 despatched and 3 undone leaves QtyDespatched 2, lowers
                ' TotQtyDespatchedForReturn by 3 and raises QtyOutstandingForReturn by 3. Undoing
                ' 6 instead takes the Else branch and changes nothing.
                drDespatchDetail("QtyDespatched") = drDespatchDetail("QtyDespatched") - iUndoDespatchedQty
                drDespatchDetail("TotQtyDespatchedForReturn") = drDespatchDetail("TotQtyDespatchedForReturn") - iUndoDespatchedQty
                drDespatchDetail("QtyOutstandingForReturn") = drDespatchDetail("QtyOutstandingForReturn") + iUndoDespatchedQty
                UndoDespatchNonTrackableItem = True

            Else

                MessageBox.Show("Cannot undo despatch more than the despatched quantity", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                UndoDespatchNonTrackableItem = False
                Exit Function

            End If


        Catch ex As Exception
            ' A failed lookup or conversion returns False, so the caller skips the inventory
            ' update.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            UndoDespatchNonTrackableItem = False

        End Try

    End Function

    ''' <summary>
    ''' Filters the shared view, so the grid and mbsProducts both see only rows with QtyDespatched
    ''' above zero.
    ''' </summary>
    Private Sub ApplySelectionFilter()

        Try

            If chkShowDespatchedOnly.Checked Then
                CType(dgvDetails.DataSource, DataView).RowFilter = "QtyDespatched > 0"
            Else
                CType(dgvDetails.DataSource, DataView).RowFilter = ""
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try

    End Sub

    'Highlight next row of grid
    Public Function SelectNextRowOfProductGrid() As Integer
        ' Moves the grid's own currency manager forward one row and returns the new ProductID, or
        ' -1 when already on the last row. An empty view has Position -1 and Count 0, so it also
        ' returns -1. After an exception it returns 0, the default Integer.
        Dim cmProduct As CurrencyManager
        Dim dv As New DataView
        Dim drv As DataRowView

        Try

            dv = CType(dgvDetails.DataSource, Global.System.Data.DataView)
            cmProduct = CType(MyBase.BindingContext(dv), CurrencyManager)

            'return -1 if the last row is selected
            If cmProduct.Position = cmProduct.Count - 1 Then
                Return -1
            Else
                cmProduct.Position += 1
                drv = CType(cmProduct.Current, DataRowView)
                miProductID = drv("ProductID")
                FillProductMoreInfo()
                Return miProductID
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function

    'Highlight Previous row of grid
    Public Function SelectPreviousRowOfProductGrid() As Integer
        Dim cmProduct As CurrencyManager
        Dim dv As New DataView
        Dim drv As DataRowView

        Try

            dv = CType(dgvDetails.DataSource, Global.System.Data.DataView)
            ' As in SelectNextRowOfProductGrid, this is the currency manager the grid itself uses,
            ' so moving it moves the grid selection.
            cmProduct = CType(MyBase.BindingContext(dv), CurrencyManager)

            'return -1 if the first row is selected
            If cmProduct.Position = 0 Then
                ' Returns -1 at the first row and leaves the selection unchanged.
                Return -1
            Else
                cmProduct.Position -= 1
                drv = CType(cmProduct.Current, DataRowView)
                miProductID = drv("ProductID")
                FillProductMoreInfo()
                Return miProductID
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function

    'Seting grid row colour
    Public Sub SetGridRowColour(ByRef dgv As DataGridView)
        ' Colours each product row by its outstanding return quantity: 0 or less counts as
        ' complete, while a positive or non-numeric value counts as incomplete.
        Dim drDGV As DataGridViewRow

        Try

            If dgv.Rows.Count <= 0 Then Exit Sub

            For Each drDGV In dgv.Rows

                ' Example: outstanding 0 gives RowColorComplete; 4 or an empty cell gives
                ' RowColorInComplete.
                If IsNumeric(dgv("QtyOutstandingForReturn", drDGV.Index).Value) AndAlso _
                    dgv("QtyOutstandingForReturn", drDGV.Index).Value <= 0 Then
                    drDGV.DefaultCellStyle.BackColor = RowColorComplete
                Else
                    drDGV.DefaultCellStyle.BackColor = RowColorInComplete
                End If

            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Works like a button: ticking it clears every ticked item, then it unticks itself. That
    ''' raises this event again with Checked False, which does nothing.
    ''' </summary>
    Private Sub chkDeselectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDeselectAll.CheckedChanged
        Dim i As Integer

        Try

            If chkDeselectAll.Checked = True Then

                For i = 0 To dgvDespatchedItems.Rows.Count - 1
                    ' Empty cells are skipped, and only ticked cells are set to 0.
                    If Common.IsNullOrEmpty(dgvDespatchedItems.Rows(i).Cells("Selected").Value) = False Then
                        If dgvDespatchedItems.Rows(i).Cells("Selected").Value Then
                            dgvDespatchedItems.Rows(i).Cells("Selected").Value = 0
                        End If
                    End If
                Next

                chkDeselectAll.Checked = False

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try

    End Sub

    ''' <summary>
    ''' Works like a button: every row's Selected cell is set to 1, whether it was empty or not,
    ''' then the box unticks itself and the second event does nothing.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        Dim i As Integer

        Try

            If chkSelectAll.Checked = True Then

                For i = 0 To dgvDespatchedItems.Rows.Count - 1

                    If Common.IsNullOrEmpty(dgvDespatchedItems.Rows(i).Cells("Selected").Value) Then
                        dgvDespatchedItems.Rows(i).Cells("Selected").Value = 1
                    ElseIf Not Common.IsNullOrEmpty(dgvDespatchedItems.Rows(i).Cells("Selected").Value) Then
                        dgvDespatchedItems.Rows(i).Cells("Selected").Value = 1
                    End If

                Next

                ' Resetting the box lets the next click raise CheckedChanged with Checked True
                ' again.
                chkSelectAll.Checked = False

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try

    End Sub
End Class
