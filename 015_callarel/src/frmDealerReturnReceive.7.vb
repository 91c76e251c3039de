' Drives the receiving of a dealer return. On load it reads system setting 44 to decide whether
' bin/bulk containers are used, then builds and binds the grid, resets the form and loads the site
' inventory. btnNew gets a reference from frmDealerReturnSearch through DealerReturnRef, loads
' that return into dsDealerReturnReceive and binds the grid to it. Scanning a code and pressing
' Enter, or editing grid cells, changes received quantities, which are checked against
' GRAQuantity. ResetControlStatus and SetControlStatus switch the controls between empty and
' editable states, and NewMode picks the detail table that the scan and edit handlers use. Option
' Compare Text makes the file's string comparisons ignore case.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmDealerReturnReceive
    Inherits callarel.frmBase

    ''' <summary>
    ''' True clears header labels, counters, grid and dataset and turns completion off; False
    ''' enables Complete, Cancel GRN and the received date. Both branches then clear bCompleted and
    ''' call SetControlStatus with the same flag. Nothing is returned.
    ''' </summary>
    Private Function ResetControlStatus(ByVal status As Boolean)

        If status = True Then
            'reset controls
            btnComplete.Enabled = False

            cmbDespatchMethod.SelectedValue = 0
            ' Value 0 selects the "<<Not Set>>" row that ListCourier inserts at index 0.
            cmbCourier.SelectedValue = 0
            txtCourier.Text = ""

            txtNote.Text = ""
            txtReference.Text = ""
            lblDealer.Text = ""
            lblRONumber.Text = ""
            lblGRAnumber.Text = ""
            lblStatus.Text = ""

            lblDelivaryCost.Text = ""
            lblReceivedProducts.Text = ""
            lblReceivedValue.Text = ""
            lblTax.Text = ""

            QtyExpected = 0
            QtyReceived = 0

            btnComplete.Enabled = False
            btnCancelGRN.Enabled = False
            dtpReceivedDate.Checked = False

            dgvDealerReturnReceive.DataSource = Nothing

            btnComplete.Enabled = False
            btnCancelGRN.Enabled = False
            btnSave.Enabled = False
            btnPrint.Enabled = False
            btnCancel.Enabled = True
            btnPrintItemList.Enabled = False

            ' Clear empties the tables but keeps the same DataSet object. The check covers the
            ' first reset, which runs before any return is loaded.
            If dsDealerReturnReceive IsNot Nothing Then
                dsDealerReturnReceive.Clear()
            End If

            ' cmbLocation.Enabled still reflects the previous SetControlStatus call, because that
            ' call comes later in this method.
            If bShowBinBulk AndAlso cmbLocation.Enabled Then
                pnlBinBulk.Enabled = True
                optBinLocation.Checked = True
            End If
        Else
            btnComplete.Enabled = True
            btnCancelGRN.Enabled = True
            dtpReceivedDate.Checked = True
        End If

        ' Runs for both values of status.
        bCompleted = False
        btnNew.Enabled = status
        cmbDespatchMethod.Enabled = False
        cmbCourier.Enabled = status
        txtCourier.Enabled = status
        txtNote.Enabled = status
        txtReference.Enabled = status
        lblDealer.Enabled = status
        lblDelivaryCost.Enabled = status
        lblReceivedProducts.Enabled = status
        CheckBox2.Enabled = status
        btnIncreaseQty.Enabled = status
        btnDecreaseQty.Enabled = status
        btnProductdelivery.Enabled = status

        ' This enables btnNew and btnOpen unconditionally, so btnNew ends up enabled even when
        ' status is False.
        InitiateOpenOrNew(True)
        SetControlStatus(status)

        ' btnNew later reads grCurrency.Visible to pick a currency option, so that branch stays
        ' idle after a reset.
        grCurrency.Visible = False
        pnlCurrency.Visible = False
    End Function

    ''' <summary>
    ''' Lists the dealer's couriers with an extra row at the top (SupplierID 0, translated
    ''' "&lt;&lt;Not Set&gt;&gt;"), so the combo always has a neutral first choice.
    ''' </summary>
    Private Function ListCourier()
        Dim dsKit As DataSet
        Dim drRow As DataRow

        dsKit = oWS.ListCouriers(cSession.DealerCode)
        drRow = dsKit.Tables(0).NewRow
        drRow("SupplierID") = 0
        drRow("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>")
        dsKit.Tables(0).Rows.InsertAt(drRow, 0)

        With cmbCourier
            .DisplayMember = "Name"
            .ValueMember = "SupplierID"
            .DataSource = dsKit.Tables("tblCourier")
            .SelectedIndex = 0
        End With
    End Function

    ''' <summary>
    ''' The order matters: the bin/bulk flag must be known before the grid columns are built, the
    ''' data is bound, and controls are reset before the inventory is fetched.
    ''' </summary>
    Private Sub frmDealerReturnReceive_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = TranslateText(GetResourceString("frmDealerReturnReceive_Text"))
            Label4.Text = sVATText & ":"

            ' The setting counts only when its Value, trimmed, equals TRUE in any case. A DBNull
            ' value gives False, and a missing row leaves bShowBinBulk unchanged.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44").Length > 0 Then
                Dim aSysSetting As DataRow = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0)
                bShowBinBulk = If(IsDBNull(aSysSetting("Value")), False, If(CStr(aSysSetting("Value")).Trim.ToUpper = "TRUE", True, False))
            End If

            If bShowBinBulk Then
                LoadAndSplitBinBulk()
            Else
                pnlBinBulk.Visible = False
            End If

            CreateGridColumnStyle(True, True)
            BindData()
            mCommon.GridStyling(dgvDealerReturnReceive)
            InitializeHeaderInfo()
            ResetControlStatus(True)

            Dim ds As DataSet = oWS.InventoryList(cSession.LogedInSiteID, -1, cSession.DealerCode)

            dtInventory = ds.Tables("tblInventory")

            ' The container table is kept only when bin/bulk is on, which matches the scan
            ' handler's use of container combos.
            If bShowBinBulk Then dtInventoryContainer = ds.Tables("tblInventoryContainer")

            ' ResetControlStatus(True) enabled btnCancel; it is disabled again until a return is
            ' loaded.
            btnPrint.Enabled = False
            btnCancel.Enabled = False
            btnPrintItemList.Enabled = False
            cmbDespatchMethod.Enabled = False

            ' When opened from the manager, a new receive starts straight away unless incomplete
            ' returns exist, in which case the open path runs instead.
            If bFromManager AndAlso bFromManagerHasIcompleteDealerReturns = False Then
                btnNew_Click(Nothing, Nothing)
            ElseIf bFromManagerHasIcompleteDealerReturns Then
                btnOpen_Click(Nothing, Nothing)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnNavNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavNext.Click
        NavNext()
    End Sub

    Private Sub btnNavPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavPrevious.Click
        NavPrevious()
    End Sub

    ''' <summary>
    ''' Resets the form and gets a return reference: the search dialog, owned through SalestarOwner,
    ''' sets DealerReturnRef. From the manager the dialog is skipped and the existing
    ''' DealerReturnRef is used.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            'reset  contents
            Dim dsDR As DataSet
            ResetControlStatus(True)

            Dim Result = Nothing
            Dim frmGetDR As New frmDealerReturnSearch
            frmGetDR.SalestarOwner = Me
            If bFromManager Then
            Else
                DealerReturnRef = 0
                frmGetDR.ShowDialog()
            End If

            frmGetDR.Dispose()

            Result = DealerReturnRef

            ' A reference of 0 means no return was chosen, so the method leaves the form in its
            ' reset state.
            If Result <> 0 Then

                ResetControlStatus(True)

                btnNew.Enabled = False
                ' The loaded return replaces dsDealerReturnReceive and is marked Incomplete; Save
                ' and grid editing are enabled.
                dsDR = oWS.DealerReturnDeatailSelect(Result, 0, True, cSession.DealerCode)
                dsDealerReturnReceive = Nothing
                dsDealerReturnReceive = dsDR
                btnSave.Enabled = True
                btnPrint.Enabled = False
                btnPrintItemList.Enabled = False
                lblStatus.Text = "Incomplete"
                dgvDealerReturnReceive.ReadOnly = False
            Else
                Exit Sub
            End If
            CreateGridColumnStyle(True, False)

            ' Header fields come from the first row of the first table.
            If dsDealerReturnReceive.Tables(0).Rows.Count > 0 Then
                lblGRAnumber.Text = dsDealerReturnReceive.Tables(0).Rows(0)("Reference").ToString
                lblDealer.Text = getDealer(CInt(dsDealerReturnReceive.Tables(0).Rows(0)("DealerID").ToString), 0, #1/1/1800#)
                dtpAuthorizationIssued.Value = CDate(dsDealerReturnReceive.Tables(0).Rows(0)("AuthorizationIssuedDate").ToString)
                ' A non-blank CourierName means a free-text courier, shown in txtCourier.
                ' Otherwise the combo is shown with CourierID, where DBNull gives 0, the Not Set
                ' row.
                If dsDealerReturnReceive.Tables(0).Rows(0)("CourierName").ToString.Trim <> "" Then 'courier not on system use name
                    txtCourier.Text = dsDealerReturnReceive.Tables(0).Rows(0)("CourierName").ToString
                    txtCourier.Visible = True
                    cmbCourier.Visible = False
                Else
                    txtCourier.Visible = False
                    cmbCourier.Visible = True
                    cmbCourier.SelectedValue = IIf(IsDBNull(dsDealerReturnReceive.Tables(0).Rows(0)("CourierID")), 0, dsDealerReturnReceive.Tables(0).Rows(0)("CourierID").ToString)
                End If
                cmbDespatchMethod.SelectedValue = dsDealerReturnReceive.Tables(0).Rows(0)("DispatchMethodID").ToString
                ' Setting NewMode makes the scan and cell-edit handlers read
                ' tblDealerReturnDetail.
                dgvDealerReturnReceive.DataSource = dsDealerReturnReceive.Tables("tblDealerReturnDetail").DefaultView
                NewMode = True
                InitiateOpenOrNew(False)
            Else
                ' With no header row, the dealer tax values are cleared.
                dDealerTaxRate = 0
                bDealerTaxAvaialble = False
            End If
            baseDiliveryCost = 0
            ' Recomputes the received totals from the newly bound rows.
            SetReceivedProductQty()
            mCommon.GridStylingSetEditableColor(dgvDealerReturnReceive)

            btnCancel.Enabled = True
            setControls(Level.NewReturn)
            If grCurrency.Visible = True Then
                rdoCurrecyBase.Checked = False
                rdoCurrecyCustomer.Checked = True

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub InitiateOpenOrNew(ByVal status As Boolean)
        btnNew.Enabled = status
        btnOpen.Enabled = status
    End Sub
    ''' <summary>
    ''' Only Enter acts, and only when the grid has rows.
    ''' </summary>
    Private Sub txtScanItem_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScanItem.KeyUp
        Try
            Dim drRows() As DataRow
            Dim sGrid As String

            If dgvDealerReturnReceive.RowCount < 1 Then Exit Sub

            If NewMode Then
                sGrid = "tblDealerReturnDetail"
            Else
                sGrid = "tblDealerReturnReceiveDetail"
            End If

            If e.KeyCode = Keys.Enter Then
                If dsDealerReturnReceive Is Nothing Then
                    MsgBox("Please load in the GRA, then proceed.", MsgBoxStyle.Information, "salestar connect")
                    txtScanItem.Text = ""

                    Exit Sub
                End If

                ' With bin/bulk on, the selected row's ContainerID combo cell gets a fresh list
                ' from LoadBinBulkLocations for the current location. Its DataSource is set to
                ' Nothing first so the list is replaced.
                If dgvDealerReturnReceive.DataSource IsNot Nothing Then
                    If bShowBinBulk Then
                        If dgvDealerReturnReceive.SelectedRows.Count > 0 Then
                            With CType(dgvDealerReturnReceive.SelectedRows.Item(0).Cells("ContainerID"), DataGridViewComboBoxCell)
                                .DataSource = Nothing
                                .DataSource = LoadBinBulkLocations(cmbLocation.SelectedValue)
                                .ValueMember = "ContainerID"
                                .DisplayMember = "Name"
                            End With
                        End If
                    End If
                End If

                ' Doubling single quotes keeps the scanned text a valid DataTable.Select literal.
                ' The text can match Imei, SIMSerial or PhoneNo, and only the first match is used.
                drRows = dsDealerReturnReceive.Tables(sGrid).Select(String.Concat("Imei =  '", txtScanItem.Text.Trim.Replace("'", "''"), "' or SIMSerial =  '", txtScanItem.Text.Trim.Replace("'", "''"), "' or PhoneNo =  '", txtScanItem.Text.Trim.Replace("'", "''"), "'"))
                If drRows.Length > 0 Then
                    ' Quantities are compared as absolute values, and DBNull counts as 0. Example:
                    ' GRAQuantity 3 and Quantity 2 pass and become 3; a further scan gives 3 >= 3
                    ' and is rejected. A GRAQuantity of 0 rejects every scan.
                    If Math.Abs(CInt(IIf(IsDBNull(drRows(0)("Quantity")), 0, drRows(0)("Quantity")))) >= CInt(IIf(IsDBNull(drRows(0)("GRAQuantity")), 0, drRows(0)("GRAQuantity"))) Then
                        MsgBox("Quantity received cant exceed quantity expected, quantity received will be set to quantity expected.  ", MsgBoxStyle.Information, "salestar connect")
                        txtScanItem.Text = ""
                        Exit Sub
                    Else
                            drRows(0)("Quantity") = Math.Abs(CInt(IIf(IsDBNull(drRows(0)("Quantity")), 0, drRows(0)("Quantity")))) + 1
                            drRows(0)("LocationID") = cmbLocation.SelectedValue.ToString
                            ' The container comes from the bin combo or the bulk combo, whichever
                            ' option is selected.
                            If bShowBinBulk Then drRows(0)("ContainerID") = IIf(optBinLocation.Checked, cmbBinLocation.SelectedValue, cmbBulkArea.SelectedValue)
                            drRows(0)("UpdatedDate") = DateTime.Now
                            drRows(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                            SetReceivedProductQty()
                    End If
                Else
                    MsgBox("Item/Product not listed in this GRA", MsgBoxStyle.Information, "salestar connect")
                End If

                txtScanItem.Text = ""
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Toggles the receive inputs together. cmbDespatchMethod stays disabled in either state, and
    ''' txtNote becomes read-only when status is False.
    ''' </summary>
    Private Sub SetControlStatus(ByVal status As Boolean)
        txtScanItem.Enabled = status
        cmbDespatchMethod.Enabled = False
        cmbCourier.Enabled = status
        dtpReceivedDate.Enabled = status
        cmbLocation.Enabled = status
        If bShowBinBulk Then
            pnlBinBulk.Enabled = status
        End If
        btnIncreaseQty.Enabled = status
        btnDecreaseQty.Enabled = status
        CheckBox2.Enabled = status
        btnProductdelivery.Enabled = status


        If status = False Then
            txtNote.ReadOnly = True
        Else
            txtNote.ReadOnly = False
        End If
        btnReceiveAll.Enabled = status
    End Sub
    Private Sub dgvDealerReturnReceive_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvDealerReturnReceive.CellBeginEdit

    End Sub

    ''' <summary>
    ''' Column 0 edits are ignored. Every non-deleted row is rechecked, not just the edited one,
    ''' using tblDealerReturnDetail in NewMode and tblSaleOrderDetail otherwise.
    ''' </summary>
    Private Sub dgvDealerReturnReceive_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDealerReturnReceive.CellEndEdit

        If e.ColumnIndex = 0 Then Exit Sub

        Dim sGRID As String
        If NewMode Then
            sGRID = "tblDealerReturnDetail"
        Else
            sGRID = "tblSaleOrderDetail"
        End If

        Dim lQnty As Decimal = 0
        Dim nQty As Integer

        Try
            For Each dr As DataRow In dsDealerReturnReceive.Tables(sGRID).Rows
                If dr.RowState <> DataRowState.Deleted Then
                    nQty = Math.Abs(CInt(IIf(IsDBNull(dr("Quantity")), 0, dr("Quantity"))))
                    ' A row with TrackableDetail may hold one unit. For example, Quantity 2 is set
                    ' to -1 and the method returns at once, so later rows are not checked in that
                    ' pass.
                    If Not IIf(IsDBNull(dr("TrackableDetail")), "", dr("TrackableDetail")) = "" Then ' for trackable items
                        If Math.Abs(CInt(IIf(IsDBNull(dr("Quantity")), 0, dr("Quantity")))) > 1 Then
                            dr("Quantity") = "-1"
                            MsgBox("Received quantity cannot exceed the return quantity specified.", MsgBoxStyle.Information, "salestar connect")
                            SetReceivedProductQty()
                            Exit Sub
                        End If
                    ElseIf Val(dr("IsDeliveryCost") & "") = 0 Then
                        If Math.Abs(CInt(IIf(IsDBNull(dr("Quantity")), 0, dr("Quantity")))) > CInt(IIf(IsDBNull(dr("GRAQuantity")), 0, dr("GRAQuantity"))) Then
                            MsgBox("Received quantity cannot exceed the return quantity specified.", MsgBoxStyle.Information, "salestar connect")
                            dr("Quantity") = -Math.Abs(dr("GRAQuantity"))
                            SetReceivedProductQty()
                        End If
                    End If
                End If
            Next


            ' Totals are recomputed once more after every row has been checked.
            SetReceivedProductQty()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
End Class
