' The form receives goods against a purchase order: it loads lookups and the receivable lines into
' the shared dataset mdsReceivableProduct, then lets the user receive, reject, disregard or undo
' quantities per product. Choosing a product row in dgProduct rebinds the trackable and pricing
' views, and iSelectedItem remembers that row. Each action button checks its text box, then passes
' the value to a helper. Receiving more than is outstanding needs user right 1007 at level 2 and a
' default return location. Most handlers show any exception in a message box. Option Compare Text
' makes string comparisons here, including the Select Case on radio button names, ignore case.
Option Compare Text

Imports calritro.View.Common.mCommon
Imports calritro.View.Common
Imports calritro.View.Common.cSession
Imports calritro.View.UserControls
Imports Calritro.Reports

Partial Public Class frmReceive
    Inherits frmBase
#Region " Windows Form Designer generated code "

    Public Property iCurrentGRNID() As Object
        Set(ByVal Value As Object)
            iGRNID = Value
        End Set

        Get

        End Get
    End Property

    Public Property iCurrentSupplierID() As Object
        Set(ByVal Value As Object)
            iSupplierID = Value
        End Set

        Get

        End Get
    End Property

    Public Property iCurrentPurchaseOrderID() As Object
        Set(ByVal Value As Object)
            iPOID = Value
        End Set

        Get

        End Get
    End Property

    ''' <summary>
    ''' Exposes the dataset the rest of the form reads and edits; tables tblProductList,
    ''' tblGRNDetail and Table1 are taken from it below.
    ''' </summary>
    Public Property mdsReceivableGoods() As Object
        Set(ByVal Value As Object)
            mdsReceivableProduct = Value
        End Set

        Get
            Return mdsReceivableProduct
        End Get
    End Property

#End Region

    Private Sub btnAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click
        Try
            ' 115 is the expanded filter height; btnSimple and the form load both set it back to
            ' the collapsed 59.
            pnlFilterContainer.Height = 115

            ' With no product row selected, only the panel grows and the item quantities are left
            ' as they were.
            If dgProduct.CurrentRowIndex = -1 Then Exit Sub

            SetItemQuantities()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSimple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimple.Click
        Try
            pnlFilterContainer.Height = 59
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads in a fixed order: lookups, GRN detail, product class tracking and trackable numbers
    ''' come before BindTrackable, so the binding sees loaded data. SetFirstOutstandingLine and
    ''' Editprice then run on the bound rows.
    ''' </summary>
    Private Sub frmReceive_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = TranslateText("goods receive", "")
            LoadLookups()
            LoadGRNDetail()
            LoadProductClassTracking()
            LoadTrackableNumber()
            BindTrackable(mdsReceivableProduct)
            pnlFilterContainer.Height = 59
            SetFirstOutstandingLine()
            Editprice()
            ' The location check runs after the full load, so the grids still show their data when
            ' both receive panels are disabled and nothing can be received.
            If mdsLookUp.Tables("tblLocation").Rows.Count = 0 Then
                MessageBox.Show("Goods cannot be received." & vbCrLf & "No locations setup for this site.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                pnlTrackable.Enabled = False
                pnlNonTrackable.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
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
    ''' One handler filters typing in every quantity box. Control keys such as Backspace pass
    ''' through, and any other key that is not a digit is swallowed with a beep, so minus signs and
    ''' decimal points cannot be typed.
    ''' </summary>
    Private Sub txtQuantity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNonTrackableUndoReject.KeyPress, txtNonTrackableUndoDisregard.KeyPress, txtNonTrackableUndoReceive.KeyPress, txtNonTrackableDisregard.KeyPress, txtNonTrackableRejectQTY.KeyPress, txtTrackableUndodisregard.KeyPress, txtTrackableDisregard.KeyPress, txtNonTrackableReceivedQTY.KeyPress
        Try
            ' Accepts numeric keys
            If Char.IsControl(e.KeyChar) Then
                e.Handled = False
                Exit Sub
            End If
            If Not Char.IsNumber(e.KeyChar) Then
                e.Handled = True
                Beep()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' The current product comes from the CurrencyManager bound to dgProduct's data source.
            ' Its ProductID then finds the row in tblProductList, and Select(...)(0) throws if
            ' none matches; the Catch shows that error.
            Dim cmProductList As CurrencyManager = CType(Me.BindingContext(dgProduct.DataSource), CurrencyManager)
            Dim drvProduct As DataRowView = CType(cmProductList.Current, DataRowView)
            Dim drProduct As DataRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drvProduct("ProductID"))(0)
            ' An empty quantity ends the click quietly, with no message.
            If txtNonTrackableReceivedQTY.Text.Length = 0 Then
                Exit Sub
            End If
            Dim oustanding As Integer = drProduct("QTYOutstanding")

            ' With nothing outstanding, any receipt is an over-receipt, so the user needs right
            ' 1007 at level 2 and a default return location before going on.
            If oustanding = 0 Then
                If Not frmUserRightsValidate.VerifyUserRight(1007, 2, cSession.LogedInEmployeeID, True) Then
                    MessageBox.Show("User doesn’t have rights to over receive this item.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return
                End If
                If Not CheckDefaultReturnLocation() Then
                    Exit Sub
                End If
            End If

            ' A quantity above the outstanding count needs the same right, e.g. 7 typed against 5
            ' outstanding. With 0 outstanding and 3 typed, this block runs after the one above, so
            ' both checks happen a second time.
            If CInt(txtNonTrackableReceivedQTY.Text) > oustanding Then
                Dim Quantity As Integer = 1 - oustanding
                If Not frmUserRightsValidate.VerifyUserRight(1007, 2, cSession.LogedInEmployeeID, True) Then
                    MessageBox.Show("User doesn’t have rights to over receive this item", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return
                End If
                If Not CheckDefaultReturnLocation() Then
                    Exit Sub
                End If
            End If

            If txtNonTrackableReceivedQTY.Text.Length > 0 Then
                If txtNonTrackableReceivedQTY.Text = "" Then Exit Sub
                ' The text is compared with the number 0 after conversion, so "0" or "00" stops
                ' here without receiving anything.
                If txtNonTrackableReceivedQTY.Text = 0 Then Exit Sub

                If bTrackableItem Then
                    ReceiveNonTrackableItem(txtNonTrackableReceivedQTY.Text)
                Else
                    ReceiveNonTrackableItem(txtNonTrackableReceivedQTY.Text)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgTrackableInfo_CurrentCellChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgTrackableInfo.CurrentCellChanged
        Try
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgTrackableInfo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgTrackableInfo.Leave
        Try

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgProduct_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgProduct.MouseUp
        Try

            ' A click that lands on no row leaves the current selection and bindings unchanged.
            If dgProduct.CurrentRowIndex = -1 Then Exit Sub


            ' The views are rebound only when the clicked row differs from the last one (-1 before
            ' any click). Repeated clicks on the same row keep edits in progress. The order of
            ' BindTrackable, SelectProduct and Editprice matches the form load.
            If iSelectedItem = -1 Or iSelectedItem <> dgProduct.CurrentRowIndex Then
                BindTrackable(mdsReceivableProduct)
                SelectProduct()
                Editprice()
            End If
            ' Saved so the next MouseUp can tell whether the selection moved.
            iSelectedItem = dgProduct.CurrentRowIndex


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub



    ''' <summary>
    ''' When focus leaves the trackable entry grid, the pending entry counts as one more received
    ''' unit of the current product. That unit is checked for over-receiving before it is added.
    ''' </summary>
    Private Sub dgSelected_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgSelected.Leave
        Try
            Console.WriteLine("Selected Left")
            Dim cmProductList As CurrencyManager = CType(Me.BindingContext(dgProduct.DataSource), CurrencyManager)
            Dim drvProduct As DataRowView = CType(cmProductList.Current, DataRowView)
            Dim drProduct As DataRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drvProduct("ProductID"))(0)
            Dim PurchaseOrderDetail As Integer = drProduct("PurchaseOrderDetailID")
            Dim drGRNDetailId() As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & PurchaseOrderDetail)
            Dim oustanding As Integer = drProduct("QTYOutstanding")
            If oustanding = 0 Then
                If Not frmUserRightsValidate.VerifyUserRight(1007, 2, cSession.LogedInEmployeeID, True) Then
                    MessageBox.Show("User doesn’t have rights to over receive this item.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' During a bulk receive, a refused right sets bIsBulkOverReceiveNoPermission
                    ' to True; otherwise the flag is reset to False.
                    If bIsBulkReceive Then
                        bIsBulkOverReceiveNoPermission = True
                    Else
                        bIsBulkOverReceiveNoPermission = False
                    End If
                    Return
                End If
                If Not CheckDefaultReturnLocation() Then
                    ' A missing default return location sets the flag to True whether or not a
                    ' bulk receive is running.
                    bIsBulkOverReceiveNoPermission = True
                    Exit Sub
                End If
            End If

            ' Tests whether one more unit exceeds what is outstanding: 0 outstanding gives -1 and
            ' needs the right, 1 outstanding gives 0 and does not. At 0 outstanding the block
            ' above has already run, so the checks repeat.
            If (oustanding - 1) < 0 Then
                Dim Quantity As Integer = 1 - oustanding
                If Not frmUserRightsValidate.VerifyUserRight(1007, 2, cSession.LogedInEmployeeID, True) Then
                    MessageBox.Show("User doesn’t have rights to over receive this item", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If bIsBulkReceive Then
                        bIsBulkOverReceiveNoPermission = True
                    Else
                        bIsBulkOverReceiveNoPermission = False
                    End If
                    Return
                End If
                If Not CheckDefaultReturnLocation() Then
                    bIsBulkOverReceiveNoPermission = True
                    Exit Sub
                End If
            End If

            ' Only a trackable number that passes validation is added, and the entry grid is then
            ' rebound to show it.
            If ValidateTrackableNumber() Then
                AddNewTrackableItem()

                BindTrackableEntryGrid()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgSelected_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgSelected.CurrentCellChanged
        Try
            Console.WriteLine("Current cell changed")
            ' Fires only when the current column index equals the number of column styles in
            ' Table1, one past the last styled index: with 3 styles (indices 0 to 2), it matches
            ' at 3. Unlike the Leave handler, this path does no over-receive check and does not
            ' rebind the grid.
            If dgSelected.CurrentCell.ColumnNumber = dgSelected.TableStyles("Table1").GridColumnStyles.Count Then
                If ValidateTrackableNumber() Then
                    AddNewTrackableItem()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub



    ''' <summary>
    ''' CheckedChanged fires both for the radio button being cleared and for the one being set. Each
    ''' case therefore hides its own panel when cleared, and shows and docks it right at 224x56 when
    ''' set, so only the chosen action's panel stays visible.
    ''' </summary>
    Private Sub rdoTrackableReturn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoNonTrackableUndoReceive.CheckedChanged, rdoNonTrackableUndoReject.CheckedChanged, rdoNonTrackableUndoDisregard.CheckedChanged, rdoNonTrackableReject.CheckedChanged, rdoNonTrackableDisregard.CheckedChanged
        Try
            Dim sPanelSize As New Size(224, 56)
            Dim sRadioName As String = CType(sender, RadioButton).Name
            Select Case sRadioName
                Case "rdoNonTrackableReject"
                    If rdoNonTrackableReject.Checked Then
                        ' The return location is checked as soon as Reject is chosen, before the
                        ' panel appears.
                        CheckDefaultReturnLocation()
                        pnlReturn.Visible = True
                        pnlReturn.Size = sPanelSize
                        pnlReturn.Dock = DockStyle.Right
                    Else
                        pnlReturn.Visible = False
                    End If
                Case "rdoNonTrackableDisregard"
                    If rdoNonTrackableDisregard.Checked Then
                        pnlDisregard.Visible = True
                        pnlDisregard.Size = sPanelSize
                        pnlDisregard.Dock = DockStyle.Right
                    Else
                        pnlDisregard.Visible = False
                    End If
                Case "rdoNonTrackableUndoReceive"
                    If rdoNonTrackableUndoReceive.Checked Then
                        pnlNonTrackabelUndoReceive.Visible = True
                        pnlNonTrackabelUndoReceive.Size = sPanelSize
                        pnlNonTrackabelUndoReceive.Dock = DockStyle.Right
                    Else
                        pnlNonTrackabelUndoReceive.Visible = False
                    End If
                Case "rdoNonTrackableUndoReject"
                    If rdoNonTrackableUndoReject.Checked Then
                        CheckDefaultReturnLocation()
                        pnlNonTrackableUndoReject.Visible = True
                        pnlNonTrackableUndoReject.Size = sPanelSize
                        pnlNonTrackableUndoReject.Dock = DockStyle.Right
                    Else
                        pnlNonTrackableUndoReject.Visible = False
                    End If
                Case "rdoNonTrackableUndoDisregard"
                    If rdoNonTrackableUndoDisregard.Checked Then
                        pnlNonTrackableUndoDisregard.Visible = True
                        pnlNonTrackableUndoDisregard.Size = sPanelSize
                        pnlNonTrackableUndoDisregard.Dock = DockStyle.Right
                    Else
                        pnlNonTrackableUndoDisregard.Visible = False
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnTrackableRejectOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNonTrackableRejectOK.Click
        Try
            If txtNonTrackableRejectQTY.Text.Length = 0 Then
                Exit Sub
            End If
            ' The raw text goes straight to the helper along with False; the KeyPress filter has
            ' already limited it to digits.
            RejectNonTrackableItem(txtNonTrackableRejectQTY.Text, False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnAdvance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvance.Click
        Try
            If dgProduct.CurrentRowIndex = -1 Then Exit Sub

            ' Each click flips the advanced panel, and the item quantities are recalculated
            ' whether the panel opens or closes.
            pnlAdvance.Visible = Not pnlAdvance.Visible
            SetItemQuantities()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnTrackableDisregardOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrackableDisregardOK.Click
        Try
            If txtNonTrackableDisregard.Text.Length = 0 Then
                Exit Sub
            End If
            DisregardNonTrackableItem(txtNonTrackableDisregard.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnTrackableUndoDisregard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrackableUndoDisregard.Click
        Try
            If txtTrackableUndodisregard.Text.Length = 0 Then
                Exit Sub
            End If
            ' Non-numeric text is ignored without a message. A negative value shows a prompt and
            ' puts the focus back on the box with its text selected, ready to retype.
            If IsNumeric(txtTrackableUndodisregard.Text) Then
                If CInt(txtTrackableUndodisregard.Text) < 0 Then
                    MessageBox.Show("Please enter a valid quantity.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtTrackableUndodisregard.Focus()
                    txtTrackableUndodisregard.SelectAll()
                    Exit Sub
                End If
                UndoDisregardTrackableItem(txtTrackableUndodisregard.Text)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnNonTrackableUndoReceive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNonTrackableUndoReceive.Click
        Try
            If txtNonTrackableUndoReceive.Text.Length = 0 Then
                Exit Sub
            End If
            UndoReceiveNonTrackableItem(txtNonTrackableUndoReceive.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub btnNonTrackableUndoReject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNonTrackableUndoReject.Click
        Try
            If txtNonTrackableUndoReject.Text.Length = 0 Then
                Exit Sub
            End If
            UndoRejectNonTrackableItem(txtNonTrackableUndoReject.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnNonTrackableUndoDisregard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNonTrackableUndoDisregard.Click
        Try
            If txtNonTrackableUndoDisregard.Text.Length = 0 Then
                Exit Sub
            End If
            UndoDisregardNonTrackableItem(txtNonTrackableUndoDisregard.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnAdvanceTrackable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvanceTrackable.Click

        Try
            ' dv.AllowEdit follows the panel, so the trackable view can be edited only while the
            ' advanced options are open.
            If pnlTrackableAdvance.Visible Then
                pnlTrackableAdvance.SendToBack()
                pnlTrackableAdvance.Visible = False
                btnAdvanceTrackable.Text = "Advanced Options.."
                dv.AllowEdit = False
            Else
                ' Grids are reloaded from mdsReceivableProduct each time the panel opens, so they
                ' show the current data.
                LoadAdvanceGrids(mdsReceivableProduct)

                rdoTrackableReject.Checked = True
                ' Setting Checked to True raises no event when Reject was already checked, so the
                ' handler is called directly to refresh the quantities and show the reject panel.
                ' If the button was not checked, the handler runs twice.
                rdoTrackableReject_CheckedChanged(rdoTrackableReject, EventArgs.Empty)

                pnlTrackableAdvance.BringToFront()
                pnlTrackableAdvance.Visible = True
                btnAdvanceTrackable.Text = "Simple.."
                dv.AllowEdit = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnTrackableRejectOK_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrackableRejectOK.Click
        Try
            ' Trackable OK
            RejectTrackableItem(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub rdoTrackableReject_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoTrackableReject.CheckedChanged, rdoTrackableUndoReject.CheckedChanged, rdoTrackableUndoReceive.CheckedChanged, rdoTrackableDisregard.CheckedChanged, rdoTrackableUndoDesregard.CheckedChanged
        Try
            ' Trackable action panels use a larger 536x160 size than the 224x56 non-trackable
            ' ones.
            Dim sPanelSize As New Size(536, 160)

            ' Quantities are refreshed on every change, including the call for the radio button
            ' being cleared, before the matching panel is chosen.
            SetQuentitiesForTrackableAdvanceFunctions()

            Dim sRadioName As String = CType(sender, RadioButton).Name
            Select Case sRadioName
                Case "rdoTrackableReject"
                    If rdoTrackableReject.Checked Then
                        CheckDefaultReturnLocation()
                        pnlTrackableReject.Visible = True
                        pnlTrackableReject.Size = sPanelSize
                        pnlTrackableReject.Dock = DockStyle.Right
                    Else
                        pnlTrackableReject.Visible = False
                    End If
                Case "rdoTrackableDisregard"
                    If rdoTrackableDisregard.Checked Then
                        pnlTrackableDisregard.Visible = True
                        pnlTrackableDisregard.Size = sPanelSize
                        pnlTrackableDisregard.Dock = DockStyle.Right
                    Else
                        pnlTrackableDisregard.Visible = False
                    End If
                Case "rdoTrackableUndoReceive"
                    If rdoTrackableUndoReceive.Checked Then
                        pnlTrackableUndoReveive.Visible = True
                        pnlTrackableUndoReveive.Size = sPanelSize
                        pnlTrackableUndoReveive.Dock = DockStyle.Right
                    Else
                        pnlTrackableUndoReveive.Visible = False
                    End If
                Case "rdoTrackableUndoReject"
                    If rdoTrackableUndoReject.Checked Then
                        CheckDefaultReturnLocation()
                        ' Removing and re-adding "Selected" as a Boolean column with default 0
                        ' clears any earlier ticks, so every row starts out unselected. If Table1
                        ' has no such column, none is added here.
                        If Not mdsReceivableProduct.Tables("Table1").Columns("Selected") Is Nothing Then
                            mdsReceivableProduct.Tables("Table1").Columns.Remove("Selected")
                            Dim col As New DataColumn("Selected", Type.GetType("System.Boolean"))
                            col.DefaultValue = 0
                            mdsReceivableProduct.Tables("Table1").Columns.Add(col)
                        End If
                        ' The grids are rebound after the column swap so they pick up the new
                        ' column.
                        LoadAdvanceGrids(mdsReceivableProduct)
                        pnlTrackableUndoReject.Visible = True
                        pnlTrackableUndoReject.Size = sPanelSize
                        pnlTrackableUndoReject.Dock = DockStyle.Right
                    Else
                        pnlTrackableUndoReject.Visible = False
                    End If
                Case "rdoTrackableUndoDesregard"
                    If rdoTrackableUndoDesregard.Checked Then
                        pnlTrackableUndoDesregard.Visible = True
                        pnlTrackableUndoDesregard.Size = sPanelSize
                        pnlTrackableUndoDesregard.Dock = DockStyle.Right
                    Else
                        pnlTrackableUndoDesregard.Visible = False
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnTrackableDisregard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrackableDisregard.Click
        Try
            If txtTrackableDisregard.Text.Length = 0 Then
                Exit Sub
            End If

            ' Unlike the undo disregard button, non-numeric text ends the click here, before the
            ' sign check.
            If Not IsNumeric(txtTrackableDisregard.Text) Then Exit Sub

            ' A negative number reaches here only if it got past the KeyPress filter; it triggers
            ' the prompt and selects the text again.
            If CInt(txtTrackableDisregard.Text) < 0 Then
                MessageBox.Show("Please enter a valid quantity.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtTrackableDisregard.Focus()
                txtTrackableDisregard.SelectAll()
                Exit Sub
            End If
            DisregardTrackableItem(txtTrackableDisregard.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' No quantity box is read for a trackable undo receive; the helper is called with no
    ''' arguments.
    ''' </summary>
    Private Sub btnTrackableUndoReceiveOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrackableUndoReceiveOK.Click
        Try
            ' Trackable 
            UndoReceiveTrackableItem()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Undo reject also reads no text box; it is called with no arguments, like undo receive above.
    ''' </summary>
    Private Sub btnTrackableUndoReject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrackableUndoReject.Click
        Try
            ' Trackable
            UndoRejectTrackableItem()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
