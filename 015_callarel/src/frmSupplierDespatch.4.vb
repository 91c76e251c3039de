' Runs the supplier despatch form's button and key events, its constructors, the header panel
' navigation and the recursive clearing and enabling of controls. Decreasing a detail quantity
' depends on the product's class: non-trackable items are undone one unit at a time and inventory
' is adjusted in place, while trackable ones open a modal advance form that works on the same
' shared datasets. Each path that changes despatch details then repopulates the grid, recalculates
' DespatchTotal and reselects the row by its detail ID. Status buttons set OrderStatusTypeID,
' save, reload, and choose Edit or View mode from the saved status, restoring the old status if
' saving fails. Option Compare Text makes "=" and Select Case string matches in this file
' case-insensitive, but String.Equals still compares exactly.
Option Compare Text

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports Calritro.View.Common

Partial Public Class frmSupplierDespatch
    Inherits callarel.frmBase

#Region " Declarations "
    ''' <summary>
    ''' Header panel titles; NavTitleChange writes the title of the panel that is not showing onto
    ''' both navigation buttons.
    ''' </summary>
    Private Const strHeaderMainTitle As String = "Main"
    Private Const strHeaderDetailTitle As String = "Advanced"
    'LOCAL INVENTORY NAMESPACE FOR CALRITRO DATASET

    Private bEditSupplierDespatchDate As Boolean = False
    ''' <summary>
    ''' Chooses which UpdateInventory call runs when a non-trackable unit is undone: True passes -1
    ''' and the container tables, while the default False passes -99 and Nothing.
    ''' </summary>
    Private mbExpandBinBulk As Boolean = False

#End Region


#Region " Events "
    ''' <summary>
    ''' Takes one unit off the selected despatch detail row, using the simple undo path for
    ''' non-trackable products and the advance form for trackable ones.
    ''' </summary>
    Private Sub btnDecreaseQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDecreaseQty.Click
        Try
            Dim drDetail As DataRow = GetSelectedProduct(Me.BindingContext, Me.dgvDetails)
            Dim drProduct As DataRow
            Dim iDespatchDetailID As Integer

            ' With no selected row there is nothing to decrease, so the handler exits quietly.
            If IsNothing(drDetail) Then
                Return
            End If

            iDespatchDetailID = CInt(drDetail("DespatchDetailID"))
            ' Rows.Find needs a primary key on dtProduct; if the product is not found, drProduct
            ' is Nothing and nothing is changed.
            drProduct = Me.dtProduct.Rows.Find(drDetail("ProductID"))

            If IsNothing(drDetail) = False AndAlso IsNothing(drProduct) = False Then
                'check if trackable
                Dim dvFilter As DataRow() = dtProductClass.Select("ProductClassID=" & drProduct("ProductClassID"))
                ' If no ProductClass row matches, dvFilter is empty and the product goes down the
                ' trackable branch below.
                If dvFilter.Length > 0 AndAlso CBool(dvFilter(0)("bTrackable")) = False Then
                    'not trackable
                    Dim bDespatch As Boolean = frmSupplierDespatchAdvance.UndoDespatchNonTrackableItem(1, drDetail("ProductID"), drDetail("DespatchDetailID"), Me.dtDespatchDetail)
                    ' The undo was asked for a quantity of 1; False means nothing was removed, so
                    ' the inventory tables are left as they are.
                    If bDespatch = True Then
                        'update inventory
                        Dim blnBin As Boolean = False
                        Dim iInventoryMovementID As Integer = -1

                        ' Both calls pass the same quantity, product, site and audit tables and
                        ' differ only in the last three arguments.
                        If Me.mbExpandBinBulk Then
                            blnBin = frmSupplierDespatchSimple.UpdateInventory(0,
                                                         1,
                                                         CInt(drDetail("ProductID")),
                                                         0,
                                                         cSession.LogedInSiteID,
                                                         iInventoryMovementID,
                                                         Me.dsInventory.Tables("tblInventoryNew"),
                                                         Me.dsInventory.Tables("tblInventory"),
                                                         Me.dsDespatch.Tables("tblInventoryAudit"),
                                                         Me.dsDespatch.Tables("tblInventoryAuditDetail"),
                                                         Me.dsDespatch.Tables("tblDespatchDetail"),
                                                         -1, Me.dtInventoryContainer, Me.dtInventoryContainernew)

                        Else

                            blnBin = frmSupplierDespatchSimple.UpdateInventory(0,
                                                        1,
                                                        CInt(drDetail("ProductID")),
                                                        0,
                                                        cSession.LogedInSiteID,
                                                        iInventoryMovementID,
                                                        Me.dsInventory.Tables("tblInventoryNew"),
                                                        Me.dsInventory.Tables("tblInventory"),
                                                        Me.dsDespatch.Tables("tblInventoryAudit"),
                                                        Me.dsDespatch.Tables("tblInventoryAuditDetail"),
                                                        Me.dsDespatch.Tables("tblDespatchDetail"), -99, Nothing, Nothing)
                        End If


                        'RE POPULATE
                        Me.PopulateDespatchDetails()
                        'recalculate totals
                        DespatchTotal = CalculateDespatchTotal(dtDespatchDetail, dtSupplierReturnItem)
                        'set row back to original
                        SetSelectedProduct(iDespatchDetailID, Me.BindingContext, Me.dgvDetails)
                    Else
                        'not deleted, must have been doing it through another page
                    End If
                    ' The non-trackable path ends here whether or not the undo succeeded.
                    Return
                Else
                    'trackable
                    Dim frmAdvance As New frmSupplierDespatchAdvance(CInt(drDetail("ProductID")), dsDespatch, dsSupplierReturnLocal, blCurrentCompletionStatus, dsInventory)
                    ' The owner is set before ShowDialog so the advance form can reach this form
                    ' while it is open.
                    frmAdvance.CalritroOwner = Me
                    frmAdvance.StartPosition = FormStartPosition.CenterScreen
                    ' ShowDialog blocks until the advance form closes, so the refresh below sees
                    ' any changes it made to dsDespatch and dsInventory.
                    frmAdvance.ShowDialog()
                    ' Forms shown with ShowDialog are not disposed when they close, so it is
                    ' disposed explicitly here.
                    frmAdvance.Dispose()

                    'RE POPULATE
                    Me.PopulateDespatchDetails()
                    'recalculate totals
                    DespatchTotal = CalculateDespatchTotal(dtDespatchDetail, dtSupplierReturnItem)
                    'set row back to original
                    SetSelectedProduct(iDespatchDetailID, Me.BindingContext, Me.dgvDetails)
                End If
            End If

        Catch ex As Exception
            ' Errors are shown to the user and not rethrown, so a failure partway through can
            ' leave the tables partly updated.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' One handler serves the status buttons and tells them apart by the sender's Name; any name
    ''' not listed returns without saving.
    ''' </summary>
    Private Sub btnStatuses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStatusCancel.Click, btnStatusFinalise.Click, btnStatusCollect.Click, btnStatusDeliver.Click
        Dim iStatusTypeID As Integer
        Try
            ' Kept so that a failed Save can put the form's status back.
            Dim iStatusTypeIDOriginal As Integer = OrderStatusTypeID

            Select Case CType(sender, Button).Name
                Case "btnStatusCollect"
                    If mCommon.MsgBox("Collect this despatch?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then
                        ' Collect and Deliver need CheckItemsSelected to pass, while Cancel only
                        ' needs the confirmation.
                        If CheckItemsSelected() Then
                            ' lstDespatchStatusType maps status names to IDs.
                            iStatusTypeID = CInt(lstDespatchStatusType.Item("Collected"))
                        Else
                            Return
                        End If
                    Else
                        Return
                    End If

                Case "btnStatusDeliver"
                    If mCommon.MsgBox("Deliver this despatch?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then
                        If CheckItemsSelected() Then
                            iStatusTypeID = CInt(lstDespatchStatusType.Item("Delivered"))
                        Else
                            Return
                        End If
                    Else
                        Return
                    End If

                Case "btnStatusCancel"
                    If mCommon.MsgBox("Cancel this despatch?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then
                        iStatusTypeID = CInt(lstDespatchStatusType.Item("Cancelled"))
                    Else
                        Return
                    End If


                Case Else
                    Return
            End Select

            ' The new status must be set before Save so that Save writes it.
            OrderStatusTypeID = iStatusTypeID
            blSaveComplete = True
            If Save() Then
                ' A new despatch has no ID before its first save, so the ID is read from the saved
                ' tblDespatch row and the reload then fetches the right record.
                If Me.iDespatchID < 1 Then

                    iDespatchID = Me.dsDespatch.Tables("tblDespatch").Rows(0)("DespatchID")
                End If
                LoadDespatchAndSupplierReturn()

                PopulateLookups(False)
                ' The mode is decided from the status read back after reloading, not from the
                ' button that was pressed.
                iStatusTypeID = Me.dsDespatch.Tables("tblDespatch").Rows(0)("DespatchStatusID")

                Select Case iStatusTypeID
                    ' Created, Modified, Completed and Collected keep the form editable; any other
                    ' status, for example Delivered or Cancelled, makes it view-only.
                    Case lstDespatchStatusType.Item("Created"), lstDespatchStatusType.Item("Modified"), lstDespatchStatusType.Item("Completed"), lstDespatchStatusType.Item("Collected")
                        eMode = enumMode.Edit

                    Case Else
                        eMode = enumMode.View
                End Select
            Else
                'undo original value

                OrderStatusTypeID = iStatusTypeIDOriginal
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try

            ' Only a despatch that already has an ID, and so has been saved, can be printed.
            If iDespatchID > 0 Then
                LoadReport()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHistory.Click
        Try
            ' Opens the history for this despatch ID and shows its reference text.
            Dim fHistory As New frmHistory(9, Me.iDespatchID, Me.lblDespatchReference.Text, "")
            fHistory.CalritroOwner = Me
            fHistory.StartPosition = FormStartPosition.CenterScreen

            fHistory.ShowDialog()
            fHistory.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the connection map modally and disposes it when it closes.
    ''' </summary>
    Private Sub btnConnectionMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnectionMap.Click
        Dim fMap As New frmDespatchNDetailsConnectionMap
        fMap.StartPosition = FormStartPosition.CenterScreen

        fMap.ShowDialog()
        fMap.Dispose()
    End Sub

    ''' <summary>
    ''' Makes the status checkboxes read-only: Tag holds the state set in code (see
    ''' ClearControlValues), and any click that changes CheckState is put back to that state.
    ''' </summary>
    Private Sub chkStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStatusDelivered.Click, chkStatusCollected.Click
        If Not (CType(sender, CheckBox).CheckState = CType(sender, CheckBox).Tag) Then
            CType(sender, CheckBox).CheckState = CType(CType(sender, CheckBox).Tag, CheckState)
        End If
    End Sub

    ''' <summary>
    ''' Resets the form to a standalone new despatch and runs the load routine again; the grid is
    ''' unbound first so the reload starts with no rows.
    ''' </summary>
    Private Sub btnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        Try
            bEnableNew = True
            Me.dgvDetails.DataSource = Nothing
            Me.meInitiationType = enumInitiationType.Standalone
            Me.iDespatchID = 0
            Me.miSupplierReturnID = 0
            frmDespatch_Load(Nothing, Nothing)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    'Sub scanned item

    Private Sub txtScanItem_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtScanItem.KeyUp
        Try
            ' Scanning works only on Enter, only once detail rows exist and only when the trimmed
            ' text is not blank.
            If e.KeyCode = Keys.Enter Then
                If IsNothing(Me.dtDespatchDetail) Then
                    Exit Sub
                End If
                If Me.dtDespatchDetail.Rows.Count <= 0 Then
                    Exit Sub
                End If
                If Me.txtScanItem.Text.Trim = "" Then
                    Exit Sub
                End If

                Dim frmSimple As New frmSupplierDespatchSimple(Me.txtScanItem.Text.Trim, -1, dsDespatch, dsSupplierReturnLocal, 1, Me.dsInventory)
                ' A match clears the box for the next scan and refreshes the details and total; no
                ' match selects the text so the next scan or typing replaces it.
                If frmSimple.SearchProduct() = True Then
                    Me.txtScanItem.Text = ""
                    Me.PopulateDespatchDetails()
                    ' recalculate totals
                    DespatchTotal = CalculateDespatchTotal(dtDespatchDetail, dtSupplierReturnItem)

                Else
                    Me.txtScanItem.SelectAll()
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvDetails_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.Sorted
        Try
            ' Sorting rebuilds row order, so the row colours are applied again; any errors here
            ' are ignored.
            Me.SetGridRowColour(Me.dgvDetails)
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region " constructors "

    ''' <summary>
    ''' The default constructor opens a standalone new despatch with no linked supplier return.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        bEnableNew = True
        meInitiationType = enumInitiationType.Standalone

        Me.iDespatchID = 0
        Me.miSupplierReturnID = 0

    End Sub
    ''' <summary>
    ''' A despatch ID takes priority over a supplier return ID: (15, 42) opens despatch 15 as
    ''' ExternalOpen, (0, 42) starts a new despatch for return 42 as ExternalNew, and (0, 0) is
    ''' Standalone.
    ''' </summary>
    Public Sub New(ByVal ExistingDespatchID As Integer, ByVal ExistingSRNID As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If ExistingDespatchID > 0 Then
            Me.meInitiationType = enumInitiationType.ExternalOpen

            Me.iDespatchID = ExistingDespatchID
            Me.miSupplierReturnID = ExistingSRNID


        ElseIf ExistingSRNID > 0 Then
            Me.meInitiationType = enumInitiationType.ExternalNew

            Me.iDespatchID = 0
            Me.miSupplierReturnID = ExistingSRNID
        Else
            Me.meInitiationType = enumInitiationType.Standalone
            Me.iDespatchID = 0
            Me.miSupplierReturnID = 0
        End If


    End Sub
#End Region

#Region " Subs and Functions "
    ''' <summary>
    ''' With only two header panels, NavNext and NavPrevious both just swap which panel is visible
    ''' and then relabel the buttons.
    ''' </summary>
    Private Sub NavNext()


        If pnlHeaderMain.Visible Then
            pnlHeaderMain.Visible = False
            pnlHeaderDetail.Visible = True
        Else
            pnlHeaderMain.Visible = True
            pnlHeaderDetail.Visible = False

        End If

        Me.NavTitleChange()

    End Sub

    Private Sub NavPrevious()

        If Me.pnlHeaderMain.Visible Then
            Me.pnlHeaderMain.Visible = False
            Me.pnlHeaderDetail.Visible = True
        Else

            Me.pnlHeaderMain.Visible = True
            Me.pnlHeaderDetail.Visible = False
        End If

        Me.NavTitleChange()

    End Sub

    Private Sub NavTitleChange()

        ' While the main panel is showing, both buttons offer the other panel, reading "<<
        ' Advanced" and "Advanced >>".
        If pnlHeaderMain.Visible Then

            btnNavPrevious.Text = "<< " & strHeaderDetailTitle
            btnNavNext.Text = strHeaderDetailTitle & " >>"

        Else

            btnNavPrevious.Text = "<< " & strHeaderMainTitle
            btnNavNext.Text = strHeaderMainTitle & " >>"
        End If

    End Sub

    ''' <summary>
    ''' Clears the four panels; nested containers are reached through recursion in
    ''' ClearControlValues.
    ''' </summary>
    Private Sub ClearControls()

        Try

            'the following clear the panels 

            Me.ClearControlValues(pnlHeaderMain)
            Me.ClearControlValues(pnlHeaderDetail)
            Me.ClearControlValues(pnlFooterMain)
            Me.ClearControlValues(pnlDetails)


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Clears a container's controls recursively. Types are matched exactly with GetType Is, so
    ''' subclasses are skipped unless they are listed, as CurrencyTextBox is; this includes
    ''' container subclasses, which are not recursed into.
    ''' </summary>
    Private Sub ClearControlValues(ByRef OwnerCTRL As Control)
        ' set all available fields to blank for editing

        Try
            Dim ctrl As Control
            For Each ctrl In OwnerCTRL.Controls

                ' Unnamed text boxes are left alone; named ones lose both their text and their
                ' Tag.
                If ctrl.GetType Is GetType(TextBox) Or ctrl.GetType Is GetType(CurrencyTextBox) Then

                    Select Case ctrl.Name
                        Case ""
                            'Ignore
                        Case Else
                            ctrl.Text = ""
                            ctrl.Tag = Nothing
                    End Select
                ElseIf ctrl.GetType Is GetType(ComboBox) Then
                    Select Case ctrl.Name
                        ' cmbStatus also loses its DataSource, so it has no items until it is
                        ' bound again.
                        Case "cmbStatus"
                            DirectCast(ctrl, ComboBox).DataSource = Nothing
                            DirectCast(ctrl, ComboBox).SelectedIndex = -1
                        Case Else
                            DirectCast(ctrl, ComboBox).SelectedIndex = -1
                    End Select
                ElseIf ctrl.GetType Is GetType(DateTimePicker) Then
                    Select Case ctrl.Name
                        Case ""
                            ' Ignore
                        Case Else
                            ' Date pickers are reset to the current date and time rather than left
                            ' empty.
                            DirectCast(ctrl, DateTimePicker).Value = Now
                    End Select
                ElseIf ctrl.GetType Is GetType(CheckedListBox) Then
                    Dim i As Integer
                    For i = 0 To DirectCast(ctrl, CheckedListBox).Items.Count - 1
                        DirectCast(ctrl, CheckedListBox).SetItemChecked(i, False)
                    Next

                ElseIf ctrl.GetType Is GetType(CheckBox) Then
                    DirectCast(ctrl, CheckBox).Checked = False

                    ' Status display checkboxes store their cleared state in Tag, which
                    ' chkStatus_Click then enforces, and are shown in the not-completed colour.
                    If String.Equals(ctrl.Parent.Name, "pnlStatusDisplay") Then
                        DirectCast(ctrl, CheckBox).Tag = DirectCast(ctrl, CheckBox).CheckState
                        DirectCast(ctrl, CheckBox).ForeColor = NOTCOMPLETEDCOLOR
                    End If

                ElseIf ctrl.GetType Is GetType(Label) Then
                    ' Only labels tagged "clear" are blanked; lblTotalValue is reset to the
                    ' session currency symbol followed by 0.00, so with "$" it reads "$0.00".
                    If Object.Equals(DirectCast(ctrl, Label).Tag, "clear") Then
                        DirectCast(ctrl, Label).Text = ""

                    ElseIf ctrl.Name = "lblTotalValue" Then
                        ctrl.Text = cSession.CurrencySymbol & "0.00"
                    End If

                ElseIf ctrl.GetType Is GetType(Panel) Or ctrl.GetType Is GetType(GroupBox) Or ctrl.GetType Is GetType(TabPage) Then
                    ' Panels, group boxes and tab pages are cleared recursively.
                    ClearControlValues(ctrl)
                End If

            Next

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Sets the enabled state of the header and footer panels, while the status display is always
    ''' enabled whatever bValue is; pnlDetails is not touched.
    ''' </summary>
    Private Sub EnableControls(ByVal bValue As Boolean)


        Try
            'the following enable the panels
            Me.EnableControls(pnlHeaderMain, bValue)
            Me.EnableControls(pnlHeaderDetail, bValue)
            Me.EnableControls(pnlFooterMain, bValue)
            Me.EnableControls(pnlStatusDisplay, True)


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Unlike ClearControlValues, this uses TypeOf, so subclasses of the listed controls match too.
    ''' Group boxes are switched as a whole, which in WinForms also disables their children.
    ''' </summary>
    Private Sub EnableControls(ByRef OwnerCTRL As Control, ByVal bValue As Boolean)
        ' set all available fields to enabled

        Dim ctrl As Control
        For Each ctrl In OwnerCTRL.Controls

            If TypeOf ctrl Is TextBox Then

                Select Case DirectCast(ctrl, TextBox).Name
                    Case ""
                        'Ignore
                    Case Else
                        DirectCast(ctrl, TextBox).Enabled = bValue
                End Select
            ElseIf TypeOf ctrl Is ComboBox Then
                Select Case DirectCast(ctrl, ComboBox).Name
                    Case ""
                        'Ignore
                    Case Else
                        DirectCast(ctrl, ComboBox).Enabled = bValue
                End Select
            ElseIf TypeOf ctrl Is DateTimePicker Then
                Select Case DirectCast(ctrl, DateTimePicker).Name
                    ' The collection date can be edited only while the status is Finalised,
                    ' whatever bValue is.
                    Case "dtpCollectionDateTime"
                        If (Me.OrderStatusTypeID = lstDespatchStatusType.Item("Finalised")) Then
                            DirectCast(ctrl, DateTimePicker).Enabled = True
                        Else
                            DirectCast(ctrl, DateTimePicker).Enabled = False
                        End If
                    Case Else
                        DirectCast(ctrl, DateTimePicker).Enabled = bValue
                End Select
            ElseIf TypeOf ctrl Is CheckedListBox Then
                DirectCast(ctrl, CheckedListBox).Enabled = bValue
            ElseIf TypeOf ctrl Is CheckBox Then
                Select Case DirectCast(ctrl, CheckBox).Name
                    ' Delivery received can be ticked only while the status is Collected, whatever
                    ' bValue is.
                    Case "chkDeliveryReceived"
                        If (Me.OrderStatusTypeID = lstDespatchStatusType.Item("Collected")) Then
                            DirectCast(ctrl, CheckBox).Enabled = True
                        Else
                            DirectCast(ctrl, CheckBox).Enabled = False
                        End If
                    Case Else
                        DirectCast(ctrl, CheckBox).Enabled = bValue
                End Select
            ElseIf TypeOf ctrl Is Button Then
                DirectCast(ctrl, Button).Enabled = bValue
            ElseIf TypeOf ctrl Is GroupBox Then
                DirectCast(ctrl, GroupBox).Enabled = bValue
            ElseIf TypeOf ctrl Is Panel Or TypeOf ctrl Is TabPage Then
                ' Panels and tab pages are not switched themselves; the same rules are applied to
                ' their children instead.
                EnableControls(ctrl, bValue)
            End If

        Next

    End Sub


#End Region

End Class
