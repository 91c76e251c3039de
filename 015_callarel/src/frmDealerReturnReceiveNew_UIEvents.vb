' Prepares the form's working data sets from the session caches and switches the header between
' its two panels. GetSessionData builds the sale order, inventory and invoice data sets. Most of
' their tables come from an empty-schema clone, so they start with structure but no rows, and the
' sale order detail table gets three extra columns. NavNext and NavPrevious share the same toggle,
' and both end with NavTitleChange, which relabels the buttons after the panel visibility changes.
Imports Calritro.View.Common

Partial Public Class frmDealerReturnReceiveNew
    Inherits callarel.frmBase

#Region "Variable Declaration(s)"

    ''' <summary>
    ''' These panel names are used only in the navigation button captions built by NavTitleChange.
    ''' </summary>
    Private Const strHeaderMainTitle As String = "Main"
    Private Const strHeaderDetailTitle As String = "Advanced"

#End Region

#Region "UserDefined Type(s)"

    Public Structure CurrencyDetails
        Public Symbol As String
        Public Name As String
        Public ExchangeRate As Decimal
        Public ID As Integer
        Public EffectiveDate As DateTime
    End Structure

    Private Enum FormStatus As Integer
        Initial = 0
        NewReturn = 1
        SavedReturn = 2
        CompletedReturn = 3
        ViewEditRecord = 4
        AddNewRecord = 5
        IncomDealerReturnRec = 6
        SavedDealerReturnRec = 7
        CompDealerReturnRec = 8
        ClearAll = 9
    End Enum

    Private Enum ProductReceiveState As Integer
        NotReceived = 0
        PartiallyReceived = 1
        FullyReceived = 2
    End Enum

#End Region

#Region "Class Object(s)"

#End Region

#Region "Private Method(s)"

    Private Sub GetSessionData()

        Try
            'get sale order frmSaleOrder
            Me.dtProduct = cSession.dsCache.Tables("tblProduct")
            ' Clone copies the schema of the cached data set without its rows, so every table
            ' merged from dsEmptyTables below starts empty.
            Me.dsEmptyTables = cSession.dsSaleEmptyCache.Clone()

            'get dealer return
            Me.dsSaleOrder = New DataSet()
            Me.dsSaleOrder.Merge(Me.dsEmptyTables.Tables("tblSaleOrder"))
            Me.dsSaleOrder.Merge(Me.dsEmptyTables.Tables("tblSaleOrderDetail"))
            Me.dsSaleOrder.Merge(Me.dsEmptyTables.Tables("tblSaleOrderItem"))

            ' add column IsDeliveryCost in sale order detail
            If Not Me.dsSaleOrder.Tables("tblSaleOrderDetail").Columns.Contains("IsDeliveryCost") Then
                Dim dcSaleOrderDeliveryCost As DataColumn = New DataColumn("IsDeliveryCost", System.Type.GetType("System.Boolean"))
                Me.dsSaleOrder.Tables("tblSaleOrderDetail").Columns.Add(dcSaleOrderDeliveryCost)
            End If

            ' add column OrginalPrice return in SO
            If Not Me.dsSaleOrder.Tables("tblSaleOrderDetail").Columns.Contains("OrginalPrice") Then
                Dim dcSaleOrgPrice As DataColumn = New DataColumn("OrginalPrice", System.Type.GetType("System.Decimal"))
                Me.dsSaleOrder.Tables("tblSaleOrderDetail").Columns.Add(dcSaleOrgPrice)
            End If

            ' add column AvgCost return in SO
            If Not Me.dsSaleOrder.Tables("tblSaleOrderDetail").Columns.Contains("AvgCost") Then
                Dim dcSaleOrgPrice As DataColumn = New DataColumn("AvgCost", System.Type.GetType("System.Decimal"))
                Me.dsSaleOrder.Tables("tblSaleOrderDetail").Columns.Add(dcSaleOrgPrice)
            End If

            'get inventory list
            Me.dsInventory = New DataSet()
            ' Unlike the other tables, tblInventory is merged from the cache together with its
            ' rows, while the audit tables come from the empty clone.
            Me.dsInventory.Merge(cSession.dsCache.Tables("tblInventory"))
            Me.dsInventory.Merge(Me.dsEmptyTables.Tables("tblInventoryAudit"))
            Me.dsInventory.Merge(Me.dsEmptyTables.Tables("tblInventoryAuditDetail"))

            'Add structure for inventory
            Me.dtInventoryContainer.Rows.Clear()
            Me.dsInventory.Merge(Me.dtInventoryContainer)

            'Invoice DataSet
            Me.dsInvoice = New DataSet
            Me.dsInvoice.Merge(Me.dsEmptyTables.Tables("tblInvoice"))
            Me.dsInvoice.Merge(Me.dsEmptyTables.Tables("tblInvoiceDetail"))

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub NavNext()

        ' There are only two panels, so both buttons perform the same toggle; from the main panel
        ' either button shows the detail panel.
        If Me.pnlHeaderMain.Visible Then
            Me.pnlHeaderMain.Visible = False
            Me.pnlHeaderDetail.Visible = True
        Else
            Me.pnlHeaderMain.Visible = True
            Me.pnlHeaderDetail.Visible = False
        End If

        NavTitleChange()
    End Sub

    Private Sub NavPrevious()

        If Me.pnlHeaderMain.Visible Then
            Me.pnlHeaderMain.Visible = False
            Me.pnlHeaderDetail.Visible = True
        Else
            Me.pnlHeaderMain.Visible = True
            Me.pnlHeaderDetail.Visible = False
        End If

        NavTitleChange()
    End Sub

    ''' <summary>
    ''' The buttons name the hidden panel: with the main panel visible they read "&lt;&lt; Advanced"
    ''' and "Advanced &gt;&gt;", otherwise "&lt;&lt; Main" and "Main &gt;&gt;".
    ''' </summary>
    Private Sub NavTitleChange()
        If Me.pnlHeaderMain.Visible Then
            Me.btnNavPrevious.Text = "<< " & strHeaderDetailTitle
            Me.btnNavNext.Text = strHeaderDetailTitle & " >>"
        Else
            Me.btnNavPrevious.Text = "<< " & strHeaderMainTitle
            Me.btnNavNext.Text = strHeaderMainTitle & " >>"
        End If
    End Sub

#End Region

End Class
