' A Windows Forms dialog that lets a user search a dealer's sold trackable items, tick the ones to
' return, and add them as new detail rows to a dealer return DataSet that the form holds. A
' presenter is created on first use with this form as its view and handles loading and searching.
' The form exposes the range inputs, the chosen format and message boxes through view properties,
' and results arrive when a DataSet is assigned to SearchResults, which rebuilds the grid. The
' grid shows tangible rows that have a trackable item ID, one Format column per serial format, and
' an unbound Select checkbox column whose ticked count is kept in mSelectQty. Adding copies each
' ticked row into the DealerReturn table unless its trackable item is already there, then either
' clears the search or closes the form.
Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.View.Common
Imports System.Globalization

Public Class frmDealerReturnRangeSelect
    Inherits Calritro.View.Common.frmBase
    Implements Calritro.View.SaleView.IDealerReturnRangeSelectView
    ''' <summary>
    ''' Backing field for Presenter; it stays Nothing until the property is first read.
    ''' </summary>
    Private objPresenter As Presenter.Sale.DealerReturnRangeSelectPresenter = Nothing
    Private Property Presenter() As Presenter.Sale.DealerReturnRangeSelectPresenter
        Get
            ' Created on first access with this form as its view, so the load and search handlers
            ' share one presenter instance.
            If objPresenter Is Nothing Then
                objPresenter = New Presenter.Sale.DealerReturnRangeSelectPresenter(Me)
            End If
            Return objPresenter
        End Get
        Set(ByVal value As Presenter.Sale.DealerReturnRangeSelectPresenter)
            objPresenter = value
        End Set
    End Property

    ''' <summary>
    ''' Resets a grid to an empty, unbound state with no columns and applies the fixed layout for
    ''' search results: single full-row selection, no rows added or deleted by the user, and
    ''' resizable columns only. GridStyling runs before these settings, so any of these properties
    ''' it also sets are overridden here.
    ''' </summary>
    Private Sub GridInitialize(ByRef dgv As DataGridView)
        Try
            ' The data source is cleared first because a bound grid throws an
            ' InvalidOperationException on Rows.Clear.
            dgv.DataSource = Nothing
            dgv.Rows.Clear()
            dgv.Columns.Clear()
            GridStyling(dgv)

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
            dgv.MultiSelect = False
            dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgv.RowHeadersVisible = True
            dgv.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            ' PopulateToBeReturnedTrackableItems adds every column explicitly. With
            ' auto-generation off, binding the DataView does not add one column per table field.
            dgv.AutoGenerateColumns = False
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
 
    ''' <summary>
    ''' Runs from the Load handler before the presenter's load logic.
    ''' </summary>
    Private Sub Initialize()
        Try
            InitializeControls()
            InitializeData()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Clears the range inputs and counters. The two text boxes are disabled last because
    ''' unchecking a checked radio raises its CheckedChanged event, and RangeOptionChanged would
    ''' otherwise leave one box enabled. After a reset neither box can be used until the user picks
    ''' a range option.
    ''' </summary>
    Private Sub InitializeControls(Optional ByVal IsReset As Boolean = False)
        Try
            rdoQty.Checked = False
            rdoEndSerial.Checked = False
            lblSearchedQty.Text = ""
            lblSelectedQty.Text = ""
            txtStartingSerial.Text = ""
            txtEndingSerial.Text = ""
            txtQuantity.Text = ""
            txtQuantity.Enabled = False
            txtEndingSerial.Enabled = False
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Resets the state for the session: no items added yet, no ticked rows counted and no list of
    ''' visible formats.
    ''' </summary>
    Private Sub InitializeData()
        Try
            ' Stays False until ReturnItems matches at least one ticked row.
            IsDetailsUpdated = False
            mSelectQty = 0
            mVisibleFormatList = Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Both radio handlers call this, so it runs once for each button whose state changes. Only
    ''' rdoQty decides the branch. When rdoQty is checked, the quantity box is active and the ending
    ''' serial is cleared. In every other state the ending serial box is active and the quantity is
    ''' cleared, so the two range modes never both hold a value.
    ''' </summary>
    Private Sub RangeOptionChanged()
        Try
            If rdoQty.Checked Then
                txtEndingSerial.Text = ""
                txtQuantity.Enabled = True
                txtEndingSerial.Enabled = False
                txtQuantity.Focus()
            Else
                txtQuantity.Text = ""
                txtEndingSerial.Enabled = True
                txtQuantity.Enabled = False
                txtEndingSerial.Focus()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
 
    ''' <summary>
    ''' Rebuilds the grid from mdsSearchResults and refreshes the found and ticked counts.
    ''' </summary>
    Private Sub SetGridDetails()
        Try
            lblSearchedQty.Text = ""
            ' Unchecking first makes sure that the later assignment of True raises CheckedChanged,
            ' whose handler ticks every row. If the box were still checked from an earlier search,
            ' setting True again would raise no event and the new rows would stay unticked.
            chkSelectAll.Checked = False
 
            GridInitialize(dgvDetails)
            ' A missing DataSet, a missing detail table or an empty table each leave the grid
            ' empty.
            If mdsSearchResults IsNot Nothing AndAlso mdsSearchResults.Tables("tblDealerReturnDetail") IsNot Nothing AndAlso mdsSearchResults.Tables("tblDealerReturnDetail").Rows.Count > 0 Then
                PopulateToBeReturnedTrackableItems(dgvDetails, mdsSearchResults.Tables("tblDealerReturnDetail"))
                ' This is the row count of the whole detail table.
                ' PopulateToBeReturnedTrackableItems filters out intangible rows and rows without
                ' a trackable item, so this number can be larger than the number of grid rows.
                lblSearchedQty.Text = mdsSearchResults.Tables("tblDealerReturnDetail").Rows.Count
                chkSelectAll.Checked = True
            Else
                dgvDetails.DataSource = Nothing
            End If
            ' Recounts the ticked rows from the grid itself so the label matches what is shown,
            ' including zero when the search found nothing.
            SetSelectedQty(True)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Keeps mSelectQty and lblSelectedQty in step. With bResetCount the count is rebuilt from the
    ''' Select cells. Otherwise iChangeQty is added to the running count and the result is floored
    ''' at zero, and a zero change only redisplays the stored value. Example: mSelectQty 3 with
    ''' iChangeQty -1 gives 2, and mSelectQty 0 with -1 stays at 0.
    ''' </summary>
    Private Sub SetSelectedQty(Optional ByVal bResetCount As Boolean = False, Optional ByVal iChangeQty As Integer = 0)
        Try
            Dim iSelectedCount As Integer = mSelectQty

            If bResetCount Then
                iSelectedCount = 0
                For Each dgvRow As DataGridViewRow In dgvDetails.Rows
                    ' Counts only cells whose value compares equal to True.
                    If dgvRow.Cells("bActionSelect").Value = True Then
                        iSelectedCount = iSelectedCount + 1
                    End If
                Next
                mSelectQty = iSelectedCount
            Else
                If iChangeQty <> 0 Then
                    mSelectQty = mSelectQty + iChangeQty
                    If mSelectQty < 0 Then mSelectQty = 0
                    iSelectedCount = mSelectQty
                End If
            End If
            lblSelectedQty.Text = iSelectedCount
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Binds a filtered view of the detail table to the grid and builds its columns. Only rows with
    ''' bIntangible = 0 and a positive TrackableItemID are shown; a null TrackableItemID counts as 0
    ''' and is left out. Each table column whose name starts with Format gets a grid column, which
    ''' is hidden when no filtered row has a value in it. For each shown Format column, the number
    ''' after Format goes into mVisibleFormatList. Errors are reported here and not rethrown.
    ''' </summary>
    Private Sub PopulateToBeReturnedTrackableItems(ByRef dgv As DataGridView, ByRef dtDealerReturnDetails As DataTable)
        Try
            dgv.DataSource = Nothing
            dgv.Rows.Clear()
            dgv.Columns.Clear()

            Dim sWhere As String = ""
            sWhere = "bIntangible=0 AND " & _
                     "isnull(TrackableItemID,0) > 0"

            ' The view stays live over the source table, and the view itself, not a copy, becomes
            ' the grid's data source.
            Dim dvDealerReturnDetails As New DataView(dtDealerReturnDetails, sWhere, "", DataViewRowState.CurrentRows)
            If dvDealerReturnDetails.Count > 0 Then
                ' These two ID columns are hidden but kept so that ReturnItems can read
                ' TrackableItemID from each grid row.
                dgv.Columns.Add(AddDataGridViewColumn("TrackableItemID", "TrackableItemID", 50, DataGridViewContentAlignment.TopLeft, True))
                dgv.Columns.Add(AddDataGridViewColumn("ProductID", "ProductID", 50, DataGridViewContentAlignment.TopLeft, True))

                dgv.Columns("TrackableItemID").Visible = False
                dgv.Columns("ProductID").Visible = False

                ' A detached copy of the filtered rows, used only to test which Format columns
                ' hold data.
                Dim dtDealerReturnDetailsView As DataTable = dvDealerReturnDetails.ToTable

                mVisibleFormatList = New List(Of Integer)
                For Each col As DataColumn In dtDealerReturnDetailsView.Columns
                    If col.ColumnName.StartsWith("Format") Then
                        dgv.Columns.Add(AddDataGridViewColumn(col.Caption, col.ColumnName, 130, DataGridViewContentAlignment.TopLeft, True))

                        ' Example: for column Format2 the filter is LEN(Format2) > 0. If no row
                        ' matches, Format2 is hidden and 2 is not recorded.
                        Dim sFilter As String = "LEN(" & col.ColumnName & ") > 0"
                        Dim drFormatFound As DataRow() = dtDealerReturnDetailsView.Select(sFilter)

                        If drFormatFound.Length = 0 Then
                            dgv.Columns(col.ColumnName).Visible = False
                        Else
                            ' A suffix that is empty or not numeric still gets a visible column
                            ' but no entry in the list, so the fallback pass of
                            ' SearchTrackableNumber does not search that column.
                            Dim sFormatNo As String = col.ColumnName.Replace("Format", "")
                            If sFormatNo <> String.Empty AndAlso IsNumeric(sFormatNo) Then
                                mVisibleFormatList.Add(Integer.Parse(sFormatNo))
                            End If
                        End If
                    End If
                Next

                dgv.Columns.Add(AddDataGridViewColumn("Product Code", "ProductCode", 90, DataGridViewContentAlignment.TopLeft, True))
                dgv.Columns.Add(AddDataGridViewColumn("Name", "name", 235, DataGridViewContentAlignment.TopLeft, True))
                dgv.Columns.Add(AddDataGridViewColumn("Invoice No", "InvoiceReference", 75, DataGridViewContentAlignment.TopLeft, True))
                dgv.Columns.Add(AddDataGridViewColumn("Sold Date", "SoldDate", 75, DataGridViewContentAlignment.TopLeft, True))
                Me.dgvDetails.Columns.Item("SoldDate").DefaultCellStyle.Format = "dd MMM yyyy"

                dgv.DataSource = dvDealerReturnDetails

                ' An unbound checkbox column added after binding, so its values live only in the
                ' grid and are lost whenever the grid is rebuilt. Index 1 falls between the two
                ' hidden ID columns, so it shows as the first visible column.
                Dim colSelect As New DataGridViewCheckBoxColumn(False)
                colSelect.Name = "bActionSelect"
                colSelect.Width = 50
                colSelect.HeaderText = "Select"
                colSelect.ReadOnly = False
                dgv.Columns.Insert(1, colSelect)
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Local state is reset before OnFormLoad runs. The busy cursor is restored in Finally whether
    ''' loading succeeds or fails.
    ''' </summary>
    Private Sub frmDespatchRangeSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = cSession.BusyMousePointer
            Me.Initialize()
            Me.Presenter.OnFormLoad()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            ' The user is asked to confirm only when earlier results would be lost. Declining
            ' leaves through Exit Sub, which still runs Finally and restores the cursor.
            If dgvDetails.Rows.Count > 0 Then
                If Me.Confirm(TranslateText("Current search will be cleared. Do you wish to continue?")) = False Then Exit Sub
            End If 
            Me.Presenter.OnSearch()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Both radio handlers share RangeOptionChanged; a switch between the two options can call it
    ''' once per button.
    ''' </summary>
    Private Sub rdoQty_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoQty.CheckedChanged
        Try
            RangeOptionChanged()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub rdoEndSerial_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoEndSerial.CheckedChanged
        Try
            RangeOptionChanged()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtQuantity_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQuantity.KeyPress
        Try
            ' Allows digits and control characters such as Backspace; every other key is swallowed
            ' before it reaches the box.
            If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
                e.Handled = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' SetGridDetails also raises this by setting the box in code. Every row's Select cell follows
    ''' the box, and the count is set directly to the row total or to zero before the label is
    ''' refreshed, so no recount is needed. Example: ticking it on a 40-row grid shows 40.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        Try
            For Each dgvRow As DataGridViewRow In dgvDetails.Rows
                dgvRow.Cells("bActionSelect").Value = chkSelectAll.Checked
            Next

            If chkSelectAll.Checked Then
                mSelectQty = dgvDetails.Rows.Count
            Else
                mSelectQty = 0
            End If
            SetSelectedQty()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the Enter key path, the button leaves the search text in the box after searching. If
    ''' the text has an invalid character, the search stops after IsValidScanText has shown its
    ''' message.
    ''' </summary>
    Private Sub btnSearchWithinResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchWithinResult.Click
        Try
            txtFindSerial.Text = txtFindSerial.Text.Trim
            If txtFindSerial.Text.Length > 0 Then
                If Not IsValidScanText(txtFindSerial.Text) Then Exit Sub
                SearchTrackableNumber(txtFindSerial.Text)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
 
    End Sub
    ''' <summary>
    ''' Enter does the same as the search button and then clears the box, ready for the next scan.
    ''' </summary>
    Private Sub txtFindSerial_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFindSerial.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                txtFindSerial.Text = txtFindSerial.Text.Trim
                If txtFindSerial.Text.Length > 0 Then
                    If Not IsValidScanText(txtFindSerial.Text) Then Exit Sub
                    SearchTrackableNumber(txtFindSerial.Text)
                    txtFindSerial.Text = ""
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' ReturnItems reports its own errors, so the steps after it run even when copying fails.
    ''' Assigning Nothing to SearchResults clears the grid and the counts through SetGridDetails,
    ''' and then the inputs are cleared for the next range.
    ''' </summary>
    Private Sub btnAddToReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddToReturn.Click
        Try
            Cursor = cSession.BusyMousePointer
            Me.ReturnItems()
            Me.SearchResults = Nothing
            Me.InitializeControls(True)
            mSelectQty = 0

            txtStartingSerial.Focus()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Cursor = cSession.NormalMousePointer
        End Try
    End Sub
    ''' <summary>
    ''' The form closes after copying even if ReturnItems hit an error and reported it.
    ''' </summary>
    Private Sub btnAddToReturnAndClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddToReturnAndClose.Click
        Try
            Cursor = cSession.BusyMousePointer
            Me.ReturnItems()
            Me.Close()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Cursor = cSession.NormalMousePointer
        End Try
    End Sub
    ''' <summary>
    ''' Single and double clicks on a cell's content both go to DgvCellContentClick, which updates
    ''' the ticked count.
    ''' </summary>
    Private Sub dgvDetails_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellContentClick
        Try
            DgvCellContentClick(e)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub
    Private Sub dgvDetails_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellContentDoubleClick
        Try
            DgvCellContentClick(e)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

#Region "DealerReturnRangeSelectView Interface implementation"
    ''' <summary>
    ''' The integer start position is assigned to StartPosition as a FormStartPosition value. With
    ''' showDialog the call blocks until the form closes, and Exit Sub skips Show. Otherwise the
    ''' form opens modeless and the call returns at once.
    ''' </summary>
    Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Integer = FormStartPosition.CenterScreen) Implements SaleView.IDealerReturnRangeSelectView.LoadForm
        Try
            Me.StartPosition = iFormStartPosition
            If showDialog Then
                Me.ShowDialog()
                Exit Sub
            End If
            Me.Show()
        Catch ex As System.Exception
            Throw ex
        End Try
    End Sub
 
    Function Confirm(ByVal confirmationMsg As String) As Boolean Implements SaleView.IDealerReturnRangeSelectView.Confirm
        Try
            ' Any answer other than Yes gives False.
            Confirm = Windows.Forms.MessageBox.Show(confirmationMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Write-only properties that show their value in a message box as soon as they are set. The
    ''' three properties differ only in the icon.
    ''' </summary>
    WriteOnly Property ErrorMessage() As String Implements SaleView.IDealerReturnRangeSelectView.ErrorMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Set
    End Property

    WriteOnly Property ShowMessage() As String Implements SaleView.IDealerReturnRangeSelectView.ShowMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Set
    End Property
    WriteOnly Property ValidationMessage() As String Implements SaleView.IDealerReturnRangeSelectView.ValidationMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Set
    End Property

    ''' <summary>
    ''' DataSource is set before ValueMember and DisplayMember, which name the ID and Name members
    ''' of each ReferenceData item. The getter returns whatever the combo box's DataSource currently
    ''' is.
    ''' </summary>
    Property TrackableFormatLookUpList() As System.Collections.Generic.List(Of wsUtilityAPI.ReferenceData) Implements SaleView.IDealerReturnRangeSelectView.TrackableFormatLookUpList
        Set(ByVal value As System.Collections.Generic.List(Of wsUtilityAPI.ReferenceData))
            cboTrackableFormat.DataSource = value
            cboTrackableFormat.ValueMember = "ID"
            cboTrackableFormat.DisplayMember = "Name"
        End Set
        Get
            Return cboTrackableFormat.DataSource
        End Get
    End Property
    ''' <summary>
    ''' The getter returns the text trimmed; the setter stores the value unchanged. StartSerial
    ''' below works the same way.
    ''' </summary>
    Property EndSerial() As String Implements SaleView.IDealerReturnRangeSelectView.EndSerial
        Set(ByVal value As String)
            txtEndingSerial.Text = value
        End Set
        Get
            Return txtEndingSerial.Text.Trim
        End Get
    End Property
 
    ''' <summary>
    ''' Returns 0 when the box is empty or not numeric. Example: "12" gives 12, and "" gives 0.
    ''' </summary>
    Property RangeQty() As Integer Implements SaleView.IDealerReturnRangeSelectView.RangeQty
        Set(ByVal value As Integer)
            txtQuantity.Text = value
        End Set
        Get
            If txtQuantity.Text <> "" AndAlso IsNumeric(txtQuantity.Text) Then
                Return Integer.Parse(txtQuantity.Text)
            End If
            Return 0
        End Get
    End Property

    Property StartSerial() As String Implements SaleView.IDealerReturnRangeSelectView.StartSerial
        Set(ByVal value As String)
            txtStartingSerial.Text = value
        End Set
        Get
            Return txtStartingSerial.Text.Trim
        End Get
    End Property
 
    Property TrackableFormatID() As Integer Implements SaleView.IDealerReturnRangeSelectView.TrackableFormatID
        Set(ByVal value As Integer)
            cboTrackableFormat.SelectedValue = value
        End Set
        Get
            ' Gives 0 when the combo box has no selected value.
            Return IIf(cboTrackableFormat.SelectedValue IsNot Nothing, cboTrackableFormat.SelectedValue, 0)
        End Get
    End Property
 
    Property SearchResults() As System.Data.DataSet Implements SaleView.IDealerReturnRangeSelectView.SearchResults
        Set(ByVal value As System.Data.DataSet)
            ' Setting the property stores the DataSet and rebuilds the grid at once.
            mdsSearchResults = value
            Me.SetGridDetails()
        End Set
        Get
            Return dgvDetails.DataSource
        End Get
    End Property
    Property DealerID() As Integer Implements SaleView.IDealerReturnRangeSelectView.DealerID
        Set(value As Integer)
            mDealerID = value
        End Set
        Get
            Return mDealerID
        End Get
    End Property

    ''' <summary>
    ''' Builds a comma-separated list of the trackable item IDs already in the dealer return's
    ''' detail table, in table order. The setter ignores its value. Example: rows with IDs 15 and 22
    ''' give "15,22"; no such rows give an empty string.
    ''' </summary>
    Property TrackableIDList() As String Implements SaleView.IDealerReturnRangeSelectView.TrackableIDList
        Set(value As String)

        End Set
        Get
            Dim sTrackableIDList As String = ""
            If Me.DealerReturn IsNot Nothing AndAlso Me.DealerReturn.Tables("tblDealerReturnDetail") IsNot Nothing AndAlso Me.DealerReturn.Tables("tblDealerReturnDetail").Rows.Count > 0 Then

                ' Rows with a null or zero TrackableItemID are left out by this filter.
                Dim drDetails As DataRow() = Me.DealerReturn.Tables("tblDealerReturnDetail").Select("TrackableItemID>0")
                If drDetails IsNot Nothing AndAlso drDetails.Length > 0 Then
                    For Each drDetail As DataRow In drDetails
                        If sTrackableIDList.Length = 0 Then
                            sTrackableIDList = drDetail("TrackableItemID").ToString
                        Else
                            sTrackableIDList = sTrackableIDList & "," & drDetail("TrackableItemID").ToString
                        End If
                    Next

                End If
            End If
            Return sTrackableIDList
        End Get
    End Property
 
    Property DealerReturn() As System.Data.DataSet Implements SaleView.IDealerReturnRangeSelectView.DealerReturn
        Set(value As System.Data.DataSet)
            ' ReturnItems adds its new detail rows to the table in this DataSet.
            mdsDealerReturn = value
        End Set
        Get
            Return mdsDealerReturn
        End Get
    End Property

    Property IsDetailsUpdated() As Boolean Implements SaleView.IDealerReturnRangeSelectView.IsDetailsUpdated
        Set(value As Boolean)
            ' Set to False during initialization and to True by ReturnItems.
            mIsDetailsUpdated = value
        End Set
        Get
            Return mIsDetailsUpdated
        End Get
    End Property
 
#End Region

    ''' <summary>
    ''' When non-zero, ReturnItems puts this ID on every new detail row in place of the source row's
    ''' DealerReturnID.
    ''' </summary>
    Property DealerReturnRef() As Integer
        Get
            Return mDealerReturnID
        End Get
        Set(ByVal value As Integer)
            mDealerReturnID = value
        End Set
    End Property
    ''' <summary>
    ''' Accepts only letters, decimal digits, connector punctuation such as underscore and dash
    ''' punctuation such as hyphen. The first other character, for example a space, shows a message
    ''' and returns False. Example: "AB-12_3" passes and "AB 12" fails. An empty string passes, so
    ''' callers check the length first.
    ''' </summary>
    Function IsValidScanText(ByVal strScanText As String) As Boolean
        Try
            For Each c As Char In strScanText
                Select Case Char.GetUnicodeCategory(c)
                    Case UnicodeCategory.UppercaseLetter, UnicodeCategory.LowercaseLetter, UnicodeCategory.DecimalDigitNumber, UnicodeCategory.ConnectorPunctuation, UnicodeCategory.DashPunctuation
                    ' The empty case above lets these categories fall through to the next
                    ' character.
                    Case Else
                        MsgBox("Incorrect value entered in 'Scan Item'", MsgBoxStyle.Information, "calritro connect")
                        Return False
                End Select
            Next
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    'handle alpha numeric and number formats with leading zeros
    Private Function SearchTrackableNumber(ByVal txt As String)
        ' Selects the first grid row whose serial equals txt and scrolls to it. The format chosen
        ' in the combo box is tried first, then each other visible format in ascending number
        ' order. If nothing matches, a validation message is shown. The result is always Nothing,
        ' so callers use it as a statement.
        Try
            If txt.Equals(String.Empty) Then Return Nothing
            ' A selected format ID of 0 or less skips the first pass and goes straight to the
            ' visible formats.
            Dim iFormatID As Integer = cboTrackableFormat.SelectedValue
            Dim sFormatname As String = String.Empty
            If iFormatID > 0 Then
                For Each dgvRow As DataGridViewRow In dgvDetails.Rows
                    ' Example: format ID 3 looks in the grid column Format3.
                    sFormatname = "Format" & iFormatID
                    ' Uses exact string equality, so case and leading zeros must match.
                    If Convert.ToString(dgvRow.Cells(sFormatname).Value) <> "" AndAlso Convert.ToString(dgvRow.Cells(sFormatname).Value) = txt Then
                        ' With MultiSelect off, selecting this row clears any other selection.
                        dgvDetails.Rows(dgvRow.Index).Selected = True
                        dgvDetails.FirstDisplayedScrollingRowIndex = dgvRow.Index
                        Return Nothing
                    End If
                Next
            End If

            If mVisibleFormatList IsNot Nothing AndAlso mVisibleFormatList.Count > 0 Then
                ' The chosen format is left out because the first pass has already searched it.
                ' Example: visible formats 3, 1 and 5 with format 3 chosen are searched in the
                ' order 1, then 5.
                Dim iVisibleFormats As List(Of Integer) = mVisibleFormatList.FindAll(Function(fnrow) fnrow <> iFormatID)
                If iVisibleFormats IsNot Nothing AndAlso iVisibleFormats.Count > 0 Then
                    Dim bFound As Boolean = False
                    ' Exit Sub inside this lambda ends only the pass for one format, so the passes
                    ' after a match return at once and the first match stays selected.
                    iVisibleFormats.OrderBy(Function(o) o).ToList.ForEach(Sub(iFormatNo)
                                                                              If bFound Then Exit Sub
                                                                              For Each dgvRow As DataGridViewRow In dgvDetails.Rows
                                                                                  sFormatname = "Format" & iFormatNo
                                                                                  If Convert.ToString(dgvRow.Cells(sFormatname).Value) <> "" AndAlso Convert.ToString(dgvRow.Cells(sFormatname).Value) = txt Then
                                                                                      dgvDetails.Rows(dgvRow.Index).Selected = True
                                                                                      dgvDetails.FirstDisplayedScrollingRowIndex = dgvRow.Index
                                                                                      bFound = True
                                                                                      Exit Sub
                                                                                  End If
                                                                              Next
                                                                          End Sub)
                    If bFound Then Return Nothing
                End If
            End If
            ' Reached when neither pass found a match, including when no format is chosen and no
            ' Format column has values.
            ValidationMessage = TranslateText("Item not found.")
            Return Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Copies each ticked grid row into the dealer return detail table. Ticked rows are matched
    ''' back to the full search-results table by TrackableItemID, taking the first match. Any row
    ''' whose TrackableItemID is already in the dealer return is skipped, so adding the same items
    ''' again creates no duplicates. Errors are reported here and not rethrown, so rows copied
    ''' before a failure stay in the table.
    ''' </summary>
    Private Sub ReturnItems()
        Try
            Dim drSelectedRowSets() As DataRow = Nothing
            Dim drList As New List(Of DataRow)
            Dim iSelectedFirstRowIndex As Integer = Nothing
            Dim bIsRowIndexChanged As Boolean = False
            If dgvDetails.Rows.Count > 0 Then
                For Each dgvRow As DataGridViewRow In dgvDetails.Rows
                    drSelectedRowSets = Nothing
                    If dgvRow.Cells("bActionSelect").Value = True Then
                        ' A null TrackableItemID in the grid is looked up as 0.
                        drSelectedRowSets = mdsSearchResults.Tables("tblDealerReturnDetail").Select("TrackableItemID=" & IIf(IsDBNull(dgvRow.Cells("TrackableItemID").Value), 0, dgvRow.Cells("TrackableItemID").Value))
                        If drSelectedRowSets IsNot Nothing AndAlso drSelectedRowSets.Length > 0 Then
                            drList.Add(drSelectedRowSets.First)
                        End If
                    End If
                Next
                If drList IsNot Nothing AndAlso drList.Count > 0 Then
                    ' Set as soon as any ticked row is matched, before any row is actually copied.
                    IsDetailsUpdated = True
                    drList.ForEach(Sub(dr)
                                       Dim bBalanceFound As Boolean = False
                                       Dim drNewRow As DataRow = Nothing
                                       Dim drSelectedBalanceRowSets() As DataRow = Nothing
                                       If mdsDealerReturn IsNot Nothing AndAlso mdsDealerReturn.Tables("tblDealerReturnDetail") IsNot Nothing Then
                                           If mdsDealerReturn.Tables("tblDealerReturnDetail").Rows.Count > 0 Then
                                               ' An existing row with the same TrackableItemID
                                               ' means the item is already on the return, so no row
                                               ' is added.
                                               drSelectedBalanceRowSets = mdsDealerReturn.Tables("tblDealerReturnDetail").Select("TrackableItemID=" & IIf(IsDBNull(dr("trackableItemID")), 0, dr("trackableItemID")))
                                               If drSelectedBalanceRowSets.Length > 0 Then
                                                   bBalanceFound = True
                                               Else
                                                   drNewRow = mdsDealerReturn.Tables("tblDealerReturnDetail").NewRow
                                                   ' The row is added to the table before its columns
                                                   ' are filled, so it is already part of the table
                                                   ' while the values below are assigned.
                                                   mdsDealerReturn.Tables("tblDealerReturnDetail").Rows.Add(drNewRow)
                                                   drNewRow("DealerReturnDetailID") = dr("DealerReturnDetailID")
                                               End If
                                           Else
                                               ' When the detail table is empty there is no
                                               ' duplicate check.
                                               drNewRow = mdsDealerReturn.Tables("tblDealerReturnDetail").NewRow
                                               mdsDealerReturn.Tables("tblDealerReturnDetail").Rows.Add(drNewRow)
                                               drNewRow("DealerReturnDetailID") = dr("DealerReturnDetailID")
                                           End If
                                       End If

                                       ' drNewRow is still Nothing when the item was already
                                       ' present or when the dealer return or its detail table is
                                       ' missing; nothing is written in those cases.
                                       If Not bBalanceFound AndAlso drNewRow IsNot Nothing Then
                                           With drNewRow
                                               ' Example: DealerReturnRef 57 puts 57 on the row,
                                               ' and DealerReturnRef 0 keeps the source row's
                                               ' DealerReturnID.
                                               .Item("DealerReturnID") = IIf(Not DealerReturnRef = 0, DealerReturnRef, dr("DealerReturnID"))
                                               .Item("NetworkDisconnectionCode") = DBNull.Value
                                               .Item("RANumber") = DBNull.Value
                                               .Item("SoldDate") = dr("SoldDate")
                                               ' DisconnectedDate and DealerProductCode are reset
                                               ' here and assigned again further down from the
                                               ' source row; the later values are the ones kept.
                                               .Item("DisconnectedDate") = DBNull.Value
                                               .Item("ReturnTypeID") = dr("ReturnTypeID")
                                               .Item("ReturnWindow") = DBNull.Value
                                               .Item("DealerProductCode") = DBNull.Value
                                               .Item("ProductID") = dr("ProductID")
                                               .Item("Quantity") = dr("Quantity")
                                               .Item("InvoiceQuantity") = dr("InvoiceQuantity")
                                               .Item("ReturnReasonID") = dr("ReturnReasonID")
                                               .Item("ReturnComment") = dr("ReturnComment")
                                               .Item("TrackableItemID") = dr("trackableItemID")
                                               .Item("ConnectionReference") = dr("ConnectionReference")
                                               .Item("InvoiceReference") = dr("InvoiceReference")
                                               .Item("SaleOrderReference") = dr("SaleOrderReference")
                                               .Item("DealerReturnDetailStatusID") = dr("DealerReturnDetailStatusID")
                                               .Item("SupplierID") = dr("SupplierID")
                                               ' The created date and employee come from this
                                               ' machine's clock and the logged-in session.
                                               .Item("CreatedDate") = DateTime.Now
                                               .Item("UpdatedDate") = DBNull.Value
                                               .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                               .Item("UpdatedEmployeeID") = DBNull.Value
                                               .Item("LastUpdated") = DBNull.Value
                                               .Item("SaleOrderDetailID") = dr("SaleOrderDetailID")
                                               .Item("name") = dr("name")
                                               .Item("ProductCode") = dr("ProductCode")
                                               ' A TrackableDetail that is blank or only whitespace
                                               ' is stored as the text "non trackable item".
                                               If Trim(dr("TrackableDetail").ToString) = "" Then .Item("TrackableDetail") = "non trackable item" Else .Item("TrackableDetail") = dr("TrackableDetail")
                                               .Item("RefundReturnPeriod") = dr("RefundReturnPeriod")
                                               .Item("DealerProductCode") = dr("OurProductCode")
                                               .Item("DisconnectedDate") = dr("DisconnectedDate")
                                               .Item("connectedDate") = dr("connectedDate")
                                           End With
                                       End If
                                       drNewRow = Nothing
                                   End Sub)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub
    ''' <summary>
    ''' Changes the ticked count by one when a Select cell is clicked. EditingCellFormattedValue
    ''' gives the value the checkbox will hold after this click, so clicking an unticked box adds
    ''' one and clicking a ticked box subtracts one. Clicks on the header row, index -1, and on
    ''' other columns are ignored.
    ''' </summary>
    Private Sub DgvCellContentClick(ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Try
            Dim sColumnName As String = dgvDetails.Columns(e.ColumnIndex).Name
            If e.RowIndex > -1 AndAlso sColumnName = "bActionSelect" Then
                Dim chkCellEditor As DataGridViewCheckBoxCell = dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex)
                If chkCellEditor IsNot Nothing Then
                    If chkCellEditor.EditingCellFormattedValue = True Then
                        SetSelectedQty(, +1)
                    Else
                        SetSelectedQty(, -1)
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Backs DealerID; nothing else in this form reads it.
    ''' </summary>
    Private mDealerID As Integer
    ''' <summary>
    ''' The last DataSet assigned to SearchResults; ReturnItems looks up ticked rows in its detail
    ''' table.
    ''' </summary>
    Private mdsSearchResults As DataSet
    Private mdsDealerReturn As DataSet
    Private mDealerReturnID As Integer
    Private mIsDetailsUpdated As Boolean
    ''' <summary>
    ''' Running count of ticked rows shown in lblSelectedQty.
    ''' </summary>
    Private mSelectQty As Integer
    ''' <summary>
    ''' Format numbers that have at least one non-empty value in the current results.
    ''' PopulateToBeReturnedTrackableItems builds the list and SearchTrackableNumber reads it.
    ''' </summary>
    Private mVisibleFormatList As List(Of Integer)

End Class
