' Drives a form for creating, editing, completing and viewing despatches raised against supplier
' returns. The eMode setter is the single switch for screen state: load, open, complete, close and
' undo each reload the data and then assign eMode, which refills the screen and sets which buttons
' are live. frmDespatch_Load doubles as a reset routine, because Undo and New set
' meInitiationType, iDespatchID and miSupplierReturnID first and then call it to choose Add, Edit,
' View or Start. Product dialogs and the quantity button change dsDespatch and dsInventory, which
' are shared with the child forms, then refresh the details, recompute the total and reselect the
' row by DespatchDetailID.
Option Compare Text
Imports System.Windows.Forms
Imports Calritro.View.Common

Partial Public Class frmSupplierDespatch
    Inherits callarel.frmBase

#Region "Declarations"

    ''' <summary>
    ''' Mode switch that drives the whole screen. meMode is stored before any other work, so code
    ''' that runs during PopulateDespatch sees the new mode. The Advanced products button is on in
    ''' every mode except Start, because it is the only product view still open once a despatch is
    ''' read-only.
    ''' </summary>
    Private Property eMode() As enumMode
        Get
            Return meMode
        End Get
        Set(ByVal value As enumMode)
            Try
                ' Assigned first, so a failure later in the setter still leaves the new mode
                ' recorded.
                meMode = value
                Select Case value
                    Case enumMode.Start
                        ' Clearing and then accepting leaves every table empty with no pending row
                        ' states, so a later save or change check starts from nothing.
                        dsDespatch.Clear()
                        dsDespatch.AcceptChanges()
                        ClearControls()
                        EnableControls(False)
                        EnableStatusTypeButtons(0)
                        ' New follows bEnableNew rather than being forced on. Undo sets that flag
                        ' to True before reloading.
                        btnNew.Enabled = bEnableNew
                        btnOpen.Enabled = True
                        btnComplete.Enabled = False
                        btnUndo.Enabled = False
                        btnPrint.Enabled = False
                        btnHistory.Enabled = False
                        btnProductsSimple.Enabled = False
                        btnProductsAdvanced.Enabled = False
                        txtScanItem.Enabled = False
                        btnIncreaseQty.Enabled = False
                        btnDecreaseQty.Enabled = False

                    Case enumMode.Add
                        EnableControls(True)
                        ' In Add, Print and History stay off, while the product, scan and quantity
                        ' controls are all on.
                        PopulateDespatch()
                        btnNew.Enabled = False
                        btnOpen.Enabled = False
                        btnComplete.Enabled = True
                        btnUndo.Enabled = True
                        btnPrint.Enabled = False
                        btnHistory.Enabled = False
                        btnProductsSimple.Enabled = True
                        btnProductsAdvanced.Enabled = True
                        txtScanItem.Enabled = True
                        btnIncreaseQty.Enabled = True
                        btnDecreaseQty.Enabled = True

                    Case enumMode.Edit
                        EnableControls(True)
                        PopulateDespatch()
                        btnNew.Enabled = False
                        btnOpen.Enabled = False
                        ' In Edit, blCurrentCompletionStatus locks the despatch once it is
                        ' completed. Complete, simple products, scanning and both quantity buttons
                        ' are then disabled, while Print, History and Advanced stay available.
                        btnComplete.Enabled = Not blCurrentCompletionStatus
                        btnUndo.Enabled = True
                        btnPrint.Enabled = True
                        btnHistory.Enabled = True
                        btnProductsSimple.Enabled = Not blCurrentCompletionStatus
                        btnProductsAdvanced.Enabled = True
                        txtScanItem.Enabled = Not blCurrentCompletionStatus
                        btnIncreaseQty.Enabled = Not blCurrentCompletionStatus
                        btnDecreaseQty.Enabled = Not blCurrentCompletionStatus

                    Case enumMode.View
                        ' View only allows Undo, Print, History and the Advanced product dialog.
                        ' Every editing control is disabled.
                        EnableControls(False)
                        PopulateDespatch()
                        btnNew.Enabled = False
                        btnOpen.Enabled = False
                        btnComplete.Enabled = False
                        btnUndo.Enabled = True
                        btnPrint.Enabled = True
                        btnHistory.Enabled = True
                        btnProductsSimple.Enabled = False
                        btnProductsAdvanced.Enabled = True
                        txtScanItem.Enabled = False
                        btnIncreaseQty.Enabled = False
                        btnDecreaseQty.Enabled = False

                End Select
            Catch ex As Exception
                Throw ex
            End Try
        End Set
    End Property

    ''' <summary>
    ''' The setter accepts the ID only when SetOrderStatusType returns True. A rejected value leaves
    ''' both the stored ID and the label unchanged.
    ''' </summary>
    Public Property OrderStatusTypeID() As Integer
        Get
            Return miOrderStatusTypeID
        End Get
        Set(ByVal Value As Integer)
            If SetOrderStatusType(Value) Then
                miOrderStatusTypeID = Value
                ' Reverse lookup: lstDespatchStatusType maps status names to IDs. This finds the
                ' position of the ID among the values and shows the name key stored at that
                ' position.
                lblDespatchStatus.Text = lstDespatchStatusType.GetKey(lstDespatchStatusType.IndexOfValue(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter keeps the field and the label in step, so assign this property rather than
    ''' mdecDespatchTotal. For example, 1234.5 displays as the currency symbol followed by 1,234.50,
    ''' with the separators depending on the current culture.
    ''' </summary>
    Public Property DespatchTotal() As Decimal
        Get
            Return mdecDespatchTotal
        End Get
        Set(ByVal Value As Decimal)
            mdecDespatchTotal = Value
            lblTotalValue.Text = cSession.CurrencySymbol & mdecDespatchTotal.ToString("N2")
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as DespatchTotal, but it writes to a text box and shows no currency symbol.
    ''' </summary>
    Public Property DespatchTax() As Decimal
        Get
            Return mdecDespatchTax
        End Get
        Set(ByVal Value As Decimal)
            mdecDespatchTax = Value
            txtTotalTax.Text = mdecDespatchTax.ToString("N2")
        End Set
    End Property


#End Region

#Region "Control Procedures"
    ''' <summary>
    ''' Runs on form load and is also called directly with Nothing arguments by Undo and New to
    ''' rebuild the screen. It must therefore leave the form in a consistent state whenever it is
    ''' re-entered.
    ''' </summary>
    Private Sub frmDespatch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iOrderStatusTypeID As Integer
        Try
            Me.Size = New Size(900, 682)
            Me.Text = Calritro.View.Common.mCommon.TranslateText(Me.Text, "")
            ' The merge flags and the temporary detail ID are reset on every load, so a reload
            ' never carries merge state over from the previous despatch.
            bMergeQuestioned = False
            bMerge = False
            miTempDespatchDetailID = -1
            NavTitleChange()
            GridInitialize()
            GridDraw()
            ' Setting 64 is only applied when its row exists. Otherwise bEditSupplierDespatchDate
            ' keeps whatever value it already had.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=64").Length > 0 Then bEditSupplierDespatchDate = CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=64")(0).Item("Value"), Boolean)

            ' Setting 44 falls back to False when the table is missing, the row is absent or the
            ' value is DBNull. The flag later decides which UpdateInventory call the quantity
            ' button makes.
            If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44").Length > 0 Then
                mbExpandBinBulk = CBool(IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0).Item("Value")), False, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0).Item("Value")))
            Else
                mbExpandBinBulk = False
            End If

            ' A failed load closes the form. A failed lookup population exits before eMode is
            ' assigned, so the controls keep their previous state.
            If Not LoadDespatchAndSupplierReturn() Then Me.Close() : Exit Sub
            If Not PopulateLookups(True) Then Exit Sub

            ' ExternalNew merges newly picked items and opens in Add. ExternalPending opens
            ' read-only when the status is Error, Cancelled or Delivered, and otherwise merges and
            ' opens in Edit. Any other initiation type, including the Standalone type that Undo
            ' sets, lands in Start.
            Select Case meInitiationType
                Case enumInitiationType.ExternalNew
                    MergeNewlyPicked()
                    eMode = enumMode.Add

                Case enumInitiationType.ExternalPending
                    ' Reads the first despatch row, so a pending despatch must have loaded at
                    ' least one tblDespatch row.
                    iOrderStatusTypeID = dsDespatch.Tables("tblDespatch").Rows(0)("DespatchStatusID")
                    Select Case iOrderStatusTypeID
                        Case lstDespatchStatusType.Item("Error"), lstDespatchStatusType.Item("Cancelled"), lstDespatchStatusType.Item("Delivered")
                            eMode = enumMode.View
                        Case Else
                            MergeNewlyPicked()
                            eMode = enumMode.Edit
                    End Select

                Case Else
                    eMode = enumMode.Start
            End Select

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnNavNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNavNext.Click
        NavNext()
    End Sub

    Private Sub btnNavPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNavPrevious.Click
        NavPrevious()
    End Sub

    ''' <summary>
    ''' Opens the advanced product dialog for the selected detail. The dialog receives the shared
    ''' datasets and the completion status, so the changes it makes land directly in this form's
    ''' data.
    ''' </summary>
    Private Sub btnProductsAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductsAdvanced.Click
        Dim drSelectedDespatchDetail As DataRow
        Dim iSelectedDetailID As Integer
        Dim newfrmSupplierDespatchAdvance As frmSupplierDespatchAdvance
        Try
            drSelectedDespatchDetail = GetSelectedProduct(BindingContext, dgvDetails)
            If IsNothing(drSelectedDespatchDetail) Then Exit Sub

            ' The detail ID is captured before the dialog opens, so the same row can be reselected
            ' once the grid has been repopulated.
            iSelectedDetailID = drSelectedDespatchDetail("DespatchDetailID")
            newfrmSupplierDespatchAdvance = New frmSupplierDespatchAdvance(CType(drSelectedDespatchDetail("ProductID"), Integer), dsDespatch, dsSupplierReturnLocal, blCurrentCompletionStatus, dsInventory)
            newfrmSupplierDespatchAdvance.SalestarOwner = Me
            newfrmSupplierDespatchAdvance.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            newfrmSupplierDespatchAdvance.ShowDialog()
            newfrmSupplierDespatchAdvance.Dispose()
            ' Refreshes the grid, then recomputes the total from the detail and supplier return
            ' item tables, so the label reflects what the dialog changed.
            PopulateDespatchDetails()
            DespatchTotal = CalculateDespatchTotal(dtDespatchDetail, dtSupplierReturnItem)
            SetSelectedProduct(iSelectedDetailID, BindingContext, dgvDetails)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the simple product dialog for the selected detail, seeded with any scanned text from
    ''' txtScanItem.
    ''' </summary>
    Private Sub btnProductsSimple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductsSimple.Click
        Dim drSelectedDespatchDetail As DataRow
        Dim iSelectedDetailID As Integer
        Dim newfrmDespatchProductsSimple As frmSupplierDespatchSimple

        Try
            drSelectedDespatchDetail = GetSelectedProduct(BindingContext, dgvDetails)
            If IsNothing(drSelectedDespatchDetail) Then Exit Sub

            iSelectedDetailID = CType(drSelectedDespatchDetail("DespatchDetailID"), Integer)
            newfrmDespatchProductsSimple = New frmSupplierDespatchSimple(txtScanItem.Text.Trim(), CType(drSelectedDespatchDetail("ProductID"), Integer), dsDespatch, dsSupplierReturnLocal, 1, dsInventory)

            ' With no scanned text the dialog opens straight away. With text, SearchProduct must
            ' find a match first.
            If txtScanItem.Text.Trim() = "" Then
                newfrmDespatchProductsSimple.SalestarOwner = Me
                newfrmDespatchProductsSimple.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
                newfrmDespatchProductsSimple.ShowDialog()
                PopulateDespatchDetails()
                DespatchTotal = CalculateDespatchTotal(dtDespatchDetail, dtSupplierReturnItem)
                SetSelectedProduct(iSelectedDetailID, BindingContext, dgvDetails)

            Else
                If newfrmDespatchProductsSimple.SearchProduct() Then
                    newfrmDespatchProductsSimple.SalestarOwner = Me
                    newfrmDespatchProductsSimple.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
                    newfrmDespatchProductsSimple.ShowDialog()
                    PopulateDespatchDetails()
                    DespatchTotal = CalculateDespatchTotal(dtDespatchDetail, dtSupplierReturnItem)
                    SetSelectedProduct(iSelectedDetailID, BindingContext, dgvDetails)
                Else
                    ' When the search fails, focus returns to the scan box with its text selected,
                    ' so the next scan overwrites it.
                    txtScanItem.Focus()
                    txtScanItem.SelectAll()
                End If
            End If

            ' Disposed on every path here, whether or not the dialog was shown.
            newfrmDespatchProductsSimple.Dispose()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Complete button. blSaveComplete is set to True before Save, which marks this save as a
    ''' completion, whereas Close saves with the flag set to False.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComplete.Click
        Dim msgBox_result As MsgBoxResult
        Dim iOrderStatusTypeID As Integer
        Try
            msgBox_result = mCommon.MsgBox("Warning: Despatch will not be editable if completed." & vbCr & vbCr & "Do you wish to complete ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "salestar connect")
            If msgBox_result = MsgBoxResult.Yes Then
                blSaveComplete = True
                If Save() Then
                    ' A new despatch has no ID until it is saved, so the ID is read back from the
                    ' first despatch row before reloading.
                    If iDespatchID < 1 Then iDespatchID = CType(dsDespatch.Tables("tblDespatch").Rows(0).Item("DespatchID"), Integer)
                    LoadDespatchAndSupplierReturn()
                    PopulateLookups(False)
                    iOrderStatusTypeID = dsDespatch.Tables("tblDespatch").Rows(0)("DespatchStatusID")
                    ' After completing, the statuses Created, Modified, Completed and Collected
                    ' reopen in Edit, where blCurrentCompletionStatus applies the locks. Any other
                    ' status opens in View. This list differs from the one used by Open and Load.
                    Select Case iOrderStatusTypeID
                        Case lstDespatchStatusType.Item("Created"), lstDespatchStatusType.Item("Modified"), lstDespatchStatusType.Item("Completed"), lstDespatchStatusType.Item("Collected")
                            eMode = enumMode.Edit
                        Case Else
                            eMode = enumMode.View
                    End Select
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Undo discards the current despatch. It re-enables New, unbinds the grid and zeroes both IDs,
    ''' then reruns the load with the Standalone type, which ends in Start mode.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        Try
            bEnableNew = True
            dgvDetails.DataSource = Nothing
            meInitiationType = enumInitiationType.Standalone
            iDespatchID = 0
            miSupplierReturnID = 0
            frmDespatch_Load(Nothing, Nothing)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Dim msgBox_result As MsgBoxResult
        Dim iOrderStatusTypeID As Integer
        Try
            ' The prompt only appears for an uncompleted despatch with changes. A completed or
            ' unchanged despatch closes at once.
            If Not blCurrentCompletionStatus AndAlso HasChanged() Then
                msgBox_result = mCommon.MsgBox(Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("SaveChanges_msg"), "") & vbCr & vbCr & Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("IncompleteOrderWarning_msg"), ""), MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, "salestar connect")
                If msgBox_result = MsgBoxResult.Yes Then
                    ' Yes saves without completing, reloads, sets the mode and then closes. The
                    ' form stays open if Save returns False.
                    blSaveComplete = False
                    If Save() Then
                        If iDespatchID < 1 Then iDespatchID = CType(dsDespatch.Tables("tblDespatch").Rows(0).Item("DespatchID"), Integer)
                        LoadDespatchAndSupplierReturn()
                        PopulateLookups(False)

                        iOrderStatusTypeID = dsDespatch.Tables("tblDespatch").Rows(0)("DespatchStatusID")
                        Select Case iOrderStatusTypeID
                            Case lstDespatchStatusType.Item("Created"), lstDespatchStatusType.Item("Modified"), lstDespatchStatusType.Item("Completed"), lstDespatchStatusType.Item("Collected")
                                eMode = enumMode.Edit
                            Case Else
                                eMode = enumMode.View
                        End Select
                        Me.Close()
                    End If
                ElseIf msgBox_result = MsgBoxResult.No Then
                    ' No closes the form and drops any unsaved changes.
                    Me.Close()
                ElseIf msgBox_result = MsgBoxResult.Cancel Then
                    'do nothing
                Else
                    'do nothing
                End If
            Else
                Me.Close()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick a pending supplier return. OK starts a new despatch for it by rerunning
    ''' the load as ExternalNew, which ends in Add mode.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            Dim frmSupplierDespatchSearchPendingMod As New frmSupplierDespatchSearchPending()
            Try
                frmSupplierDespatchSearchPendingMod.SalestarOwner = Me
                frmSupplierDespatchSearchPendingMod.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
                If frmSupplierDespatchSearchPendingMod.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    meInitiationType = enumInitiationType.ExternalNew
                    iDespatchID = 0
                    miSupplierReturnID = frmSupplierDespatchSearchPendingMod.SupplierReturnID()
                    frmDespatch_Load(Nothing, Nothing)
                End If
            Catch ex As Exception
                ' Errors from the picker are reported here, and Finally disposes the dialog
                ' whether or not it succeeded.
                MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                frmSupplierDespatchSearchPendingMod.Dispose()
            End Try

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Dim iOrderStatusTypeID As Integer
        Try
            ' Opens the despatch search dialog. A DespatchID greater than zero after it closes
            ' means the user chose a despatch to load.
            Dim frmSupplierDespatchSearchCustomerOrderMod As New frmDespatchSearch(3)
            frmSupplierDespatchSearchCustomerOrderMod.SalestarOwner = Me
            frmSupplierDespatchSearchCustomerOrderMod.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            frmSupplierDespatchSearchCustomerOrderMod.ShowDialog()
            If frmSupplierDespatchSearchCustomerOrderMod.DespatchID > 0 Then
                iDespatchID = frmSupplierDespatchSearchCustomerOrderMod.DespatchID
                LoadDespatchAndSupplierReturn()
                PopulateLookups(False)
                iOrderStatusTypeID = dsDespatch.Tables("tblDespatch").Rows(0)("DespatchStatusID")
                Select Case iOrderStatusTypeID
                    ' Error, Cancelled and Delivered despatches open read-only, and every other
                    ' status opens in Edit.
                    Case lstDespatchStatusType.Item("Error"), lstDespatchStatusType.Item("Cancelled"), lstDespatchStatusType.Item("Delivered")
                        eMode = enumMode.View
                    Case Else
                        eMode = enumMode.Edit
                End Select
            End If
            frmSupplierDespatchSearchCustomerOrderMod.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Adds one unit to the selected detail line. The route depends on whether the product's class
    ''' is trackable.
    ''' </summary>
    Private Sub btnIncreaseQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncreaseQty.Click
        Dim drSelectedDespatchDetail As DataRow
        Dim drSelectedProduct As DataRow
        Dim iSelectedDespatchDetailID As Integer
        Dim drProductClassGeneral As DataRow()
        Dim newfrmDespatchProductsSimple As frmSupplierDespatchSimple
        Dim bFlag As Boolean
        Try
            drSelectedDespatchDetail = GetSelectedProduct(BindingContext, dgvDetails)
            If IsNothing(drSelectedDespatchDetail) Then Exit Sub

            iSelectedDespatchDetailID = drSelectedDespatchDetail("DespatchDetailID")
            ' Finds the product by its primary key. If it is not in dtProduct, nothing happens.
            drSelectedProduct = dtProduct.Rows.Find(drSelectedDespatchDetail("ProductID"))

            If Not IsNothing(drSelectedDespatchDetail) AndAlso Not IsNothing(drSelectedProduct) Then
                drProductClassGeneral = dtProductClass.Select("ProductClassID=" & drSelectedProduct("ProductClassID"))
                ' A non-trackable class is incremented directly. A trackable class, or a class
                ' with no matching row, goes to the Else branch, where the simple dialog opens so
                ' the user can choose the items.
                If drProductClassGeneral.Length > 0 AndAlso Not CType(drProductClassGeneral(0)("bTrackable"), Boolean) Then
                    ' The quantity is changed first and the stock after. If UpdateInventory
                    ' reports failure, UndoDespatchNonTrackableItem reverses the one-unit change,
                    ' so the despatch detail and the inventory do not drift apart.
                    If frmSupplierDespatchSimple.DespatchNonTrackableItem(1, drSelectedDespatchDetail("ProductID"), drSelectedDespatchDetail("DespatchDetailID"), dtDespatchDetail, 0, False) Then
                        bFlag = False
                        Dim IDSiteBin As Integer = -1
                        ' mbExpandBinBulk picks which overload arguments are used. Only the
                        ' expanded form passes the inventory container tables.
                        If mbExpandBinBulk Then
                            bFlag = frmSupplierDespatchSimple.UpdateInventory(0, -1, drSelectedDespatchDetail("ProductID"), 0, cSession.LogedInSiteID, IDSiteBin, dsInventory.Tables("tblInventoryNew"), dsInventory.Tables("tblInventory"), dsDespatch.Tables("tblInventoryAudit"), dsDespatch.Tables("tblInventoryAuditDetail"), dsDespatch.Tables("tblDespatchDetail"), -1, dtInventoryContainer, dtInventoryContainernew)
                        Else
                            bFlag = frmSupplierDespatchSimple.UpdateInventory(0, -1, drSelectedDespatchDetail("ProductID"), 0, cSession.LogedInSiteID, IDSiteBin, dsInventory.Tables("tblInventoryNew"), dsInventory.Tables("tblInventory"), dsDespatch.Tables("tblInventoryAudit"), dsDespatch.Tables("tblInventoryAuditDetail"), dsDespatch.Tables("tblDespatchDetail"), -99, Nothing, Nothing)
                        End If
                        If Not bFlag Then frmSupplierDespatchAdvance.UndoDespatchNonTrackableItem(1, drSelectedDespatchDetail("ProductID"), drSelectedDespatchDetail("DespatchDetailID"), dtDespatchDetail)


                        ' The refresh and reselect run after both outcomes, so the grid also shows
                        ' a quantity that was rolled back.
                        PopulateDespatchDetails()
                        DespatchTotal = CalculateDespatchTotal(dtDespatchDetail, dtSupplierReturnItem)
                        SetSelectedProduct(iSelectedDespatchDetailID, BindingContext, dgvDetails)
                    End If
                Else
                    newfrmDespatchProductsSimple = New frmSupplierDespatchSimple("", CType(drSelectedDespatchDetail("ProductID"), Integer), dsDespatch, dsSupplierReturnLocal, 2, dsInventory)
                    newfrmDespatchProductsSimple.SalestarOwner = Me
                    newfrmDespatchProductsSimple.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
                    newfrmDespatchProductsSimple.ShowDialog()
                    newfrmDespatchProductsSimple.Dispose()
                    PopulateDespatchDetails()
                    DespatchTotal = CalculateDespatchTotal(dtDespatchDetail, dtSupplierReturnItem)
                    SetSelectedProduct(iSelectedDespatchDetailID, BindingContext, dgvDetails)
                End If
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region

End Class
