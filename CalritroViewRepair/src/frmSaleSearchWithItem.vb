' Builds a sale search dialog entirely in code and serves as the view for
' SaleSearchWithItemPresenter. The constructor lays out the criteria table, a hidden advanced
' panel, a button bar and a grid with one check column and several text columns, then creates the
' presenter. Button and link events call into the presenter, which reads the trimmed criteria
' through the interface properties and pushes results back through SaleSearchWithItemResultList.
' That property rebinds the grid. Ticks land on each result's IsSelected through the binding, and
' SelectedItems filters on that flag, so the list object is the shared state between grid,
' presenter and caller.
Imports Calritro.View.RepairView
Imports Calritro.View.Presenter.Repair
Imports ReferenceData = Calritro.View.Common.wsUtilityAPI.ReferenceData

''' <summary>
''' Finds the sold items (sale order, customer, invoice, serial, mobile, product, sale person and
''' dates) a repair order is raised for: the ISaleSearchWithItemView of SaleSearchWithItemPresenter.
''' frmRepairOrder opens it from its item search and when a scanned item matches several sales,
''' and reads SelectedItems, the ticked rows, after it closes.
''' </summary>
Public Class frmSaleSearchWithItem
    Inherits Common.frmBase
    Implements ISaleSearchWithItemView

    ''' <summary>
    ''' Assigned once at the end of the constructor. Every event handler goes through it.
    ''' </summary>
    Private ReadOnly presenter As SaleSearchWithItemPresenter
    ''' <summary>
    ''' This is the same list the grid is bound to, so ticking the check column writes IsSelected on
    ''' these objects. It is Nothing until the first result list is assigned.
    ''' </summary>
    Private mResultList As List(Of SaleSearchWithItemResult)
    Private mCustomerID As Integer
    ''' <summary>
    ''' Not tied to any control. It only holds the value the presenter sets or reads, and starts as
    ''' an empty string rather than Nothing.
    ''' </summary>
    Private mScanText As String = ""
    ''' <summary>
    ''' Kept apart from the WinForms Owner and exposed only through the interface's Owner.
    ''' </summary>
    Private mOwnerView As ISaleSearchWithItemView

    Friend txtSaleOrderRef As New TextBox
    Friend txtCustomerName As New TextBox
    Friend txtInvoiceRef As New TextBox
    Friend txtTrackableNo As New TextBox
    Friend txtMobile As New TextBox
    Friend txtProductCode As New TextBox
    ''' <summary>
    ''' The binding reads a Name property for display and an ID property for SelectedValue from each
    ''' list item. SalePersonID depends on the latter.
    ''' </summary>
    Friend cmbSalePerson As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .DisplayMember = "Name", .ValueMember = "ID"}
    Friend chkSalePersonStartWith As New CheckBox With {.Text = Common.mCommon.TranslateText("Starts with", ""), .AutoSize = True}
    ''' <summary>
    ''' Starts unticked, so StartDate reads Nothing until the user ticks the box.
    ''' </summary>
    Friend dtpStartDate As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .ShowCheckBox = True, .Checked = False}
    Friend dtpEndDate As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .ShowCheckBox = True, .Checked = False}
    Friend chkShowAll As New CheckBox With {.Text = Common.mCommon.TranslateText("Show All", ""), .AutoSize = True}
    ''' <summary>
    ''' Hidden until ShowAdvance is set to True. Because it docks at the top, showing it pushes the
    ''' grid down by its height.
    ''' </summary>
    Friend pnlAdvance As New Panel With {.Visible = False, .Height = 60, .Dock = DockStyle.Top}
    Friend WithEvents llAdvance As New LinkLabel With {.Text = Common.mCommon.TranslateText("Advanced >>", ""), .AutoSize = True}
    Friend WithEvents btnSearch As New Button With {.Text = Common.mCommon.TranslateText("Search", "")}
    Friend WithEvents btnClear As New Button With {.Text = Common.mCommon.TranslateText("Clear", "")}
    Friend WithEvents btnSelect As New Button With {.Text = Common.mCommon.TranslateText("Select", "")}
    Friend WithEvents btnClose As New Button With {.Text = Common.mCommon.TranslateText("Close", "")}
    Friend lblSearchResult As New Label With {.AutoSize = True}
    ''' <summary>
    ''' With AutoGenerateColumns off, only the columns added in the constructor appear, each matched
    ''' to a result property by DataPropertyName.
    ''' </summary>
    Friend WithEvents dgvResults As New DataGridView With {.Dock = DockStyle.Fill, .AutoGenerateColumns = False, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}

    Public Sub New()
        MyBase.New()
        Text = Common.mCommon.TranslateText("Sale Search", "")
        Size = New Size(900, 560)
        ' Each AddCriterion call fills two cells (caption and box), so a row holds three criteria.
        ' The six criteria fill two rows, and llAdvance lands in the first cell of the third row.
        Dim pnlCriteria As New TableLayoutPanel With {.Dock = DockStyle.Top, .Height = 90, .ColumnCount = 6, .RowCount = 3}
        AddCriterion(pnlCriteria, "Sale Order Ref", txtSaleOrderRef)
        AddCriterion(pnlCriteria, "Customer Name", txtCustomerName)
        AddCriterion(pnlCriteria, "Invoice Ref", txtInvoiceRef)
        AddCriterion(pnlCriteria, "Serial No", txtTrackableNo)
        AddCriterion(pnlCriteria, "Mobile", txtMobile)
        AddCriterion(pnlCriteria, "Product Code", txtProductCode)
        pnlCriteria.Controls.Add(llAdvance)
        Dim pnlAdvanceFields As New FlowLayoutPanel With {.Dock = DockStyle.Fill}
        pnlAdvanceFields.Controls.AddRange(New Control() {New Label With {.Text = Common.mCommon.TranslateText("Sale Person", ""), .AutoSize = True}, cmbSalePerson, chkSalePersonStartWith,
                                                          New Label With {.Text = Common.mCommon.TranslateText("From", ""), .AutoSize = True}, dtpStartDate,
                                                          New Label With {.Text = Common.mCommon.TranslateText("To", ""), .AutoSize = True}, dtpEndDate, chkShowAll})
        pnlAdvance.Controls.Add(pnlAdvanceFields)
        Dim pnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        pnlButtons.Controls.AddRange(New Control() {btnClose, btnSelect, btnClear, btnSearch, lblSearchResult})
        ' Not read-only and bound to IsSelected, so a tick is written back to the result object
        ' once the edit is committed.
        dgvResults.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "IsSelected", .DataPropertyName = "IsSelected", .HeaderText = "", .Width = 30})
        ' Each pair is a result property name and an untranslated caption. The name serves as both
        ' the column Name and the DataPropertyName.
        For Each sColumn As String() In {({"SaleOrderRef", "Order Ref"}), ({"SaleDate", "Sale Date"}), ({"CustomerName", "Customer"}), ({"InvoiceRef", "Invoice"}),
                                          ({"ProductCode", "Code"}), ({"ProductName", "Product"}), ({"TrackableNo", "Serial No"}), ({"SalePerson", "Sale Person"})}
            dgvResults.Columns.Add(New DataGridViewTextBoxColumn With {.Name = sColumn(0), .DataPropertyName = sColumn(0), .HeaderText = Common.mCommon.TranslateText(sColumn(1), ""), .ReadOnly = True, .Width = 100})
        Next
        ' WinForms docks controls from the end of the collection backwards. The button bar and
        ' criteria table are placed first, the advanced panel sits below the criteria, and the
        ' Fill grid, docked last, takes the remaining space.
        Controls.AddRange(New Control() {dgvResults, pnlAdvance, pnlCriteria, pnlButtons})
        ' Created only after every control exists, so the presenter can use any view property as
        ' soon as it has the view.
        presenter = New SaleSearchWithItemPresenter(Me)
    End Sub

    ''' <summary>
    ''' Gives every box the same 150-pixel width. The caption is translated before it is shown.
    ''' </summary>
    Private Shared Sub AddCriterion(ByVal pnl As TableLayoutPanel, ByVal sCaption As String, ByVal oBox As Control)
        pnl.Controls.Add(New Label With {.Text = Common.mCommon.TranslateText(sCaption, ""), .AutoSize = True, .Anchor = AnchorStyles.Left})
        oBox.Width = 150
        pnl.Controls.Add(oBox)
    End Sub

#Region "Events"

    Private Sub frmSaleSearchWithItem_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' A failure during load is shown as an error box rather than thrown, so the form still
            ' opens.
            presenter.OnFormLoad()
        Catch ex As Exception
            ErrorMessage = ex.Message
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        Try
            ' The Finally block restores the cursor even when the search throws.
            Cursor = Cursors.WaitCursor
            presenter.OnSearch()
        Catch ex As Exception
            ErrorMessage = ex.Message
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClear.Click
        presenter.OnClear()
    End Sub

    Private Sub llAdvance_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles llAdvance.LinkClicked
        presenter.OnAdvanceShow()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelect.Click
        ' Commits a check cell that is still being edited. Without this, the last tick would not
        ' reach IsSelected before OnSelect reads SelectedItems.
        dgvResults.EndEdit()
        ' The dialog closes with OK only when the presenter accepts the selection. Otherwise it
        ' stays open and the ticks are kept.
        If presenter.OnSelect() Then
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    ''' <summary>
    ''' A double-clicked row is taken alone, as a selection of that one item.
    ''' </summary>
    Private Sub dgvResults_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvResults.CellDoubleClick
        ' A double-click on the header row gives RowIndex -1, and before any search there is no
        ' list to index.
        If e.RowIndex < 0 OrElse mResultList Is Nothing Then Exit Sub
        ' Row index equals list index because a BindingSource over a List(Of T) cannot sort, so
        ' the grid shows the list in its own order.
        mResultList.ForEach(Sub(r) r.IsSelected = False)
        mResultList(e.RowIndex).IsSelected = True
        ' Reuses the Select path, so EndEdit and the presenter's OnSelect check apply just as they
        ' do for the button.
        btnSelect_Click(sender, e)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        ' Closing a modal form this way leaves DialogResult as Cancel, so the caller can tell it
        ' apart from a selection.
        Close()
    End Sub

#End Region

#Region "ISaleSearchWithItemView"

    Public Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Integer = 1) Implements ISaleSearchWithItemView.LoadForm
        ' The integer is cast straight to FormStartPosition. The default of 1 is CenterScreen.
        StartPosition = CType(iFormStartPosition, FormStartPosition)
        ' ShowDialog blocks until the form closes, so a caller can read SelectedItems right after
        ' the call. Show returns at once.
        If showDialog Then
            Me.ShowDialog()
        Else
            Me.Show()
        End If
    End Sub

    Public Function Confirm(ByVal confirmationMsg As String) As Boolean Implements ISaleSearchWithItemView.Confirm
        ' Only a Yes answer gives True. Closing the box counts as No.
        Return MessageBox.Show(confirmationMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
    End Function

    ''' <summary>
    ''' Each assignment shows a box immediately. The three message properties differ only in their
    ''' icon, and there is nothing to read back.
    ''' </summary>
    Public WriteOnly Property ErrorMessage As String Implements ISaleSearchWithItemView.ErrorMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Set
    End Property

    Public WriteOnly Property ShowMessage As String Implements ISaleSearchWithItemView.ShowMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Set
    End Property

    Public WriteOnly Property ValidationMessage As String Implements ISaleSearchWithItemView.ValidationMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Set
    End Property

    Public Property ScanText As String Implements ISaleSearchWithItemView.ScanText
        Get
            Return mScanText
        End Get
        Set(ByVal value As String)
            mScanText = value
        End Set
    End Property

    Public Property SaleOrderRef As String Implements ISaleSearchWithItemView.SaleOrderRef
        Get
            ' The getter trims the text, but the setter stores the value untrimmed. A value with
            ' spaces shows them yet reads back without them. The same applies to the other text
            ' criteria.
            Return txtSaleOrderRef.Text.Trim()
        End Get
        Set(ByVal value As String)
            txtSaleOrderRef.Text = value
        End Set
    End Property

    Public Property CustomerName As String Implements ISaleSearchWithItemView.CustomerName
        Get
            Return txtCustomerName.Text.Trim()
        End Get
        Set(ByVal value As String)
            txtCustomerName.Text = value
        End Set
    End Property

    Public Property InvoiceRef As String Implements ISaleSearchWithItemView.InvoiceRef
        Get
            Return txtInvoiceRef.Text.Trim()
        End Get
        Set(ByVal value As String)
            txtInvoiceRef.Text = value
        End Set
    End Property

    Public Property TrackableNo As String Implements ISaleSearchWithItemView.TrackableNo
        Get
            Return txtTrackableNo.Text.Trim()
        End Get
        Set(ByVal value As String)
            txtTrackableNo.Text = value
        End Set
    End Property

    Public Property Mobile As String Implements ISaleSearchWithItemView.Mobile
        Get
            Return txtMobile.Text.Trim()
        End Get
        Set(ByVal value As String)
            txtMobile.Text = value
        End Set
    End Property

    Public Property ProductCode As String Implements ISaleSearchWithItemView.ProductCode
        Get
            Return txtProductCode.Text.Trim()
        End Get
        Set(ByVal value As String)
            txtProductCode.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing while the date's box is unticked.
    ''' </summary>
    Public Property StartDate As Date? Implements ISaleSearchWithItemView.StartDate
        Get
            ' Only the date part is returned, so a picker holding 14:30 on a day reads as midnight
            ' of that day.
            Return If(dtpStartDate.Checked, dtpStartDate.Value.Date, CType(Nothing, Date?))
        End Get
        Set(ByVal value As Date?)
            dtpStartDate.Checked = value.HasValue
            ' The tick is set before the value, and the stored value keeps any time part. The
            ' getter strips it when read.
            If value.HasValue Then dtpStartDate.Value = value.Value
        End Set
    End Property

    Public Property EndDate As Date? Implements ISaleSearchWithItemView.EndDate
        Get
            Return If(dtpEndDate.Checked, dtpEndDate.Value.Date, CType(Nothing, Date?))
        End Get
        Set(ByVal value As Date?)
            dtpEndDate.Checked = value.HasValue
            If value.HasValue Then dtpEndDate.Value = value.Value
        End Set
    End Property

    Public Property SalePersonList As List(Of ReferenceData) Implements ISaleSearchWithItemView.SalePersonList
        Get
            ' Gives Nothing if the combo was bound to anything other than this list type.
            Return TryCast(cmbSalePerson.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As List(Of ReferenceData))
            cmbSalePerson.DataSource = value
        End Set
    End Property

    Public Property SalePersonID As Integer Implements ISaleSearchWithItemView.SalePersonID
        Get
            ' Gives 0 when nothing is selected, for example before the list is bound.
            Return If(cmbSalePerson.SelectedValue Is Nothing, 0, CInt(cmbSalePerson.SelectedValue))
        End Get
        Set(ByVal value As Integer)
            ' Ignored until a list is bound, because SelectedValue needs a data source to match
            ' the ID against.
            If cmbSalePerson.DataSource IsNot Nothing Then cmbSalePerson.SelectedValue = value
        End Set
    End Property

    ''' <summary>
    ''' Above 0, the search keeps to this customer (set by frmRepairOrder without right 328).
    ''' </summary>
    Public Property CustomerID As Integer Implements ISaleSearchWithItemView.CustomerID
        Get
            Return mCustomerID
        End Get
        Set(ByVal value As Integer)
            mCustomerID = value
        End Set
    End Property

    Public Property SaleSearchWithItemResultList As List(Of SaleSearchWithItemResult) Implements ISaleSearchWithItemView.SaleSearchWithItemResultList
        Get
            Return mResultList
        End Get
        Set(ByVal value As List(Of SaleSearchWithItemResult))
            ' The grid is unbound before a fresh BindingSource is attached, so stale rows go away.
            ' Assigning Nothing leaves the grid empty and SelectedItems empty.
            mResultList = value
            dgvResults.DataSource = Nothing
            If value IsNot Nothing Then dgvResults.DataSource = New BindingSource With {.DataSource = value}
        End Set
    End Property

    Public ReadOnly Property SelectedItems As List(Of SaleSearchWithItemResult) Implements ISaleSearchWithItemView.SelectedItems
        Get
            ' Never returns Nothing, so callers can count or loop over it right away.
            If mResultList Is Nothing Then Return New List(Of SaleSearchWithItemResult)
            ' FindAll builds a new list holding the same result objects. Clearing it does not
            ' untick the grid.
            Return mResultList.FindAll(Function(r) r.IsSelected)
        End Get
    End Property

    Public Property IsEmployeeNameStartWith As Boolean Implements ISaleSearchWithItemView.IsEmployeeNameStartWith
        Get
            Return chkSalePersonStartWith.Checked
        End Get
        Set(ByVal value As Boolean)
            chkSalePersonStartWith.Checked = value
        End Set
    End Property

    Public Property IsShowAll As Boolean Implements ISaleSearchWithItemView.IsShowAll
        Get
            Return chkShowAll.Checked
        End Get
        Set(ByVal value As Boolean)
            chkShowAll.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Lets the presenter change the link caption, for example when it toggles the advanced panel.
    ''' </summary>
    Public Property ShowAdvanceText As String Implements ISaleSearchWithItemView.ShowAdvanceText
        Get
            Return llAdvance.Text
        End Get
        Set(ByVal value As String)
            llAdvance.Text = value
        End Set
    End Property

    Public Property SearchResultText As String Implements ISaleSearchWithItemView.SearchResultText
        Get
            Return lblSearchResult.Text
        End Get
        Set(ByVal value As String)
            lblSearchResult.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Reads and sets the panel's visibility directly. The docked grid reflows to take up or give
    ''' back the 60-pixel height.
    ''' </summary>
    Public Property ShowAdvance As Boolean Implements ISaleSearchWithItemView.ShowAdvance
        Get
            Return pnlAdvance.Visible
        End Get
        Set(ByVal value As Boolean)
            pnlAdvance.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' The view's Owner (the form's own Owner stays the WinForms one).
    ''' </summary>
    Private Property OwnerView As ISaleSearchWithItemView Implements ISaleSearchWithItemView.Owner
        Get
            ' Declared Private, so this value can be reached only through the
            ' ISaleSearchWithItemView interface.
            Return mOwnerView
        End Get
        Set(ByVal value As ISaleSearchWithItemView)
            mOwnerView = value
        End Set
    End Property

#End Region

End Class
