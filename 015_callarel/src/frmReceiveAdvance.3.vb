' Runs the advanced receiving screen for one goods received note, where every action works on the
' product in the grid's current row. The caller's received-products DataSet is stored and handed
' on to each child dialog. Disregard and undo disregard open the options dialog on the matching
' tblProductList row, with mode 1 or 2. Receive opens the simple receive dialog after closing any
' open owned copy. The three non-trackable buttons pass a typed quantity to the reject and undo
' helpers and then reload the detail panel, and the load methods fill the filter lookups and copy
' the cached barcode and tracking tables.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmReceiveAdvance
    Inherits callarel.frmBase

    ''' <summary>
    ''' While False, SelectionChanged exits at once, so neither the detail panel reload nor the
    ''' over-receive flag reset happens.
    ''' </summary>
    Private blBindReady As Boolean = True
    ''' <summary>
    ''' Only when True does LoadLookups also fetch the supplier's site container list for this site;
    ''' it starts False.
    ''' </summary>
    Private mbExpandBinBulk As Boolean = False

    ''' <summary>
    ''' The DataSet reference is kept as given and later passed to frmReceiveSimple and
    ''' frmProductSearchForGRN, so all of them work on the same object.
    ''' </summary>
    Public Sub New(ByVal iProductID As Integer, ByRef dsReceivedProducts As DataSet)
        InitializeComponent()
        mdsReceivedProducts = dsReceivedProducts
        miProductID = iProductID
    End Sub

    Private Sub btnDisregard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisregard.Click
        Dim cmDetails As CurrencyManager
        Dim drProduct As DataRow
        Dim drvSelected As DataRowView
        Dim oFForm As frmReceiveAdvancedOptions

        Try
            ' With no current grid row there is nothing to act on, so the click is ignored
            ' silently.
            If dgvProductDetails.CurrentRow Is Nothing Then Exit Sub
            If dgvProductDetails.CurrentRow.Index < 0 Then Exit Sub

            cmDetails = CType(BindingContext(dgvProductDetails.DataSource), CurrencyManager)
            drvSelected = CType(cmDetails.Current, DataRowView)
            ' The filter is built by joining the row's ProductID into the expression and the first
            ' match is taken; if no row matches, the (0) index throws and the Catch shows that
            ' message.
            drProduct = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & drvSelected.Item("ProductID"))(0)

            ' Products flagged bNotInPO = 1 get an information box instead, so only purchase order
            ' lines reach the options dialog.
            If drvSelected.Item("bNotInPO") <> 1 Then
                oFForm = New frmReceiveAdvancedOptions(1, drProduct)
                oFForm.SalestarOwner = Me
                oFForm.StartPosition = FormStartPosition.CenterScreen
                oFForm.ShowDialog()
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' here once the modal call returns.
                oFForm.Dispose()
            Else
                MessageBox.Show("Disregard is not allowed for products which are not in purchase order", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnUndoDisregard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndoDisregard.Click
        Dim cmDetails As CurrencyManager
        Dim drProduct As DataRow
        Dim drvSelected As DataRowView
        Dim oFForm As frmReceiveAdvancedOptions
        Try
            If dgvProductDetails.CurrentRow Is Nothing Then Exit Sub
            If dgvProductDetails.CurrentRow.Index < 0 Then Exit Sub

            cmDetails = CType(BindingContext(dgvProductDetails.DataSource), CurrencyManager)
            drvSelected = CType(cmDetails.Current, DataRowView)
            ' Same lookup as Disregard; the only difference from it is the mode value 2 passed to
            ' the options dialog below.
            drProduct = mdsReceivedProducts.Tables("tblProductList").Select("ProductID = " & drvSelected.Item("ProductID"))(0)

            If drvSelected.Item("bNotInPO") <> 1 Then
                oFForm = New frmReceiveAdvancedOptions(2, drProduct)
                oFForm.SalestarOwner = Me
                oFForm.StartPosition = FormStartPosition.CenterScreen
                oFForm.ShowDialog()
                oFForm.Dispose()
            Else
                MessageBox.Show("Undo disregard is not allowed for products which are not in purchase order", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Does exactly what OK does; neither button undoes anything done through the child dialogs.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnReceive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReceive.Click
        Dim cmDetails As CurrencyManager
        Dim drvSelected As DataRowView
        Dim iProductID As Integer
        Dim oFForm As Form
        Dim frmRecvSimple As frmReceiveSimple

        Try

            If dgvProductDetails.CurrentRow Is Nothing Then
                MessageBox.Show("Products should be selected to receive.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If dgvProductDetails.CurrentRow.Index < 0 Then
                MessageBox.Show("Products should be selected to receive.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' An absent or empty product list also ends the click, but without a message, unlike
            ' the grid checks above.
            If IsNothing(mdsReceivedProducts.Tables("tblProductList")) Then Exit Sub
            If mdsReceivedProducts.Tables("tblProductList").Rows.Count <= 0 Then Exit Sub

            cmDetails = CType(BindingContext(dgvProductDetails.DataSource), CurrencyManager)
            drvSelected = CType(cmDetails.Current, DataRowView)
            ' The product ID comes from the bound current row rather than from miProductID.
            iProductID = CInt(drvSelected.Item("ProductID"))

            ' At most one owned form named frmReceiveSimple is closed before a new one opens, so
            ' the modal dialog below never sits beside a second copy.
            For Each oFForm In Me.OwnedForms
                If oFForm.Name = "frmReceiveSimple" Then
                    oFForm.Close()
                    Exit For
                End If
            Next

            ' The dialog gets an empty first argument, the selected product ID and the shared
            ' DataSet.
            frmRecvSimple = New frmReceiveSimple("", iProductID, mdsReceivedProducts)
            frmRecvSimple.SalestarOwner = Me
            ' The GRN ID, the rights flag and the purchase order DataSet are copied onto the
            ' dialog before it is shown, since ShowDialog blocks until it closes.
            frmRecvSimple.iCurrentGRNID = Me.miGRNID
            frmRecvSimple.StartPosition = FormStartPosition.CenterScreen
            frmRecvSimple.bHasRights = bHasRights
            frmRecvSimple.DSPurchaseOrder = Me.mdsPurchaseOrder
            frmRecvSimple.ShowDialog()
            frmRecvSimple.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnNonTrckbleReject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNonTrckbleReject.Click
        Try
            If dgvProductDetails.CurrentRow Is Nothing Then
                MessageBox.Show("Products should be selected to receive.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If dgvProductDetails.CurrentRow.Index < 0 Then
                MessageBox.Show("Products should be selected to receive.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' An empty or non-numeric quantity is ignored without a message; digits only reach
            ' here by paste, because the KeyPress handler blocks other keys.
            If txtNTReject.Text.Length = 0 Then Exit Sub
            If Not IsNumeric(txtNTReject.Text) Then Exit Sub
            ' The quantity uses miProductID, which SelectionChanged keeps in step with the grid; a
            ' digit string too large for Integer, such as 9999999999, makes CType throw
            ' OverflowException, which the Catch reports.
            If Not RejectNonTrackableItem(CType(txtNTReject.Text, Integer), miProductID, False) Then Exit Sub

            ' The detail panel is reloaded only when the reject helper returns True.
            FillProductMoreInfo()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnNonTrckbleUndoRecve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNonTrckbleUndoRecve.Click
        Try
            If dgvProductDetails.CurrentRow Is Nothing Then
                MessageBox.Show("Products should be selected to receive.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If dgvProductDetails.CurrentRow.Index < 0 Then
                MessageBox.Show("Products should be selected to receive.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If txtNTUndoReceive.Text.Length = 0 Then Exit Sub
            If Not IsNumeric(txtNTUndoReceive.Text) Then Exit Sub

            ' The over-receive flag is reset to 0 before the undo runs, as SelectionChanged also
            ' does on each product change.
            SetOverReceivesToReturnPoolFlag(0)

            If Not UndoReceiveNonTrackableItem(CType(txtNTUndoReceive.Text, Integer), miProductID) Then Exit Sub

            FillProductMoreInfo()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnNonTrckbleUndoReject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNonTrckbleUndoReject.Click
        Try
            If dgvProductDetails.CurrentRow Is Nothing Then
                MessageBox.Show("Products should be selected to receive.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If dgvProductDetails.CurrentRow.Index < 0 Then
                MessageBox.Show("Products should be selected to receive.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If txtNTUndoReject.Text.Length = 0 Then Exit Sub
            If Not IsNumeric(txtNTUndoReject.Text) Then Exit Sub
            ' When the default return location check fails, the undo reject is not attempted.
            If Not CheckDefaultReturnLocation() Then Exit Sub

            ' Unlike the other two helpers, this one is given only the quantity and no product ID.
            If Not UndoRejectNonTrackableItem(CType(txtNTUndoReject.Text, Integer)) Then Exit Sub

            FillProductMoreInfo()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNew.Click
        Try
            Dim oFForm As frmProductSearchForGRN

            oFForm = New frmProductSearchForGRN(mdsReceivedProducts, miPOID, miGRNID, miSupplierID, mstrSupplier)
            oFForm.SalestarOwner = Me
            oFForm.StartPosition = FormStartPosition.CenterScreen
            oFForm.ShowDialog()
            oFForm.Dispose()

            ' The product search dialog works on the shared DataSet, so the grid is rebound and
            ' recoloured after it closes to show any rows it added.
            BindProductGrid()
            ColourGridRows()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvProductDetails_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvProductDetails.SelectionChanged
        Try
            Dim cmDetails As CurrencyManager
            Dim drvSelected As DataRowView

            ' The current bound row, not the clicked cell, sets miProductID, which the
            ' non-trackable buttons then use.
            If blBindReady = False Then Exit Sub
            cmDetails = CType(BindingContext(dgvProductDetails.DataSource), CurrencyManager)
            drvSelected = CType(cmDetails.Current, DataRowView)
            miProductID = CType(drvSelected.Item("ProductID"), Integer)
            FillProductMoreInfo()

            ' Any exception in this handler is discarded with no message, so a failed lookup
            ' leaves miProductID and the panel as they were.
            SetOverReceivesToReturnPoolFlag(0)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Pressing Enter in the code box or either filter combo applies the filter; other keys do
    ''' nothing here.
    ''' </summary>
    Private Sub txtProductCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProductCode.KeyUp, cmbProductCategory.KeyUp, cmbDepartment.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                ApplyFilter()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtNTReject_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNTReject.KeyPress, txtNTUndoReceive.KeyPress, txtNTUndoReject.KeyPress
        ' Only digit keys and Backspace are accepted, so no sign or decimal point can be typed. Pasted text
        ' skips this event, which is why the click handlers still check IsNumeric.
        e.Handled = Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back
    End Sub

#Region "Methods > Load"

    ''' <summary>
    ''' The category, department and site location lists are merged into a fresh mdsLookUp, which
    ''' replaces any earlier one.
    ''' </summary>
    Private Function LoadLookups()
        Dim drNew As DataRow
        Dim drNewT As DataRow
        Try
            mdsLookUp = New DataSet
            mdsLookUp.Merge(oWS.ProductCategoryList(-1, cSession.DealerCode))
            mdsLookUp.Merge(oWS.DepartmentList(cSession.DealerCode))
            mdsLookUp.Merge(oWS.SiteLocationList(mCommon.LogedInSiteID, True, False, False, False, cSession.DealerCode))
            ' The container list is merged only in expanded bin mode, and its table becomes part
            ' of the same lookup DataSet.
            If mbExpandBinBulk Then mdsLookUp.Merge(oWS.ProductSiteContainerListForGRN(miSupplierID, 0, cSession.LogedInSiteID, cSession.DealerCode))

            drNew = mdsLookUp.Tables("tblProductCategory").NewRow
            With drNew
                .Item("ProductCategoryID") = 0
                .Item("Name") = "<Any>"
            End With
            ' The "<Any>" row with ID 0 is inserted at position 0 before the combo is bound, so it
            ' is the first item listed.
            mdsLookUp.Tables("tblProductCategory").Rows.InsertAt(drNew, 0)
            With Me.cmbProductCategory
                .DataSource = mdsLookUp.Tables("tblProductCategory")
                .DisplayMember = "Name"
                .ValueMember = "ProductCategoryID"
            End With

            drNewT = mdsLookUp.Tables("tblDepartment").NewRow
            With drNewT
                .Item("DepartmentID") = 0
                .Item("Name") = "<Any>"
            End With
            ' The department combo gets the same "<Any>" row with ID 0 at the top, again added
            ' before DataSource is set.
            mdsLookUp.Tables("tblDepartment").Rows.InsertAt(drNewT, 0)
            With cmbDepartment
                .DataSource = mdsLookUp.Tables("tblDepartment")
                .DisplayMember = "Name"
                .ValueMember = "DepartmentID"
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub LoadTablesFromCache()

        Try
            ' Three session cache tables are merged into a new DataSet here, so this form reads
            ' its own mdsCache rather than cSession.dsCache.
            mdsCache = New DataSet
            mdsCache.Merge(cSession.dsCache.Tables("tblProductBarcode"))
            mdsCache.Merge(cSession.dsCache.Tables("tblProductClassTracking"))
            mdsCache.Merge(cSession.dsCache.Tables("tblTrackableItem"))

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub LoadTrackableFormats()

        Try
            ' Only the tblTrackableFormat table of the returned DataSet is kept; any failure is
            ' shown and leaves mdtTrackableFormatAll unchanged.
            mdtTrackableFormatAll = oWS.TrackableFormatList(0, cSession.DealerCode).Tables("tblTrackableFormat")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
