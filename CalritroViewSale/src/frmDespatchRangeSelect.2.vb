' Sets up the despatch range selection form for one despatch detail line. Initialize resets the
' controls, copies named tables from the despatch, sale, inventory and session cache datasets into
' module fields, then fills the header and detail labels from those fields. PopulateItemHeader
' settles which line is shown by fixing DespatchDetailID, then sets IsTrackable from the product
' class. It closes the form when the product, its class or the trackable flag is missing.
' PopulateItemDetails reads the same line again, so the table fields and DespatchDetailID must be
' set before either populate method runs. RangeOptionChanged switches input between a quantity and
' an ending serial.
Partial Public Class frmDespatchRangeSelect
    Inherits Calritro.View.Common.frmBase
    Implements Calritro.View.SaleView.IDespatchRangeSelectView

    Protected Friend WithEvents btnClose As System.Windows.Forms.Button
    Protected Friend WithEvents btnAddToDespatch As System.Windows.Forms.Button
    Protected Friend WithEvents btnAddToDespatchAndClose As System.Windows.Forms.Button

#Region "Presenter's Binding"

    ''' <summary>
    ''' The presenter is built on the first Get with this form as its view. Setting it to Nothing
    ''' makes the next Get build a fresh one.
    ''' </summary>
    Private Property Presenter() As Calritro.View.Presenter.Sale.DespatchRangeSelectPresenter
        Get
            If objPresenter Is Nothing Then objPresenter = New Calritro.View.Presenter.Sale.DespatchRangeSelectPresenter(Me)
            Return objPresenter
        End Get
        Set(ByVal value As Calritro.View.Presenter.Sale.DespatchRangeSelectPresenter)
            objPresenter = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Unbinds the grid and drops its rows and columns before the shared styling and the fixed
    ''' settings are applied. AutoGenerateColumns is False, so callers must add columns themselves
    ''' after this runs.
    ''' </summary>
    Private Sub GridInitialize(ByRef dgv As DataGridView)

        Try
            dgv.DataSource = Nothing
            dgv.Rows.Clear()
            dgv.Columns.Clear()

            Calritro.View.Common.mCommon.GridStyling(dgv)

            dgv.AllowUserToAddRows = False
            dgv.AllowUserToDeleteRows = False
            dgv.AllowUserToOrderColumns = False
            dgv.AllowUserToResizeColumns = False
            dgv.AllowUserToResizeRows = False
            dgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgv.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            dgv.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            dgv.RowHeadersWidth = 22
            dgv.MultiSelect = False
            dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgv.RowHeadersVisible = True
            dgv.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgv.AutoGenerateColumns = False

        Catch ex As Exception

            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' The order matters: InitializeData fills the table fields the populate methods read, and
    ''' PopulateItemHeader may assign DespatchDetailID, which PopulateItemDetails then looks up.
    ''' </summary>
    Private Sub Initialize()

        Try

            InitializeControls()
            InitializeData()
            PopulateItemHeader()
            PopulateItemDetails()


        Catch ex As Exception

            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' With IsReset True the product, picked and despatched labels are kept, and only the range
    ''' inputs are cleared. Both entry boxes stay disabled until a range option is chosen.
    ''' </summary>
    Private Sub InitializeControls(Optional ByVal IsReset As Boolean = False)

        Try
            If Not IsReset Then
                lblProduct.Text = ""
                lblPicked.Text = ""
                lblDespatched.Text = ""
            End If
            rdoQty.Checked = False
            rdoEndSerial.Checked = False
            lblSearchedQty.Text = ""
            lblSelectedQty.Text = ""


            txtStartingSerial.Text = ""
            txtEndingSerial.Text = ""
            txtQuantity.Text = ""

            txtQuantity.Enabled = False
            txtEndingSerial.Enabled = False

        Catch ex As Exception

            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' Each dataset is read only when it exists and has at least one table; otherwise its fields
    ''' keep whatever they held before. A table name the dataset lacks leaves the field Nothing.
    ''' </summary>
    Private Sub InitializeData()

        Try
            If (Not dsDespatch Is Nothing AndAlso dsDespatch.Tables.Count > 0) Then
                mdtDespatchDetail = dsDespatch.Tables("tblDespatchDetail")
                mdtDespatch = dsDespatch.Tables("tblDespatch")
            End If

            If (Not dsSale Is Nothing AndAlso dsSale.Tables.Count > 0) Then
                mdtSaleOrderDetail = dsSale.Tables("tblSaleOrderDetail")
                mdtSaleOrder = dsSale.Tables("tblSaleOrder")
                mdtSaleOrderItem = dsSale.Tables("tblSaleOrderItem")
                mdtConnection = dsSale.Tables("tblConnection")
                mdtConnectionComponent = dsSale.Tables("tblConnectionComponent")
                mdtInventoryAudit = dsSale.Tables("tblInventoryAudit")
                mdtInventoryAuditDetail = dsSale.Tables("tblInventoryAuditDetail")
            End If

            If (Not dsTrackableItemDespatch Is Nothing AndAlso dsTrackableItemDespatch.Tables.Count > 0) Then
                mdtTrackableItemDespatch = dsTrackableItemDespatch.Tables("tblTrackableItem")
            End If

            If (Not dsInventory Is Nothing AndAlso dsInventory.Tables.Count > 0) Then
                mdtInventory = dsInventory.Tables("tblInventory")
                mdtInventoryContainer = dsInventory.Tables("tblInventoryContainer")
            End If

            If (Not dsInventoryNew Is Nothing AndAlso dsInventoryNew.Tables.Count > 0) Then
                mdtInventoryNew = dsInventoryNew.Tables("tblInventory")
                mdtInventoryContainerNew = dsInventoryNew.Tables("tblInventoryContainer")
            End If

            'Cache Data
            If Not Calritro.View.Common.cSession.dsCache Is Nothing Then
                mdtProduct = Calritro.View.Common.cSession.dsCache.Tables("tblProduct")
                mdtProductClass = Calritro.View.Common.cSession.dsCache.Tables("tblProductClass")
                mdtTrackableItem = Calritro.View.Common.cSession.dsCache.Tables("tblTrackableItem")
            End If

            'Determine whether to expand bulk bin
            If Not Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44").Length > 0 Then
                mIsExpandBinBulk = CBool(IIf(IsDBNull(Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0).Item("Value")), False, Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0).Item("Value")))
            Else
                mIsExpandBinBulk = False
            End If

            mVisibleFormatList = Nothing

        Catch ex As Exception

            Throw ex

        End Try

    End Sub

    Private Sub PopulateItemHeader()

        Try
            Dim drv As DataRow
            Dim drvProduct() As DataRow
            Dim drvProductClass() As DataRow
            IsTrackable = False

            lblProduct.Text = ""
            lblPicked.Text = ""

            'If it is a new despatch detail, look for the record with the most needing being despatched
            'Otherwise find by DespatchDetailID
            If DespatchDetailID = 0 Then
                ' A DespatchDetailID of 0 marks a new despatch detail. If no row matches, indexing
                ' drvArray(0) throws, and the catch below shows the error in a message box.
                Dim drvArray() As DataRow = FindDespatchDetailMostNeeded(ProductID, True, mdtDespatchDetail) 'First try to match the LotNumber
                ' The second search replaces the first result entirely, so the line shown comes
                ' from the non-lot-matched search.
                If CBool(drvArray(0).Item("bIntangible")) Then drvArray = FindDespatchDetailMostNeeded(ProductID, False, mdtDespatchDetail) 'If product is intangible, it will get returned by findDespatchDetailMostNeeded(ProductID, True)
                drv = drvArray(0)
                ' Writing the chosen ID back lets PopulateItemDetails find this same row by key.
                DespatchDetailID = CInt(drv.Item("DespatchDetailID"))
            Else
                ' Rows.Find needs a primary key on the table and returns Nothing when no row
                ' matches, in which case the labels stay blank.
                drv = mdtDespatchDetail.Rows.Find(DespatchDetailID)
            End If

            If Not IsNothing(drv) Then
                lblProduct.Text = CStr(drv.Item("ProductName"))
                lblPicked.Text = CStr(drv.Item("QtyPicked"))
                lblDespatched.Text = CStr(drv.Item("QtyDespatched"))
            End If

            'Determine whether product is trackable
            drvProduct = mdtProduct.Select("ProductID=" & ProductID.ToString)
            If drvProduct.Length > 0 Then
                ' A DBNull class ID becomes 0, which normally matches no product class and so
                ' leads to the form closing below.
                ProductClassID = CInt(If(Not drvProduct(0)("ProductClassID") Is DBNull.Value, Integer.Parse(drvProduct(0)("ProductClassID").ToString), 0))
                drvProductClass = mdtProductClass.Select("ProductClassID=" & ProductClassID.ToString)
                If drvProductClass.Length > 0 Then
                    If Not IsDBNull(drvProductClass(0)("bTrackable")) Then
                        ' IsTrackable was reset to False at the start, so every path that closes
                        ' the form leaves it False.
                        IsTrackable = CBool(drvProductClass(0)("bTrackable"))
                    Else
                        'Possible missing details
                        Me.Close()
                    End If
                Else
                    'Possible missing details
                    Me.Close()
                End If
            Else
                'Possible missing details
                Me.Close()
            End If

        Catch ex As Exception
            ' Errors are shown rather than rethrown, so Initialize still goes on to
            ' PopulateItemDetails after a failure here.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try

    End Sub

    ''' <summary>
    ''' Only lblDespatched is cleared first; if the row is not found, lblOutstanding keeps its
    ''' previous text.
    ''' </summary>
    Private Sub PopulateItemDetails()

        Try
            lblDespatched.Text = ""

            Dim drv As DataRow = mdtDespatchDetail.Rows.Find(DespatchDetailID)
            If Not IsNothing(drv) Then
                lblDespatched.Text = CStr(drv.Item("QtyDespatched"))

                'Outstanding Line
                lblOutstanding.Text = CStr(drv.Item("QtyOutstandingLine"))
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try

    End Sub

    ''' <summary>
    ''' Any state with rdoQty unchecked, including neither option checked, takes the ending serial
    ''' branch. In each branch the input being switched off is cleared before focus moves to the
    ''' input being switched on.
    ''' </summary>
    Private Sub RangeOptionChanged()

        Try

            If rdoQty.Checked Then
                txtEndingSerial.Text = ""
                txtQuantity.Enabled = True
                txtEndingSerial.Enabled = False
                txtQuantity.Focus()
            Else
                txtQuantity.Text = ""
                txtEndingSerial.Enabled = True
                txtQuantity.Enabled = False
                txtEndingSerial.Focus()
            End If

        Catch ex As Exception

            Throw ex

        End Try

    End Sub

End Class
