' Manages the goods-received screen for internal receipts: it blanks panel controls, toggles
' editing, discards the loaded receipt, and loads and displays the receivable product lines.
' LoadGRNDetail drives the data path. It fetches product and detail tables from oWS into
' mdsReceivableProduct and derives outstanding quantities and line totals for each row. It then
' snapshots both tables, picks the next temporary detail ID, and sets dvData so BindProductGrid
' and ColourGridRows can show it. Undo and UndoWhenConcurrencyError both zero iPurchaseOrderID,
' iGRNID and iDespatchID, drop the datasets and switch to read-only mode through ChangeMode, but
' only Undo replaces the form. Most methods catch every exception and show its message instead of
' rethrowing, so callers keep running after a failure, and Option Compare Text makes the Select
' Case matches on control and column names case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports System.Drawing.Printing
Imports Calritro.View.Presenter.GRN
Imports Calritro.Reports
Imports CrystalDecisions.CrystalReports.Engine
Imports Calritro.View.UserControls
Imports BelraTix.Imaging
Imports calritro.cardtransaction
Imports BelraTix

Partial Public Class frmGRNInternal
    Inherits frmBase

    Private Sub ClearValues()
        Try
            ' Only direct children of pnlMain, pnlProducts, pnlAdvance, pnlInvoice and pnlPONotes
            ' are visited, so controls inside nested containers keep their values. Each branch
            ' compares the exact runtime type, so a control derived from Label or TextBox does not
            ' match those branches.
            For Each oCtrl As Control In pnlMain.Controls
                If oCtrl.GetType() Is GetType(System.Windows.Forms.Label) Then
                    Select Case oCtrl.Name
                        ' Only these named labels are blanked, so caption labels in the panel keep
                        ' their text. Tag is cleared too because labels such as lblDespatchedSite
                        ' carry a value there, which LoadGRNDetail later reads as the site number.
                        Case "lblReference", "lblReceivedAt", "lblSupplier", "lblPONote", "lblPOInternalNote", "lblPO", "lblOrderStatus", "lblPONote", "lblEmployee", "lblReceivedProducts", "lblReceivedValue", "lblExpectedDate", "lblDespatchedSite", "lblDespatchRef"
                            oCtrl.Text = ""
                            oCtrl.Tag = Nothing
                    End Select
                End If
                If oCtrl.GetType() Is GetType(System.Windows.Forms.TextBox) Then
                    oCtrl.Text = ""
                    oCtrl.Tag = Nothing
                End If
                If oCtrl.GetType() Is GetType(System.Windows.Forms.DateTimePicker) Then
                    CType(oCtrl, DateTimePicker).Value = Now
                End If
                Console.WriteLine(oCtrl.Name)
                ' CurrencyTextBox needs its own branch because the TextBox test above matches only
                ' the exact type. Besides being cleared, it is left read-only, and
                ' EnableDataEntryFields does not change that.
                If oCtrl.GetType() Is GetType(CurrencyTextBox) Then
                    oCtrl.Text = ""
                    oCtrl.Tag = Nothing
                    CType(oCtrl, TextBox).ReadOnly = True
                End If
            Next
            For Each oCtrl As Control In pnlProducts.Controls
                If oCtrl.GetType() Is GetType(System.Windows.Forms.Label) Then
                    Select Case oCtrl.Name
                        ' Product summary labels get placeholder values instead of blanks. With a
                        ' currency symbol of "$", lblReceivedValue reads "$0.00".
                        Case "lblReceivedProducts"
                            oCtrl.Text = mCommon.TranslateText("<None received>", "")
                        Case "lblReceivedValue"
                            oCtrl.Text = cSession.CurrencySymbol & "0.00"
                    End Select
                End If
                If oCtrl.GetType() Is GetType(System.Windows.Forms.TextBox) Then
                    oCtrl.Text = ""
                    oCtrl.Tag = Nothing
                End If
                If oCtrl.GetType() Is GetType(System.Windows.Forms.DateTimePicker) Then
                    CType(oCtrl, DateTimePicker).Value = Now
                End If
                If oCtrl.GetType() Is GetType(System.Windows.Forms.CheckBox) Then
                    CType(oCtrl, CheckBox).Checked = False
                End If
            Next
            For Each oCtrl As Control In pnlAdvance.Controls
                If oCtrl.GetType() Is GetType(System.Windows.Forms.Label) Then
                    Select Case oCtrl.Name
                        ' Each list affects only labels that are direct children of its own panel,
                        ' which is why names such as lblEmployee and lblExpectedDate appear in
                        ' both this list and the pnlMain list.
                        Case "lblEmployee", "lblExpectedDate", "lblDespatchRef", "lblDespatchedDate"
                            oCtrl.Text = ""
                            oCtrl.Tag = Nothing
                    End Select
                End If
                If oCtrl.GetType() Is GetType(System.Windows.Forms.TextBox) Then
                    oCtrl.Text = ""
                    oCtrl.Tag = Nothing
                End If
                If oCtrl.GetType() Is GetType(System.Windows.Forms.DateTimePicker) Then
                    CType(oCtrl, DateTimePicker).Value = Now
                End If
            Next
            For Each oCtrl As Control In pnlInvoice.Controls
                If oCtrl.GetType() Is GetType(System.Windows.Forms.TextBox) Then
                    oCtrl.Text = ""
                    oCtrl.Tag = Nothing
                End If
                If oCtrl.GetType() Is GetType(System.Windows.Forms.DateTimePicker) Then
                    CType(oCtrl, DateTimePicker).Value = Now
                End If
            Next

            For Each oCtrl As Control In pnlPONotes.Controls
                If oCtrl.GetType() Is GetType(System.Windows.Forms.TextBox) Then
                    oCtrl.Text = ""
                    oCtrl.Tag = Nothing
                End If
                If oCtrl.GetType() Is GetType(System.Windows.Forms.DateTimePicker) Then
                    CType(oCtrl, DateTimePicker).Value = Now
                End If
            Next

            lblReceivedValue.GetType()

            ' Reset by name, independent of which panel holds them.
            llblExistingGRN.Text = ""
            lblGRNStatus.Text = ""
            bIsSaved = True
            bSetFinalise = False
            tsNew.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Text boxes are switched through ReadOnly, which keeps their text selectable. The date
    ''' pickers and the check box are switched through Enabled because those controls have no
    ''' read-only setting.
    ''' </summary>
    Private Sub EnableDataEntryFields(ByVal bEnable As Boolean)
        Try

            txtDeliveryRef.ReadOnly = Not bEnable
            txtGRNNote.ReadOnly = Not bEnable
            txtInvoiceNo.ReadOnly = Not bEnable
            txtCourier.ReadOnly = Not bEnable
            lblCourierTrackingNos.ReadOnly = Not bEnable
            txtScanItem.ReadOnly = Not bEnable
            dtpReceived.Enabled = bEnable
            dtpDespatchedDate.Enabled = bEnable
            dtpExpectedDate.Enabled = bEnable
            chkAllProducts.Enabled = bEnable
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Discards the loaded receipt and opens a blank frmGRN in its place. It has no return
    ''' statement, so it yields Nothing and is called only for its side effects.
    ''' </summary>
    Private Function Undo()
        Try
            ' The IDs and datasets are cleared before ChangeMode runs, so ChangeMode sees zero
            ' IDs, null datasets and the ReadOnly mode together.
            iPurchaseOrderID = 0
            iGRNID = 0
            iDespatchID = 0
            ClearValues()
            dgvDetails.DataSource = Nothing
            mdsReceivedGoods = Nothing
            mdsGRN = Nothing
            mdsPurchaseOrder = Nothing
            mdsReceivableProduct = Nothing
            iCurrentMode = enumMode.ReadOnly
            ChangeMode()
            ' The replacement form gets the same CalritroOwner, and this form closes along with
            ' the state reset above.
            Dim frmGRN As New frmGRN(False)
            frmGRN.CalritroOwner = CalritroOwner
            frmGRN.StartPosition = FormStartPosition.CenterScreen
            frmGRN.Show()
            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Performs the same reset as Undo, but the form stays open and no new frmGRN is shown, so
    ''' after a concurrency error the user stays on this screen in read-only mode.
    ''' </summary>
    Private Function UndoWhenConcurrencyError()
        Try
            iPurchaseOrderID = 0
            iGRNID = 0
            iDespatchID = 0
            ClearValues()
            dgvDetails.DataSource = Nothing
            mdsReceivedGoods = Nothing
            mdsGRN = Nothing
            mdsPurchaseOrder = Nothing
            mdsReceivableProduct = Nothing
            iCurrentMode = enumMode.ReadOnly
            ChangeMode()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function


    Private Sub LoadGRNDetail()
        Try
            Dim dr As DataRow
            mdsReceivableProduct = New DataSet
            ' The site argument comes from lblDespatchedSite.Tag, and a Tag of Nothing converts to
            ' 0 under CInt. The returned data must contain tables named tblProductList and
            ' tblGRNDetail, which every later step reads by name.
            mdsReceivableProduct.Merge(oWS.GRNReceivableProductList(iGRNID, True, iPurchaseOrderID, CInt(lblDespatchedSite.Tag), cSession.DealerCode))
            ' CalculateOutstanding first sets Total from ProductPrice, and the branch below then
            ' replaces it using PriceReceived when that is not null. Example: QTYReceived 4,
            ' ProductPrice 2.50 and PriceReceived 2.00 give a Total of 8.00, or 10.00 when
            ' PriceReceived is null.
            For Each dr In mdsReceivableProduct.Tables("tblProductList").Rows
                CalculateOutstanding(dr)
                If dr("PriceReceived") Is DBNull.Value Then
                    dr("Total") = dr("QTYReceived") * dr("ProductPrice")
                Else
                    dr("Total") = dr("QTYReceived") * dr("PriceReceived")
                End If
            Next
            ' Merge copies the rows into standalone tables, so mdtGRNDetail and mdtProductList are
            ' snapshots taken after the totals above and do not follow later edits to the dataset
            ' tables.
            mdtGRNDetail = New DataTable
            mdtGRNDetail.Merge(mdsReceivableProduct.Tables("tblGRNDetail"))
            mdtProductList = New DataTable
            mdtProductList.Merge(mdsReceivableProduct.Tables("tblProductList"))
            Dim iGRNDetailID As Integer
            Dim iTempGRNDetailID As Integer
            ' Picks a starting temporary ID that is negative and below every existing GRNDetailID,
            ' using the smallest and largest IDs found. When all IDs are positive, such as 5 and
            ' 12, the result is -12 - 100 = -112. When the smallest is zero or negative, such as
            ' -3 with 7, the result is -3 - 100 = -103. With no detail rows it is -1.
            If mdsReceivableProduct.Tables("tblGRNDetail").Rows.Count > 0 Then
                iTempGRNDetailID = mdsReceivableProduct.Tables("tblGRNDetail").Rows(0)("GRNDetailID")
                iGRNDetailID = mdsReceivableProduct.Tables("tblGRNDetail").Rows(0)("GRNDetailID")
                For Each drGRNDetail As DataRow In mdsReceivableProduct.Tables("tblGRNDetail").Rows
                    If iTempGRNDetailID > drGRNDetail("GRNDetailID") Then iTempGRNDetailID = drGRNDetail("GRNDetailID")
                    If iGRNDetailID < drGRNDetail("GRNDetailID") Then iGRNDetailID = drGRNDetail("GRNDetailID")
                Next
                If iTempGRNDetailID > 0 Then
                    iNewTempPODetailID = -1 * iGRNDetailID - 100
                Else
                    iNewTempPODetailID = iTempGRNDetailID - 100
                End If
            Else
                iNewTempPODetailID = -1
            End If
            ' dvData is the view of the dataset's own table, not of the mdtProductList copy, so
            ' the grid shows the rows whose Total and QTYOutstanding were just set.
            dvData = mdsReceivableProduct.Tables("tblProductList").DefaultView
            BindProductGrid()
            ColourGridRows()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub



    ''' <summary>
    ''' AutoGenerateColumns is off, so only columns already defined on dgvDetails appear, and any
    ''' column whose Name is not listed below is hidden by Case Else.
    ''' </summary>
    Private Function BindProductGrid(Optional ByVal bAll As Boolean = True)
        Try
            GridStyling(dgvDetails)
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            dgvDetails.AutoGenerateColumns = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDetails.ReadOnly = True
            dgvDetails.MultiSelect = False
            mbsProducts = New BindingSource
            mbsProducts.DataSource = dvData
            dgvDetails.DataSource = mbsProducts.DataSource
            ' Setting Frozen on a column also freezes every column displayed to its left. The
            ' frozen block therefore runs from the first column up to the rightmost frozen one in
            ' display order.
            For Each dgvc As DataGridViewColumn In dgvDetails.Columns
                Select Case dgvc.Name
                    Case "ProductCode"
                        dgvc.Width = 90
                        dgvc.DataPropertyName = "ProductCode"
                        dgvc.HeaderText = "Product Code"
                        dgvc.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        dgvc.Frozen = True
                    Case "SupplierProductCode"
                        dgvc.DataPropertyName = "SupplierProductCode"
                        dgvc.HeaderText = "Supplier Product Code"
                        dgvc.Width = 90
                        dgvc.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        dgvc.Frozen = True
                        dgvc.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                    Case "ProductName"
                        dgvc.DataPropertyName = "ProductName"
                        dgvc.HeaderText = "Description"
                        dgvc.Width = 170
                        dgvc.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        dgvc.Frozen = True
                    Case "OrderQuantity"
                        dgvc.DataPropertyName = "OrderQuantity"
                        dgvc.HeaderText = "Quantity Despatched"
                        dgvc.Width = 75
                        dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        dgvc.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        dgvc.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case "QTYReceived"
                        dgvc.DataPropertyName = "QTYReceived"
                        dgvc.HeaderText = "Quantity Received"
                        dgvc.Width = 60
                        dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        dgvc.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        dgvc.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        dgvc.Frozen = True
                    Case "QtyRejected"
                        dgvc.DataPropertyName = "QtyRejected"
                        dgvc.HeaderText = "Quantity Rejected"
                        dgvc.Width = 60
                        dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        dgvc.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        dgvc.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        dgvc.Frozen = True
                    Case "QtyDisregarded"
                        dgvc.DataPropertyName = "QtyDisregarded"
                        dgvc.HeaderText = "Quantity Disregarded"

                        dgvc.Width = 75
                        dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        dgvc.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        dgvc.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        dgvc.Frozen = True
                    Case "QtyOutstanding"
                        dgvc.DataPropertyName = "QtyOutstanding"
                        dgvc.HeaderText = "Quantity Outstanding"
                        dgvc.Width = 75
                        dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        dgvc.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        dgvc.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case "ProductPrice"
                        ' The implicit conversion requires this column to be a
                        ' DataGridViewTextBoxColumn. Any other column type throws, the Catch shows
                        ' the message, and columns later in the loop stay unconfigured.
                        Dim dgvtxtc As DataGridViewTextBoxColumn = dgvc
                        dgvtxtc.Width = 70
                        dgvtxtc.HeaderText = "Product Price"
                        dgvtxtc.DataPropertyName = "ProductPrice"
                        dgvtxtc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' The currency symbol becomes a literal prefix in the custom numeric
                        ' format, so with "$" a price of 3.5 displays as "$3.50".
                        dgvtxtc.DefaultCellStyle.Format = cSession.CurrencySymbol & "#0.00"
                        dgvc.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        dgvc.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        dgvc.Frozen = True
                    Case "Total"
                        Dim dgvtxtc As DataGridViewTextBoxColumn = dgvc
                        dgvtxtc.Width = 80
                        dgvtxtc.HeaderText = "Total"
                        dgvtxtc.DataPropertyName = "Total"
                        dgvtxtc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        dgvtxtc.DefaultCellStyle.Format = cSession.CurrencySymbol & "#0.00"
                        dgvc.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        dgvc.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        dgvc.Frozen = True
                    Case "TotalReceived"
                        dgvc.DataPropertyName = "TotalReceived"
                        dgvc.HeaderText = "Total Quantity Received"
                        dgvc.Width = 60
                        dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        dgvc.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        dgvc.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                    Case "TotalRejected"
                        dgvc.DataPropertyName = "TotalRejected"
                        dgvc.HeaderText = "Total Quantity Rejected"
                        dgvc.Width = 60
                        dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        dgvc.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        dgvc.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case "TotalDisregarded"
                        dgvc.DataPropertyName = "TotalDisregarded"
                        dgvc.HeaderText = "Total Quantity Disregarded"
                        dgvc.Width = 75
                        dgvc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        dgvc.HeaderCell.Style.WrapMode = DataGridViewTriState.True
                        dgvc.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case "bNotInPO"
                        ' Bound but hidden, so each row's bNotInPO value stays in the bound data
                        ' without taking up a visible column.
                        dgvc.DataPropertyName = "bNotInPO"
                        dgvc.Visible = False
                    Case Else
                        dgvc.Visible = False
                End Select
            Next


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' QTYOutstanding is OrderQuantity minus (TotalReceived + TotalDisregarded), floored at 0, and
    ''' rejected quantities are not subtracted. Example: ordered 10, received 7 and disregarded 1
    ''' gives 2, while received 9 and disregarded 3 gives -2, which is stored as 0. A failure is
    ''' shown and swallowed here, so LoadGRNDetail's loop moves on to the next row.
    ''' </summary>
    Private Sub CalculateOutstanding(ByVal drReceivableProduct As DataRow)
        Try
            drReceivableProduct("QTYOutstanding") = drReceivableProduct("OrderQuantity") - (drReceivableProduct("TotalReceived") + drReceivableProduct("TotalDisregarded"))
            If drReceivableProduct("QTYOutstanding") < 0 Then drReceivableProduct("QTYOutstanding") = 0
            drReceivableProduct("Total") = drReceivableProduct("QTYReceived") * drReceivableProduct("ProductPrice")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Does nothing for internal receives. Otherwise it stamps each GRN detail row with the
    ''' OrderQuantity of its product from tblProductList. The column is added only when missing, so
    ''' repeat calls reuse it instead of adding a second column with the same name.
    ''' </summary>
    Private Function SetOrderQTY()
        Try
            If Not bIsInternalReceive Then
                If mdsReceivableProduct.Tables("tblGRNDetail").Columns("OrderedQTY") Is Nothing Then 'Column does not exist
                    ' Int16 holds at most 32767. A larger OrderQuantity throws on assignment, the
                    ' Catch reports it and ends the loop there, and later detail rows are left unset.
                    Dim dcOrderedQTY As New DataColumn("OrderedQTY", Type.GetType("System.Int16"))
                    mdsReceivableProduct.Tables("tblGRNDetail").Columns.Add(dcOrderedQTY)
                End If
                For Each drGRNDetail As DataRow In mdsReceivableProduct.Tables("tblGRNDetail").Rows
                    If Not drGRNDetail("ProductID") Is DBNull.Value Then
                        Dim iPID As Integer = drGRNDetail("ProductID")
                        ' The filter is built from the integer ID, for example "ProductID = 42". A
                        ' detail row with a null ProductID or no matching product keeps a null
                        ' OrderedQTY, and when several product rows share an ID the first row
                        ' returned by Select is used.
                        Dim drProductList() As DataRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & iPID)
                        If drProductList.Length > 0 Then
                            drGRNDetail("OrderedQTY") = drProductList(0)("OrderQuantity")
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' Needs at least one grid row. With none, Rows(0) throws, and with no Try block here the
    ''' exception reaches the caller. With MultiSelect off and full-row selection, this highlights
    ''' the whole first row.
    ''' </summary>
    Private Sub SelectFirstProduct()
        dgvDetails.Rows(0).Selected = True
    End Sub


End Class
