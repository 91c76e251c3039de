Option Compare Text

''' <summary>
''' Picks one trackable unit (an IMEI, a SIM or serial number ...) of a product for the screen that
''' opened it: the retail sale, the contract wizards and a deal's trackable items. The units are
''' the rows of the cached tblTrackableItem of the product in the given status (1 in stock, 3 sold
''' on the open sale), shown by the numbers its product class tracks (tblProductClassTracking).
''' The chosen unit goes to the owner by the member that owner takes it with; the caller reads
''' iSelectedTrackableItemID and TrackableNumber after OK.
''' </summary>
Public Class frmProductTrackableSearch
    Inherits frmBase

    Private miProductID As Integer
    Private miProductClassID As Integer
    Private miItemStatusID As Integer
    Private miSupplierID As Integer
    Private msProductName As String
    Private msFilter As String
    Private mdrTrackableItem As DataRow
    Private mdvItems As DataView
    Private msFormatColumns As New List(Of String)

    Private ReadOnly lblProduct As New Label
    Private ReadOnly txtScanItem As New TextBox
    Private WithEvents btnScan As New Button
    Private WithEvents dgvItems As New DataGridView
    Private WithEvents btnSelect As New Button
    Private WithEvents btnCancel As New Button

    ''' <summary>The unit chosen, 0 until OK.</summary>
    Public iSelectedTrackableItemID As Integer
    ''' <summary>The chosen unit's first tracked number (the IMEI of a handset).</summary>
    Public Property TrackableNumber As String = ""
    ''' <summary>The retail sale connects the unit itself: it only reads TrackableNumber.</summary>
    Public Property IsDirectRetailConnectionSale As Boolean
    ''' <summary>The site whose stock is listed; 0 is the signed-in site.</summary>
    Public Property FulfillmentSiteID As Integer
    ''' <summary>The retail sale takes a bought-back unit off the sale.</summary>
    Public Property addbuybackproduct As Boolean
    ''' <summary>The retail sale's prepay handset: the unit goes to its PrepayTrackableItemID.</summary>
    Public Property GetRetailPrePayTrackable As Boolean

    ''' <summary>
    ''' ItemStatusID 1 lists units in stock, 3 units sold on the open sale. SupplierID 0 lists every
    ''' supplier's units; Filter is a further row filter (e.g. the sale's TrackableItemIDs);
    ''' drTrackableItem is a deal line (tblDealItem) whose TrackableItem takes the unit.
    ''' </summary>
    Public Sub New(ByVal ProductID As Integer, ByVal ProductClassID As Integer, ByVal ProductName As String, ByVal ItemStatusID As Integer, _
                   Optional ByVal SupplierID As Integer = 0, Optional ByVal Filter As String = "", Optional ByVal drTrackableItem As DataRow = Nothing)
        miProductID = ProductID
        miProductClassID = ProductClassID
        msProductName = ProductName & ""
        miItemStatusID = ItemStatusID
        miSupplierID = SupplierID
        msFilter = Filter & ""
        mdrTrackableItem = drTrackableItem

        Me.Name = "frmProductTrackableSearch"
        Me.ClientSize = New Size(560, 340)
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        lblProduct.Name = "lblProduct" : txtScanItem.Name = "txtScanItem" : btnScan.Name = "btnScan"
        dgvItems.Name = "dgvItems" : btnSelect.Name = "btnSelect" : btnCancel.Name = "btnCancel"
        lblProduct.SetBounds(10, 10, 540, 20)
        txtScanItem.SetBounds(10, 36, 420, 22)
        btnScan.SetBounds(440, 35, 110, 24) : btnScan.Text = "Find"
        dgvItems.SetBounds(10, 66, 540, 230)
        dgvItems.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        btnSelect.SetBounds(350, 304, 95, 26) : btnSelect.Text = "Select"
        btnCancel.SetBounds(455, 304, 95, 26) : btnCancel.Text = "Cancel"
        btnSelect.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btnCancel.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Me.Controls.AddRange(New Control() {lblProduct, txtScanItem, btnScan, dgvItems, btnSelect, btnCancel})
        Me.AcceptButton = btnScan
        Me.CancelButton = btnCancel
    End Sub

    Private Sub frmProductTrackableSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = GetResourceString("frmProductTrackableSearch_Text") & ""
            If Me.Text = "" Then Me.Text = "Trackable Item Search"
            lblProduct.Text = msProductName
            LoadStock()
            CreateGridColumnStyle()
            mdvItems = New DataView(cSession.dsCache.Tables("tblTrackableItem"), ItemFilter(), "", DataViewRowState.CurrentRows)
            mdvItems.AllowNew = False : mdvItems.AllowEdit = False : mdvItems.AllowDelete = False
            dgvItems.DataSource = mdvItems
            If mdvItems.Count = 0 AndAlso miSupplierID > 0 Then
                mCommon.MsgBox(GetResourceString("frmProductTrackableSearch_SupplierNoProducts"), MsgBoxStyle.Information, "calritro connect")
            End If
            txtScanItem.Focus()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Units in stock are read from the server for the product and site, and the ones the cache
    ''' does not hold yet are added to it (the sale screens take the chosen unit from the cache).
    ''' Sold units are those of the open sale, already in the cache.
    ''' </summary>
    Private Sub LoadStock()
        If cSession.dsCache.Tables("tblTrackableItem") Is Nothing Then
            cSession.dsCache.Tables.Add("tblTrackableItem")
        End If
        If miItemStatusID <> 1 Then Exit Sub
        Dim iSiteID As Integer = If(FulfillmentSiteID > 0, FulfillmentSiteID, cSession.LogedInSiteID)
        Dim ds As DataSet = Common.oWS.TrackableItemList(iSiteID, 0, miProductID, miItemStatusID, 0, cSession.DealerCode)
        If ds Is Nothing OrElse ds.Tables("tblTrackableItem") Is Nothing Then Exit Sub
        Dim dtCache As DataTable = cSession.dsCache.Tables("tblTrackableItem")
        For Each dc As DataColumn In ds.Tables("tblTrackableItem").Columns
            If Not dtCache.Columns.Contains(dc.ColumnName) Then dtCache.Columns.Add(dc.ColumnName, dc.DataType)
        Next
        For Each dr As DataRow In ds.Tables("tblTrackableItem").Rows
            If dtCache.Select("TrackableItemID=" & CInt(dr("TrackableItemID"))).Length = 0 Then
                Dim drNew As DataRow = dtCache.NewRow
                For Each dc As DataColumn In ds.Tables("tblTrackableItem").Columns
                    drNew(dc.ColumnName) = dr(dc)
                Next
                dtCache.Rows.Add(drNew)
                drNew.AcceptChanges()
            End If
        Next
    End Sub

    ''' <summary>The product's units in the wanted status, of the supplier and in the caller's filter.</summary>
    Private Function ItemFilter() As String
        Dim dt As DataTable = cSession.dsCache.Tables("tblTrackableItem")
        If Not dt.Columns.Contains("ProductID") Then Return "1=0"
        Dim sFilter As String = "ProductID=" & miProductID
        If dt.Columns.Contains("ItemStatusID") Then sFilter &= " AND ItemStatusID=" & miItemStatusID
        If miSupplierID > 0 AndAlso dt.Columns.Contains("SupplierID") Then sFilter &= " AND SupplierID=" & miSupplierID
        If miItemStatusID = 1 AndAlso dt.Columns.Contains("SiteID") Then
            sFilter &= " AND SiteID=" & If(FulfillmentSiteID > 0, FulfillmentSiteID, cSession.LogedInSiteID)
        End If
        If msFilter.Trim <> "" Then sFilter &= " AND " & msFilter
        Return sFilter
    End Function

    ''' <summary>One column per number the product class tracks (FormatN of TrackableFormatID N).</summary>
    Private Sub CreateGridColumnStyle()
        dgvItems.AutoGenerateColumns = False
        dgvItems.ReadOnly = True
        dgvItems.AllowUserToAddRows = False
        dgvItems.MultiSelect = False
        dgvItems.RowHeadersVisible = False
        dgvItems.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvItems.Columns.Clear()
        msFormatColumns.Clear()
        Dim dtItem As DataTable = cSession.dsCache.Tables("tblTrackableItem")
        Dim dtTracking As DataTable = cSession.dsCache.Tables("tblProductClassTracking")
        If dtTracking IsNot Nothing AndAlso dtTracking.Columns.Contains("ProductClassID") Then
            For Each dr As DataRow In dtTracking.Select("ProductClassID=" & miProductClassID)
                Dim sColumn As String = "Format" & dr("TrackableFormatID")
                If Not dtItem.Columns.Contains(sColumn) OrElse msFormatColumns.Contains(sColumn) Then Continue For
                msFormatColumns.Add(sColumn)
                Dim sHeader As String = If(dtTracking.Columns.Contains("TrackableFormatName"), dr("TrackableFormatName") & "", "")
                dgvItems.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = sColumn, .Name = sColumn, _
                    .HeaderText = If(sHeader = "", "Trackable Number", sHeader), .Width = 200})
            Next
        End If
        If msFormatColumns.Count = 0 Then
            dgvItems.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = "TrackableItemID", .Name = "TrackableItemID", .HeaderText = "Trackable Item", .Width = 200})
        End If
        mCommon.GridStyling(dgvItems)
    End Sub

    ''' <summary>The unit's number in any tracked format equals the text.</summary>
    Private Function Matches(ByVal dr As DataRow, ByVal sText As String) As Boolean
        For Each sColumn As String In msFormatColumns
            If (dr(sColumn) & "").Trim = sText Then Return True
        Next
        Return msFormatColumns.Count = 0 AndAlso (dr("TrackableItemID") & "") = sText
    End Function

    ''' <summary>
    ''' Finds the scanned number among the listed units and selects it; a unit of the product that
    ''' is not listed is already taken or of another supplier.
    ''' </summary>
    Private Sub btnScan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnScan.Click
        Try
            Dim sText As String = txtScanItem.Text.Trim
            If sText = "" Then
                mCommon.MsgBox(GetResourceString("frmProductTrackableSearch_ItemNotEntered"), MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            For i As Integer = 0 To mdvItems.Count - 1
                If Matches(mdvItems(i).Row, sText) Then
                    dgvItems.CurrentCell = dgvItems.Rows(i).Cells(0)
                    SelectItem(mdvItems(i).Row)
                    Exit Sub
                End If
            Next
            For Each dr As DataRow In cSession.dsCache.Tables("tblTrackableItem").Select("ProductID=" & miProductID)
                If Matches(dr, sText) Then
                    If miSupplierID > 0 AndAlso dr.Table.Columns.Contains("SupplierID") AndAlso Val(dr("SupplierID") & "") <> miSupplierID Then
                        mCommon.MsgBox(GetResourceString("frmProductTrackableSearch_NotSupplyBySupplier"), MsgBoxStyle.Information, "calritro connect")
                    Else
                        mCommon.MsgBox(GetResourceString("frmProductTrackableSearch_ItemAlreadyExist"), MsgBoxStyle.Information, "calritro connect")
                    End If
                    Exit Sub
                End If
            Next
            mCommon.MsgBox(GetResourceString("frmProductTrackableSearch_ItemFindFail"), MsgBoxStyle.Information, "calritro connect")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            If dgvItems.CurrentRow Is Nothing OrElse dgvItems.CurrentRow.Index >= mdvItems.Count Then Exit Sub
            SelectItem(mdvItems(dgvItems.CurrentRow.Index).Row)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub dgvItems_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvItems.CellDoubleClick
        If e.RowIndex >= 0 Then btnSelect_Click(sender, e)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub SelectItem(ByVal dr As DataRow)
        iSelectedTrackableItemID = CInt(dr("TrackableItemID"))
        TrackableNumber = If(msFormatColumns.Count > 0, dr(msFormatColumns(0)) & "", iSelectedTrackableItemID.ToString)
        HandOn(iSelectedTrackableItemID)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>Hands the unit to the screen that opened the search, by the member it takes it with.</summary>
    Private Sub HandOn(ByVal iTrackableItemID As Integer)
        Dim oOwner As Object = If(CalritroOwner IsNot Nothing, CalritroOwner, SalestarOwner)
        If oOwner Is Nothing Then Exit Sub
        Dim iIDs() As Integer = New Integer() {iTrackableItemID}
        Select Case oOwner.GetType().Name
            Case "frmRetailNew"
                If GetRetailPrePayTrackable Then
                    oOwner.PrepayTrackableItemID = iTrackableItemID
                ElseIf addbuybackproduct Then
                    oOwner.RemoveTrackableItemIDs(True) = iIDs
                ElseIf miItemStatusID = 3 Then
                    oOwner.RemoveTrackableItemIDs(False) = iIDs
                ElseIf Not IsDirectRetailConnectionSale Then
                    oOwner.SelectedTrackableItemIDs = iIDs
                End If
            Case "frmAddDealTrackableItem"
                If mdrTrackableItem IsNot Nothing Then
                    mdrTrackableItem("TrackableItem") = iTrackableItemID
                    oOwner.UpdateNonConnectableGrid = True
                Else
                    oOwner.TrackableItemIDs = iIDs
                End If
            Case Else
                ' The contract wizards: SelectedTrackableItemIDs, or the field it sets.
                If oOwner.GetType().GetProperty("SelectedTrackableItemIDs") IsNot Nothing Then
                    oOwner.SelectedTrackableItemIDs = iIDs
                Else
                    Dim oField As Reflection.FieldInfo = oOwner.GetType().GetField("iSelectedTrackableItemIDs", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                    If oField IsNot Nothing Then oField.SetValue(oOwner, iIDs)
                End If
        End Select
    End Sub

End Class
