' Drives the supplier return note screen. On load it chooses the credit-note or return-note
' layout, loads the record into mdsMain, merges and binds lookups, and binds the product grid.
' Toolbar buttons then change status through each button's Tag, navigate between records, switch
' modes, open a saved return and save it. Items are added either through the detail dialog or by
' scanning a code, both working on the shared mdsMain and strScanText, and both paths end by
' recalculating totals. Option Compare Text makes string comparisons here, such as the button Name
' check, case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmSupplierReturnNote
    Inherits callarel.frmBase

#Region "Properties"

    ''' <summary>
    ''' Returns whatever text the site label currently shows, so it only reflects what was last
    ''' written to that label.
    ''' </summary>
    Public ReadOnly Property SiteName() As String
        Get
            Return Me.lblReturnSite.Text
        End Get
    End Property

    Public ReadOnly Property SupplierName() As String
        Get
            ' Gives the supplier's display text as the combo renders it, not its SelectedValue
            ' (which is kept in miSupplierID).
            Return Me.cmbSupplier.GetItemText(cmbSupplier.SelectedItem)
        End Get
    End Property

#End Region


    ''' <summary>
    ''' The order matters: miStatus is set before setProcess, the ID is normalised before LoadData,
    ''' and lookups are merged before BindLookups and the grid binding use them.
    ''' </summary>
    Private Sub frmSupplierReturnNote_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim showCostValue As Boolean
        Try

            'Mod: Credit Note mode or Returned Note Mode
            If mbWithCreditNoteDetails = True Then
                Me.pnlFooterMain.Visible = False

                Me.pnlDetails.Visible = False
                Me.pnlCreditDetails.Visible = True
                Me.pnlFooterCredit.Visible = True
                miStatus = TStatus.ReceivedCreditNote
            Else
                Me.pnlFooterMain.Visible = True
                Me.pnlDetails.Visible = True
                Me.pnlCreditDetails.Visible = False
                Me.pnlFooterCredit.Visible = False
                miStatus = TStatus.Open
            End If

            setProcess()

            NavTitleChange()

            ' Any ID of zero or below becomes -1, e.g. 0 gives -1 while 7 stays 7, so LoadData
            ' always receives either a real ID or -1.
            miSupplierReturnID = CInt(IIf(miSupplierReturnID > 0, miSupplierReturnID, -1))

            mdsMain = LoadData(miSupplierReturnID)

            ' A failed merge leaves silently, so the lookups, grid, mode and cost columns are not
            ' set up.
            If MergeLookups() = False Then Exit Sub

            BindLookups()

            BindProductGrid()

            ChangeMode(TMode.Start)

            ' Price and total columns are shown only when cost display is allowed, and pnlShowCost
            ' is shown in exactly the opposite case.
            showCostValue = mCommon.IsCostShow()
            Me.ProductPrice.Visible = showCostValue
            Me.Total.Visible = showCostValue
            Me.pnlShowCost.Visible = Not (showCostValue)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    'when click dispatch button,first checking whether it is creating from
    'form supplier despatch or not
    Private Sub ReturingProcess(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendForAuthorised.Click, btnStatusResponded.Click, btnStatusFinalise.Click, btnDispatch.Click, btnStatusCancel.Click, btnComplete.Click

        Try

            ' Every handled control is cast to Button, and the name check ignores case because of
            ' Option Compare Text.
            If CType(sender, Button).Name = "btnDispatch" Then
                ' if despatch button is clicked ,then check whether it is created from form supplier despatch or not ?

                If FormLoaded("frmSupplierDespatch") = True Then
                    'if it is create from supplier despatch, then do not allow to go more ahead
                    Exit Sub
                End If

            End If

            ' The button's Tag carries the new status code, so each status button's Tag must
            ' convert to an integer; a failed conversion is reported by the Catch and the status
            ' stays unchanged. SetStatus runs before setProcess so the process reflects the new
            ' status.
            miStatus = CInt(CType(sender, Button).Tag)

            'set status
            SetStatus()

            setProcess()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnNavNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavNext.Click

        Try
            Call NavNext()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub btnNavPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavPrevious.Click

        Try
            Call NavPrevious()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        Try
            ChangeMode(TMode.Add)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click

        Try
            ChangeMode(TMode.Start)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnSelectItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectItems.Click


        ' Using disposes the dialog on every exit path, including the early Exit Sub when no
        ' supplier is chosen.
        Using frmSupplierReturnNoteDetail As New frmSupplierReturnNoteDetail

            Try
                'check whether a supplier is selected
                If Me.cmbSupplier.SelectedIndex < 0 Then
                    MessageBox.Show("Please select a supplier.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' The trimmed scan text is placed in the form field before the dialog opens, and
                ' the dialog is given this form as its owner.
                strScanText = Me.txtScanItem.Text.Trim()
                ' The supplier is locked as soon as item selection starts, even if the dialog is
                ' then cancelled.
                Me.cmbSupplier.Enabled = False
                frmSupplierReturnNoteDetail.CalritroOwner = Me

                frmSupplierReturnNoteDetail.StartPosition = FormStartPosition.CenterScreen
                Dim miDialogResult As DialogResult
                miDialogResult = frmSupplierReturnNoteDetail.ShowDialog()

                If miDialogResult = DialogResult.OK Then
                    ' The grid is bound again only when the dataset holds modified rows.
                    If Not mdsMain.GetChanges(DataRowState.Modified) Is Nothing Then
                        BindProductGrid()
                        Me.cmbSupplier.Enabled = False
                    End If
                End If
                ' Scan text is cleared and totals recalculated whatever the dialog result was.
                Me.txtScanItem.Text = ""
                strScanText = ""
                CalculateTotal()
            Catch ex As Exception

                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

            End Try
        End Using


    End Sub

    Private Sub cmbSupplier_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSupplier.SelectedValueChanged

        Try
            ' A Nothing value converts to 0; a value that cannot convert throws, and that is
            ' swallowed, leaving miSupplierID at its previous value.
            miSupplierID = CType(cmbSupplier.SelectedValue, Integer)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click


        Try
            Save(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click


        Using frmSupplierReturnSearch As New frmSupplierReturnSearch

            Try
                ' Only an OK result loads the chosen return; cancelling leaves the current data
                ' and mode untouched.
                If frmSupplierReturnSearch.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    miSupplierReturnID = frmSupplierReturnSearch.SupplierReturnID
                    ' The loaded record is merged into the existing mdsMain rather than replacing
                    ' it, so the dataset object already bound to the controls stays the same.
                    MergeData(mdsMain, LoadData(miSupplierReturnID))
                    'change to edit mode 
                    ChangeMode(TMode.Edit)
                    ' Bound again, as after Select Items: under Mono the grid's columns show their rows' values
                    ' only once it is bound after BindProductGrid named their DataPropertyName.
                    BindProductGrid()

                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End Using

    End Sub

    Private Sub txtScanItem_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScanItem.KeyUp
        Try
            ' Only the Enter key acts, and blank text is ignored before the supplier check so an
            ' empty Enter gives no message.
            If e.KeyCode = Keys.Enter Then

                If Me.txtScanItem.Text.Trim() = "" Then
                    Exit Sub
                End If
                'check whether a supplier is selected
                If Me.cmbSupplier.SelectedIndex < 0 Then
                    MessageBox.Show("Please select a supplier.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.cmbSupplier.Select()
                    Exit Sub
                End If

                Me.strScanText = Me.txtScanItem.Text.Trim()

                Dim frmSupplierReturnNoteDetail As New frmSupplierReturnNoteDetail
                frmSupplierReturnNoteDetail.CalritroOwner = Me

                ' CheckScanTest's result picks the path: 1 opens the detail dialog, 2 adds the
                ' item directly, 0 and -1 both report that the product was not found, and any
                ' other value does nothing.
                Select Case frmSupplierReturnNoteDetail.CheckScanTest(strScanText)
                    Case 1

                        frmSupplierReturnNoteDetail.StartPosition = FormStartPosition.CenterScreen
                        frmSupplierReturnNoteDetail.ShowDialog()

                    Case 2
                        frmSupplierReturnNoteDetail.ScanItemFromOutSide()
                        ' Bound again, as after Select Items, so that under Mono the scanned item's line shows its values.
                        BindProductGrid()
                    Case 0
                        MessageBox.Show("Cannot find product.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Case -1
                        MessageBox.Show("Cannot find product.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Select

                ' This dialog is not in a Using block, so it is disposed explicitly once the
                ' Select Case finishes.
                frmSupplierReturnNoteDetail.Dispose()

                ' The box is cleared and refocused for the next scan, then totals are recalculated
                ' whichever path was taken.
                Me.txtScanItem.Text = ""
                Me.strScanText = ""
                Me.txtScanItem.Select()

                CalculateTotal()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnIncreaseQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncreaseQty.Click

        Try

            'check whether or not there is any sale item to be edited
            If IsNothing(mdsMain) Then Exit Sub
            ' Nothing happens unless the dataset exists and holds at least one item row with a
            ' positive Quantity.
            If mdsMain.Tables("tblSupplierReturnItem").Rows.Count <= 0 Then Exit Sub

            If mdsMain.Tables("tblSupplierReturnItem").Select("Quantity>0").Length <= 0 Then Exit Sub

            'make the currency maanger of the grid view control to be used
            Dim myCurrencyMgr As CurrencyManager = CType(Me.BindingContext(Me.dgvDetails.DataSource, Me.dgvDetails.DataMember), CurrencyManager)


            ' The grid's current row index is used to index mdvProductList, so the grid's row
            ' order must match that view; with no current row this throws and is reported by the
            ' Catch.
            Dim dvrSelected As DataRowView = mdvProductList(Me.dgvDetails.CurrentRow.Index)

            Dim drModified As DataRow

            Dim iCurrentQtyInReturnGroup As Integer

            ' The product ID and name are stored in form fields before the trackable dialog opens,
            ' and that dialog is given this form as its owner.
            miCurrentProductID = CInt(dvrSelected.Row.Item("ProductID"))
            msCurrentProductName = CStr(dvrSelected.Row.Item("ProductName"))

            ' Trackable items are not incremented here; the trackable dialog is opened in STORENOW
            ' mode instead.
            If Convert.ToBoolean(dvrSelected.Row.Item("bTrackable")) = True Then

                miTrackableMode = TrackableMode.STORENOW
                Dim frmSupplierReturnTrackableItem As New frmSupplierReturnTrackableItem

                frmSupplierReturnTrackableItem.CalritroOwner = Me
                frmSupplierReturnTrackableItem.StartPosition = FormStartPosition.CenterScreen
                frmSupplierReturnTrackableItem.ShowDialog()

                frmSupplierReturnTrackableItem.Dispose()


            Else

                'point to the correspending product in tblSupplierReturnDetail
                drModified = mdsMain.Tables("tblSupplierReturnDetail").Select("ProductID=" & CStr(miCurrentProductID))(0)

                iCurrentQtyInReturnGroup = CInt(drModified.Item("QtyInReturnPool"))

                ' The limit comes from the detail row while the changes go to the selected item
                ' row. For example, Quantity 3 against a pool of 3 shows the message; Quantity 2
                ' against a pool of 3 raises Quantity to 3 and lowers the selected row's
                ' QtyInReturnPool by 1.
                If dvrSelected.Row.Item("Quantity") >= iCurrentQtyInReturnGroup Then
                    MessageBox.Show("Return quantity cannot exceed the quantity in return pool", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else

                    'increase the quantity
                    dvrSelected.Row.Item("Quantity") = dvrSelected.Row.Item("Quantity") + 1

                    'deducte the quantity in return pool
                    dvrSelected.Row.Item("QtyInReturnPool") = dvrSelected.Row.Item("QtyInReturnPool") - 1

                End If

            End If

            'refresh the price and total
            'if the when edit resultsthe quantity to be zero, there will be an exception 
            CalculateTotal()


        Catch ex As Exception
            ' Any error in the steps above, including a missing current row or detail row, ends up
            ' as a single error message and leaves the quantities as they were when it was raised.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
