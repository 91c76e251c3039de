' Runs the advanced goods-receive screen for one despatch, reading and changing the product and
' item rows held in the dataset mdsReceivedProducts. Load hides or shows the cost columns, loads
' the tables, binds the product grid through the view dvData and puts the grid on a starting row.
' The grid's binding position, read through its CurrencyManager, decides which product later
' actions use. For tracked items the buttons work on rows of Table1 for the current despatch
' detail; for untracked products they act on a typed quantity and on miProductID. Several
' properties pass their values through to whichever of two form types is set as CalritroOwner.
' With Option Compare Text, string comparisons here ignore case, including the form and radio
' button name checks.
Option Compare Text

Imports Calritro.View.Common


Partial Public Class frmInternalReceiveAdvance
    Inherits frmBase

#Region "Object Parameters"

    ''' <summary>
    ''' Each of these four setters stores its value in a module field (miGRNID, miDespatchID,
    ''' miSupplierID, mstrSupplier) that the rest of the class reads; miGRNID is passed on to the
    ''' simple receive form opened by the Receive button.
    ''' </summary>
    Public Property iCurrentGRNID
        Set(ByVal Value)

            miGRNID = Value

        End Set
        Get

        End Get
    End Property

    Public Property iCurrentDespatchID
        Set(ByVal Value)

            miDespatchID = Value

        End Set
        Get

        End Get
    End Property

    Public Property iCurrentSupplierID
        Set(ByVal Value)

            miSupplierID = Value

        End Set
        Get

        End Get
    End Property

    Public Property iCurrentSupplier
        Set(ByVal Value)

            mstrSupplier = Value

        End Set
        Get

        End Get
    End Property

    ''' <summary>
    ''' The value lives on the owner form, not here, so a write stays on that owner after this form
    ''' closes; if the owner is neither frmGRNInternal nor frmInternalReceiveSimple, the setter
    ''' changes nothing.
    ''' </summary>
    Public Property TempNewPODID() As Integer

        Get
            ' The cast needs the namespace-qualified type, because CalritroOwner is used here only
            ' through its base type.
            If TypeOf CalritroOwner Is frmGRNInternal Then
                Return DirectCast(CalritroOwner, callarel.frmGRNInternal).TempNewPODID
            ElseIf TypeOf CalritroOwner Is frmInternalReceiveSimple Then
                Return DirectCast(CalritroOwner, callarel.frmInternalReceiveSimple).TempNewPODID
            Else

            End If
        End Get
        Set(ByVal value As Integer)
            If TypeOf CalritroOwner Is frmGRNInternal Then
                DirectCast(CalritroOwner, callarel.frmGRNInternal).TempNewPODID = value

            ElseIf TypeOf CalritroOwner Is frmInternalReceiveSimple Then
                DirectCast(CalritroOwner, callarel.frmInternalReceiveSimple).TempNewPODID = value

            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pass-through to the owner as TempNewPODID, checking the same two owner types in the
    ''' same order.
    ''' </summary>
    Public Property NewTempID() As Integer

        Get
            If TypeOf CalritroOwner Is frmGRNInternal Then
                Return DirectCast(CalritroOwner, callarel.frmGRNInternal).NewTempID
            ElseIf TypeOf CalritroOwner Is frmInternalReceiveSimple Then
                Return DirectCast(CalritroOwner, callarel.frmInternalReceiveSimple).NewTempID
            Else

            End If
        End Get
        Set(ByVal value As Integer)
            If TypeOf CalritroOwner Is frmGRNInternal Then
                DirectCast(CalritroOwner, callarel.frmGRNInternal).NewTempID = value
            ElseIf TypeOf CalritroOwner Is frmInternalReceiveSimple Then
                DirectCast(CalritroOwner, callarel.frmInternalReceiveSimple).NewTempID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pass-through as the two properties above, so the site value seen here is always the
    ''' owner's current one.
    ''' </summary>
    Public Property DispatchSiteID() As Integer

        Get
            If TypeOf CalritroOwner Is frmGRNInternal Then
                Return DirectCast(CalritroOwner, callarel.frmGRNInternal).DispatchSiteID
            ElseIf TypeOf CalritroOwner Is frmInternalReceiveSimple Then
                Return DirectCast(CalritroOwner, callarel.frmInternalReceiveSimple).DispatchSiteID
            Else

            End If
        End Get
        Set(ByVal value As Integer)
            If TypeOf CalritroOwner Is frmGRNInternal Then
                DirectCast(CalritroOwner, callarel.frmGRNInternal).DispatchSiteID = value
            ElseIf TypeOf CalritroOwner Is frmInternalReceiveSimple Then
                DirectCast(CalritroOwner, callarel.frmInternalReceiveSimple).DispatchSiteID = value
            End If
        End Set
    End Property

#End Region

#Region "Form Events"

    Private Sub frmInternalReceiveAdvance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim bIsChecked As Boolean
            ' One flag controls both cost columns, so price and total are shown or hidden
            ' together.
            bIsChecked = mCommon.IsCostShow()
            ProductPrice.Visible = bIsChecked
            Total.Visible = bIsChecked
            Me.Text = Calritro.View.Common.mCommon.TranslateText("goods receive", "")

            LoadLookups()
            LoadTablesFromCache()
            LoadTrackableFormats()

            AddSelectedToTrackableDS()

            ' DefaultView is the one shared view of the table, so the outstanding-only checkbox's
            ' unchecked branch binds this same instance again.
            dvData = mdsReceivedProducts.Tables("tblProductList").DefaultView
            BindProductGrid()

            ' A miProductID of -1 means no product was chosen before load, so the first row is
            ' used; any other value selects the row with that ProductID.
            If miProductID = -1 Then
                SelectFirstRowOfProductGrid()
            Else
                SelectGridRowByProductID(miProductID)
            End If

            CheckCompleteStatus()

        Catch ex As Exception
            ' Each handler in this class ends the same way: the exception's message is shown with
            ' the same caption, and the error does not leave the event.
            MessageBox.Show(ex.Message, "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The Advanced and Simple buttons only resize the filter panel, to 100 and 50 pixels.
    ''' </summary>
    Private Sub btnAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            pnlFilterContainer.Height = 100
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSimple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            pnlFilterContainer.Height = 50
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnApplyFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyFilter.Click
        ApplyFilter()
    End Sub

    Private Sub btnClearFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearFilter.Click
        Try
            txtProductCode.Text = ""
            ' Index 0 needs at least one item in each combo; an empty combo throws here and the
            ' Catch below reports it.
            cmbProductCategory.SelectedIndex = 0
            cmbDepartment.SelectedIndex = 0
            ' If the box was checked, this raises chkOutstandingOnly_CheckedChanged, which binds
            ' DefaultView; the lines below then replace that with a new unfiltered view.
            chkOutstandingOnly.Checked = False

            dvData = New DataView(mdsReceivedProducts.Tables("tblProductList"))
            BindProductGrid()

            SelectFirstRowOfProductGrid()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkOutstandingOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOutstandingOnly.CheckedChanged

        Try
            If chkOutstandingOnly.Checked Then
                ' Keeps only rows whose QTYOutStanding is above zero, so a row with 0 left to
                ' receive is hidden; CurrentRows leaves out deleted rows.
                dvData = New DataView(mdsReceivedProducts.Tables("tblProductList"), "QTYOutStanding > 0", "", DataViewRowState.CurrentRows)
                BindProductGrid()

            Else
                dvData = mdsReceivedProducts.Tables("tblProductList").DefaultView
                BindProductGrid()
            End If

            ' When no product is left after filtering, the tracked-item list is bound with a
            ' DespatchDetailID = 0 filter rather than keeping the last product's items on screen.
            If dvData.Count > 0 Then
                SelectFirstRowOfProductGrid()
            Else

                Dim strSelect As String
                strSelect = "DespatchDetailID = 0"
                BindTrackable(strSelect)

            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvProductDetails_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvProductDetails.MouseUp
        Try

            If IsNothing(dgvProductDetails.CurrentRow) Then
                Exit Sub
            End If

            If dgvProductDetails.CurrentRow.Index >= 0 Then

                Dim cm As CurrencyManager
                Dim dRowView As DataRowView

                ' The CurrencyManager's Current is the row view at the grid's binding position,
                ' which is the row the user just clicked.
                cm = Me.BindingContext(dgvProductDetails.DataSource)
                dRowView = cm.Current

                ' miProductID is set here, on load and by the non-trackable buttons from the current
                ' row. The non-trackable buttons act on this value.
                miProductID = CInt(dRowView.Item("ProductID"))
                FillProductMoreInfo()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged

        Try
            ' Works on the whole Table1, not on the filtered tracked grid, so rows hidden by the
            ' status radio buttons are also set or cleared.
            If mdsReceivedProducts.Tables("Table1").Select("DespatchDetailID = " & miDespatchDetailID).Length <= 0 Then
                Exit Sub

            End If

            Dim bVal As Boolean

            ' Other handlers set chkSelectAll.Checked to False after an action; when it was
            ' checked, this runs again and clears Selected on every row of the current detail.
            If chkSelectAll.Checked Then
                bVal = True
            Else
                bVal = False
            End If

            Dim drSelectedRows As DataRow()
            Dim i As Integer
            drSelectedRows = mdsReceivedProducts.Tables("Table1").Select("DespatchDetailID = " & miDespatchDetailID)
            For i = 0 To drSelectedRows.Length - 1
                drSelectedRows(i).Item("Selected") = bVal
            Next

            dgvTrackableInfo.Refresh()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub rbtnAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnAll.CheckedChanged, rbtnInStock.CheckedChanged, rbtnReturnPool.CheckedChanged
        Try
            ' Exits when dv has not been assigned yet or its table is empty, so a radio change
            ' during setup does not try to bind.
            If IsNothing(dv) Then
                Exit Sub
            End If

            If dv.Table.Rows.Count <= 0 Then
                Exit Sub
            End If

            Dim cm As CurrencyManager
            Dim dRowView As DataRowView

            cm = BindingContext.Item(dgvProductDetails.DataSource)
            dRowView = cm.Current

            Dim strSQL As String

            ' Item(0) of the current product row is used as the despatch detail ID; for example 42
            ' with In Stock chosen gives "DespatchDetailID = 42 AND ItemStatusID = 1".
            strSQL = "DespatchDetailID = " & dRowView.Item(0)

            ' Both the radio button being cleared and the one being set raise this event; the
            ' Checked test in each case means a cleared button adds no status condition, and All
            ' never adds one.
            Select Case CType(sender, RadioButton).Name

                Case "rbtnAll"
                    If rbtnAll.Checked Then


                    End If

                Case "rbtnInStock"
                    If rbtnInStock.Checked Then
                        strSQL = strSQL & " AND ItemStatusID = 1"

                    End If

                Case "rbtnReturnPool"
                    If rbtnReturnPool.Checked Then
                        strSQL = strSQL & " AND ItemStatusID = 6"

                    End If

            End Select

            BindTrackable(strSQL)
            ' Clearing select-all after rebinding triggers chkSelectAll_CheckedChanged when it was
            ' checked, so no hidden row stays selected.
            chkSelectAll.Checked = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnReject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReject.Click
        Try
            If dgvProductDetails.CurrentRow Is Nothing Then Exit Sub
            If dgvProductDetails.CurrentRow.Index < 0 Then Exit Sub

            ' Reject goes ahead only when CheckDefaultReturnLocation returns True; Undo Reject
            ' uses the same check, while Undo Receive does not.
            If CheckDefaultReturnLocation() Then

                RejectTrackableItem(False)
                chkSelectAll.Checked = False

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnUndoReceive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndoReceive.Click
        Try
            UndoReceiveTrackableItem()

            chkSelectAll.Checked = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnUndoReject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndoReject.Click
        Try

            If CheckDefaultReturnLocation() Then
                UndoRejectTrackableItem()
                chkSelectAll.Checked = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnDisregard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisregard.Click
        Try
            Dim cm As CurrencyManager
            Dim dRowView As DataRowView
            cm = Me.BindingContext(dgvProductDetails.DataSource)
            dRowView = cm.Current

            Dim drProductInfo As DataRow

            ' Looks up the full product row by ProductID; if no row matches, indexing (0) throws
            ' and the Catch shows the message.
            drProductInfo = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & dRowView.Item("ProductID"))(0)

            ' Products flagged bNotInPO = 1 cannot be disregarded; every other value opens the
            ' options dialog in mode 1.
            If dRowView.Item("bNotInPO") <> 1 Then
                Dim objfrm As New frmReceiveAdvancedOptions(1, drProductInfo)
                objfrm.CalritroOwner = Me
                objfrm.StartPosition = FormStartPosition.CenterScreen
                objfrm.ShowDialog()
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' here once the dialog returns.
                objfrm.Dispose()

            Else
                MessageBox.Show("Disregard is not allowed for products which are not in purchase order", "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnUndoDisregard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndoDisregard.Click
        Try
            Dim cm As CurrencyManager
            Dim dRowView As DataRowView
            cm = Me.BindingContext(dgvProductDetails.DataSource)
            dRowView = cm.Current

            Dim drProductInfo As DataRow

            drProductInfo = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & dRowView.Item("ProductID"))(0)

            If dRowView.Item("bNotInPO") <> 1 Then
                ' Same lookup and bNotInPO rule as Disregard, but the options dialog opens in mode
                ' 2.
                Dim objFrm As New frmReceiveAdvancedOptions(2, drProductInfo)
                objFrm.CalritroOwner = Me
                objFrm.StartPosition = FormStartPosition.CenterScreen
                objFrm.ShowDialog()
                objFrm.Dispose()
            Else
                MessageBox.Show("Undo disregard is not allowed for products which are not in purchase order", "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' OK and Cancel both only call Close; nothing here sets a different result for the
            ' two.
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnReceive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReceive.Click
        Try

            If dgvProductDetails.CurrentRow Is Nothing Then
                MessageBox.Show("Products should be selected to receive.", "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Exit Sub
            End If

            If dgvProductDetails.CurrentRow.Index < 0 Then
                MessageBox.Show("Products should be selected to receive.", "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Exits without a message when the product list table is missing or has no rows,
            ' unlike the selection checks above.
            If IsNothing(mdsReceivedProducts.Tables("tblProductList")) Then
                Exit Sub

            ElseIf mdsReceivedProducts.Tables("tblProductList").Rows.Count <= 0 Then
                Exit Sub

            End If

            Dim cm As CurrencyManager
            Dim dRowView As DataRowView
            Dim iProductID As Integer

            cm = Me.BindingContext(dgvProductDetails.DataSource)
            dRowView = cm.Current
            iProductID = CInt(dRowView.Item("ProductID"))

            ' Closes the first owned form named frmInternalReceiveSimple, ignoring case, before
            ' opening a new one, so only one of them is open at a time.
            For Each frm As Form In Me.OwnedForms
                If frm.Name = "frmInternalReceiveSimple" Then
                    frm.Close()
                    Exit For
                End If
            Next

            ' The simple form gets this form's dataset, the chosen ProductID and mbActualCost, and
            ' is given this form as CalritroOwner and the GRN ID before it is shown.
            Dim objfrm As New frmInternalReceiveSimple("", iProductID, mdsReceivedProducts, mbActualCost)
            objfrm.CalritroOwner = Me
            objfrm.iCurrentGRNID = miGRNID
            objfrm.StartPosition = FormStartPosition.CenterScreen
            objfrm.ShowDialog()
            objfrm.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try


    End Sub

#End Region

#Region "Non-Trackable"

    Private Sub btnNonTrckbleReject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNonTrckbleReject.Click
        Try
            If dgvProductDetails.CurrentRow Is Nothing Then
                MessageBox.Show("Products should be selected to receive.", "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Exit Sub
            End If

            If dgvProductDetails.CurrentRow.Index < 0 Then
                MessageBox.Show("Products should be selected to receive.", "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Exit Sub
            End If

            ' An empty or non-numeric quantity exits without a message. IsNumeric accepts
            ' decimals, and CInt rounds half to even, so "2.5" becomes 2 and "3.5" becomes 4.
            If txtNTReject.Text.Length = 0 Then Exit Sub
            If IsNumeric(txtNTReject.Text) = False Then Exit Sub

            ' miProductID is set from the current row before the call, so the more-info panel
            ' refreshed afterwards shows the same product.
            miProductID = CInt(CType(dgvProductDetails.CurrentRow.DataBoundItem, DataRowView).Item("ProductID"))


            ' The panel is refreshed only when RejectNonTrackableItem returns True.
            If Not RejectNonTrackableItem(CInt(txtNTReject.Text), miProductID, False) Then
                Exit Sub
            End If

            FillProductMoreInfo()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnNonTrckbleUndoRecve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNonTrckbleUndoRecve.Click
        Try
            If dgvProductDetails.CurrentRow Is Nothing Then
                MessageBox.Show("Products should be selected to receive.", "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Exit Sub
            End If

            If dgvProductDetails.CurrentRow.Index < 0 Then
                MessageBox.Show("Products should be selected to receive.", "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Exit Sub
            End If

            If txtNTUndoReceive.Text.Length = 0 Then Exit Sub
            If IsNumeric(txtNTUndoReceive.Text) = False Then Exit Sub

            miProductID = CInt(CType(dgvProductDetails.CurrentRow.DataBoundItem, DataRowView).Item("ProductID"))

            ' The over-receive flag is set back to 0 before the undo, as on every change of grid
            ' selection.
            Call SetOverReceivesToReturnPoolFlag(0)

            If Not UndoReceiveNonTrackableItem(CInt(txtNTUndoReceive.Text), miProductID) Then Exit Sub

            FillProductMoreInfo()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnNonTrckbleUndoReject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNonTrckbleUndoReject.Click
        Try
            If dgvProductDetails.CurrentRow Is Nothing Then
                MessageBox.Show("Products should be selected to receive.", "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Exit Sub
            End If

            If dgvProductDetails.CurrentRow.Index < 0 Then
                MessageBox.Show("Products should be selected to receive.", "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Exit Sub
            End If

            If txtNTUndoReject.Text.Length = 0 Then Exit Sub
            If IsNumeric(txtNTUndoReject.Text) = False Then Exit Sub

            ' UndoRejectNonTrackableItem is given only the quantity, so miProductID must be set
            ' from the current row before it is called.
            miProductID = CInt(CType(dgvProductDetails.CurrentRow.DataBoundItem, DataRowView).Item("ProductID"))

            ' Undo reject needs the default return location check to pass, like the tracked reject
            ' and undo-reject buttons.
            If CheckDefaultReturnLocation() = False Then Exit Sub

            If UndoRejectNonTrackableItem(CInt(txtNTUndoReject.Text)) = False Then Exit Sub

            FillProductMoreInfo()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Temporary Functions Area"

    Private Sub btnAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNew.Click

    End Sub

    Private Sub dgvProductDetails_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvProductDetails.SelectionChanged
        Try
            ' Every move of the grid selection sets the over-receive flag back to 0; any exception
            ' here is ignored and no message is shown.
            Call SetOverReceivesToReturnPoolFlag(0)
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
