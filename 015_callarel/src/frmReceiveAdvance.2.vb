' Drives the advanced goods-receive form, handling the product grid, its trackable-item grid,
' filters and receive/reject actions. Several properties and the closing handler forward to the
' owning form, which must be a frmGRN or a frmReceiveSimple; any other owner gets no forwarded
' reads or writes. Load reads system settings, fills lookups and cached tables, binds the product
' grid, selects a row, and then gates the action buttons by a user right. The filter, radio and
' batch handlers all rebuild a filter string that starts with "PODetailID = <id>" for the product
' grid's current row and pass it to BindTrackable or FilterTrackableDetails. State shared across
' handlers includes mdsReceivedProducts, dvData, dv, miProductID, miPODetailID and blBindReady.
' Option Compare Text makes string comparisons, such as the radio-button name cases, ignore letter
' case.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmReceiveAdvance
    Inherits callarel.frmBase

#Region "Properties"
    ''' <summary>
    ''' The assigned value is stored in miGRNID, where the rest of the form reads it; the property
    ''' is untyped, so it takes any Object.
    ''' </summary>
    Public Property iCurrentGRNID
        Get

        End Get
        Set(ByVal value)
            miGRNID = value
        End Set
    End Property
    ''' <summary>
    ''' The assigned value is stored in miPOID.
    ''' </summary>
    Public Property iCurrentPOID
        Get

        End Get
        Set(ByVal value)
            miPOID = value
        End Set
    End Property
    ''' <summary>
    ''' The assigned value is stored in miSupplierID.
    ''' </summary>
    Public Property iCurrentSupplierID
        Get

        End Get
        Set(ByVal value)
            miSupplierID = value
        End Set
    End Property
    ''' <summary>
    ''' The assigned value is stored in mstrSupplier.
    ''' </summary>
    Public Property iCurrentSupplier
        Get

        End Get
        Set(ByVal value)
            mstrSupplier = value
        End Set
    End Property


    ''' <summary>
    ''' Reads and writes go straight to the owner's TempNewPODID, so this form and its owner share
    ''' one value rather than keeping separate copies.
    ''' </summary>
    Public Property TempNewPODID() As Integer
        Get
            If (TypeOf Me.CalritroOwner Is frmGRN) Then
                Return CType(Me.CalritroOwner, frmGRN).TempNewPODID
            ElseIf (TypeOf Me.CalritroOwner Is frmReceiveSimple) Then
                Return CType(Me.CalritroOwner, frmReceiveSimple).TempNewPODID
            Else
            End If
        End Get
        Set(ByVal value As Integer)
            If (TypeOf Me.CalritroOwner Is frmGRN) Then
                CType(Me.CalritroOwner, frmGRN).TempNewPODID = value
            ElseIf (TypeOf Me.CalritroOwner Is frmReceiveSimple) Then
                CType(Me.CalritroOwner, frmReceiveSimple).TempNewPODID = value
            Else
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same pass-through as TempNewPODID, reading and writing the owner's NewTempID.
    ''' </summary>
    Public Property NewTempID() As Integer
        Get
            If (TypeOf Me.CalritroOwner Is frmGRN) Then
                Return CType(Me.CalritroOwner, frmGRN).NewTempID
            ElseIf (TypeOf Me.CalritroOwner Is frmReceiveSimple) Then
                Return CType(Me.CalritroOwner, frmReceiveSimple).NewTempID
            Else
            End If
        End Get
        Set(ByVal value As Integer)
            If (TypeOf Me.CalritroOwner Is frmGRN) Then
                CType(Me.CalritroOwner, frmGRN).NewTempID = value
            ElseIf (TypeOf Me.CalritroOwner Is frmReceiveSimple) Then
                CType(Me.CalritroOwner, frmReceiveSimple).NewTempID = value
            Else
            End If
        End Set
    End Property

    ''' <summary>
    ''' Read-only pass-through of the owner's bNTFullyReceived flag.
    ''' </summary>
    Public ReadOnly Property bNTFullyReceived() As Boolean
        Get
            If (TypeOf Me.CalritroOwner Is frmGRN) Then
                Return CType(Me.CalritroOwner, frmGRN).bNTFullyReceived
            ElseIf (TypeOf Me.CalritroOwner Is frmReceiveSimple) Then
                Return CType(Me.CalritroOwner, frmReceiveSimple).bNTFullyReceived
            Else
            End If
        End Get
    End Property
    ''' <summary>
    ''' Read-only pass-through of the owner's message text that goes with bNTFullyReceived.
    ''' </summary>
    Public ReadOnly Property SNTFullyReceivedMsg() As String
        Get
            If (TypeOf Me.CalritroOwner Is frmGRN) Then
                Return CType(Me.CalritroOwner, frmGRN).sNTFullyReceivedMsg
            ElseIf (TypeOf Me.CalritroOwner Is frmReceiveSimple) Then
                Return CType(Me.CalritroOwner, frmReceiveSimple).SNTFullyReceivedMsg
            Else
            End If
        End Get
    End Property
    ''' <summary>
    ''' Taken from the owner; when True, Load relabels the in-stock radio as "Reserved", and the
    ''' radio filter matches ItemStatusID 2 instead of 1.
    ''' </summary>
    Public ReadOnly Property POReserved() As Boolean
        Get
            If (TypeOf Me.CalritroOwner Is frmGRN) Then
                Return CType(Me.CalritroOwner, frmGRN).POReserved
            ElseIf (TypeOf Me.CalritroOwner Is frmReceiveSimple) Then
                Return CType(Me.CalritroOwner, frmReceiveSimple).POReserved
            Else
            End If
        End Get
    End Property
    ''' <summary>
    ''' Load reads bImportedfromASN from the first row of this dataset's PurchaseOrder table, so the
    ''' dataset should be set before the form loads.
    ''' </summary>
    Public Property DSPurchaseOrder() As DataSet
        Get
            Return mdsPurchaseOrder
        End Get
        Set(ByVal value As DataSet)
            mdsPurchaseOrder = value
        End Set
    End Property



#End Region
#Region "Forms Event"

    ''' <summary>
    ''' Copies this form's bHasRights back to the owner so the owner keeps any rights state obtained
    ''' here; errors are swallowed so that closing goes ahead.
    ''' </summary>
    Private Sub frmReceiveAdvance_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If (TypeOf Me.CalritroOwner Is frmGRN) Then
                CType(Me.CalritroOwner, frmGRN).bHasRights = bHasRights
            ElseIf (TypeOf Me.CalritroOwner Is frmReceiveSimple) Then
                CType(Me.CalritroOwner, frmReceiveSimple).bHasRights = bHasRights
            Else
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmReceiveAdvance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim bImportedfromASN As String
            Dim bvalueASN As String
            blBindReady = False 'LoadLookups results to combobox, fire combobox selected index event, before binding completed, will call reset on datatable. hence need to set bindready flag to stop.

            ' The caption is passed through TranslateText, like the other user-facing strings in
            ' this form.
            Me.Text = mCommon.TranslateText("goods receive")

            ' Setting 44 becomes mbExpandBinBulk; a missing settings table, a missing row or a
            ' DBNull value all give False.
            If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44").Length > 0 Then
                mbExpandBinBulk = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0)("Value")), False, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0)("Value"))
            Else
                mbExpandBinBulk = False
            End If

            ' Batch filtering starts visible but off; chkBatchNumber_CheckedChanged enables the
            ' combo once the box is ticked.
            chkBatchNumber.Visible = True
            cmbBatchNumber.Visible = True
            chkBatchNumber.Checked = False
            cmbBatchNumber.Enabled = False
            GridStyling(dgvTrackableInfo)
            ' Lookups, cached tables and trackable formats are loaded before
            ' AddSelectedToTrackableDS, and dvData is built from tblProductList only after that,
            ' so the grid binds to a fully prepared dataset.
            LoadLookups()
            LoadTablesFromCache()
            LoadTrackableFormats()
            AddSelectedToTrackableDS()
            dvData = mdsReceivedProducts.Tables("tblProductList").DefaultView
            BindProductGrid()
            ' A miProductID of -1 means no product was preselected, so the first row is used;
            ' otherwise the row for that product is reselected.
            If miProductID = -1 Then
                SelectFirstRowOfProductGrid()
            Else
                SelectGridRowByProductID(miProductID)
            End If

            CheckCompleteStatus()
            If POReserved Then rbtnInStock.Text = "Reserved" Else rbtnInStock.Text = "In Stock"
            ' The flag is set only now, after binding and row selection, so handlers that check it
            ' skip work fired during setup.
            blBindReady = True
            'reset cost and total column
            Dim bCostShow As Boolean

            ' The price and total columns follow IsCostShow, so users who may not see cost do not
            ' see either column.
            bCostShow = IsCostShow()
            ProductPrice.Visible = bCostShow
            Total.Visible = bCostShow


            ' With no purchase-order dataset the order counts as not imported; values are kept as
            ' strings because Convert.ToBoolean parses "True" and "False".
            If mdsPurchaseOrder Is Nothing Or IsDBNull(mdsPurchaseOrder) Then
                bImportedfromASN = "False"
            Else
                bImportedfromASN = IIf(IsDBNull(mdsPurchaseOrder.Tables("PurchaseOrder").Select()(0)("bImportedfromASN")), "False", mdsPurchaseOrder.Tables("PurchaseOrder").Select()(0)("bImportedfromASN").ToString)
            End If

            ' Setting 1046 is read the same way as setting 44, falling back to "False" when the
            ' table, row or value is missing.
            If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1046").Length > 0 Then
                bvalueASN = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1046")(0)("Value")), "False", cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1046")(0)("Value").ToString)
            Else
                bvalueASN = "False"
            End If

            ' User right 1230 decides the buttons only when setting 1046 and the order's ASN flag
            ' are both true. For example, if both are "True" and the right is denied, all eight
            ' undo, reject and disregard buttons are disabled; if either flag is false, the
            ' buttons keep their designer state.
            If Convert.ToBoolean(bvalueASN) Then
                If Convert.ToBoolean(bImportedfromASN) Then
                    If Not frmUserRightsValidate.VerifyUserRight(1230, 2, cSession.LogedInEmployeeID, True) Then
                        btnDisregard.Enabled = False
                        btnUndoDisregard.Enabled = False
                        btnUndoReceive.Enabled = False
                        btnReject.Enabled = False
                        btnUndoReject.Enabled = False

                        btnNonTrckbleUndoRecve.Enabled = False
                        btnNonTrckbleReject.Enabled = False
                        btnNonTrckbleUndoReject.Enabled = False
                    Else
                        btnDisregard.Enabled = True
                        btnUndoDisregard.Enabled = True
                        btnUndoReceive.Enabled = True
                        btnReject.Enabled = True
                        btnUndoReject.Enabled = True

                        btnNonTrckbleUndoRecve.Enabled = True
                        btnNonTrckbleReject.Enabled = True
                        btnNonTrckbleUndoReject.Enabled = True
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Filter Control Events"
    ''' <summary>
    ''' lblAdvance.Tag holds the panel mode, 0 for simple and 1 for advanced, and each click toggles
    ''' the label text and the filter panel height between 50 and 100.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblAdvance.LinkClicked
        If lblAdvance.Tag = 0 Then
            lblAdvance.Tag = 1
            lblAdvance.Text = mCommon.TranslateText("<< Simple")
            pnlFilterContainer.Height = 100
        Else
            lblAdvance.Tag = 0
            lblAdvance.Text = mCommon.TranslateText("Advanced >>")
            pnlFilterContainer.Height = 50
        End If
    End Sub

    Private Sub btnApplyFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyFilter.Click
        ApplyFilter()
    End Sub
    ''' <summary>
    ''' Clearing the filter resets each control to its first entry and rebinds an unfiltered view.
    ''' Unticking chkOutstandingOnly may itself fire that box's handler, which also rebinds, so the
    ''' grid can be bound twice.
    ''' </summary>
    Private Sub btnClearFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearFilter.Click
        Try
            txtProductCode.Text = ""
            cmbProductCategory.SelectedIndex = 0
            cmbDepartment.SelectedIndex = 0
            chkOutstandingOnly.Checked = False
            dvData = New DataView(mdsReceivedProducts.Tables("tblProductList"))
            BindProductGrid()
            SelectFirstRowOfProductGrid()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub chkOutstandingOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOutstandingOnly.CheckedChanged
        Dim sFilter As String
        Try
            If chkOutstandingOnly.Checked Then
                ' Only products with QTYOutStanding above zero are shown; unticking the box
                ' returns to the table's default view.
                dvData = New DataView(mdsReceivedProducts.Tables("tblProductList"), "QTYOutStanding > 0", "", DataViewRowState.CurrentRows)
                BindProductGrid()
            Else
                dvData = mdsReceivedProducts.Tables("tblProductList").DefaultView
                BindProductGrid()
            End If
            'select first row
            If dvData.Count > 0 Then
                SelectFirstRowOfProductGrid()
            Else
                'no product show
                sFilter = "PODetailID = 0"
                ' With no product rows, a filter on PODetailID 0 is used to empty the trackable
                ' grid.
                BindTrackable(sFilter)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    Private Sub dgvProductDetails_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvProductDetails.MouseUp
        Dim source As CurrencyManager
        Dim ChildView As DataRowView
        Try
            If IsNothing(dgvProductDetails.CurrentRow) Then Exit Sub
            If dgvProductDetails.CurrentRow.Index >= 0 Then
                ' Reason: Sometimes click on datagrid hit error.
                source = CType(BindingContext(dgvProductDetails.DataSource), CurrencyManager)
                ChildView = CType(source.Current, DataRowView)
                miProductID = CInt(ChildView("ProductID"))

                FillProductMoreInfo()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        Dim bCheck As Boolean
        Dim drArray() As DataRow
        Dim drRow As DataRow
        Dim i As Integer
        Try
            ' Nothing happens when Table1 has no trackable rows for the current miPODetailID.
            If mdsReceivedProducts.Tables("Table1").Select("PODetailID = " & miPODetailID).Length <= 0 Then Exit Sub
            If chkSelectAll.Checked Then
                bCheck = True
            Else
                bCheck = False
            End If

            ' Every Table1 row for this detail is marked, including rows hidden by the status or
            ' batch filter, because Select uses only the PODetailID condition.
            drArray = mdsReceivedProducts.Tables("Table1").Select("PODetailID = " & miPODetailID)
            For i = 0 To drArray.Length - 1 Step 1
                drRow = drArray(i)
                drRow("Selected") = bCheck
            Next

            ' The rows were changed in the table underneath the grid, so the grid is repainted to
            ' show the new check states.
            dgvTrackableInfo.Refresh()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all three radios. Each switch fires once for the radio being unchecked
    ''' and once for the one being checked, and the second call's filter is the one left applied.
    ''' </summary>
    Private Sub rbtnAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnReturnPool.CheckedChanged, rbtnInStock.CheckedChanged, rbtnAll.CheckedChanged
        Dim source As CurrencyManager
        Dim ChildView As DataRowView
        Dim sFilter As String
        Try
            If IsNothing(dv) Then Exit Sub
            If dv.Table.Rows.Count <= 0 Then Exit Sub
            ' Added data binding to dgvProductDetails and datagrid ProductID
            source = CType(BindingContext(dgvProductDetails.DataSource), CurrencyManager)
            ChildView = CType(source.Current, DataRowView)
            ' Item(0) of the current product row is used as the PODetailID for the filter.
            sFilter = "PODetailID = " & ChildView.Item(0)
            Select Case CType(sender, RadioButton).Name
                Case "rbtnAll"
                    If rbtnAll.Checked Then

                    End If
                Case "rbtnInStock"
                    If rbtnInStock.Checked Then
                        If POReserved Then
                            ' Status 2 is used when the PO is reserved and status 1 otherwise; the
                            ' return pool uses status 6, and "All" adds no status condition.
                            sFilter = sFilter & " AND ItemStatusID = 2"
                        Else
                            sFilter = sFilter & " AND ItemStatusID = 1"
                        End If
                    End If
                Case "rbtnReturnPool"
                    If rbtnReturnPool.Checked Then
                        sFilter = sFilter & " AND ItemStatusID = 6"
                    End If
            End Select

            If chkBatchNumber.Checked Then
                ' Single quotes are doubled for the DataView filter syntax. For example, detail
                ' 15, In Stock on a reserved PO and batch A'1 give "PODetailID = 15 AND
                ' ItemStatusID = 2 AND BatchNumber = 'A''1'".
                sFilter = sFilter & " AND BatchNumber = '" & cmbBatchNumber.Text.Replace("'", "''") & "'"
            End If
            BindTrackable(sFilter)
            ' If the box was ticked, unticking it here runs chkSelectAll_CheckedChanged, which
            ' sets Selected to False on all of this detail's rows.
            chkSelectAll.Checked = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbBatchNumber_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBatchNumber.SelectedIndexChanged
        Dim source As CurrencyManager
        Dim ChildView As DataRowView
        Dim sFilter As String
        Try
            If IsNothing(dv) Then Exit Sub
            If dv.Table.Rows.Count <= 0 Then Exit Sub

            source = CType(BindingContext(dgvProductDetails.DataSource), CurrencyManager)
            ChildView = CType(source.Current, DataRowView)

            ' Only the PODetailID part of the filter is built here; FilterTrackableDetails
            ' receives that base filter and applies the rest of the filtering.
            sFilter = "PODetailID = " & ChildView.Item(0)
            FilterTrackableDetails(sFilter)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkBatchNumber_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBatchNumber.CheckedChanged
        Dim source As CurrencyManager
        Dim ChildView As DataRowView
        Dim sFilter As String
        Try
            If IsNothing(dv) Then Exit Sub
            If dv.Table.Rows.Count <= 0 Then Exit Sub

            source = CType(BindingContext(dgvProductDetails.DataSource), CurrencyManager)
            ChildView = CType(source.Current, DataRowView)

            sFilter = "PODetailID = " & ChildView.Item(0)
            ' The filter is refreshed before the combo's enabled state changes, so the batch
            ' condition follows the new checkbox state.
            FilterTrackableDetails(sFilter)

            If chkBatchNumber.Checked Then
                cmbBatchNumber.Enabled = True
            Else
                cmbBatchNumber.Enabled = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnReject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReject.Click
        Try
            If dgvProductDetails.CurrentRow Is Nothing Then Exit Sub
            If dgvProductDetails.CurrentRow.Index < 0 Then Exit Sub
            If dgvProductDetails.CurrentRow Is Nothing Then Exit Sub
            If dgvProductDetails.CurrentRow.Index < 0 Then Exit Sub

            ' Rejecting is abandoned when CheckDefaultReturnLocation returns False.
            If CheckDefaultReturnLocation() = False Then Exit Sub

            ' The False argument is passed through to RejectTrackableItem.
            RejectTrackableItem(False)


            chkSelectAll.Checked = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub btnUndoReceive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndoReceive.Click
        Try
            If dgvProductDetails.CurrentRow Is Nothing Then Exit Sub
            If dgvProductDetails.CurrentRow.Index < 0 Then Exit Sub

            ' A company flagged bWithLargeStock uses the large-stock undo routine; a null or empty
            ' flag, or any value other than True, uses the standard routine.
            If Not Common.IsNullOrEmpty(cSession.CompanyData.Tables(0).Rows(0).Item("bWithLargeStock")) Then
                If cSession.CompanyData.Tables(0).Rows(0).Item("bWithLargeStock") = True Then
                    UndoReceiveTrackableItemForLargeStock()
                Else
                    UndoReceiveTrackableItem()
                End If
            Else
                UndoReceiveTrackableItem()
            End If

            ' Clearing select-all after the undo also clears the Selected marks on the current
            ' detail's rows if the box was ticked.
            chkSelectAll.Checked = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub btnUndoReject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndoReject.Click
        Try
            If dgvProductDetails.CurrentRow Is Nothing Then Exit Sub
            If dgvProductDetails.CurrentRow.Index < 0 Then Exit Sub

            ' Undoing a reject has the same return-location precondition as rejecting.
            If CheckDefaultReturnLocation() = False Then Exit Sub

            UndoRejectTrackableItem()

            chkSelectAll.Checked = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
