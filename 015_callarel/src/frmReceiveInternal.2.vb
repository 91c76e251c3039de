' Drives the goods receive form. On load it fills lookup tables and trackable formats from the web
' service in oWS, loads the despatch detail and binds the grids, then disables both action panels
' if the site has no locations. The handlers share two datasets. mdsLookUp holds the combo lists.
' mdsReceivableProduct holds tblProductList, which feeds the product grid, and Table1, whose rows
' are marked through a Selected column by clicks in the advanced trackable grids. Picking a
' product line re-runs price editing and trackable binding; radio handlers show the panel of the
' checked button and hide the cleared one; buttons pass typed quantities or marked rows to the
' receive, reject and undo routines. Option Compare Text makes every string comparison here
' case-insensitive, including the radio-button name matches.
Option Compare Text

Imports callarel.mbox
Imports callarel.TranWebService
Imports callarel.mCommon
Imports Calritro.View.Common

Partial Public Class frmReceiveInternal
    Inherits System.Windows.Forms.Form

#Region "Properties"

    ''' <summary>
    ''' Declared without a type, so the property takes and returns Object; any conversion happens
    ''' only when the value is stored in or read from iDespatchID.
    ''' </summary>
    Public Property DespatchID()
        Get
            Return iDespatchID
        End Get
        Set(ByVal value)
            iDespatchID = value
        End Set
    End Property

    ''' <summary>
    ''' Untyped like DespatchID, so it passes an Object straight through to and from iGRNID.
    ''' </summary>
    Public Property GRNID()
        Get
            Return iGRNID
        End Get
        Set(ByVal value)
            iGRNID = value
        End Set
    End Property

    ''' <summary>
    ''' Gives outside code the dataset the handlers below filter, look up and mark, held under the
    ''' field name mdsReceivableProduct.
    ''' </summary>
    Public Property mdsReceivableGoods()
        Get
            Return mdsReceivableProduct
        End Get
        Set(ByVal value)
            mdsReceivableProduct = value
        End Set
    End Property
#End Region

#Region "Functions/Subs"

    ''' <summary>
    ''' The order matters for the final check: LoadLookups builds mdsLookUp, and its tblLocation is
    ''' only counted after every loading and binding step has run. Any step that throws skips all
    ''' later steps, including the location check, and the error is shown in a message box while the
    ''' form stays open.
    ''' </summary>
    Private Sub frmReceiveInternal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Me.Text = TranslateText("goods receive", "")
            Me.LoadLookups()
            ' Trackable formats are fetched for the session's dealer code and held in
            ' mdsTrackableFormat for later use by the form.
            Me.mdsTrackableFormat = oWS.TrackableFormatList(0, cSession.DealerCode)
            Me.LoadDespatchDetail()
            Me.LoadProductClassTracking()
            Me.BindTrackable(Me.mdsReceivableProduct)
            Me.Editprice()

            ' With no locations, neither cmbLocation nor cmbTrackableLocation has anything to
            ' offer, so both action panels are disabled while the product grid stays visible.
            If Me.mdsLookUp.Tables("tblLocation").Rows.Count = 0 Then
                MessageBox.Show("Goods canot be received." & vbNewLine & "No locations setup for this site.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.pnlTrackable.Enabled = False
                Me.pnlNonTrackable.Enabled = False

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Also called directly with Nothing for sender and e from btnApplyFilter_Click, so the body
    ''' must not use either argument.
    ''' </summary>
    Private Sub dgProduct_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgProduct.MouseUp

        Try

            ' A CurrentRowIndex of -1 means the grid has no current row, for example when it is
            ' empty, and there is nothing to edit or bind.
            If Me.dgProduct.CurrentRowIndex = -1 Then Exit Sub
            Editprice()
            Me.BindTrackable(Me.mdsReceivableProduct)
            Me.SelectProduct()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnAdvance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvance.Click

        Try

            Me.pnlAdvance.Visible = Not Me.pnlAdvance.Visible

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' One handler serves the five non-trackable radio buttons. CheckedChanged fires both for the
    ''' button being cleared and for the one being set, so each case shows its panel, sized 224 by
    ''' 56 and docked right, when checked and hides it otherwise.
    ''' </summary>
    Private Sub rdoTrackableReturn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoNonTrackableReject.CheckedChanged, rdoNonTrackableUndoReject.CheckedChanged, rdoNonTrackableDisregard.CheckedChanged, rdoNonTrackableUndoReceive.CheckedChanged, rdoNonTrackableUndoDisregard.CheckedChanged

        Try

            Dim objNewSize As New Size(224, 56)
            Dim sName As String

            sName = CType(sender, RadioButton).Name

            Select Case sName
                Case "rdoNonTrackableReject"

                    If Me.rdoNonTrackableReject.Checked Then

                        ' Reject and undo-reject both need a return location, so
                        ' CheckDefaultReturnLocation runs before either panel is shown.
                        Me.CheckDefaultReturnLocation()

                        Me.pnlReturn.Visible = True
                        Me.pnlReturn.Size = objNewSize
                        Me.pnlReturn.Dock = DockStyle.Right
                    Else
                        Me.pnlReturn.Visible = False
                    End If

                Case "rdoNonTrackableDisregard"

                    If Me.rdoNonTrackableDisregard.Checked Then
                        Me.pnlDisregard.Visible = True
                        Me.pnlDisregard.Size = objNewSize
                        Me.pnlDisregard.Dock = DockStyle.Right
                    Else
                        Me.pnlDisregard.Visible = False
                    End If

                Case "rdoNonTrackableUndoReceive"

                    If Me.rdoNonTrackableUndoReceive.Checked Then
                        Me.pnlNonTrackabelUndoReceive.Visible = True
                        Me.pnlNonTrackabelUndoReceive.Size = objNewSize
                        Me.pnlNonTrackabelUndoReceive.Dock = DockStyle.Right
                    Else
                        Me.pnlNonTrackabelUndoReceive.Visible = False
                    End If

                Case "rdoNonTrackableUndoReject"

                    If Me.rdoNonTrackableUndoReject.Checked Then

                        Me.CheckDefaultReturnLocation()

                        Me.pnlNonTrackableUndoReject.Visible = True
                        Me.pnlNonTrackableUndoReject.Size = objNewSize
                        Me.pnlNonTrackableUndoReject.Dock = DockStyle.Right
                    Else
                        Me.pnlNonTrackableUndoReject.Visible = False
                    End If

                Case "rdoNonTrackableUndoDisregard"

                    If Me.rdoNonTrackableUndoDisregard.Checked Then
                        Me.pnlNonTrackableUndoDisregard.Visible = True
                        Me.pnlNonTrackableUndoDisregard.Size = objNewSize
                        Me.pnlNonTrackableUndoDisregard.Dock = DockStyle.Right
                    Else
                        Me.pnlNonTrackableUndoDisregard.Visible = False
                    End If

            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Takes the product under the grid's CurrencyManager, then looks the same ProductID up in
    ''' tblProductList. The filter is built by concatenation without quotes, so ProductID is read as
    ''' a numeric literal, and a product with no match makes the (0) index throw into the Catch
    ''' below.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Try

            Dim cm As CurrencyManager
            Dim drProduct As DataRow
            Dim dvSelectedProduct As DataRowView
            Dim iOutstanding As Integer

            cm = CType(Me.BindingContext(Me.dgProduct.DataSource), CurrencyManager)
            dvSelectedProduct = CType(cm.Current, DataRowView)

            drProduct = Me.mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & dvSelectedProduct("ProductID"))(0)

            iOutstanding = drProduct("QTYOutstanding")

            ' An empty box means nothing was entered, so the click does nothing at all.
            If Me.txtNonTrackableReceivedQTY.Text.Length > 0 Then

                If Me.txtNonTrackableReceivedQTY.Text = "" Then Exit Sub
                ' Comparing the text with the number 0 converts the text to a number, so "0" or
                ' "000" also exits without a message. Text that does not convert throws and is
                ' shown by the Catch.
                If Me.txtNonTrackableReceivedQTY.Text = 0 Then Exit Sub

                ' Example: a line with QTYOutstanding 0 gets the fully-received message and focus
                ' returns to the quantity box.
                If iOutstanding = 0 Then
                    MessageBox.Show("Product line fully receivied.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.txtNonTrackableReceivedQTY.Focus()
                    Exit Sub
                End If

                ' Example: with 5 outstanding, typing 7 is refused and focus returns to the box,
                ' while typing 5 passes through.
                If CInt(Me.txtNonTrackableReceivedQTY.Text) > iOutstanding Then
                    MessageBox.Show("Cannot receive more than outstanding quantity.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.txtNonTrackableReceivedQTY.Focus()
                    Exit Sub
                End If

                ' At this point the typed quantity lies between 1 and iOutstanding inclusive.
                If Me.bTrackableItem = True Then
                    Me.ReceiveNonTrackableItem(CInt(Me.txtNonTrackableReceivedQTY.Text))
                Else
                    Me.ReceiveNonTrackableItem(CInt(Me.txtNonTrackableReceivedQTY.Text))
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Reads the current product row directly through DataRowView.Row instead of re-selecting it by
    ''' ProductID. Only a row whose bTrackable converts to True triggers BulkReceiveTrackableItems;
    ''' a non-trackable line makes the click do nothing.
    ''' </summary>
    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click

        Try
            Dim drProduct As DataRow

            drProduct = CType(CType(Me.BindingContext(Me.dgProduct.DataSource), CurrencyManager).Current, DataRowView).Row
            If CBool(drProduct("bTrackable")) Then
                Me.BulkReceiveTrackableItems()
            Else

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Runs when focus leaves dgSelected. Only a number that passes ValidateTrackableNumber is
    ''' added, and the entry grid is rebound afterwards so it shows the new item.
    ''' </summary>
    Private Sub dgSelected_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgSelected.Leave

        Try

            If Me.ValidateTrackableNumber Then
                Me.AddNewTrackableItem()
                Me.BindTrackableEntryGrid()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Toggles the advanced trackable panel, and on each toggle the button caption and AllowEdit on
    ''' dv are switched to match the panel's state.
    ''' </summary>
    Private Sub btnAdvanceTrackable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvanceTrackable.Click

        Try

            If Me.pnlTrackableAdvance.Visible Then
                Me.pnlTrackableAdvance.SendToBack()
                Me.pnlTrackableAdvance.Visible = False
                Me.btnAdvanceTrackable.Text = "Advanced Options.."
                Me.dv.AllowEdit = False
            Else
                ' Opening rebuilds the advance grids from the current dataset, so items received
                ' since the last opening appear in them.
                Me.LoadAdvanceGrids(Me.mdsReceivableProduct)
                Me.rdoTrackableReject.Checked = True
                ' Setting Checked to True raises no CheckedChanged event when the button is
                ' already checked, so the handler is called directly to make sure the reject panel
                ' is shown. When the button was not checked, the handler runs twice, once through
                ' the event and once here.
                Me.rdoTrackableReject_CheckedChanged(Me.rdoTrackableReject, EventArgs.Empty)
                Me.pnlTrackableAdvance.BringToFront()
                Me.pnlTrackableAdvance.Visible = True
                Me.btnAdvanceTrackable.Text = "Simple.."
                Me.dv.AllowEdit = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' One handler serves the five trackable radio buttons.
    ''' SetQuentitiesForTrackableAdvanceFunctions runs first on every event, for the cleared button
    ''' as well as the checked one, and the shown panel is sized 536 by 160 and docked right. Any
    ''' exception is dropped without a message, leaving the panels as they were.
    ''' </summary>
    Private Sub rdoTrackableReject_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoTrackableDisregard.CheckedChanged, rdoTrackableUndoReceive.CheckedChanged, rdoTrackableReject.CheckedChanged, rdoTrackableUndoReject.CheckedChanged, rdoTrackableUndoDesregard.CheckedChanged

        Try

            Dim objNewSize As New Size(536, 160)
            Dim sName As String
            Dim col As DataColumn

            SetQuentitiesForTrackableAdvanceFunctions()

            sName = CType(sender, RadioButton).Name

            Select Case sName
                Case "rdoTrackableReject"

                    If Me.rdoTrackableReject.Checked Then

                        Me.CheckDefaultReturnLocation()

                        Me.pnlTrackableReject.Visible = True
                        Me.pnlTrackableReject.Size = objNewSize
                        Me.pnlTrackableReject.Dock = DockStyle.Right
                    Else
                        Me.pnlTrackableReject.Visible = False
                    End If

                Case "rdoTrackableDisregard"

                    If Me.rdoTrackableDisregard.Checked Then
                        Me.pnlTrackableDisregard.Visible = True
                        Me.pnlTrackableDisregard.Size = objNewSize
                        Me.pnlTrackableDisregard.Dock = DockStyle.Right
                    Else
                        Me.pnlTrackableDisregard.Visible = False
                    End If

                Case "rdoTrackableUndoReceive"

                    If Me.rdoTrackableUndoReceive.Checked Then
                        Me.pnlTrackableUndoReveive.Visible = True
                        Me.pnlTrackableUndoReveive.Size = objNewSize
                        Me.pnlTrackableUndoReveive.Dock = DockStyle.Right
                    Else
                        Me.pnlTrackableUndoReveive.Visible = False
                    End If

                Case "rdoTrackableUndoReject"

                    If Me.rdoTrackableUndoReject.Checked Then

                        Me.CheckDefaultReturnLocation()

                        ' Removing and re-adding Selected clears every mark in Table1, because
                        ' existing rows take the new column's default of 0, converted to False.
                        ' Without this, rows marked in another advance grid would arrive already
                        ' selected for undo-reject. When Table1 has no Selected column, none is
                        ' added here.
                        If Not Me.mdsReceivableProduct.Tables("Table1").Columns("Selected") Is Nothing Then
                            Me.mdsReceivableProduct.Tables("Table1").Columns.Remove("Selected")
                            col = New DataColumn("Selected", Type.GetType("System.Boolean"))
                            col.DefaultValue = 0
                            Me.mdsReceivableProduct.Tables("Table1").Columns.Add(col)
                        End If

                        ' The advance grids are rebuilt after the column swap so their views pick
                        ' up the new Selected column.
                        Me.LoadAdvanceGrids(Me.mdsReceivableProduct)

                        Me.pnlTrackableUndoReject.Visible = True
                        Me.pnlTrackableUndoReject.Size = objNewSize
                        Me.pnlTrackableUndoReject.BringToFront()
                        Me.pnlTrackableUndoReject.Dock = DockStyle.Right
                    Else
                        Me.pnlTrackableUndoReject.Visible = False
                    End If

                Case "rdoTrackableUndoDesregard"

                    If Me.rdoTrackableUndoDesregard.Checked Then
                        Me.pnlTrackableUndoDesregard.Visible = True
                        Me.pnlTrackableUndoDesregard.Size = objNewSize
                        Me.pnlTrackableUndoDesregard.Dock = DockStyle.Right
                    Else
                        Me.pnlTrackableUndoDesregard.Visible = False
                    End If

            End Select

        Catch ex As Exception
            'do nothing
        End Try

    End Sub

    ''' <summary>
    ''' A left click on a cell marks the matching Table1 row as Selected; clicks never clear a mark,
    ''' and right clicks are ignored. The grid row index is used as an index into dvRejectable, so
    ''' the grid must show that view in its own order.
    ''' </summary>
    Private Sub dgTrackableReject_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgTrackableReject.MouseUp

        Try

            If e.Button = Windows.Forms.MouseButtons.Right Then Exit Sub

            Dim hitTest As DataGrid.HitTestInfo = dgTrackableReject.HitTest(e.X, e.Y)
            Dim drv As DataRowView
            Dim drTrackable As DataRow
            Dim lngTrackableItemID As Integer
            Dim lngTempID As Integer

            If hitTest.Type = DataGrid.HitTestType.Cell Then
                drv = Me.dvRejectable.Item(hitTest.Row)
                ' A row with a TempID is found in Table1 by TempID; a row whose TempID is null is
                ' found by TrackableItemID instead. If neither lookup finds a row, the (0) index
                ' throws.
                If Not drv("TempID") Is DBNull.Value Then
                    lngTempID = CInt(drv("TempID"))
                    drTrackable = Me.mdsReceivableProduct.Tables("Table1").Select("TempID = '" & lngTempID & "'")(0)
                    drTrackable("Selected") = True
                Else
                    lngTrackableItemID = drv("TrackableItemID")
                    drTrackable = Me.mdsReceivableProduct.Tables("Table1").Select("TrackableItemID = '" & lngTrackableItemID & "'")(0)
                    drTrackable("Selected") = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same marking as the reject grid, indexed into dvRejected; failures here are dropped without
    ''' a message.
    ''' </summary>
    Private Sub dgTrackableundoReject_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgTrackableundoReject.MouseUp

        Try

            If e.Button = Windows.Forms.MouseButtons.Right Then Exit Sub

            Dim hitTest As DataGrid.HitTestInfo = dgTrackableundoReject.HitTest(e.X, e.Y)
            Dim drv As DataRowView
            Dim drTrackable As DataRow
            Dim lngTrackableItemID As Integer
            Dim lngTempID As Integer

            If hitTest.Type = DataGrid.HitTestType.Cell Then
                drv = Me.dvRejected.Item(hitTest.Row)
                If Not drv("TempID") Is DBNull.Value Then
                    lngTempID = CInt(drv("TempID"))
                    drTrackable = Me.mdsReceivableProduct.Tables("Table1").Select("TempID = '" & lngTempID & "'")(0)
                    drTrackable("Selected") = True
                Else
                    lngTrackableItemID = drv("TrackableItemID")
                    drTrackable = Me.mdsReceivableProduct.Tables("Table1").Select("TrackableItemID = '" & lngTrackableItemID & "'")(0)
                    drTrackable("Selected") = True
                End If
            End If

        Catch ex As Exception
            'do nothing
        End Try

    End Sub

    ''' <summary>
    ''' Same marking as the reject grid, indexed into dvUndoReceivable, with errors shown in a
    ''' message box.
    ''' </summary>
    Private Sub dgTrackableUndoReceive_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgTrackableUndoReceive.MouseUp

        Try

            If e.Button = Windows.Forms.MouseButtons.Right Then Exit Sub

            Dim hitTest As DataGrid.HitTestInfo = dgTrackableUndoReceive.HitTest(e.X, e.Y)
            Dim drv As DataRowView
            Dim drTrackable As DataRow
            Dim lngTrackableItemID As Integer
            Dim lngTempID As Integer

            If hitTest.Type = DataGrid.HitTestType.Cell Then
                drv = Me.dvUndoReceivable.Item(hitTest.Row)
                If Not drv("TempID") Is DBNull.Value Then
                    lngTempID = CInt(drv("TempID"))
                    drTrackable = Me.mdsReceivableProduct.Tables("Table1").Select("TempID = '" & lngTempID & "'")(0)
                    drTrackable("Selected") = True
                Else
                    lngTrackableItemID = drv("TrackableItemID")
                    drTrackable = Me.mdsReceivableProduct.Tables("Table1").Select("TrackableItemID = '" & lngTrackableItemID & "'")(0)
                    drTrackable("Selected") = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Rejects the trackable items currently marked as Selected; the work is done in
    ''' RejectTrackableItem.
    ''' </summary>
    Private Sub btnTrackableRejectOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrackableRejectOK.Click

        Try
            Me.RejectTrackableItem()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Passes the marked rows to UndoRejectTrackableItem; errors are shown in a message box.
    ''' </summary>
    Private Sub btnTrackableUndoReject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrackableUndoReject.Click

        Try
            Me.UndoRejectTrackableItem()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Passes the marked rows to UndoReceiveTrackableItem; errors are shown in a message box.
    ''' </summary>
    Private Sub btnTrackableUndoReceiveOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrackableUndoReceiveOK.Click

        Try
            Me.UndoReceiveTrackableItem()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' A filter panel height of 64 marks the collapsed filter, which filters on product code alone
    ''' and does nothing when the code box is empty. Otherwise all criteria are combined with AND.
    ''' Example: category 3, department &lt;Any&gt;, outstanding-only checked and code AB'1 give
    ''' "ProductCategoryID = 3 AND DepartmentID &lt;&gt; 0  AND QTYOutStanding &gt; 0 AND
    ''' ProductCode = 'AB''1'".
    ''' </summary>
    Private Sub btnApplyFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyFilter.Click

        Try
            Dim sWhere As String
            Dim sProductCode As String

            If Me.pnlFilterContainer.Height = 64 Then

                If Len(Me.txtProductCode.Text) = 0 Then Exit Sub

                sProductCode = Me.txtProductCode.Text.Trim

                ' Doubling single quotes keeps a code such as AB'1 inside the quoted literal of
                ' the filter expression.
                sWhere = "ProductCode = '" & sProductCode.Replace("'", "''") & "'"
                Me.dvData = New DataView(Me.mdsReceivableProduct.Tables("tblProductList"), sWhere, "", DataViewRowState.CurrentRows)

            Else

                ' A value of 0 is the <Any> row that LoadLookups inserts. It becomes "<> 0", which
                ' drops products whose category is 0 or null instead of leaving the category
                ' unconstrained.
                If Me.cmbProductCategory.SelectedValue = 0 Then
                    sWhere = "ProductCategoryID <> 0 "
                Else
                    sWhere = "ProductCategoryID = " & Me.cmbProductCategory.SelectedValue
                End If

                If Me.cmbDepartment.SelectedValue = 0 Then
                    sWhere = sWhere & " AND DepartmentID <> 0 "
                Else
                    sWhere = sWhere & " AND DepartmentID = " & Me.cmbDepartment.SelectedValue
                End If

                If Me.chkOutstandingOnly.Checked Then
                    sWhere = sWhere & " AND QTYOutStanding > 0"
                End If

                If Len(Me.txtProductCode.Text) > 0 Then
                    sProductCode = Me.txtProductCode.Text.Trim
                    sWhere = sWhere & " AND ProductCode = '" & sProductCode.Replace("'", "''") & "'"
                End If

                Me.dvData = New DataView(Me.mdsReceivableProduct.Tables("tblProductList"), sWhere, "", DataViewRowState.CurrentRows)

            End If

            ' An empty result is never bound: the filter is cleared, which rebinds the full
            ' product list, and the method returns.
            If Me.dvData.Count = 0 Then
                MessageBox.Show("Cannot find product lines for the given filter criteria.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.btnClearFilter_Click(Nothing, Nothing)
                Exit Sub
            End If

            Me.BindProductGrid(True)

            ' Called with Nothing arguments to redo price editing and trackable binding for the
            ' new current row of the filtered grid.
            Me.dgProduct_MouseUp(Nothing, Nothing)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Also called with Nothing arguments from btnApplyFilter_Click when a filter matches no rows.
    ''' Index 0 in both combos is the &lt;Any&gt; row that LoadLookups inserts.
    ''' </summary>
    Private Sub btnClearFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearFilter.Click

        Try

            Me.txtProductCode.Text = ""
            Me.cmbProductCategory.SelectedIndex = 0
            Me.cmbDepartment.SelectedIndex = 0
            ' When the box was checked, this raises chkOutstandingOnly_CheckedChanged, which
            ' rebinds and, when locations exist, re-enables the panels before the rebind below.
            Me.chkOutstandingOnly.Checked = False
            ' Resets dvData to the table's DefaultView, so the grid again shows every product
            ' line.
            Me.dvData = Me.mdsReceivableProduct.Tables("tblProductList").DefaultView

            Me.BindProductGrid(True)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub chkOutstandingOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOutstandingOnly.CheckedChanged

        Try

            ' Both branches replace dvData, so any category, department or code filter set through
            ' Apply Filter is dropped here. Checked shows only lines with QTYOutStanding above 0,
            ' and unchecked shows every line.
            If Me.chkOutstandingOnly.Checked Then
                Me.dvData = New DataView(Me.mdsReceivableProduct.Tables("tblProductList"), "QTYOutStanding > 0", "", DataViewRowState.CurrentRows)
                Me.BindProductGrid(True)
            Else
                Me.dvData = Me.mdsReceivableProduct.Tables("tblProductList").DefaultView
                Me.BindProductGrid(True)
            End If


            ' With no lines left to show, both action panels are disabled. They are enabled again
            ' when the view has rows and the site has locations.
            If Me.dvData.Count = 0 Then
                Me.pnlTrackable.Enabled = False
                Me.pnlNonTrackable.Enabled = False
            ElseIf Me.mdsLookUp.Tables("tblLocation").Rows.Count > 0 Then
                Me.pnlTrackable.Enabled = True
                Me.pnlNonTrackable.Enabled = True
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Control characters such as Backspace pass through. Any other character that Char.IsNumber
    ''' rejects is swallowed with a beep, and characters it accepts fall through with Handled left
    ''' False.
    ''' </summary>
    Private Sub txtQuantity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNonTrackableReceivedQTY.KeyPress, txtNonTrackableRejectQTY.KeyPress, txtNonTrackableUndoDisregard.KeyPress, txtNonTrackableUndoReceive.KeyPress, txtNonTrackableDisregard.KeyPress, txtNonTrackableUndoReject.KeyPress, txtTrackableDisregard.KeyPress, txtTrackableUndodisregard.KeyPress

        Try
            If Char.IsControl(e.KeyChar) Then
                e.Handled = False
                Exit Sub
            ElseIf Not Char.IsNumber(e.KeyChar) Then
                e.Handled = True
                Beep()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a fresh mdsLookUp by merging three web-service results, each for the session's dealer
    ''' code, and binds the four combos to its tables.
    ''' </summary>
    Private Function LoadLookups()

        Try

            Me.mdsLookUp = New DataSet
            Me.mdsLookUp.Merge(oWS.ProductCategoryList(-1, cSession.DealerCode))
            Me.mdsLookUp.Merge(oWS.DepartmentList(cSession.DealerCode))
            Me.mdsLookUp.Merge(oWS.SiteLocationList(LogedInSiteID, True, False, False, False, cSession.DealerCode))

            ' Both location combos bind to the same DataTable through the form's BindingContext,
            ' so they share one CurrencyManager, and choosing a location in one moves the other to
            ' the same row.
            With Me.cmbLocation
                .DataSource = Me.mdsLookUp.Tables("tblLocation")
                .DisplayMember = "Name"
                .ValueMember = "LocationID"
            End With

            With Me.cmbTrackableLocation
                .DataSource = Me.mdsLookUp.Tables("tblLocation")
                .DisplayMember = "Name"
                .ValueMember = "LocationID"
            End With

            Dim drAnyCategory As DataRow

            ' An <Any> row with ID 0 is inserted at index 0 before binding, so
            ' btnClearFilter_Click can select it by index and btnApplyFilter_Click can read 0 as
            ' no category chosen.
            drAnyCategory = Me.mdsLookUp.Tables("tblProductCategory").NewRow
            With drAnyCategory
                .Item("ProductCategoryID") = 0
                .Item("Name") = "<Any>"
            End With

            Me.mdsLookUp.Tables("tblProductCategory").Rows.InsertAt(drAnyCategory, 0)

            With Me.cmbProductCategory
                .DataSource = Me.mdsLookUp.Tables("tblProductCategory")
                .DisplayMember = "Name"
                .ValueMember = "ProductCategoryID"
            End With

            Dim drAnyDepartment As DataRow

            ' The same <Any> row with ID 0 at index 0 is provided for departments.
            drAnyDepartment = Me.mdsLookUp.Tables("tblDepartment").NewRow
            With drAnyDepartment
                .Item("DepartmentID") = 0
                .Item("Name") = "<Any>"
            End With

            Me.mdsLookUp.Tables("tblDepartment").Rows.InsertAt(drAnyDepartment, 0)

            With Me.cmbDepartment
                .DataSource = Me.mdsLookUp.Tables("tblDepartment")
                .DisplayMember = "Name"
                .ValueMember = "DepartmentID"
            End With

        Catch ex As Exception
            ' Rethrowing hands the error to the Load handler, which shows it and skips the
            ' remaining load steps.
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Replaces mdsProductClassTracking with the list for the session's dealer code. A failure
    ''' propagates to the Load handler, which stops there and shows the error.
    ''' </summary>
    Private Function LoadProductClassTracking()

        Try

            mdsProductClassTracking = oWS.ProductClassTrackingList(cSession.DealerCode)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

End Class
