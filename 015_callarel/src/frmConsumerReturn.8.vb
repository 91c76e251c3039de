' Runs the consumer return form: it picks how the form was opened, shows the original invoice
' lines in a read-only grid and sets the exchange buttons as the user moves between lines.
' PopulateReturnOrderDetails rebuilds the grid through GridInitialize and GridDrawPrimary and then
' binds dtOriginalInvoice to it. While the rebuild runs, blBindReady is False, so the selection
' handler ignores the events it raises. ClearControls and EnableControls walk the search, details
' and footer panels and recurse into containers. Option Compare Text makes the Select Case tests
' on control names below case-insensitive.
Option Compare Text

Imports System.Linq
Imports System.Collections.Generic

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports Salestar.PDFGenarator
Imports Calritro.View.Common

Imports Salestar.Report
Imports Salestar.Business
Imports Salestar.BusinessEntity


Partial Public Class frmConsumerReturn
    Inherits frmBase

#Region "Data Members"

    Dim strCompleteStatusIncomplete As String = mCommon.mstrIncompleteText
    Dim strCompleteStatusComplete As String = mCommon.mstrCompleteText

    Dim miCurrentElement As Integer = 0
    Dim bRetailReturn As Boolean = False
    ''' <summary>
    ''' Flags here that the handlers below never read are only initialised in this part of the
    ''' class.
    ''' </summary>
    Dim bSaveIncomplete As Boolean = False
    Dim dsTrackableItemUpdate As New DataSet
    Dim bOpenSale As Boolean = False
    Dim bUseCombinationCommissionsforCorporateConnections As Boolean = False
    Dim bUseCustomerRecivedDate As Boolean = False
    Dim TaxRuleID As Integer = 2
    Dim bReturnedAll As Boolean = False

    Dim sWebMessage As String = ""
    ''' <summary>
    ''' Gate for dgvPrimary_SelectionChanged: PopulateReturnOrderDetails sets it to False while it
    ''' clears and rebuilds columns, so selection events raised then return at once and do not read
    ''' rows that no longer exist.
    ''' </summary>
    Dim blBindReady As Boolean = True
    Dim dsTrackableItemSave As New DataSet
    ''' <summary>
    ''' Public so the caller can set it after construction; when True, the selection handler also
    ''' checks the product type of the current line.
    ''' </summary>
    Public IsVoucherMeAllowed As Boolean = False
    Dim bMultipleReturn As Boolean = False
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Default entry point: a standalone return with no existing return order (iReturnOrderID 0).
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        meInitiationType = enumInitiationType.Standalone
        iReturnOrderID = 0

    End Sub
    ''' <summary>
    ''' Same standalone start, but isSaleReturn is kept in bRetailReturn.
    ''' </summary>
    Public Sub New(ByVal isSaleReturn As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        meInitiationType = enumInitiationType.Standalone
        iReturnOrderID = 0
        bRetailReturn = isSaleReturn

    End Sub
    ''' <summary>
    ''' IsStandalone wins over the ID: (5, True) still gives Standalone with ID 0. When not
    ''' standalone, a positive ID opens that order (FromROOpen) and an ID of 0 or less starts a new
    ''' one (FromRONew).
    ''' </summary>
    Public Sub New(ByVal ExistingReturnOrderID As Integer, ByVal IsStandalone As Boolean)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        If IsStandalone = True Then
            meInitiationType = enumInitiationType.Standalone
            iReturnOrderID = 0
        Else
            If ExistingReturnOrderID > 0 Then
                meInitiationType = enumInitiationType.FromROOpen
                iReturnOrderID = ExistingReturnOrderID
            Else
                meInitiationType = enumInitiationType.FromRONew
                iReturnOrderID = 0
            End If
        End If
    End Sub

#End Region

#Region "Grid Events"

    ''' <summary>
    ''' Sets btnExchange for the newly selected invoice line. The line is found again in
    ''' tblSaleOrderDetail by SaleOrderDetailID, and Exchange is enabled only when that detail is
    ''' not intangible and mblCurrentCompletionStatus is False.
    ''' </summary>
    Private Sub dgvPrimary_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvPrimary.SelectionChanged
        Dim drSelected As DataRow
        Dim drDetails() As DataRow
        Dim iSaleOrderDetailID As Integer
        Dim cm As CurrencyManager
        Dim objRowIndex As Object
        Dim iProductID, iProductTypeID As Integer
        Try
            If Not blBindReady Then
                Exit Sub
            End If
            drSelected = GetSelectedProduct(Me.BindingContext, dgvPrimary)
            If IsNothing(drSelected) Then
                Exit Sub
            End If
            iSaleOrderDetailID = CInt(drSelected("SaleOrderDetailID"))
            ' Select returns an array; only its first element is read, so the ID is expected to
            ' match at least one detail row.
            drDetails = dsOriginalSaleOrder.Tables("tblSaleOrderDetail").Select("SaleOrderDetailID=" & iSaleOrderDetailID.ToString(), "SaleOrderDetailID")
            If CBool(drDetails(0)("bIntangible")) Then
                btnExchange.Enabled = False
            Else
                If Not mblCurrentCompletionStatus Then
                    btnExchange.Enabled = True
                Else
                    btnExchange.Enabled = False
                End If
            End If
            ' With vouchers allowed, the ProductID of the current grid row is looked up in the
            ' cached product table. Type 20 turns off both exchange buttons. This handler only
            ' disables btnExchangeReturned and never enables it again.
            If IsVoucherMeAllowed Then
                ' The product comes from the CurrencyManager list at CurrentRow.Index, so it
                ' follows the sorted DataView order, not the underlying table order.
                cm = CType(Me.BindingContext(dgvPrimary.DataSource), CurrencyManager)
                objRowIndex = dgvPrimary.CurrentRow.Index
                iProductID = CInt(CType(cm.List(CInt(objRowIndex)), DataRowView)("ProductID"))
                iProductTypeID = CInt(cSession.dsCache.Tables("tblProduct").Select("ProductID = " & CStr(iProductID))(0)("ProductTypeId"))
                If iProductTypeID = 20 Then
                    btnExchange.Enabled = False
                    btnExchangeReturned.Enabled = False
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

#Region "Controls related Methods"

    ''' <summary>
    ''' Resets the three top-level panels; ClearControlValues recurses into the containers nested
    ''' inside them.
    ''' </summary>
    Private Sub ClearControls()
        Try
            'Clear Header Related Fields
            ClearControlValues(pnlSearch)
            'Clear Address Related Fields
            ClearControlValues(pnlDetails)
            ClearControlValues(pnlFooterMain)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Compares exact types with GetType Is, so a control whose class derives from one of the
    ''' listed types is not cleared and is not recursed into. EnableControls below uses TypeOf
    ''' instead.
    ''' </summary>
    Private Sub ClearControlValues(ByRef OwnerCTRL As Control)
        Try
            Dim ctrlTEMP As Control
            For Each ctrlTEMP In OwnerCTRL.Controls
                If ctrlTEMP.GetType Is GetType(TextBox) Or ctrlTEMP.GetType Is GetType(CurrencyTextBox) Then
                    Select Case ctrlTEMP.Name
                        ' Controls with an empty Name are left untouched; every named text box
                        ' loses both its text and its Tag.
                        Case ""
                        Case Else
                            ctrlTEMP.Text = ""
                            ctrlTEMP.Tag = Nothing
                    End Select
                ElseIf ctrlTEMP.GetType Is GetType(ComboBox) Then
                    Select Case ctrlTEMP.Name
                        ' cmbStatus also loses its DataSource, so it must be re-bound before it
                        ' can be used again; other combos keep their items and only lose the
                        ' selection.
                        Case "cmbStatus"
                            CType(ctrlTEMP, ComboBox).DataSource = Nothing
                            CType(ctrlTEMP, ComboBox).SelectedIndex = -1
                        Case Else
                            CType(ctrlTEMP, ComboBox).SelectedIndex = -1
                    End Select
                ElseIf ctrlTEMP.GetType Is GetType(DateTimePicker) Then
                    Select Case ctrlTEMP.Name
                        Case ""
                        Case Else
                            CType(ctrlTEMP, DateTimePicker).Value = Now
                    End Select
                ElseIf ctrlTEMP.GetType Is GetType(CheckedListBox) Then
                    For i As Integer = 0 To CType(ctrlTEMP, CheckedListBox).Items.Count - 1
                        CType(ctrlTEMP, CheckedListBox).SetItemChecked(i, False)
                    Next
                ElseIf ctrlTEMP.GetType Is GetType(CheckBox) Then
                    CType(ctrlTEMP, CheckBox).Checked = False
                    ' String.Equals is ordinal and ignores Option Compare Text. Only check boxes
                    ' directly inside pnlStatusDisplay get their Tag reset to the new Unchecked
                    ' state and take the not-completed colour.
                    If String.Equals(CType(ctrlTEMP, CheckBox).Parent.Name, "pnlStatusDisplay") Then
                        CType(ctrlTEMP, CheckBox).Tag = CType(ctrlTEMP, CheckBox).CheckState
                        CType(ctrlTEMP, CheckBox).ForeColor = mCommon.NOTCOMPLETEDCOLOR
                    End If
                ElseIf ctrlTEMP.GetType Is GetType(Label) Then
                    ' Object.Equals compares the Tag with the exact string "clear", so labels with
                    ' any other Tag keep their text.
                    If Object.Equals(CType(ctrlTEMP, Label).Tag, "clear") Then
                        CType(ctrlTEMP, Label).Text = ""
                    End If
                ElseIf ctrlTEMP.GetType Is GetType(LinkLabel) Then
                    If Object.Equals(CType(ctrlTEMP, LinkLabel).Tag, "clear") Then
                        CType(ctrlTEMP, LinkLabel).Text = ""
                    ElseIf Not Object.Equals(CType(ctrlTEMP, LinkLabel).Tag, Nothing) Then
                        CType(ctrlTEMP, LinkLabel).Text = CType(ctrlTEMP, LinkLabel).Tag.ToString()
                    End If
                    'Clearing controls inside a Panel, GroupBox or TabPage
                ElseIf ctrlTEMP.GetType Is GetType(Panel) Or ctrlTEMP.GetType Is GetType(GroupBox) Or ctrlTEMP.GetType Is GetType(TabPage) Then
                    ' Recursion keeps the same exact-type rule at every level.
                    ClearControlValues(ctrlTEMP)
                End If
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Turns editing on or off for the same three panels that ClearControls resets.
    ''' </summary>
    Private Sub EnableControls(ByVal bValue As Boolean)
        Try
            'Enabling Header Related Fields
            EnableControls(pnlSearch, bValue)
            'Enabling Address Related Fields
            EnableControls(pnlDetails, bValue)
            EnableControls(pnlFooterMain, bValue)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Uses TypeOf, so derived controls match the first branch whose type they inherit from. The
    ''' fixed names dtpCollectionDateTime and chkDeliveryReceived are always disabled whatever
    ''' bValue is. With no Try here, errors rise to the wrapper overload's message box.
    ''' </summary>
    Private Sub EnableControls(ByRef OwnerCTRL As Control, ByVal bValue As Boolean)
        Dim ctrlTEMP As Control
        For Each ctrlTEMP In OwnerCTRL.Controls
            If TypeOf ctrlTEMP Is TextBox Then
                Select Case CType(ctrlTEMP, TextBox).Name
                    Case ""
                    Case Else
                        CType(ctrlTEMP, TextBox).Enabled = bValue
                End Select
            ElseIf TypeOf ctrlTEMP Is ComboBox Then
                Select Case CType(ctrlTEMP, ComboBox).Name
                    Case ""
                    Case Else
                        CType(ctrlTEMP, ComboBox).Enabled = bValue
                End Select
            ElseIf TypeOf ctrlTEMP Is DateTimePicker Then
                Select Case CType(ctrlTEMP, DateTimePicker).Name
                    Case "dtpCollectionDateTime"
                        CType(ctrlTEMP, DateTimePicker).Enabled = False
                    Case Else
                        CType(ctrlTEMP, DateTimePicker).Enabled = bValue
                End Select
            ElseIf TypeOf ctrlTEMP Is CheckedListBox Then
                CType(ctrlTEMP, CheckedListBox).Enabled = bValue
            ElseIf TypeOf ctrlTEMP Is CheckBox Then
                Select Case CType(ctrlTEMP, CheckBox).Name
                    Case "chkDeliveryReceived"
                        CType(ctrlTEMP, CheckBox).Enabled = False
                    Case Else
                        CType(ctrlTEMP, CheckBox).Enabled = bValue
                End Select
            ElseIf TypeOf ctrlTEMP Is Button Then
                CType(ctrlTEMP, Button).Enabled = bValue
            ElseIf TypeOf ctrlTEMP Is GroupBox Then
                CType(ctrlTEMP, GroupBox).Enabled = bValue
            ElseIf TypeOf ctrlTEMP Is LinkLabel Then
                CType(ctrlTEMP, LinkLabel).Enabled = bValue
            ElseIf TypeOf ctrlTEMP Is RadioButton Then
                CType(ctrlTEMP, RadioButton).Enabled = bValue
            ElseIf TypeOf ctrlTEMP Is Panel Or TypeOf ctrlTEMP Is TabPage Then
                EnableControls(ctrlTEMP, bValue)
            End If
        Next
    End Sub

#End Region

#Region "Populate Methods"

    ''' <summary>
    ''' Clears the grid's binding before rebuilding its columns. It then binds dtOriginalInvoice
    ''' through a DataView sorted by ConnectionID, ConnectionComponentID, SaleOrderDetailID and
    ''' TrackableItemID, so lines from the same connection sit together.
    ''' </summary>
    Private Sub PopulateReturnOrderDetails()

        Try
            blBindReady = False
            Me.dgvPrimary.DataSource = Nothing
            GridInitialize(dgvPrimary)
            GridDrawPrimary()
            ' blBindReady is set back before the new DataSource is assigned, so the selection
            ' events raised by binding run the button logic for the first row.
            blBindReady = True
            dgvPrimary.DataSource = New DataView(dtOriginalInvoice, "", "ConnectionID, ConnectionComponentID, SaleOrderDetailID, TrackableItemID", DataViewRowState.CurrentRows)
            ' When cSession.isTabbedMain is 1 the DataView is bound a second time after clearing
            ' the DataSource, which rebinds the grid and raises selection events again.
            If cSession.isTabbedMain = 1 Then
                dgvPrimary.DataSource = Nothing
                dgvPrimary.DataSource = New DataView(dtOriginalInvoice, "", "ConnectionID, ConnectionComponentID, SaleOrderDetailID, TrackableItemID", DataViewRowState.CurrentRows)
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

#End Region

#Region "Grid Initialize and Draw Methods"

    ''' <summary>
    ''' Clears rows and columns first, so the column set must be rebuilt afterwards, as
    ''' GridDrawPrimary does. IsEditable defaults to False, which gives full-row selection and a
    ''' fixed 22-pixel row header.
    ''' </summary>
    Private Sub GridInitialize(ByRef dgv As DataGridView, Optional ByVal IsEditable As Boolean = False)

        Try
            dgv.Rows.Clear()
            dgv.Columns.Clear()
            mCommon.GridStyling(dgv)

            dgv.AllowUserToAddRows = False
            dgv.AllowUserToDeleteRows = False
            dgv.AllowUserToOrderColumns = False
            dgv.AllowUserToResizeColumns = True
            dgv.AllowUserToResizeRows = False
            dgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgv.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            If IsEditable Then
                dgv.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
                dgv.SelectionMode = DataGridViewSelectionMode.CellSelect
            Else
                dgv.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
                dgv.RowHeadersWidth = 22
                dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            End If
            dgv.MultiSelect = False
            dgv.RowHeadersVisible = True
            dgv.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            ' With AutoGenerateColumns off, only the columns added by GridDrawPrimary are shown,
            ' even if the bound table has more.
            dgv.AutoGenerateColumns = False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Adds the ten columns in display order. The lookups at the end address columns by the second
    ''' argument (ProductID, DiscountAmount), so that argument has to become the column name.
    ''' Renaming it breaks those lookups.
    ''' </summary>
    Private Sub GridDrawPrimary()

        Try
            dgvPrimary.Columns.Add(mCommon.AddDataGridViewColumn("Select", "bSelect", 50, DataGridViewContentAlignment.TopLeft, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvPrimary.Columns.Add(mCommon.AddDataGridViewColumn("ProductID", "ProductID", 50, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvPrimary.Columns.Add(mCommon.AddDataGridViewColumn("Product Code", "ProductCode", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvPrimary.Columns.Add(mCommon.AddDataGridViewColumn("Description", "ProductName", 200, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvPrimary.Columns.Add(mCommon.AddDataGridViewColumn("Quantity", "Quantity", 65, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvPrimary.Columns.Add(mCommon.AddDataGridViewColumn("Return Type", "customerReturnPolicy", 200, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            ' The price format puts the session currency symbol before two fixed decimals: with
            ' symbol "$", 12.5 shows as "$12.50" and 0 as "$0.00".
            dgvPrimary.Columns.Add(mCommon.AddDataGridViewColumn("Selling Price", "SellingPrice", 65, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvPrimary.Columns.Add(mCommon.AddDataGridViewColumn("Discount", "DiscountAmount", 65, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvPrimary.Columns.Add(mCommon.AddDataGridViewColumn("Phone Number", "PhoneNumber", 200, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvPrimary.Columns.Add(mCommon.AddDataGridViewColumn("Trackable Details", "TrackableItemDetails", 500, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            ' ProductID stays bound but hidden; the selection handler reads ProductID from the
            ' bound row, not from this column.
            dgvPrimary.Columns("ProductID").Visible = False
            dgvPrimary.Columns("DiscountAmount").Frozen = False

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

#End Region
End Class
