Option Compare Text
Imports System.Data
Imports System.Web.HttpUtility
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports Calritro.View.Common
Public Class frmSupplierDespatchSimple
    Inherits frmBase

    ''' <summary>
    ''' Text last scanned or passed in. The three search methods match it literally, with single
    ''' quotes doubled so it can sit inside a DataTable.Select filter.
    ''' </summary>
    Dim mstrBarcode As String
    ''' <summary>
    ''' Caller's despatch data set. tblDespatchDetail holds the per-product counts changed here, and
    ''' tblInventoryAudit and tblInventoryAuditDetail receive the audit rows.
    ''' </summary>
    Dim mdsDespatch As DataSet
    ''' <summary>
    ''' Caller's supplier return data set. Table1 holds one display row per trackable item with its
    ''' Format columns, and tblSupplierReturnItem holds the matching item rows; a despatch writes
    ''' DespatchDetailID into both.
    ''' </summary>
    Dim mdsSupplierReturn As DataSet
    ''' <summary>
    ''' Private copy of six session cache tables, filled by LoadTablesFromCache and rebuilt when a
    ''' product has to be added to the cache.
    ''' </summary>
    Dim mdsCache As DataSet
    ''' <summary>
    ''' View over Table1 bound to whichever trackable grid is showing; it is replaced on each
    ''' BindTrackable call.
    ''' </summary>
    Dim dv As DataView
    ''' <summary>
    ''' Product that every search, fill and despatch works on. It is set by the constructor, the
    ''' searches, the grid handlers and the next/previous buttons.
    ''' </summary>
    Dim miProductID As Integer
    Dim miProductClassID As Integer
    ''' <summary>
    ''' 1 shows items already despatched for the product and 2 shows items still available; ticking
    ''' an item forces 2.
    ''' </summary>
    Dim miTrackableOption As Integer
    ''' <summary>
    ''' Option given to the constructor. It is restored after each successful scan so the caller's
    ''' chosen view comes back.
    ''' </summary>
    Dim miOriginalTrackableOption As Integer
    Dim mbTrackable As Boolean
    Dim mbRefeshing As Boolean
    ''' <summary>
    ''' Set in the constructor from system setting 44. When True, the location combo shows
    ''' quantities, non-trackable quantities are checked against the location's stock, and
    ''' UpdateInventory also adjusts container rows.
    ''' </summary>
    Public mbExpandBinBulk As Boolean = False
    ''' <summary>
    ''' The bin/bulk combo handler returns at once while this is False.
    ''' </summary>
    Dim IsBinLoaded As Boolean
    Dim mBinBulk As DataSet
    ''' <summary>
    ''' Inventory data set from the caller; the constructor takes four tables from it.
    ''' </summary>
    Dim dsInventory As DataSet
#Region "custom variables"
    Private mdsLookups As New DataSet
    ''' <summary>
    ''' Stock rows by product and location. UpdateInventory lowers their QtyReturnPool, and the
    ''' available label reads them.
    ''' </summary>
    Dim dtInventory As DataTable
    ''' <summary>
    ''' Stock rows split by container; with bin/bulk on, UpdateInventory lowers them alongside
    ''' dtInventory.
    ''' </summary>
    Dim dtInventoryContainer As DataTable
    ''' <summary>
    ''' Pending per-container change rows. UpdateInventory adds one per product, location and
    ''' container, or adds to the existing one.
    ''' </summary>
    Dim dtInventoryContainernew As DataTable
    ''' <summary>
    ''' Pending per-location change rows, plus one row per product with no location that carries
    ''' QtyReservedtoReturn.
    ''' </summary>
    Dim dtInventorynew As DataTable
    ''' <summary>
    ''' Used only by the select-all handler to decide whether a pass refills the product details; it
    ''' is reset in that handler's Finally block.
    ''' </summary>
    Private bPopulateNotrequired As Boolean = False
#End Region

#Region "Message strings"

    ''' <summary>
    ''' These Shared strings are looked up by key through mCommon.GetResourceString once, when the
    ''' class's shared fields are initialised, not once per form instance.
    ''' </summary>
    Public Shared strManyItemsQuestion As String = mCommon.GetResourceString("frmDespatchNSimple_ManyItemsQuestion_Msg")
    Public Shared strManyItems As String = mCommon.GetResourceString("frmDespatchNSimple_ManyItems_Msg")
    Public Shared strNoItems As String = mCommon.GetResourceString("frmDespatchNSimple_NoItems_Msg")
    Public Shared strAlreadyAdded As String = mCommon.GetResourceString("frmDespatchNSimple_AlreadyAdded_Msg")
    Public Shared strDespatchFullForItem As String = mCommon.GetResourceString("frmDespatchNSimple_FullForItem_Msg")
    Public Shared strDespatchQtyExceeded As String = mCommon.GetResourceString("frmDespatchNSimple_QtyExceeded_Msg")
    Public Shared strProductNotInDespatch As String = mCommon.GetResourceString("frmDespatchNSimple_NotInDespatch_Msg")
    Public Shared strInventoryNotAdequate As String = mCommon.GetResourceString("frmDespatchNSimple_InventoryNotAdequate_Msg")
    Public Shared strIntangibleConnectedAccess As String = mCommon.GetResourceString("frmDespatchNSimple_IntangibleConnectedAccess_Msg")
    Public Shared strSupplierRestriction As String = mCommon.GetResourceString("frmDespatchNSimple_SupplierRestriction_Msg")
    ''' <summary>
    ''' Not looked up by key; shown when a scanned trackable item already carries a
    ''' DespatchDetailID.
    ''' </summary>
    Public Shared strItemAlreadyDespatched As String = "Item already despatched"

#End Region

#Region "Populate Lookup tables"
    ''' <summary>
    ''' Builds the location combo. A LocationQty column is added before the rows are filled, to
    ''' hold each location's return-pool stock at load. With bin/bulk on, each location name
    ''' also gets "- (Qty n)" appended.
    ''' </summary>
    Private Sub PopulateLookups()
        Try
            Dim iSiteDefaultLocation As Integer
            Dim iDefaultLocation As Integer = 0

            ' Merging adds the location rows for the logged-in site and dealer into mdsLookups,
            ' which is where tblLocation comes from.
            mdsLookups.Merge(Common.oWS.SiteLocationList(cSession.LogedInSiteID, cSession.DealerCode))
            Dim drLocation As DataRow
            Dim dtLocation As New DataTable
            ' Stays -1 when no location is flagged isDefaultSaleReturn. When several are flagged,
            ' the last one in row order wins, because the loop keeps overwriting it.
            iSiteDefaultLocation = -1
            dtLocation = mdsLookups.Tables("tblLocation")
            ' Adding a column that already exists throws, so this method relies on running once
            ' per form, which Load does.
            dtLocation.Columns.Add("LocationQty", GetType(Integer))
            For Each dr As DataRow In dtLocation.Rows
                If CBool(dr.Item("isDefaultSaleReturn")) Then
                    iSiteDefaultLocation = CInt(dr.Item("LocationID"))
                End If
                If mbExpandBinBulk = True Then
                    ' The quantity comes from the session cache's tblInventory, not dtInventory.
                    ' Example: rows with QtyReturnPool 3 and 2 at location 5 give 5, and a
                    ' location named Main then shows as "Main- (Qty 5)".
                    Dim iAvailableQty As Integer = GetAvailableQty(miProductID, CInt(dr.Item("LocationID")), cSession.dsCache.Tables("tblInventory"), 0)
                    dr.Item("name") = dr.Item("name") & "- (Qty " & iAvailableQty & ")"
                    dr.Item("LocationQty") = iAvailableQty

                End If
            Next

            ' Commits the name edits before the extra row goes in, so only the << All >> row is
            ' left in Added state.
            dtLocation.AcceptChanges()
            ' LocationID 0 is the All entry at index 0. GetAvailableQty and FindInventory read 0
            ' as every row with a location, and NonTrackableOKFunction tests SelectedIndex 0 to
            ' detect it.
            drLocation = dtLocation.NewRow
            drLocation.Item("LocationID") = 0
            drLocation.Item("Name") = TranslateText("<< All >>")
            dtLocation.Rows.InsertAt(drLocation, 0)

            With cmbLocation2
                ' The combo is bound to a copy, so later edits to dtLocation do not reach it.
                .DataSource = dtLocation.Copy.DefaultView
                .DisplayMember = "Name"
                .ValueMember = "LocationID"
                ' Changing the selection raises cmbLocation2_SelectedIndexChanged, which
                ' recomputes the available label for the product the constructor already set.
                .SelectedValue = iSiteDefaultLocation
            End With
            If mbExpandBinBulk = True Then
                If dtLocation IsNot Nothing AndAlso dtLocation.Rows.Count > 0 Then
                    ' to set IsDefault location first 
                    Dim drLocations() As DataRow = dtLocation.Select("isDefault = 1")
                    ' Only the first isDefault row counts. With none, iDefaultLocation stays 0 and
                    ' the All entry is selected.
                    If drLocations.Length > 0 Then
                        iDefaultLocation = CInt(drLocations(0)("LocationID"))
                    End If
                End If
                ' With bin/bulk on, this selection replaces the sale-return default chosen above.
                cmbLocation2.SelectedValue = iDefaultLocation
                SetBinBulkControls()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return
        End Try
    End Sub
#End Region

    Private Sub SetBinBulkControls()
        Try
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub BindBinBulk(ByVal iLocationID As Integer)
        Try
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds up QtyReturnPool over a product's inventory rows at a location: LocationID 0 takes
    ''' every row with a location, and -1 only rows with none. With bin/bulk on and a ContainerID
    ''' above 0, the rows come from FindInventoryWithContainer, so only that container counts.
    ''' Example: rows of 4 and 6 at location 3 give 10. No matching rows give 0, and an exception
    ''' shows a message and returns 0, the Integer default.
    ''' </summary>
    Public Function GetAvailableQty(ByVal ProductID As Integer, _
                           ByVal Location As Integer, _
                           ByRef dtInventory As DataTable, Optional ByVal ContainerID As Integer = 0) As Integer

        Try
            Dim iQty As Integer = 0
            Dim dr As DataRow()
            If mbExpandBinBulk = True Then
                If ContainerID > 0 Then
                    dr = FindInventoryWithContainer(ProductID, dtInventory, Location, ContainerID)
                Else
                    dr = FindInventory(ProductID, dtInventory, Location)
                End If
            Else
                dr = FindInventory(ProductID, dtInventory, Location)
            End If

            For Each drInv As DataRow In dr
                If ContainerID = 0 AndAlso CBool(drInv.Item("isAvailableForSale")) = True Then
                    iQty = iQty + CInt(drInv.Item("QtyReturnPool"))
                Else
                    iQty = iQty + CInt(drInv.Item("QtyReturnPool"))
                End If
            Next


            Return iQty

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Builds a DataTable.Select filter from the location and container. -1/-1 picks rows with
    ''' neither; 0/-1 picks rows with any location and no container; a location above 0 with -1
    ''' picks that location's rows whose ContainerID is null or positive; 0 with a container above 0
    ''' picks that container at any location; anything else needs exact matches on both. Example:
    ''' product 7, location 5, container -1 gives "ProductID=7 AND LocationID = 5 and
    ''' isnull(ContainerID,1) &gt; 0".
    ''' </summary>
    Public Shared Function FindInventoryWithContainer(ByVal ProductID As Integer, ByRef dtInventory As DataTable, Optional ByVal LocationID As Integer = -1, Optional ByVal ContainerID As Integer = 0) As DataRow()
        Try
            If LocationID = -1 And ContainerID = -1 Then
                Return dtInventory.Select("ProductID=" & ProductID.ToString & " AND LocationID IS NULL" _
                            & " and ContainerID is NULL ")

            ElseIf LocationID = 0 And ContainerID = -1 Then
                Return dtInventory.Select("ProductID=" & ProductID.ToString & " AND LocationID > 0" _
                            & " and ContainerID is NULL ")
            ElseIf LocationID > 0 And ContainerID = -1 Then
                Return dtInventory.Select("ProductID=" & ProductID.ToString & " AND LocationID = " & LocationID.ToString _
                                     & " and isnull(ContainerID,1) > 0 ")
            ElseIf LocationID = 0 And ContainerID > 0 Then

                Return dtInventory.Select("ProductID=" & ProductID.ToString & " and isnull(ContainerID,0) = " & ContainerID)

            Else
                Return dtInventory.Select("ProductID=" & ProductID.ToString & " AND LocationID = " & LocationID.ToString _
                                    & " and ContainerID = " & ContainerID)
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
        End Try
    End Function
    ''' <summary>
    ''' Location -1, the default, selects the product's rows without a location, which
    ''' UpdateInventory uses for the site-level pending row. 0 selects every row with a location,
    ''' and any other value selects that location only. Rows come sorted with IsDefault first, so
    ''' UpdateInventory draws stock from default rows before the others.
    ''' </summary>
    Public Shared Function FindInventory(ByVal ProductID As Integer, ByRef dtInventory As DataTable, Optional ByVal LocationID As Integer = -1) As DataRow()
        Try
            If LocationID = -1 Then
                Return dtInventory.Select("ProductID=" & ProductID.ToString & " AND LocationID IS NULL", "IsDefault DESC")
            ElseIf LocationID = 0 Then
                Return dtInventory.Select("ProductID=" & ProductID.ToString & " AND LocationID > 0", "IsDefault DESC")
            Else
                Return dtInventory.Select("ProductID=" & ProductID.ToString & " AND LocationID = " & LocationID.ToString, "IsDefault DESC")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        Finally
        End Try
    End Function
    ''' <summary>
    ''' Shows the available quantity for the chosen bin/bulk entry. A value above 0 is counted from
    ''' dtInventoryContainer for that container when bin/bulk is on; anything else counts the whole
    ''' location from dtInventory. A non-numeric location selection is passed as 0, meaning all
    ''' located stock.
    ''' </summary>
    Private Sub cmbbinBulkNT_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbbinBulkNT.SelectedIndexChanged
        Dim iAvailableQty As Integer = 0
        Try
            If IsBinLoaded = False Then
                Return
            End If

            If IsNumeric(Me.cmbbinBulkNT.SelectedValue) Then
                If Me.cmbbinBulkNT.SelectedValue > 0 Then
                    iAvailableQty = GetAvailableQty(miProductID, IIf(IsNumeric(Me.cmbLocation2.SelectedValue), CInt(Me.cmbLocation2.SelectedValue), 0), dtInventoryContainer, Me.cmbbinBulkNT.SelectedValue)
                Else
                    iAvailableQty = GetAvailableQty(miProductID, IIf(IsNumeric(Me.cmbLocation2.SelectedValue), CInt(Me.cmbLocation2.SelectedValue), 0), dtInventory)
                End If
                Me.lblAvailable.Text = (iAvailableQty).ToString
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#Region "cmb location 2 selected index changed "
    ''' <summary>
    ''' Each location change refreshes lblAvailable from dtInventory, which UpdateInventory lowers.
    ''' The label therefore tracks despatches made in this form, while the quantity in the combo
    ''' text stays as it was read at load from the session cache.
    ''' </summary>
    Private Sub cmbLocation2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLocation2.SelectedIndexChanged
        Try
            Dim iAvailableQty As Integer = 0
            If IsNumeric(Me.cmbLocation2.SelectedValue) Then
                BindBinBulk(CInt(Me.cmbLocation2.SelectedValue))
                iAvailableQty = GetAvailableQty(miProductID, IIf(IsNumeric(Me.cmbLocation2.SelectedValue), CInt(Me.cmbLocation2.SelectedValue), 0), dtInventory)
                Me.lblAvailable.Text = (iAvailableQty).ToString
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return
        End Try
    End Sub
#End Region

#Region "Form Load"


    ''' <summary>
    ''' Order matters here: the grids are reset before anything binds to them, and PopulateLookups
    ''' runs before the product is shown, so the location combo is filled when FillProductDetails
    ''' and the despatch methods read it. A non-empty barcode goes through SearchProduct, which
    ''' fills the details itself on a match; otherwise the product passed to the constructor is
    ''' shown.
    ''' </summary>
    Private Sub frmSupplierDespatchSimple_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            GridInitialize(dgvDespatchedItems)
            GridInitialize(dgvSelectItems)

            PopulateLookups()

            If Not mstrBarcode = "" Then
                SearchProduct()
            Else
                FillProductDetails()
            End If

            txtScan.Text = mstrBarcode
            ' Without bin/bulk, the container combo and its label are hidden;
            ' NonTrackableOKFunction reads cmbbinBulkNT only when bin/bulk is on.
            If mbExpandBinBulk = False Then
                Me.cmbbinBulkNT.Visible = False
                Me.lblBinbulk.Visible = False
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter with non-blank text stores the trimmed text and searches again. Scanning the same
    ''' trackable code a second time finds it already tagged and shows the already-despatched
    ''' message.
    ''' </summary>
    Private Sub txtScan_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScan.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                If Not txtScan.Text.Trim = "" Then
                    mstrBarcode = txtScan.Text.Trim
                    SearchProduct()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs after dgvSelectItems_CurrentCellDirtyStateChanged has committed the tick, so the
    ''' Selected cell already holds the new value; unticking does nothing. The ProductID and
    ''' TrackableItemID cells are readable because ShowRelevantFields binds those columns even
    ''' though it hides them.
    ''' </summary>
    Private Sub dgvSelectItems_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelectItems.CellContentClick
        Try
            Dim iTrackableItemID As Integer
            If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then
                ' Under Option Compare Text, this name test ignores case.
                If dgvSelectItems.Columns(e.ColumnIndex).Name = "Selected" Then
                    If CBool(dgvSelectItems.Rows(e.RowIndex).Cells("Selected").Value) Then
                        miProductID = CInt(dgvSelectItems.Rows(e.RowIndex).Cells("ProductID").Value)
                        iTrackableItemID = CInt(dgvSelectItems.Rows(e.RowIndex).Cells("TrackableItemID").Value)
                        ' If the despatch fails, the box stays ticked and the grid is not
                        ' refilled, so the item stays in the list.
                        If DespatchTrackableItem(iTrackableItemID) Then
                            dgvSelectItems.Rows(e.RowIndex).Cells("Selected").Value = 0 'reverse the checkBox - making sure of the checkbox updates properly
                            miTrackableOption = 2 ' force to stay on 'available for despatch' session
                            FillProductDetails() ' re-fill grids based on new session option
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


    ''' <summary>
    ''' Commits a checkbox edit as soon as it becomes dirty. Without this, the Selected cell would
    ''' keep its old value until the cell lost focus, and CellContentClick would see an unticked
    ''' box.
    ''' </summary>
    Private Sub dgvSelectItems_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvSelectItems.CurrentCellDirtyStateChanged

        Try
            If dgvSelectItems.CurrentCell.ValueType Is System.Type.GetType("System.Boolean") Then
                dgvSelectItems.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            NonTrackableOKFunction()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Blocks any key that is neither a digit nor a control key such as Backspace. Text can still
    ''' arrive by pasting, which is why NonTrackableOKFunction parses it with TryParse.
    ''' </summary>
    Private Sub txtQuantity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQuantity.KeyPress
        e.Handled = Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Enter despatches the same way as the OK button.
    ''' </summary>
    Private Sub txtQuantity_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQuantity.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                NonTrackableOKFunction()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Asks the owner form to move its product grid on one row and return that row's product. Only
    ''' frmSupplierDespatch and frmSupplierDespatchAdvance owners are handled, and a result of 0 or
    ''' less leaves the current product shown. The scan box is cleared, but mstrBarcode keeps the
    ''' last scan.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Try
            txtScan.Text = ""
            Dim iProductID As Integer
            If TypeOf CalritroOwner Is frmSupplierDespatch Then
                iProductID = CType(CalritroOwner, frmSupplierDespatch).SelectNextRowOfProductGrid
                If iProductID > 0 Then
                    miProductID = iProductID
                    FillProductDetails()
                End If
            ElseIf TypeOf CalritroOwner Is frmSupplierDespatchAdvance Then
                iProductID = CType(CalritroOwner, frmSupplierDespatchAdvance).SelectNextRowOfProductGrid
                If iProductID > 0 Then
                    miProductID = iProductID
                    FillProductDetails()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same as btnNext_Click, but moves the owner's grid back one row.
    ''' </summary>
    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        Try
            txtScan.Text = ""
            Dim iProductID As Integer
            If TypeOf CalritroOwner Is frmSupplierDespatch Then
                iProductID = CType(CalritroOwner, frmSupplierDespatch).SelectPreviousRowOfProductGrid
                If iProductID > 0 Then
                    miProductID = iProductID
                    FillProductDetails()
                End If
            ElseIf TypeOf CalritroOwner Is frmSupplierDespatchAdvance Then
                iProductID = CType(CalritroOwner, frmSupplierDespatchAdvance).SelectPreviousRowOfProductGrid
                If iProductID > 0 Then
                    miProductID = iProductID
                    FillProductDetails()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Helper functions"

    ''' <summary>
    ''' The data sets are stored as references, so every change this form makes lands in the
    ''' caller's objects. LoadTablesFromCache must run before FillProductDetails reads mdsCache, and
    ''' the bin/bulk flag must be set before Load calls PopulateLookups, which uses it.
    ''' </summary>
    Public Sub New(ByVal strBarcode As String, ByVal iProductID As Integer, ByRef dsDespatch As DataSet, ByRef dsSupplierReturn As DataSet, ByVal iTrackableOption As Integer, ByVal Inventory As DataSet)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'add references from form
        mstrBarcode = strBarcode
        mdsDespatch = dsDespatch
        mdsSupplierReturn = dsSupplierReturn
        miProductID = iProductID
        miTrackableOption = iTrackableOption
        ' Kept separately because ticking items overwrites miTrackableOption with 2, and
        ' SearchProduct restores this value after each scan.
        miOriginalTrackableOption = iTrackableOption

        LoadTablesFromCache()

        ' A missing setting table, or no row with SystemSettingID 44, turns bin/bulk off. A DBNull
        ' value does too, and any other value is converted to Boolean.
        If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44").Length > 0 Then
            mbExpandBinBulk = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0)("Value")), False, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0)("Value"))
        Else
            mbExpandBinBulk = False
        End If
        ' A table missing from the passed set leaves its field Nothing; NonTrackableOKFunction
        ' checks dtInventoryContainer for Nothing before selecting from it.
        dsInventory = Inventory
        dtInventory = dsInventory.Tables("tblInventory")
        dtInventorynew = dsInventory.Tables("tblInventoryNew")
        dtInventoryContainernew = dsInventory.Tables("tblInventoryContainerNew")
        dtInventoryContainer = dsInventory.Tables("tblInventoryContainer")
    End Sub

    ''' <summary>
    ''' Builds a fresh DataSet each time. Merge copies the session cache rows in, so the form works
    ''' on its own copies. Called from the constructor, and again after mCommon.UpdateProductCache
    ''' runs for a product missing from mdsCache.
    ''' </summary>
    Private Sub LoadTablesFromCache()
        Try
            mdsCache = New DataSet()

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
    ''' <summary>
    ''' Tries each way of matching the scan in turn; on any match, it restores the caller's
    ''' trackable option and redraws the details. Example: a code that matches no Format column of
    ''' Table1 but is a cached barcode of a product on the return goes to case 3, where
    ''' SearchProductByBarcode sets that product. With no match at all, the not-listed message
    ''' appears and False is returned.
    ''' </summary>
    Public Function SearchProduct() As Boolean
        Try
            Select Case SearchProductByTrackableInfo()
                Case 1
                    'item found and despatched 
                    miTrackableOption = miOriginalTrackableOption
                    FillProductDetails()
                    Return True
                Case 2
                    'item already despatched
                    miTrackableOption = miOriginalTrackableOption
                    FillProductDetails()
                    Return True
                Case 3
                    If SearchProductByBarcode() Then
                        'product despatched against barcode
                        miTrackableOption = miOriginalTrackableOption
                        FillProductDetails()
                        Return True
                    End If
                    If SearchProductByProductCode() Then
                        'product despatched against product code
                        miTrackableOption = miOriginalTrackableOption
                        FillProductDetails()
                        Return True
                    End If

                    MessageBox.Show("Item not listed in the supplier despatch.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Builds one filter that ORs every column whose name starts with Format against the scan.
    ''' Example: columns Format1 and Format3 with scan AB'1 give "Format1='AB''1' OR
    ''' Format3='AB''1'". Only the first matching row is used. Returns 1 after DespatchTrackableItem
    ''' is called for an untagged item, 2 when the item already has a DespatchDetailID, and 3 when
    ''' nothing matched, so that SearchProduct falls back to barcodes and product codes.
    ''' </summary>
    Private Function SearchProductByTrackableInfo() As Integer
        Try
            'Loop through dataset columns to find which column to check
            Dim sFormat As String
            Dim sFilter As String = ""

            For Each dc As DataColumn In mdsSupplierReturn.Tables("Table1").Columns
                sFormat = dc.ColumnName
                ' StartsWith is the .NET string method, so unlike the = comparisons in this class
                ' it stays case-sensitive whatever Option Compare says.
                If sFormat.StartsWith("Format") Then
                    If sFilter.Length = 0 Then
                        sFilter = sFormat & "='" & Replace(mstrBarcode, "'", "''") & "'"
                    Else
                        sFilter &= " OR " & sFormat & "='" & Replace(mstrBarcode, "'", "''") & "'"
                    End If
                End If
            Next

            ' With no Format column, the filter stays empty, and Select with an empty filter
            ' returns every row.
            If mdsSupplierReturn.Tables("Table1").Select(sFilter).Length > 0 Then
                Dim drTrackable As DataRow = mdsSupplierReturn.Tables("Table1").Select(sFilter)(0)
                If IsDBNull(drTrackable("DespatchDetailID")) Then
                    ' The item's product comes from tblSupplierReturnItem. With no such row, the
                    ' (0) index throws and the error message is shown.
                    Dim drItem As DataRow = mdsSupplierReturn.Tables("tblSupplierReturnItem").Select("TrackableItemID=" & drTrackable("TrackableItemID"))(0)
                    miProductID = CInt(drItem("ProductID"))
                    DespatchTrackableItem(CInt(drTrackable("TrackableItemID")))
                    Return 1
                Else
                    'found existing despatch against this item

                    Dim drItem As DataRow = mdsSupplierReturn.Tables("tblSupplierReturnItem").Select("TrackableItemID=" & drTrackable("TrackableItemID"))(0)
                    miProductID = CInt(drItem("ProductID"))
                    MessageBox.Show(strItemAlreadyDespatched, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return 2
                End If

            Else

                Return 3
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Despatches a typed quantity of a non-trackable product. DespatchNonTrackableItem first
    ''' checks the quantity and updates the despatch detail counts; UpdateInventory then takes the
    ''' stock out, and if that fails the counts are lowered again so the detail row matches the
    ''' inventory.
    ''' </summary>
    Private Sub NonTrackableOKFunction()
        Try
            If miProductID <= 0 Then
                MessageBox.Show("Please select a valid product to despatch items.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Dim iNonTrackableQty As Integer
            Dim bUpdateInventoryContainer As Boolean
            Dim iLocationQty As Integer
            ' TryParse rejects blank and too-large input; any failure, or a value of 0, goes to
            ' the invalid-input message.
            If Int32.TryParse(txtQuantity.Text, iNonTrackableQty) AndAlso iNonTrackableQty > 0 Then
                If mbExpandBinBulk Then
                    ' With bin/bulk on, the quantity the location must cover is the sum of the
                    ' container rows for the product and location. If there are none, it is the
                    ' location's current return-pool stock for the product.
                    If dtInventoryContainer IsNot Nothing AndAlso dtInventoryContainer.Select("ProductID=" & miProductID & " and LocationID=" & cmbLocation2.SelectedValue).Length > 0 Then

                        ' Example: container rows of 2 and 5 for the product at the chosen
                        ' location give 7, even though no single container holds that much.
                        iLocationQty = CInt(dtInventoryContainer.Compute("Sum(QtyReturnPool)", "ProductID=" & miProductID & " and LocationID=" & cmbLocation2.SelectedValue))
                    Else
                        If cmbLocation2.SelectedIndex = 0 Then ' the 'All' option is selected from the Location Combo
                            iLocationQty = 0
                        Else
                            iLocationQty = GetAvailableQty(miProductID, CInt(cmbLocation2.SelectedValue), dtInventory)
                        End If
                    End If

                    ' Makes DespatchNonTrackableItem check the quantity against iLocationQty;
                    ' without bin/bulk, no location check is done. Example: outstanding 10,
                    ' location stock 4 and quantity 6 is refused.
                    bUpdateInventoryContainer = True
                End If

                If DespatchNonTrackableItem(iNonTrackableQty, miProductID, 0, mdsDespatch.Tables("tblDespatchDetail"), iLocationQty, bUpdateInventoryContainer) Then
                    txtQuantity.Text = ""

                    Dim bUpdateInventory As Boolean = False
                    Dim iAuditID As Integer = -1
                    If mbExpandBinBulk Then

                        ' The quantity is passed as a negative change because a despatch takes
                        ' stock out of the return pool. With All selected, the location is 0, so
                        ' stock is drawn from any located rows, default rows first. The container
                        ' argument is the chosen container, or -1 when none is chosen.
                        bUpdateInventory = UpdateInventory(CInt(cmbLocation2.SelectedValue), _
                                                                                              iNonTrackableQty * -1, _
                                                                                              miProductID, _
                                                                                              0, _
                                                                                              cSession.LogedInSiteID, _
                                                                                              iAuditID, _
                                                                                            dtInventorynew, _
                                                                                             dtInventory, _
                                                                                              mdsDespatch.Tables("tblInventoryAudit"), _
                                                                                             mdsDespatch.Tables("tblInventoryAuditDetail"), _
                                                                                              mdsDespatch.Tables("tblDespatchDetail"), IIf(cmbbinBulkNT.SelectedValue = 0, -1, cmbbinBulkNT.SelectedValue), dtInventoryContainer, dtInventoryContainernew)
                    Else

                        ' Without the container arguments, ContainerID defaults to -99, so
                        ' UpdateInventory skips all container work.
                        bUpdateInventory = UpdateInventory(CInt(cmbLocation2.SelectedValue), _
                                                                                                  iNonTrackableQty * -1, _
                                                                                                  miProductID, _
                                                                                                  0, _
                                                                                                  cSession.LogedInSiteID, _
                                                                                                  iAuditID, _
                                                                                                dtInventorynew, _
                                                                                                 dtInventory, _
                                                                                                  mdsDespatch.Tables("tblInventoryAudit"), _
                                                                                                 mdsDespatch.Tables("tblInventoryAuditDetail"), _
                                                                                                  mdsDespatch.Tables("tblDespatchDetail"))

                    End If
                    ' Takes back the counts DespatchNonTrackableItem added, so a failed inventory
                    ' update leaves the despatch detail as it was.
                    If Not bUpdateInventory Then
                        Dim drDespatchDetail As DataRow = FindDespatchDetail(miProductID, 0, mdsDespatch.Tables("tblDespatchDetail"))(0)
                        drDespatchDetail("QtyDespatched") = drDespatchDetail("QtyDespatched") - iNonTrackableQty
                        drDespatchDetail("TotQtyDespatchedForReturn") = drDespatchDetail("TotQtyDespatchedForReturn") - iNonTrackableQty
                        drDespatchDetail("QtyOutstandingForReturn") = drDespatchDetail("QtyOutstandingForReturn") + iNonTrackableQty
                    End If
                    FillProductDetails()
                    ' The advance owner form reselects the product's row, so its grid stays on the
                    ' product just despatched.
                    If TypeOf CalritroOwner Is frmSupplierDespatchAdvance Then
                        CType(CalritroOwner, frmSupplierDespatchAdvance).SelectGridRowByProductID(miProductID)
                    End If
                End If

            Else
                MsgBox(mCommon.GetResourceString("InvalidInput_Msg"), MsgBoxStyle.Information, "calritro connect")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the first cached barcode row equal to the scan and accepts its product only if that
    ''' product is on the supplier return. A barcode of a product not on the return gives False, so
    ''' the product code search runs next.
    ''' </summary>
    Private Function SearchProductByBarcode() As Boolean
        Try
            If mdsCache.Tables("tblProductBarcode").Select("Barcode='" & Replace(mstrBarcode, "'", "''") & "'").Length > 0 Then
                Dim drProduct As DataRow = mdsCache.Tables("tblProductBarcode").Select("Barcode='" & Replace(mstrBarcode, "'", "''") & "'")(0)
                If mdsSupplierReturn.Tables("tblSupplierReturnItem").Select("ProductID=" & drProduct("ProductID")).Length > 0 Then
                    miProductID = CInt(drProduct("ProductID"))
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Matches the scan against the return items' ProductCode and takes the first match's product.
    ''' </summary>
    Private Function SearchProductByProductCode() As Boolean
        Try
            If mdsSupplierReturn.Tables("tblSupplierReturnItem").Select("ProductCode='" & Replace(mstrBarcode, "'", "''") & "'").Length > 0 Then
                Dim drProduct As DataRow = mdsSupplierReturn.Tables("tblSupplierReturnItem").Select("ProductCode='" & Replace(mstrBarcode, "'", "''") & "'")(0)
                miProductID = CInt(drProduct("ProductID"))
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Reads the current product's first despatch detail row for the labels, makes sure the product
    ''' is in mdsCache, and decides from its product class whether the quantity panel or an item
    ''' grid is shown. Trackable products show the despatched grid for option 1 and the selectable
    ''' grid for option 2; non-trackable ones show the quantity box and give it focus.
    ''' </summary>
    Private Sub FillProductDetails()
        Try

            If mdsDespatch.Tables("tblDespatchDetail").Select("ProductID = " & miProductID).Length > 0 Then
                Dim drDespatchDetail As DataRow = mdsDespatch.Tables("tblDespatchDetail").Select("ProductID = " & miProductID)(0)
                Dim sFilter As String

                lblProductName.Text = drDespatchDetail("ProductName")
                lblReturned.Text = drDespatchDetail("QtyReturned")
                lblDespatched.Text = drDespatchDetail("QtyDespatched")
                lblOutstanding.Text = drDespatchDetail("QtyOutstandingForReturn")

                If mdsCache.Tables("tblProduct").Select("ProductID=" & miProductID).Length = 0 Then
                    'in the case that the product does not exist add it to the cache
                    mCommon.UpdateProductCache(miProductID)
                    'reload tables
                    LoadTablesFromCache()
                End If
                ' If the product is still missing after the cache refresh, the (0) index throws
                ' and the error message is shown.
                miProductClassID = CInt(mdsCache.Tables("tblProduct").Select("ProductID=" & miProductID)(0)("ProductClassID"))
                mbTrackable = CBool(mdsCache.Tables("tblProductClass").Select("ProductClassID=" & miProductClassID)(0)("bTrackable"))

                If mbTrackable Then
                    pnlSelectQuantity.Visible = False
                    btnOK.Visible = False
                    If miTrackableOption = 1 Then
                        pnlSelectItems.Visible = False
                        pnlDespatchedItems.Visible = True
                        sFilter = "DespatchDetailID=" & drDespatchDetail("DespatchDetailID") & " AND ProductID=" & miProductID
                    ElseIf miTrackableOption = 2 Then
                        pnlSelectItems.Visible = True
                        pnlDespatchedItems.Visible = False
                        sFilter = "DespatchDetailID IS NULL AND ProductID=" & miProductID
                    End If

                    ' BindTrackable and ShowRelevantFields both read miProductClassID, which is
                    ' set just above.
                    BindTrackable(sFilter)
                Else
                    pnlSelectItems.Visible = False
                    pnlSelectQuantity.Visible = True
                    pnlDespatchedItems.Visible = False
                    btnOK.Visible = True
                    txtQuantity.Select()
                End If
            Else
                MessageBox.Show("Cannot find product in the despatch.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Filters on whichever IDs are non-zero. Example: (7, 0) gives "ProductID=7", (7, 12) gives
    ''' "ProductID=7 AND DespatchDetailID=12", and (0, 0) gives an empty filter that returns every
    ''' row. Callers other than UpdateInventory take element (0), so a product with no detail row
    ''' throws inside the caller's handler.
    ''' </summary>
    Public Shared Function FindDespatchDetail(ByVal ProductID As Integer, ByVal DespatchDetailID As Integer, ByRef dtDespatchDetail As DataTable) As DataRow()
        Try
            Dim sFilter As String
            If Not ProductID = 0 And Not DespatchDetailID = 0 Then
                sFilter = "ProductID=" & ProductID.ToString & " AND DespatchDetailID=" & DespatchDetailID.ToString
            ElseIf Not ProductID = 0 Then
                sFilter = "ProductID=" & ProductID.ToString
            ElseIf Not DespatchDetailID = 0 Then
                sFilter = "DespatchDetailID=" & DespatchDetailID.ToString
            Else
                sFilter = ""
            End If
            Return dtDespatchDetail.Select(sFilter)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' The view is editable so that ticking Selected writes back into Table1, while AllowNew and
    ''' AllowDelete stop the grid adding or removing rows. Columns are built by hand, one per Table1
    ''' column, with Selected as the only editable checkbox. They get only a name here;
    ''' ShowRelevantFields binds and labels the ones to show.
    ''' </summary>
    Private Function BindTrackable(ByVal sFilter As String)
        Try
            Dim dgv As DataGridView

            ' The filter from FillProductDetails limits the view to the product's despatched or
            ' undespatched items. Because a DataView re-applies its filter when a row changes, an
            ' item leaves the select grid as soon as it gets a DespatchDetailID.
            dv = New DataView(mdsSupplierReturn.Tables("Table1"), sFilter, "", DataViewRowState.CurrentRows)
            With dv
                .AllowDelete = False
                .AllowEdit = True
                .AllowNew = False
            End With

            If miTrackableOption = 1 Then 'view despatched items
                dgv = dgvDespatchedItems
            ElseIf miTrackableOption = 2 Then 'view items available for despatch
                dgv = dgvSelectItems
            End If

            With dgv
                .DataSource = dv
                ' GridInitialize turned AutoGenerateColumns off, so binding creates nothing;
                ' clearing here drops the previous product's columns before the new ones are
                ' added.
                .Columns.Clear()

                For i As Integer = 0 To mdsSupplierReturn.Tables("Table1").Columns.Count - 1
                    If Not mdsSupplierReturn.Tables("Table1").Columns(i).ColumnName = "Selected" Then

                        Dim col1 As New DataGridViewTextBoxColumn
                        col1.Name = mdsSupplierReturn.Tables("Table1").Columns(i).ColumnName
                        col1.HeaderText = mdsSupplierReturn.Tables("Table1").Columns(i).Caption
                        col1.ReadOnly = True
                        .Columns.Add(col1)
                    Else
                        Dim col1 As New DataGridViewCheckBoxColumn
                        col1.Name = "Selected"
                        col1.ReadOnly = False
                        .Columns.Add(col1)
                    End If
                Next

            End With

            mCommon.GridStyling(dgv)
            mCommon.GridStylingSetEditableColor(dgv)
            ShowRelevantFields(dgv)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Works in two passes. First, every column is hidden, made read-only and cleared of its
    ''' header. Then the ID columns are bound but left hidden so handlers can still read their
    ''' cells, Selected is shown first only in the select-items view, and each column named FormatN
    ''' is shown when the product class tracks format N. Example: column Format12 gives "12" after
    ''' its first six characters; if a tblProductClassTracking row for the class has
    ''' TrackableFormatID 12, the column is shown with format 12's Name as its header.
    ''' </summary>
    Private Sub ShowRelevantFields(ByRef dgv As DataGridView)
        Try
            Dim drFormat As DataRow
            Dim sColumnName As String
            Dim sFormatID As String
            Dim colText As Object

            ' Without the tracking table, the method stops before the first pass, so every column
            ' keeps the settings BindTrackable gave it.
            If mdsCache.Tables("tblProductClassTracking") Is Nothing Then Exit Sub

            Dim dr() As DataRow = mdsCache.Tables("tblProductClassTracking").Select("ProductClassID =" & miProductClassID)

            For Each col As DataGridViewColumn In dgv.Columns
                col.ReadOnly = True
                col.Visible = False
                col.HeaderText = ""
            Next

            For Each col As DataGridViewColumn In dgv.Columns
                sColumnName = col.Name
                If sColumnName = "TempID" Then
                    col.Visible = False
                    col.ReadOnly = True
                    col.DataPropertyName = "TempID"
                    col.HeaderText = "TempID"
                ElseIf sColumnName = "ProductID" Then
                    col.Visible = False
                    col.ReadOnly = True
                    col.DataPropertyName = "ProductID"
                    col.HeaderText = "ProductID"
                ElseIf sColumnName = "TrackableItemID" Then
                    col.Visible = False
                    col.ReadOnly = True
                    col.DataPropertyName = "TrackableItemID"
                    col.HeaderText = "TrackableItemID"
                ElseIf sColumnName = "ItemStatusName" Then
                    col.Width = 75
                    col.ReadOnly = True
                    col.Visible = False
                    col.HeaderText = "Status"
                    col.DataPropertyName = "ItemStatusName"
                ElseIf sColumnName = "Selected" Then
                    If miTrackableOption = 2 Then 'view items available for despatch
                        col.Width = 65
                        col.ReadOnly = False
                        col.Visible = True
                        col.DataPropertyName = "Selected"
                        col.DisplayIndex = 0
                    End If
                End If

                'Show all format columns that are defined for this ProductClassID
                For i As Integer = 0 To dr.Length - 1
                    sColumnName = col.Name
                    If sColumnName.StartsWith("Format") Then
                        sFormatID = sColumnName.Substring(6, sColumnName.Length - 6)
                        If CStr(dr(i)("TrackableFormatID")) = sFormatID Then
                            col.ReadOnly = True
                            col.Visible = True
                            col.Width = 125
                            colText = mdsCache.Tables("tblTrackableFormat").Select("TrackableFormatID=" & dr(i)("TrackableFormatID"))(0)
                            col.HeaderText = colText("Name")
                            col.DataPropertyName = "Format" & dr(i)("TrackableFormatID")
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

    ''' <summary>
    ''' Despatches a single trackable item. The item's rows are tagged first, then UpdateInventory
    ''' takes one unit out of the return pool at the item's own location (and its container, with
    ''' bin/bulk on); on failure the tags are cleared and False is returned. The counts move only
    ''' after success. Example: QtyDespatched 2 and QtyOutstandingForReturn 3 become 3 and 2.
    ''' </summary>
    Private Function DespatchTrackableItem(ByVal iTrackableItemID As Integer) As Boolean
        Try
            'Get the datarow from the datasets
            Dim drDespatchDetail As DataRow = FindDespatchDetail(miProductID, 0, mdsDespatch.Tables("tblDespatchDetail"))(0)
            Dim drDespatchDisplay As DataRow = mdsSupplierReturn.Tables("Table1").Select("TrackableItemID=" & iTrackableItemID)(0)
            Dim drDespatchBO As DataRow = mdsSupplierReturn.Tables("tblSupplierReturnItem").Select("TrackableItemID=" & iTrackableItemID)(0)

            'tag the trackable item with the despatch detail so it can be viewed
            drDespatchDisplay("DespatchDetailID") = drDespatchDetail("DespatchDetailID")
            drDespatchBO("DespatchDetailID") = drDespatchDetail("DespatchDetailID")

            'update the inventory quantities
            Dim bUpdateInventory As Boolean = False
            Dim iAuditID As Integer = -1
            If mbExpandBinBulk Then
                ' Val of the ContainerID text turns DBNull into 0, so an item without a container
                ' passes -1.
                bUpdateInventory = UpdateInventory(CInt(drDespatchDisplay("LocationID")), _
                                                                                         -1, _
                                                                                         miProductID, _
                                                                                         iTrackableItemID, _
                                                                                         cSession.LogedInSiteID, _
                                                                                         iAuditID, _
                                                                                         dtInventorynew, _
                       dtInventory, _
                        mdsDespatch.Tables("tblInventoryAudit"), _
                       mdsDespatch.Tables("tblInventoryAuditDetail"), _
                        mdsDespatch.Tables("tblDespatchDetail"), IIf(Val(drDespatchDisplay("ContainerID") & "") > 0, drDespatchDisplay("ContainerID"), -1), dtInventoryContainer, dtInventoryContainernew)
            Else

                ' Without bin/bulk, the optional container arguments are left out, so ContainerID
                ' defaults to -99 and no container rows change.
                bUpdateInventory = UpdateInventory(CInt(drDespatchDisplay("LocationID")), _
                                                                                                         -1, _
                                                                                                         miProductID, _
                                                                                                         iTrackableItemID, _
                                                                                                         cSession.LogedInSiteID, _
                                                                                                         iAuditID, _
                                dtInventorynew, _
                       dtInventory, _
                        mdsDespatch.Tables("tblInventoryAudit"), _
                       mdsDespatch.Tables("tblInventoryAuditDetail"), _
                        mdsDespatch.Tables("tblDespatchDetail"))


            End If
            ' Clearing both tags puts the item back among the undespatched rows that the select
            ' grid shows.
            If Not bUpdateInventory Then
                drDespatchDisplay("DespatchDetailID") = DBNull.Value
                drDespatchBO("DespatchDetailID") = DBNull.Value
                Return False
            End If
            'adjust the qty amounts
            drDespatchDetail("QtyDespatched") = drDespatchDetail("QtyDespatched") + 1
            drDespatchDetail("TotQtyDespatchedForReturn") = drDespatchDetail("TotQtyDespatchedForReturn") + 1
            drDespatchDetail("QtyOutstandingForReturn") = drDespatchDetail("QtyOutstandingForReturn") - 1
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Shared check and count update for non-trackable despatches. The quantity may not exceed
    ''' QtyOutstandingForReturn and, when ValidateLocationQty is True, may not exceed LocationQty
    ''' either; the three counts move only after both checks pass. Example: outstanding 5 with
    ''' quantity 6 is refused; quantity 5 with LocationQty 3 and validation on is refused; quantity
    ''' 3 raises QtyDespatched and TotQtyDespatchedForReturn by 3 and lowers outstanding to 2.
    ''' </summary>
    Public Shared Function DespatchNonTrackableItem(ByVal iQtyDespatched As Integer, _
                                                    ByVal iProductID As Integer, _
                                                    ByVal iDespatchDetailID As Integer, _
                                                    ByRef dtDespatchDetail As DataTable, Optional ByVal LocationQty As Integer = 0, Optional ByVal ValidateLocationQty As Boolean = False) As Boolean
        Try


            ' Passing 0 for iDespatchDetailID matches on the product alone and takes its first
            ' detail row.
            Dim drDespatchDetail As DataRow = FindDespatchDetail(iProductID, iDespatchDetailID, dtDespatchDetail)(0)
            Dim iOutstanding As Integer = CInt(drDespatchDetail("QtyOutstandingForReturn"))

            'compare the quantity to despatch to the outstanding quantity
            If iQtyDespatched > iOutstanding Then
                MessageBox.Show("Cannot despatch more than the outstanding quantity", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            ' LocationQty defaults to 0 but is compared only when ValidateLocationQty is True.
            If ValidateLocationQty And iQtyDespatched > LocationQty Then
                MessageBox.Show("Selected location does not have sufficient quantity to despatch", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            drDespatchDetail("QtyDespatched") = drDespatchDetail("QtyDespatched") + iQtyDespatched
            drDespatchDetail("TotQtyDespatchedForReturn") = drDespatchDetail("TotQtyDespatchedForReturn") + iQtyDespatched
            drDespatchDetail("QtyOutstandingForReturn") = drDespatchDetail("QtyOutstandingForReturn") - iQtyDespatched
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' DataSource is cleared first because Rows.Clear throws on a data-bound grid.
    ''' AutoGenerateColumns is turned off so that binding a view later creates no columns, leaving
    ''' BindTrackable to add its own.
    ''' </summary>
    Private Sub GridInitialize(ByRef dgv As DataGridView)
        Try
            dgv.DataSource = Nothing
            dgv.Rows.Clear()
            dgv.Columns.Clear()
            mCommon.GridStyling(dgv)
            dgv.AllowUserToAddRows = False
            dgv.AllowUserToDeleteRows = False
            dgv.AllowUserToOrderColumns = False
            dgv.AllowUserToResizeColumns = False
            dgv.AllowUserToResizeRows = False
            dgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgv.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            dgv.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            dgv.RowHeadersWidth = 22
            dgv.MultiSelect = False
            dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgv.RowHeadersVisible = True
            dgv.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgv.AutoGenerateColumns = False

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

#Region "UpdateInventory"
    ''' <summary>
    ''' Applies a signed stock change for a product to the return pool. A negative Quantity, as the
    ''' despatch paths pass, is drawn from the matching rows one by one until covered; a positive
    ''' one goes to the first row. Every change is copied into the pending tables and audited, and
    ''' with ContainerID -1 or above the same amount is spread over container rows. Returns False
    ''' without changes for a zero quantity or a product with no despatch detail row, and False on
    ''' any exception, which callers take as the signal to undo their count changes.
    ''' </summary>
    Public Shared Function UpdateInventory(ByVal Location As Integer, _
                                       ByVal Quantity As Integer, _
                                       ByVal Product As Integer, _
                                       ByVal TrackableItemID As Integer, _
                                       ByVal StockSiteID As Integer, _
                                       ByVal SaleID As Integer, _
                                       ByRef dtInventoryNew As DataTable, _
                                           ByRef dtInventory As DataTable, _
                                       ByRef dtInventoryAudit As DataTable, _
                                       ByRef dtInventoryAuditDetail As DataTable, _
                                       ByRef dtDespatchDetail As DataTable, Optional ByVal ContainerID As Integer = -99, Optional ByRef dtInventoryContainer As DataTable = Nothing, Optional ByRef dtInventoryContainernew As DataTable = Nothing) As Boolean

        Try


            Dim drNewInv As DataRow
            Dim drInventory As DataRow()
            Dim drDespatchDetail As DataRow()
            Dim drLocation As DataRow()
            Dim bValid As Boolean
            Dim iInvenQty As Integer
            Dim iQtyLeft As Integer
            Dim iReducedQty As Integer
            Dim sContainer As DataRow()
            Dim icontainerqty As Integer
            Dim iReducedContainerQty As Integer
            If Quantity = 0 Then
                Return False
            End If

            drDespatchDetail = FindDespatchDetail(Product, 0, dtDespatchDetail)
            If drDespatchDetail.Length = 0 Then
                Return False
            End If

            ' Location -1 by default, so this finds the product's site-level pending row with no
            ' location, which carries the running QtyReservedtoReturn.
            drLocation = FindInventory(Product, dtInventoryNew)

            If drLocation.Length = 0 Then
                drNewInv = dtInventoryNew.NewRow
                drNewInv.Item("SiteID") = StockSiteID
                drNewInv.Item("ProductID") = Product
                drNewInv.Item("QtyReservedtoReturn") = Quantity
                drNewInv.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                drNewInv.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                dtInventoryNew.Rows.Add(drNewInv)
            Else
                drLocation(0)("QtyReservedtoReturn") += Quantity
                drLocation(0)("CreatedEmployeeID") = cSession.LogedInEmployeeID
                drLocation(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            End If

            ' Site-level audit row, with location 0 stored as null and ReturnPool on both sides.
            ' SaleID is stored as the audit ObjectID, and the callers in this form pass -1.
            InventoryAuditAdd(Product, _
                                                       0, _
                                                       Quantity, _
                                                       EnumObjectType.WorkFlow, _
                                                       SaleID, _
                                                       EnumStockStatus.ReturnPool, _
                                                       EnumStockStatus.ReturnPool, _
                                                       dtInventoryAudit, _
                                                       dtInventoryAuditDetail)

            ' When dtInventory has no rows for the product, they are fetched as bytes through
            ' Common.oWS.InventoryByteList, turned into a DataSet by DecompressDataSet and merged
            ' in before the search below.
            If dtInventory.Select("ProductID = " & Product).Length = 0 Then
                Dim bytes As Byte() = Common.oWS.InventoryByteList(StockSiteID, Product, cSession.DealerCode)
                Dim inlen As Integer
                Dim lds As DataSet = DecompressDataSet(bytes, inlen)
                dtInventory.Merge(lds.Tables(0))
            End If

            ' Rows come default-first, so stock is drawn from the default row before the others;
            ' Location 0 spans every located row.
            drInventory = FindInventory(Product, dtInventory, Location)
            iQtyLeft = Quantity
            iReducedQty = 0
            ' Example: Quantity -5 with rows holding 3 and 4. The first row gives -3 and drops to
            ' 0 with -2 still due; the second gives -2 and keeps 2. A remainder of zero then ends
            ' the loop. Rows with nothing in the return pool are passed over.
            For Each dr As DataRow In drInventory

                If iQtyLeft < 0 Then
                    If dr("QtyReturnPool") <= 0 Then
                        bValid = False
                    Else
                        bValid = True
                        If dr("QtyReturnPool") >= Math.Abs(iQtyLeft) Then
                            iReducedQty = iQtyLeft
                            iQtyLeft = 0
                        Else
                            iReducedQty = -1 * dr("QtyReturnPool")
                            iQtyLeft = iQtyLeft + dr("QtyReturnPool")
                        End If
                    End If

                ElseIf iQtyLeft > 0 Then
                    ' A positive change goes whole into the first row.
                    bValid = True
                    iReducedQty = iQtyLeft
                    iQtyLeft = 0
                Else
                    Exit For
                End If


                If bValid Then

                    dr("QtyReturnPool") = dr("QtyReturnPool") + iReducedQty

                    ' The pending per-location row is found or created and changed by the same
                    ' amount, so the pending table holds the net change per location.
                    drLocation = FindInventory(Product, dtInventoryNew, CInt(dr("LocationID")))

                    If drLocation.Length = 0 Then
                        drNewInv = dtInventoryNew.NewRow
                        drNewInv.Item("SiteID") = StockSiteID
                        drNewInv.Item("ProductID") = Product
                        drNewInv.Item("LocationID") = dr("LocationID")
                        drNewInv.Item("QtyReturnPool") = iReducedQty
                        drNewInv.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        drNewInv.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        dtInventoryNew.Rows.Add(drNewInv)
                    Else
                        drLocation(0)("QtyReturnPool") += iReducedQty
                        drLocation(0)("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        drLocation(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    End If

                    ' For a negative change, the audit records ReturnPool as the old status and
                    ' Available as the new one; a positive change records the reverse.
                    ' TrackableItemID and ContainerID go along so the audit can add a detail row
                    ' and key on the container.
                    InventoryAuditAdd(Product, _
                                             CInt(dr("LocationID")), _
                                                     iReducedQty, _
                                                     EnumObjectType.WorkFlow, _
                                                     SaleID, _
                                     IIf(iReducedQty < 0, EnumStockStatus.ReturnPool, EnumStockStatus.Available), _
                                      IIf(iReducedQty < 0, EnumStockStatus.Available, EnumStockStatus.ReturnPool), _
                                      dtInventoryAudit, _
                                      dtInventoryAuditDetail, TrackableItemID, ContainerID)

                    ' The default of -99 skips container handling; -1 and above come only from
                    ' callers that pass the container tables.
                    If ContainerID >= -1 Then
                        If dtInventoryContainer.Select("ProductID = " & Product & " and LocationID = " & dr("LocationID")).Length = 0 Then
                            ' Container rows for this product and location are fetched through
                            ' Common.oWS only when none are held yet.
                            Dim bytescontainer As DataSet = Common.oWS.InventoryContainerList(StockSiteID, Product, CInt(dr("LocationID")), 1, 0, cSession.DealerCode)
                            dtInventoryContainer.Merge(bytescontainer.Tables(0))
                        End If
                        ' The container split starts from the amount just taken from this location
                        ' row, not from the full Quantity.
                        iReducedContainerQty = iReducedQty

                        ' With ContainerID -1, this picks every row at the location whose
                        ' container is null or positive; a positive ID picks that container only.
                        sContainer = FindInventoryWithContainer(Product, dtInventoryContainer, CInt(dr("LocationID")), ContainerID)
                        If sContainer.Length > 0 Then
                            For Each drcontainer As DataRow In sContainer
                                ' Same drawing rule as the location loop above. Example: -3 across
                                ' containers holding 1 and 5 takes 1 from the first and 2 from the
                                ' second.
                                If iReducedContainerQty < 0 Then
                                    If drcontainer("QtyReturnPool") <= 0 Then
                                        bValid = False
                                    Else
                                        bValid = True
                                        If drcontainer("QtyReturnPool") >= Math.Abs(iReducedContainerQty) Then
                                            icontainerqty = iReducedContainerQty
                                            iReducedContainerQty = 0
                                        Else
                                            icontainerqty = -1 * drcontainer("QtyReturnPool")
                                            iReducedContainerQty = iReducedContainerQty + drcontainer("QtyReturnPool")
                                        End If
                                    End If

                                ElseIf iReducedContainerQty > 0 Then
                                    bValid = True
                                    icontainerqty = iReducedContainerQty
                                    iReducedContainerQty = 0
                                Else
                                    Exit For
                                End If

                                Dim drcont() As DataRow
                                If bValid Then
                                    drcontainer("QtyReturnPool") += icontainerqty
                                    ' A null ContainerID is looked up as a null pending row, so the
                                    ' pending container table is keyed the same way as the source row.
                                    If drcontainer("ContainerID") Is DBNull.Value Then
                                        drcont = dtInventoryContainernew.Select("ProductID=" & Product & " AND LocationID = " & CInt(dr("LocationID")) & " and ContainerID is NULL ")
                                    Else
                                        drcont = FindInventoryWithContainer(Product, dtInventoryContainernew, CInt(dr("LocationID")), drcontainer("ContainerID"))
                                    End If

                                    ' The pending container row is created with this change or has
                                    ' it added, so it holds the net change per product, location
                                    ' and container.
                                    If drcont.Length = 0 Then
                                        Dim dr1 As DataRow = dtInventoryContainernew.NewRow
                                        dr1("SiteID") = StockSiteID
                                        dr1("ProductID") = Product
                                        dr1("LocationID") = dr("LocationID")
                                        dr1("QtyReturnPool") = icontainerqty
                                        dr1("ContainerID") = drcontainer("ContainerID")
                                        dr1("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                        dr1("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                        dtInventoryContainernew.Rows.Add(dr1)
                                    Else
                                        drcont(0)("QtyReturnPool") += icontainerqty
                                        drcont(0)("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                        drcont(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                    End If
                                End If
                            Next
                        End If


                    End If

                End If

            Next
            Return True


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function
#End Region

#Region "InventoryAuditAdd"
    ''' <summary>
    ''' Adds a quantity to an audit row keyed on site, location, product, object type, object, old
    ''' status, container and new status. A matching row is reused so repeated moves add up;
    ''' otherwise a new row is created. A location or old status of 0, and a container of 0 or less,
    ''' are stored as null and matched as 0. Example: two despatches of -2 and -3 at location 5 with
    ''' the same key leave one row holding -5, with EventDate set by the later one.
    ''' </summary>
    Public Shared Function InventoryAuditAdd(ByVal ProductID As Integer, _
                                             ByVal LocationID As Integer, _
                                             ByVal LocationQty As Integer, _
                                             ByVal ObjectTypeID As Integer, _
                                             ByVal ObjectID As Integer, _
                                             ByVal OldStatusID As Integer, _
                                             ByVal NewStatusID As Integer, _
                                             ByRef dtInventoryAudit As DataTable, _
                                             ByRef dtInventoryAuditDetail As DataTable, _
                                             Optional ByVal TrackableItemID As Integer = 0, _
                                             Optional ByVal ContainerID As Integer = -1) As Boolean

        Try
            Dim drAudit As DataRow
            Dim iQty As DataRow()
            ' isnull(...,0) lets the null stored for an absent location, old status or container
            ' match the 0 used in this filter.
            iQty = dtInventoryAudit.Select("OriginalSiteID = " & cSession.LogedInSiteID & " and isnull(OriginalLocationID,0) = " & IIf(LocationID = 0, 0, LocationID) & " and ProductID = " & ProductID & " and ObjectTypeID = " & ObjectTypeID & " and ObjectID = " & ObjectID & " and isnull(OldStatusID,0) = " & IIf(OldStatusID = 0, 0, OldStatusID) & " and isnull(OriginalContainerID,0) = " & IIf(ContainerID <= 0, 0, ContainerID) & " and NewStatusID = " & NewStatusID)
            If Not (iQty Is Nothing OrElse iQty.Length <= 0) Then
                drAudit = iQty(0)
            Else
                drAudit = dtInventoryAudit.NewRow
            End If

            drAudit("OriginalSiteID") = cSession.LogedInSiteID
            drAudit("OriginalLocationID") = IIf(LocationID = 0, DBNull.Value, LocationID)
            drAudit("ProductID") = ProductID
            drAudit("ObjectTypeID") = ObjectTypeID
            drAudit("ObjectID") = ObjectID
            drAudit("OldStatusID") = IIf(OldStatusID = 0, DBNull.Value, OldStatusID)
            drAudit("NewStatusID") = NewStatusID
            drAudit("EventDate") = Date.Now
            drAudit("EmployeeID") = cSession.LogedInEmployeeID
            drAudit("OriginalContainerID") = IIf(ContainerID > 0, ContainerID, DBNull.Value)
            drAudit("CreatedEmployeeID") = cSession.LogedInEmployeeID
            If Not (iQty Is Nothing OrElse iQty.Length <= 0) Then
                drAudit("Quantity") += LocationQty
            Else
                drAudit("Quantity") = LocationQty
            End If

            If Not (iQty IsNot Nothing AndAlso iQty.Length > 0) Then
                dtInventoryAudit.Rows.Add(drAudit)


            End If


            ' A trackable item also gets a detail row that points at the audit row through
            ' InventoryAuditID, read after the audit row is in the table; TempInventoryAuditID
            ' keeps a copy of that ID. Several items despatched under one reused audit row each
            ' add their own detail row to it.
            If Not TrackableItemID = 0 Then

                drAudit("TempInventoryAuditID") = drAudit("InventoryAuditID")

                Dim drAuditDetail As DataRow = dtInventoryAuditDetail.NewRow
                drAuditDetail("InventoryAuditID") = drAudit("InventoryAuditID")
                drAuditDetail("TrackableItemID") = TrackableItemID
                dtInventoryAuditDetail.Rows.Add(drAuditDetail)

            End If

        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try
    End Function
#End Region

    ''' <summary>
    ''' Despatches every item in the select grid when the box is ticked. Each pass resets i to 0 and
    ''' despatches the grid's first row; since the view drops a row as soon as it gets a
    ''' DespatchDetailID, the next item moves up into row 0. The loop exits early when the grid is
    ''' empty or a despatch fails. The box is then unticked, which raises this handler again with
    ''' Checked False, and that call does nothing.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSelectAll.CheckedChanged
        Try
            If chkSelectAll.Checked Then
                For i As Integer = 0 To dgvSelectItems.Rows.Count - 1
                    If i = dgvSelectItems.Rows.Count Then
                        bPopulateNotrequired = True
                    Else
                        bPopulateNotrequired = False
                    End If
                    If dgvSelectItems.Rows.Count - 1 < 0 Then
                        Exit For
                    End If

                    Dim iTrackableItemID As Integer
                    i = 0
                    miProductID = CInt(dgvSelectItems.Rows(i).Cells("ProductID").Value)
                    iTrackableItemID = CInt(dgvSelectItems.Rows(i).Cells("TrackableItemID").Value)
                    If DespatchTrackableItem(iTrackableItemID) Then
                        miTrackableOption = 2 ' force to stay on 'available for despatch' session
                        ' FillProductDetails runs only on a pass where bPopulateNotrequired was
                        ' set, so other passes skip the refill.
                        If bPopulateNotrequired = True Then
                            FillProductDetails()
                        End If
                        ' re-fill grids based on new session option
                    Else
                        Exit For
                    End If

                Next i
                chkSelectAll.Checked = False

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            ' Cleared even when an exception leaves the loop, so the next run starts from False.
            bPopulateNotrequired = False
        End Try
    End Sub

End Class
