Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Adds one trackable item of a product (a handset bought back at the till, an item booked in from
''' the product search): one number for each tracking format of the product's class (the default
''' view of the class tracking table the caller filtered). OK checks that every number is given and
''' not held by another item, saves the item (wsMain.TrackableItemSave: tblTrackableItem with the
''' product, site, location, supplier, cost and the numbers in their Format columns) and adds it to
''' the caller's trackable item table.
''' </summary>
Public Class frmTrackableItemAdd
    Inherits frmBase

    Private ReadOnly miProductID As Integer
    Private ReadOnly msTrackableNo As String
    Private miTrackableItemID As Integer
    Private mdtTrackableItem As DataTable
    Private ReadOnly mlstFormats As New List(Of KeyValuePair(Of Integer, TextBox))
    Private mbBuyBack As Boolean
    Private mdCostPrice As Decimal

    Friend WithEvents lblProduct As Label
    Friend WithEvents pnlNumbers As Panel
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button

    Public Property SupplierID As Integer
    Public Property LocationID As Integer
    ''' <summary>Tell the user when the item is saved.</summary>
    Public Property IsSaveMsg As Boolean
    ''' <summary>An item can only be saved with a supplier.</summary>
    Public Property IsSupplierMandatory As Boolean

    ''' <summary>The product, a number to start the first format with, and the item (0: a new one).</summary>
    Public Sub New(ByVal ProductID As Integer, ByVal TrackableNo As String, ByVal TrackableItemID As Integer)
        MyBase.New()
        miProductID = ProductID
        msTrackableNo = If(TrackableNo, "")
        miTrackableItemID = TrackableItemID
        Me.Text = mCommon.TranslateText("Add Trackable Item", "")
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(400, 220)
        lblProduct = New Label With {.Left = 12, .Top = 12, .Width = 376, .Height = 20}
        pnlNumbers = New Panel With {.Left = 12, .Top = 36, .Width = 376, .Height = 140, .AutoScroll = True}
        btnOK = New Button With {.Text = mCommon.TranslateText("OK", ""), .Left = 226, .Top = 186, .Width = 78}
        btnCancel = New Button With {.Text = mCommon.TranslateText("Cancel", ""), .Left = 310, .Top = 186, .Width = 78, .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {lblProduct, pnlNumbers, btnOK, btnCancel})
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    ''' <summary>
    ''' Buying the item back at this cost (the till's buy back line): setting True marks the item
    ''' as bought back with this cost price.
    ''' </summary>
    Default Public WriteOnly Property Item(ByVal CostPrice As Decimal) As Boolean
        Set(ByVal value As Boolean)
            mbBuyBack = value
            mdCostPrice = CostPrice
        End Set
    End Property

    ''' <summary>The new item's ID once it is saved.</summary>
    Public ReadOnly Property TrackableItemID() As Integer
        Get
            Return miTrackableItemID
        End Get
    End Property

    ''' <summary>
    ''' The product's description, the trackable item table the new item joins, and the class
    ''' tracking table whose default view holds the product class's formats.
    ''' </summary>
    Public Sub SetTrackableData(ByVal sProductDescription As String, ByVal dtTrackableItem As DataTable, ByVal dtProductClassTracking As DataTable)
        lblProduct.Text = sProductDescription
        mdtTrackableItem = dtTrackableItem
        pnlNumbers.Controls.Clear()
        mlstFormats.Clear()
        Dim iTop As Integer = 0
        For Each drv As DataRowView In dtProductClassTracking.DefaultView
            Dim iFormatID As Integer = CInt(drv("TrackableFormatID"))
            Dim sName As String = "Format " & iFormatID
            For Each sColumn As String In New String() {"Name", "TrackableFormatName", "Description"}
                If drv.Row.Table.Columns.Contains(sColumn) AndAlso Not IsDBNull(drv(sColumn)) Then sName = drv(sColumn).ToString : Exit For
            Next
            pnlNumbers.Controls.Add(New Label With {.Text = sName, .Left = 0, .Top = iTop + 3, .Width = 150})
            Dim txt As New TextBox With {.Left = 156, .Top = iTop, .Width = 200, .Text = If(mlstFormats.Count = 0, msTrackableNo, "")}
            pnlNumbers.Controls.Add(txt)
            mlstFormats.Add(New KeyValuePair(Of Integer, TextBox)(iFormatID, txt))
            iTop += 28
        Next
    End Sub

    ''' <summary>The message for the first number that is missing or taken, or "" when all can be saved.</summary>
    Friend Function ValidateNumbers() As String
        If mlstFormats.Count = 0 Then Return "This product has no tracking formats."
        If IsSupplierMandatory AndAlso SupplierID = 0 Then Return "Please select a supplier."
        For Each kv As KeyValuePair(Of Integer, TextBox) In mlstFormats
            Dim sNumber As String = kv.Value.Text.Trim
            If sNumber = "" Then Return "Please enter all the tracking numbers."
            Dim sColumn As String = "Format" & kv.Key
            If mdtTrackableItem IsNot Nothing AndAlso mdtTrackableItem.Columns.Contains(sColumn) AndAlso _
               mdtTrackableItem.Select(sColumn & "='" & sNumber.Replace("'", "''") & "'").Length > 0 Then
                Return "The number " & sNumber & " is already used by another item."
            End If
        Next
        Return ""
    End Function

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Try
            Dim sMessage As String = ValidateNumbers()
            If sMessage <> "" Then
                MessageBox.Show(mCommon.TranslateText(sMessage, ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim dt As DataTable = If(mdtTrackableItem Is Nothing, New DataTable("tblTrackableItem"), mdtTrackableItem.Clone())
            dt.TableName = "tblTrackableItem"
            Dim dr As DataRow = dt.NewRow()
            SetField(dr, "TrackableItemID", miTrackableItemID)
            SetField(dr, "ProductID", miProductID)
            SetField(dr, "SiteID", cSession.LogedInSiteID)
            SetField(dr, "LocationID", If(LocationID = 0, CObj(DBNull.Value), LocationID))
            SetField(dr, "SupplierID", If(SupplierID = 0, CObj(DBNull.Value), SupplierID))
            SetField(dr, "ItemStatusID", CInt(ItemStatus.InStock))
            SetField(dr, "bBuyBack", mbBuyBack)
            If mbBuyBack Then SetField(dr, "CostPrice", mdCostPrice)
            SetField(dr, "CreatedEmployeeID", cSession.LogedInEmployeeID)
            For Each kv As KeyValuePair(Of Integer, TextBox) In mlstFormats
                SetField(dr, "Format" & kv.Key, kv.Value.Text.Trim)
            Next
            dt.Rows.Add(dr)
            Dim ds As New DataSet()
            ds.Tables.Add(dt)
            Dim iNewID As Integer = Common.oWS.TrackableItemSave(ds, cSession.DealerCode)
            If iNewID <= 0 Then
                MessageBox.Show(mCommon.TranslateText("The item could not be saved.", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            miTrackableItemID = iNewID
            dr("TrackableItemID") = iNewID
            If mdtTrackableItem IsNot Nothing Then mdtTrackableItem.ImportRow(dr)
            If IsSaveMsg Then MessageBox.Show(mCommon.TranslateText("The item is saved.", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Shared Sub SetField(ByVal dr As DataRow, ByVal sColumn As String, ByVal oValue As Object)
        If Not dr.Table.Columns.Contains(sColumn) Then
            dr.Table.Columns.Add(sColumn, If(oValue Is Nothing OrElse IsDBNull(oValue), GetType(String), oValue.GetType))
        End If
        dr(sColumn) = If(oValue, DBNull.Value)
    End Sub

End Class
