' Collects return or exchange details for sale order lines in a dialog and writes them into the
' tblSaleOrderDetail rows of the form's own DataSet. The caller sets the item rows, lookup tables,
' site locations, product table and mode through properties before showing the form. Load copies
' the rows into mdsReturnItems, binds the combo boxes and fills the fields from the current item.
' In return mode, the return button validates input and Setvalues stamps reason, fee, destination
' and location onto the rows. In exchange mode, a replacement chosen by scan or browse is
' class-checked, written into the trackable format rows and pushed to the owning frmSaleReturn.
Option Compare Text

Public Class frmSaleReturnOptions
    Inherits frmBase

#Region " Variable Declarations "

    ''' <summary>
    ''' Return reasons bound to cmbReturnReason. The return and exchange buttons read a row from
    ''' this table by the combo's SelectedIndex, so the table's row order must match the order the
    ''' combo shows.
    ''' </summary>
    Private mdtReturnReason As System.Data.DataTable
    Private mdtSupplierReturnReason As System.Data.DataTable
    ''' <summary>
    ''' Invoice lines that CalculateRestockingFee searches by ProductID; it uses the first match's
    ''' SellingPrice, TotalTax and RestockingFeeRate.
    ''' </summary>
    Private mdtInvoiceSearchResult As System.Data.DataTable
    Private mdtCustomerReturnPolicy As System.Data.DataTable

    ''' <summary>
    ''' Site locations bound to cmbLocation. Setvalues also searches this table to turn a stored
    ''' ReturnLocationID into a location name.
    ''' </summary>
    Private mdtSiteLocation As System.Data.DataTable
    ''' <summary>
    ''' Rows handed in by the caller. Item 0 supplies the tax rate and is the original product for
    ''' exchange class checks. Load merges these rows into mdsReturnItems, and the edits are made
    ''' there.
    ''' </summary>
    Private mdrReturnItems() As DataRow
    ''' <summary>
    ''' Index of the item whose details the fields show; it starts at 0 and is passed to the loaders
    ''' and to Setvalues.
    ''' </summary>
    Private iCurrentItemID As Integer = 0
    ''' <summary>
    ''' Switches the form between return mode and exchange mode; Load reads it to choose the loader
    ''' and the layout.
    ''' </summary>
    Private bForExchange As Boolean
    Private mdtTrackableItem As System.Data.DataTable
    Private mdtProductClassTracking As System.Data.DataTable
    Private mdtExchangeTrackableItem As System.Data.DataTable
    ''' <summary>
    ''' Sale order item whose trackable format rows receive the new item data; set through
    ''' ExchangeTrackableItemData.
    ''' </summary>
    Private miSaleOrderItemID As Integer
    ''' <summary>
    ''' Number of trackable formats on the original item. At two or more, Load shows chkSwap and the
    ''' exchange button asks for a swap confirmation.
    ''' </summary>
    Private miNoOfFormats As Integer
    ''' <summary>
    ''' Product chosen for exchange, at index 0. It is set to Nothing when the class check fails,
    ''' and btnExchange_Click uses that to refuse the exchange.
    ''' </summary>
    Public iSelectedProductIDs() As Integer
    Private bIsNonTrackable As Boolean
    Private mdsTrackableProduct As System.Data.DataSet
    Private mdtProduct As System.Data.DataTable
    Private bIntangible As Boolean
    Private bIsRANumberMandatory As Boolean
    ''' <summary>
    ''' Location IDs flagged isDefaultSaleReturn and isDefault; the dtSiteLocation setter fills
    ''' them, and a change of destination copies one of them into iDefaultLocation.
    ''' </summary>
    Private iDefaultReturn As Integer
    Private iDefaultSale As Integer
    Private iDefaultLocation As Integer
    ''' <summary>
    ''' Working copy of the return rows in table tblSaleOrderDetail. The advance dialog and
    ''' Setvalues both edit it, and the caller reads it back through ReturnedItemsDataSet.
    ''' </summary>
    Public mdsReturnItems As DataSet
    ''' <summary>
    ''' Destination ID and text pairs built by LoadReturnDestination for the advance dialog; each ID
    ''' equals the index of the matching cmbReturnDestination entry.
    ''' </summary>
    Private dtReturnDestination As DataTable
    Private bAccessoryOnlySale As Boolean
    ''' <summary>
    ''' Upper bound for the quantity typed in an accessory-only return.
    ''' </summary>
    Private iAccessoryReturnableQty As Integer
    ''' <summary>
    ''' Tax percentage taken from the first return row; it converts the restocking fee between net
    ''' and gross.
    ''' </summary>
    Private decTaxRate As Decimal = 0
    Private decRestockingFee As Decimal = 0

#End Region

#Region " Common Propperties "

    Public Property dtReturnReason() As Object
        Get
            Return mdtReturnReason
        End Get
        Set(ByVal value As Object)
            mdtReturnReason = value
        End Set
    End Property
    Public Property dtSupplierReturnReason() As Object
        Get

        End Get
        Set(ByVal value As Object)
            mdtSupplierReturnReason = value
        End Set
    End Property
    Public Property dtInvoiceSearchresult() As Object
        Get

        End Get
        Set(ByVal value As Object)
            mdtInvoiceSearchResult = value
        End Set
    End Property
    ''' <summary>
    ''' Typed as Object, but the setter stores the value in a DataRow array field, so callers must
    ''' pass DataRow().
    ''' </summary>
    Public Property drReturnItems() As Object
        Get
            drReturnItems = mdrReturnItems
        End Get
        Set(ByVal value As Object)
            mdrReturnItems = value
        End Set
    End Property
    Public Property dtCustomerReturnPolicy() As Object
        Get

        End Get
        Set(ByVal value As Object)
            mdtCustomerReturnPolicy = value
        End Set
    End Property
    ''' <summary>
    ''' Must be set before the form loads. The setter records the first row flagged
    ''' isDefaultSaleReturn=1 as the default return location and the first row flagged isDefault=1
    ''' as the default sale location. If no row has a flag, that default stays 0. Select throws if
    ''' the value is Nothing.
    ''' </summary>
    Public Property dtSiteLocation() As Object
        Set(ByVal value As Object)
            mdtSiteLocation = value
            Dim drSelect() As DataRow = mdtSiteLocation.Select("isDefaultSaleReturn=1")
            If drSelect.Length > 0 Then
                iDefaultReturn = drSelect(0).Item("LocationID")
            End If
            Dim drSelectDefaultSale() As DataRow = mdtSiteLocation.Select("isDefault=1")
            If drSelectDefaultSale.Length > 0 Then
                iDefaultSale = drSelectDefaultSale(0).Item("LocationID")
            End If
        End Set
        Get

        End Get
    End Property
    ''' <summary>
    ''' Sets exchange mode. It must be assigned before Load, which decides the layout and the loader
    ''' from it.
    ''' </summary>
    Public Property bFormExchange() As Object
        Get
            bFormExchange = bForExchange
        End Get
        Set(ByVal value As Object)
            bForExchange = value
        End Set
    End Property
    Public Property drExchangeItems() As Object
        Get

        End Get
        Set(ByVal Value As Object)

        End Set
    End Property
    Public Property dtTrackableItem() As Object
        Get
            dtTrackableItem = mdtTrackableItem
        End Get
        Set(ByVal value As Object)
            mdtTrackableItem = value
        End Set
    End Property
    Public Property dtProductClassTracking() As Object
        Get
            dtProductClassTracking = mdtProductClassTracking
        End Get
        Set(ByVal value As Object)
            mdtProductClassTracking = value
        End Set
    End Property
    Private bMarkAsVatExempt As Boolean = False
    Public Property MarkAsVatExempt() As Boolean
        Get
            Return bMarkAsVatExempt
        End Get
        Set(ByVal value As Boolean)
            bMarkAsVatExempt = value
        End Set
    End Property
    Private iCustomerID As Integer
    Public Property CustomerID() As Integer
        Get
            Return iCustomerID
        End Get
        Set(ByVal value As Integer)
            iCustomerID = value
        End Set
    End Property
    Private bExcludeVat As Boolean
    Public Property ExcludeVat() As Boolean
        Get
            Return bExcludeVat
        End Get
        Set(ByVal value As Boolean)
            bExcludeVat = value
        End Set
    End Property

#End Region

#Region " Form Events "
    ''' <summary>
    ''' Builds the working DataSet, binds the lists, shows the current item and then lays the form
    ''' out for the chosen mode. Any failure is shown in a message box and the form stays open.
    ''' </summary>
    Private Sub frmSaleReturnOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The tax rate of the first row applies to the whole return, including the VAT toggle
            ' on the restocking fee.
            decTaxRate = Decimal.Parse(drReturnItems(0).Item("TaxRate").ToString)
            mdsReturnItems = New DataSet()
            ' Merging DataRow objects creates a table named like their source table. Later code
            ' reads Tables("tblSaleOrderDetail"), so the rows passed in must come from a table of
            ' that name.
            mdsReturnItems.Merge(drReturnItems, False, MissingSchemaAction.Add)
            ' The combo boxes need their data sources before a loader can set SelectedValue or
            ' SelectedIndex on them, so binding comes first.
            BindData()
            ' Exchange mode reads the original rows in mdrReturnItems. Return mode reads the
            ' merged copy and joins all product names into one line.
            If bForExchange = True Then
                LoadReturnItem(iCurrentItemID)
            Else
                LoadSaleReturnItem(iCurrentItemID)
            End If
            Me.Text = Calritro.View.Common.mCommon.TranslateText("return options", "")
            ' Exchange mode shows the exchange panel, hides the return and advance buttons and
            ' uses the taller height; return mode hides the panel.
            If bForExchange = True Then
                btnReturn.Text = "Next"
                pnlExchange.Visible = True
                btnReturn.Visible = False
                btnAdvance.Visible = False
                Me.Height = 486
                ' Items flagged non-trackable cannot be scanned, so the scan box, its label and
                ' its button are disabled.
                If bIsNonTrackable = True Then
                    txtScan.Enabled = False
                    Label8.Enabled = False
                    btnScan.Enabled = False
                End If
            Else
                pnlExchange.Visible = False
                Me.Height = 340
            End If
            ' Accessory-only sales show the quantity box, prefilled with the returnable maximum
            ' that btnReturn_Click later enforces.
            If bAccessoryOnlySale Then
                AdjustPannelTwoControls()
                itxtQty.Text = AccessoryReturnableQty
            End If

            btnProductSearch.Text = Calritro.View.Common.mCommon.TranslateText("Browse", "") & vbCrLf & Calritro.View.Common.mCommon.TranslateText("Product", "")
            ' Intangible items have no physical destination or RA number, so those inputs are
            ' locked.
            If IsIntangible Then
                cmbReturnDestination.Enabled = False
                txtRANumber.Enabled = False
            End If
            ' Swapping formats only makes sense when the item has at least two formats.
            If miNoOfFormats >= 2 Then
                chkSwap.Visible = True
            Else
                chkSwap.Visible = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " Button Events "
    ''' <summary>
    ''' Confirms a move to stock, checks the mandatory comment, RA number and quantity rules, then
    ''' either writes the return onto the rows and closes, or starts an exchange.
    ''' </summary>
    Private Sub btnReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturn.Click
        Try
            If cmbReturnDestination.Text = "Move to stock (select location)" Then
                If mCommon.MsgBox("Do you wish to return this to in stock?", MsgBoxStyle.Information Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "calritro connect") = Windows.Forms.DialogResult.No Then
                    Return
                End If
            End If
            ' The reason row is taken by position, so this relies on the combo showing
            ' mdtReturnReason rows in table order.
            Dim drReturnReason As DataRow = mdtReturnReason.Rows(cmbReturnReason.SelectedIndex)
            If drReturnReason.Item("CommentsMandatory") Then
                If Len(txtComment.Text.Trim) = 0 Then
                    MessageBox.Show("Please enter comments.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtComment.Focus()
                    Exit Sub
                End If
            End If

            ' An RA number is required when any returned row's product has ProductTypeID 1.
            ' dtProduct must have a primary key for Rows.Find, and every ProductID must be found
            ' there, or indexing the Nothing result throws.
            Dim drProduct, drReturnItem As DataRow
            Dim bIsHandset As Boolean
            For Each drReturnItem In mdsReturnItems.Tables("tblSaleOrderDetail").Rows
                drProduct = dtProduct.Rows.Find(drReturnItem("ProductID"))
                If drProduct("ProductTypeID") = 1 Then
                    bIsHandset = True
                End If
            Next
            If bIsHandset Then
                If Len(txtRANumber.Text.Trim) = 0 Then
                    MessageBox.Show("Please enter RA Number.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtRANumber.Focus()
                    Exit Sub
                End If
            End If

            ' In accessory-only returns the quantity must be above 0 and at most
            ' iAccessoryReturnableQty. For example, with a maximum of 3, the values 0 and 4 are
            ' both refused. Non-numeric text makes CDbl throw, and the Catch shows that message.
            If bForExchange = False Then
                If AccessoryOnlySale Then
                    If CDbl(itxtQty.Text) > iAccessoryReturnableQty Then
                        MessageBox.Show("Please enter a valid quantity.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        itxtQty.Focus()
                        Exit Sub
                    ElseIf CDbl(itxtQty.Text) <= 0 Then
                        MessageBox.Show("Please enter a valid quantity.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        itxtQty.Focus()
                        Exit Sub
                    End If
                End If
                ' The result is left in mdsReturnItems for the caller to read after Close.
                ReturnItem()
                Me.Close()
            Else
                ExchangeItem()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Clearing both row sets lets a caller that reads ReturnedItemsDataSet or drReturnItems after
    ''' Close see Nothing when the user cancelled.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        drReturnItems = Nothing
        mdsReturnItems = Nothing
        Me.Close()

    End Sub
#End Region

#Region " Control Events "
    ''' <summary>
    ''' Index 0 is the return pool and index 1 is a stock move. The location list is enabled only
    ''' for a stock move, and picking a destination resets the location to that destination's
    ''' default.
    ''' </summary>
    Private Sub cmbReturnDestination_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReturnDestination.SelectedIndexChanged
        Try

            ' Without site locations, iDefaultLocation keeps its current value.
            If Not mdtSiteLocation Is Nothing AndAlso mdtSiteLocation.Rows.Count > 0 Then
                If cmbReturnDestination.SelectedIndex = 0 Then
                    iDefaultLocation = iDefaultReturn
                Else
                    iDefaultLocation = iDefaultSale
                End If
            End If
            ' If the default ID is not in the list, SelectedValue stays Nothing and the first
            ' location is selected instead. While LoadReturnDestination first selects index 0,
            ' cmbLocation has no data source yet, so that fallback is skipped.
            cmbLocation.SelectedValue = iDefaultLocation
            If (Not cmbLocation.DataSource Is Nothing) AndAlso cmbLocation.SelectedValue Is Nothing Then
                cmbLocation.SelectedIndex = 0
            End If
            lblLocaion.Enabled = cmbReturnDestination.SelectedIndex <> 0
            cmbLocation.Enabled = cmbReturnDestination.SelectedIndex <> 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " Private Functions / Procedures "

    Private Sub frmSaleReturnOptions_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            If e.CloseReason = CloseReason.UserClosing Then
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes default reason, destination and location into rows that have no ReturnStatusID yet,
    ''' saves the current comment and fee onto the current row, then opens the advance dialog on the
    ''' same DataSet.
    ''' </summary>
    Private Sub btnAdvance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvance.Click
        Try
            ApplyDefaultSettingsToAdvanceOptions()
            If Not mdsReturnItems Is Nothing AndAlso mdsReturnItems.Tables.Count > 0 Then
                ' The advance dialog works on the rows, so the comment and fee typed on this form
                ' must be stored there first.
                mdsReturnItems.Tables("tblSaleOrderDetail").Rows(iCurrentItemID).Item("ReturnComment") = txtComment.Text.Trim
                mdsReturnItems.Tables("tblSaleOrderDetail").Rows(iCurrentItemID).Item("RestockingFee") = txtRestockingFee.Tag
            End If
            Dim frm As New frmSaleReturnAdvanceOptions()
            Dim dsSaleReturnAdvance As DataSet
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            dsSaleReturnAdvance = New DataSet()
            ' This form's mdsReturnItems object is handed over, together with the reason, location
            ' and destination tables the dialog needs for its own lists.
            frm.ReturnItemDataset = Me.mdsReturnItems
            frm.ReturnReasonDataset = Me.dtReturnReason
            frm.SiteLocationDataset = mdtSiteLocation
            frm.ReturnDestination = dtReturnDestination
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the destination list and binds the return reason, supplier reason and location combos
    ''' to their tables. Location selection uses iDefaultLocation, which the destination change
    ''' handler has already set by this point.
    ''' </summary>
    Private Function BindData()
        Try
            LoadReturnDestination()
            With cmbReturnReason
                .DataSource = mdtReturnReason
                .DisplayMember = "ReturnReason"
                .ValueMember = "ReturnReasonID"
            End With

            With cmbSupReturnType
                .DataSource = mdtSupplierReturnReason
                .DisplayMember = "Name"
                .ValueMember = "SupplierReturnReasonID"
            End With


            With cmbLocation
                .DataSource = mdtSiteLocation
                .DisplayMember = "Name"
                .ValueMember = "LocationID"
                ' A value of 0 means no default was found, and the combo keeps its first row
                ' selected.
                If iDefaultLocation <> 0 Then
                    .SelectedValue = iDefaultLocation
                End If
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Adds the two destination entries to the combo and builds a matching table. Setvalues stores
    ''' the combo index as ReturnStatusID, so the entry order fixes the stored codes: 0 is the
    ''' return pool and 1 is a stock move.
    ''' </summary>
    Private Function LoadReturnDestination()
        Try
            With cmbReturnDestination
                .Items.Add("Move to return pool")
                .Items.Add("Move to stock (select location)")
                ' Selecting index 0 raises SelectedIndexChanged at once, which sets
                ' iDefaultLocation to the default return location before BindData binds
                ' cmbLocation.
                .SelectedIndex = 0
            End With
            dtReturnDestination = New DataTable
            dtReturnDestination.Columns.Add("DeturnDestinationID", GetType(Integer))
            dtReturnDestination.Columns.Add("ReturnDestination", GetType(String))

            Dim dr As DataRow = dtReturnDestination.NewRow()
            dr(0) = 0
            dr(1) = "Move to return pool"
            dtReturnDestination.Rows.Add(dr)

            dr = dtReturnDestination.NewRow()
            dr(0) = 1
            dr(1) = "Move to stock"
            dtReturnDestination.Rows.Add(dr)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Fills the fields for exchange mode from mdrReturnItems(iCurrentItem). Null text columns show
    ''' as empty strings, and null reason IDs select the first entry of their combo.
    ''' </summary>
    Public Function LoadReturnItem(ByVal iCurrentItem As Integer)
        Try
            txtProductName.Text = IIf(mdrReturnItems(iCurrentItem)("ProductName") Is DBNull.Value, "", mdrReturnItems(iCurrentItem)("ProductName"))
            txtAutorisationRef.Text = IIf(mdrReturnItems(iCurrentItem)("SupplierAuthorisationRef") Is DBNull.Value, "", mdrReturnItems(iCurrentItem)("SupplierAuthorisationRef"))
            txtComment.Text = IIf(mdrReturnItems(iCurrentItem)("ReturnComment") Is DBNull.Value, "", mdrReturnItems(iCurrentItem)("ReturnComment"))
            ' The fee is always recomputed from the invoice. Tag keeps the unrounded value and
            ' Text shows it rounded to 2 places; for example, 12.345 is stored whole in Tag and
            ' shown as 12.34 under banker's rounding.
            If mdrReturnItems(iCurrentItem)("RestockingFee") Is DBNull.Value Then
                txtRestockingFee.Tag = CalculateRestockingFee(iCurrentItem)
                txtRestockingFee.Text = Math.Round(CalculateRestockingFee(iCurrentItem), 2)
            Else
                txtRestockingFee.Tag = CalculateRestockingFee(iCurrentItem)
                txtRestockingFee.Text = System.Math.Round(CalculateRestockingFee(iCurrentItem), 2)
            End If

            If mdrReturnItems(iCurrentItem)("SupplierReturnReasonID") Is DBNull.Value Then
                cmbSupReturnType.SelectedIndex = 0
            Else
                cmbSupReturnType.SelectedValue = mdrReturnItems(iCurrentItem)("SupplierReturnReasonID")
            End If

            If mdrReturnItems(iCurrentItem)("ReturnReasonID") Is DBNull.Value Then
                cmbReturnReason.SelectedIndex = 0
            Else
                cmbReturnReason.SelectedValue = mdrReturnItems(iCurrentItem)("ReturnReasonID")
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Fills the fields for return mode from the merged copy. The product box lists every row's
    ''' name, and the other fields come from row iCurrentItem.
    ''' </summary>
    Public Function LoadSaleReturnItem(ByVal iCurrentItem As Integer)
        Try
            Dim sprodName As String
            ' Names are joined with ", " and the trailing separator is cut off. For example, A and
            ' B give "A, B, " and then "A, B". This assumes at least one detail row.
            For Each drn As DataRow In mdsReturnItems.Tables("tblSaleOrderDetail").Rows
                sprodName = sprodName & drn("ProductName") & ", "
            Next
            sprodName = sprodName.Remove(sprodName.Length - 2, 2)
            txtProductName.Text = sprodName
            txtAutorisationRef.Text = IIf(mdsReturnItems.Tables("tblSaleOrderDetail").Rows(iCurrentItem)("SupplierAuthorisationRef") Is DBNull.Value, "", mdsReturnItems.Tables("tblSaleOrderDetail").Rows(iCurrentItem)("SupplierAuthorisationRef"))
            txtComment.Text = IIf(mdsReturnItems.Tables("tblSaleOrderDetail").Rows(iCurrentItem)("ReturnComment") Is DBNull.Value, "", mdsReturnItems.Tables("tblSaleOrderDetail").Rows(iCurrentItem)("ReturnComment"))
            ' As in LoadReturnItem, Tag holds the unrounded computed fee and Text holds the fee
            ' rounded to 2 places.
            If mdsReturnItems.Tables("tblSaleOrderDetail").Rows(iCurrentItem)("RestockingFee") Is DBNull.Value Then
                txtRestockingFee.Tag = CalculateRestockingFee(iCurrentItem)
                txtRestockingFee.Text = System.Math.Round(CalculateRestockingFee(iCurrentItem), 2)
            Else
                txtRestockingFee.Tag = CalculateRestockingFee(iCurrentItem)
                txtRestockingFee.Text = System.Math.Round(CalculateRestockingFee(iCurrentItem), 2)
            End If


            If mdsReturnItems.Tables("tblSaleOrderDetail").Rows(iCurrentItem)("SupplierReturnReasonID") Is DBNull.Value Then
                cmbSupReturnType.SelectedIndex = 0
            Else
                cmbSupReturnType.SelectedValue = mdsReturnItems.Tables("tblSaleOrderDetail").Rows(iCurrentItem)("SupplierReturnReasonID")
            End If

            If mdsReturnItems.Tables("tblSaleOrderDetail").Rows(iCurrentItem)("ReturnReasonID") Is DBNull.Value Then
                cmbReturnReason.SelectedIndex = 0
            Else
                cmbReturnReason.SelectedValue = mdsReturnItems.Tables("tblSaleOrderDetail").Rows(iCurrentItem)("ReturnReasonID")
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Dim iConnectionDefinitionID As Integer

    Public Property ConnectionDefinition() As Integer
        Get
            Return iConnectionDefinitionID
        End Get
        Set(ByVal value As Integer)
            iConnectionDefinitionID = value
        End Set
    End Property
    Dim dtConnectionDefinitionComponent As DataTable
    Public Property ConnectionDefinitionComponent() As DataTable
        Get
            Return dtConnectionDefinitionComponent
        End Get
        Set(ByVal Value As DataTable)
            dtConnectionDefinitionComponent = Value
        End Set
    End Property
    Dim dtConnectionDefinitionComponentProductClass As DataTable
    Public Property ConnectionDefinitionProductClass() As DataTable
        Get
            Return dtConnectionDefinitionComponentProductClass
        End Get
        Set(ByVal Value As DataTable)
            dtConnectionDefinitionComponentProductClass = Value
        End Set
    End Property

    ''' <summary>
    ''' Return-mode entry point; it copies the form's values onto the rows through Setvalues.
    ''' </summary>
    Private Function ReturnItem()
        Try

            Setvalues(iCurrentItemID)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Copies the fee, comment, reasons, destination, location and RA number from the controls onto
    ''' the tblSaleOrderDetail rows. It stores the fee in Tag as a gross amount first.
    ''' </summary>
    Private Function Setvalues(ByVal iCurrentItem As Integer) As Boolean

        Try
            Dim drtax As DataRow
            ' Tag becomes the fee including tax. If the box is unchecked, Text is treated as net
            ' and tax is added: at 20 percent, 10 becomes 12. If the box is checked, Text is taken
            ' as already gross.
            If Not chkWithVAT.Checked Then
                txtRestockingFee.Tag = (Decimal.Parse(txtRestockingFee.Text) + (Decimal.Parse(txtRestockingFee.Text) * (decTaxRate / 100))).ToString
            Else
                txtRestockingFee.Tag = txtRestockingFee.Text
            End If
            Dim drReturnItem As DataRow
            Dim ireturnitemcount As Integer = 0
            ' ireturnitemcount starts at 0 and controls which block each row takes.
            For Each drReturnItem In mdsReturnItems.Tables("tblSaleOrderDetail").Rows
                If ireturnitemcount = 0 Then
                    drReturnItem("SupplierAuthorisationRef") = txtAutorisationRef.Text
                    drReturnItem("ReturnComment") = txtComment.Text
                    ' In return mode, rows flagged bIntangible carry no restocking fee; in
                    ' exchange mode, every row gets the fee.
                    If bForExchange = False Then
                        If Not drReturnItem("bIntangible") Then
                            drReturnItem("RestockingFee") = txtRestockingFee.Tag
                        Else
                            drReturnItem("RestockingFee") = 0
                        End If
                    Else
                        drReturnItem("RestockingFee") = txtRestockingFee.Tag
                    End If
                    drReturnItem("UpdatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
                    drReturnItem("SupplierReturnReasonID") = cmbSupReturnType.SelectedValue
                    drReturnItem("ReturnReasonID") = cmbReturnReason.SelectedValue
                    ' For trackable rows, the destination index picks the item status code: index
                    ' 0 gives 6 and index 1 gives 1.
                    If drReturnItem("IsTrackable") Then
                        Select Case cmbReturnDestination.SelectedIndex
                            Case 0
                                drReturnItem("ReturnItemStatus") = 6
                            Case 1
                                drReturnItem("ReturnItemStatus") = 1
                        End Select
                    End If
                    ' For accessory-only sales, the typed quantity replaces the row's quantity.
                    If AccessoryOnlySale Then
                        drReturnItem("Quantity") = itxtQty.Text
                    End If
                    ' A location already stored on the row, for example by the advance dialog or
                    ' by ApplyDefaultSettingsToAdvanceOptions, is kept; only empty rows take the
                    ' combo's location.
                    If drReturnItem("ReturnLocationID") Is DBNull.Value Then
                        drReturnItem("ReturnLocationID") = cmbLocation.SelectedValue
                    End If
                    ' The location name is looked up from the stored ID, so the ID must exist in
                    ' mdtSiteLocation, or indexing the empty result throws.
                    Dim drLocation() As DataRow = mdtSiteLocation.Select("LocationID = " & drReturnItem("ReturnLocationID"))
                    drReturnItem("ReturnLocationName") = drLocation(0).Item("Name")
                    drReturnItem("ReturnStatusID") = cmbReturnDestination.SelectedIndex
                    ' The RA number is stored only on rows whose product has ProductTypeID 1,
                    ' matching the rule the buttons check.
                    drtax = dtProduct.Rows.Find(drReturnItem("ProductID"))
                    If drtax("ProductTypeID") = 1 Then
                        drReturnItem("RANumber") = txtRANumber.Text
                    End If
                Else
                    If drReturnItem("ReturnStatusID") Is DBNull.Value Then
                        drReturnItem("SupplierAuthorisationRef") = txtAutorisationRef.Text
                        drReturnItem("ReturnComment") = txtComment.Text
                        If bForExchange = False AndAlso drReturnItem("bIntangible") Then
                            drReturnItem("RestockingFee") = 0
                        Else
                            drReturnItem("RestockingFee") = txtRestockingFee.Tag
                        End If
                        drReturnItem("UpdatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
                        drReturnItem("SupplierReturnReasonID") = cmbSupReturnType.SelectedValue
                        drReturnItem("ReturnReasonID") = cmbReturnReason.SelectedValue
                        If drReturnItem("IsTrackable") Then
                            Select Case cmbReturnDestination.SelectedIndex
                                Case 0
                                    drReturnItem("ReturnItemStatus") = 6
                                Case 1
                                    drReturnItem("ReturnItemStatus") = 1
                            End Select
                        End If
                        If AccessoryOnlySale Then
                            drReturnItem("Quantity") = itxtQty.Text
                        End If
                        drReturnItem("ReturnLocationID") = cmbLocation.SelectedValue
                        drReturnItem("ReturnLocationName") = cmbLocation.Text
                        drReturnItem("ReturnStatusID") = cmbReturnDestination.SelectedIndex
                        drtax = dtProduct.Rows.Find(drReturnItem("ProductID"))
                        If drtax("ProductTypeID") = 1 Then
                            drReturnItem("RANumber") = txtRANumber.Text
                        End If

                    End If
                End If

            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Returns the restocking fee for an item as a percentage of its gross price. The price is the
    ''' first invoice row for the product: SellingPrice plus TotalTax.
    ''' </summary>
    Private Function CalculateRestockingFee(ByVal iCurrentItem As Integer) As Decimal
        Dim dr() As DataRow
        Try

            Dim decRestockingFeeRate, decPrice As Decimal
            Dim iProductID As Integer = mdrReturnItems(iCurrentItem)("productID")
            ' The product ID always comes from mdrReturnItems, even when called from
            ' LoadSaleReturnItem, so both lists must keep the same item order.
            dr = mdtInvoiceSearchResult.Select("ProductID =" & iProductID)
            decPrice = dr(0)("SellingPrice")
            decPrice += dr(0)("TotalTax")
            decRestockingFeeRate = dr(0)("RestockingFeeRate")
            ' For example, SellingPrice 100 plus TotalTax 20 at a RestockingFeeRate of 10 gives
            ' 120 × 10 / 100 = 12. A rate of 0 gives no fee.
            If decRestockingFeeRate <> 0 Then
                Return (decPrice * decRestockingFeeRate) / 100
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Saves the current values onto the rows, then opens the product search non-modally in
    ''' exchange mode with this form as its owner.
    ''' </summary>
    Private Function ExchangeItem()
        Try
            Setvalues(iCurrentItemID)
            ' The search form gets the trackable item and product class tracking tables, so it can
            ' list the same stock this form validates against.
            Dim frmProductSearch As New frmProductSearch(dtTrackableItem, dtProductClassTracking)
            frmProductSearch.CalritroOwner = Me
            frmProductSearch.StartPosition = FormStartPosition.CenterParent
            frmProductSearch.ItemExchange = True
            frmProductSearch.Show()
        Catch exc As Exception
        End Try
    End Function
    ''' <summary>
    ''' Hands the exchange selection to the owning frmSaleReturn and closes this form. Callers run
    ''' Setvalues first, so the rows are complete before the owner sees the selection.
    ''' </summary>
    Private Function AddExchangeItem()
        Try
            If (Not iSelectedTrackableItemIDs Is Nothing) Then
                ' Trackable data goes to the owner only when a trackable item was chosen. Product
                ' IDs always go. CalritroOwner must be a frmSaleReturn, or the cast throws.
                CType(CalritroOwner, frmSaleReturn).SelectedTrackableItemIDsForExchange = iSelectedTrackableItemIDs
                CType(CalritroOwner, frmSaleReturn).SetExchangeTrackableFormatItem = mdtExchangeTrackableItem
            End If
            CType(CalritroOwner, frmSaleReturn).SelectedProductIDsForExchange = iSelectedProductIDs
            Me.Close()
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Gives every row that has no ReturnStatusID the reason, destination index and location
    ''' currently on screen, so the advance dialog starts from this form's choices. Rows that
    ''' already have a status keep their values, and any error here is discarded.
    ''' </summary>
    Private Function ApplyDefaultSettingsToAdvanceOptions()
        Dim drReturnItem As DataRow
        Try

            For Each drReturnItem In mdsReturnItems.Tables("tblSaleOrderDetail").Rows
                If drReturnItem("ReturnStatusID") Is DBNull.Value Then
                    drReturnItem("ReturnReasonID") = cmbReturnReason.SelectedValue
                    drReturnItem("ReturnStatusID") = cmbReturnDestination.SelectedIndex
                    drReturnItem("ReturnLocationID") = cmbLocation.SelectedValue
                End If

            Next
        Catch ex As Exception
        End Try
    End Function
#End Region


    ''' <summary>
    ''' Must be called before the form loads. Load uses iNoofFormats to show chkSwap, and
    ''' UpdateExchangeTrackableFormatList writes the new item data into dtExchangeTrackableItem for
    ''' iSaleOrderItemID.
    ''' </summary>
    Public Sub ExchangeTrackableItemData(ByRef dtExchangeTrackableItem As DataTable, ByVal iSaleOrderItemID As Integer, ByVal iNoofFormats As Integer)
        mdtExchangeTrackableItem = dtExchangeTrackableItem
        miSaleOrderItemID = iSaleOrderItemID
        miNoOfFormats = iNoofFormats
    End Sub
    ''' <summary>
    ''' For the selected trackable item, copies each non-empty Format column value into the exchange
    ''' row for the same sale order item and format type, and marks the row for a swap when
    ''' requested.
    ''' </summary>
    Private Sub UpdateExchangeTrackableFormatList()
        Try
            Dim dr() As DataRow = mdtTrackableItem.Select("TrackableItemID=" & iSelectedTrackableItemIDs(0))
            Dim drExchangeTrackableFormatItem() As DataRow
            Dim drExchangeTrackableItem As DataRow
            Dim sFormatColumn As String
            Dim iFormatTypeID As Integer
            ' Format columns are recognised by name prefix. Each one carries its format type in
            ' the column's TrackableFormatTypeID extended property.
            For Each mdtTrackableFormatItem As DataColumn In dr(0).Table.Columns
                If mdtTrackableFormatItem.ColumnName.StartsWith("Format") Then
                    sFormatColumn = mdtTrackableFormatItem.ColumnName
                    ' Null and empty format values are both skipped, so only formats the new item
                    ' actually has are written.
                    If Not (IIf(IsDBNull(dr(0)(sFormatColumn)), "", dr(0)(sFormatColumn)) = "") Then
                        iFormatTypeID = dtTrackableItem.Columns(sFormatColumn).ExtendedProperties("TrackableFormatTypeID")
                        ' A format type with no matching exchange row is left alone. For example,
                        ' a Format column whose type is 3 updates only the row where
                        ' SaleOrderItemID equals miSaleOrderItemID and TrackableFormatTypeID is 3.
                        drExchangeTrackableFormatItem = mdtExchangeTrackableItem.Select("SaleOrderItemID=" & miSaleOrderItemID & "AND TrackableFormatTypeID=" & iFormatTypeID)
                        If drExchangeTrackableFormatItem.Length > 0 Then
                            drExchangeTrackableItem = mdtExchangeTrackableItem.Select("SaleOrderItemID=" & miSaleOrderItemID & "AND TrackableFormatTypeID=" & iFormatTypeID)(0)
                            drExchangeTrackableItem("NewTrackableItemID") = iSelectedTrackableItemIDs(0)
                            drExchangeTrackableItem("NewTrackableItemData") = dr(0)(sFormatColumn)
                            ' bChange is set only when the swap box is both checked and shown,
                            ' which happens only when the item has at least two formats.
                            If chkSwap.Checked Then
                                If chkSwap.Visible Then
                                    drExchangeTrackableItem("bChange") = 1
                                End If
                            End If
                        End If
                    End If
                End If
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the scanned number through the web service. It accepts the first product only if it
    ''' is available for sale, passes the class check against return item 0, and appears in
    ''' mdtTrackableItem with ItemStatusID 1 and the same TrackableItemID. On success, it records
    ''' the product and trackable IDs and shows the product.
    ''' </summary>
    Private Sub btnScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScan.Click
        Try
            If txtScan.Text.Trim.Length <> 0 Then
                mdsTrackableProduct = New DataSet
                mdsTrackableProduct.Merge(Calritro.View.Common.Common.oWS.ProductSearchByTrackableNumber(txtScan.Text.Trim, Calritro.View.Common.cSession.DealerCode))
                ' Any non-zero row count counts as true here; 0 rows goes to the not-found
                ' message.
                If mdsTrackableProduct.Tables("tblProduct").Rows.Count Then
                    If mdsTrackableProduct.Tables("tblProduct").Rows(0)("isAvailableForSale") = True Then
                        If Me.CheckExchangeproductClass(drReturnItems(0)("ProductID"), mdsTrackableProduct.Tables("tblProduct").Rows(0)("ProductID")) Then
                            ' The RowFilter stays on mdtTrackableItem.DefaultView after this
                            ' handler returns, and anything bound to that view will see the
                            ' filtered rows.
                            mdtTrackableItem.DefaultView.RowFilter = " ProductID=" & mdsTrackableProduct.Tables("tblProduct").Rows(0)("ProductID") & " and ItemStatusID=" & 1 & " and TrackableItemID=" & mdsTrackableProduct.Tables("tblProduct").Rows(0)("TrackableItemID")
                            If mdtTrackableItem.DefaultView.Count <= 0 Then
                                mCommon.MsgBox(mCommon.GetResourceString("frmSaleConnectionWizard_TrackableItem_NotFound"), MsgBoxStyle.Information, "calritro connect")
                                Exit Sub
                            End If
                            ' Each selection array is rebuilt with exactly one element, so
                            ' exchange code always reads index 0.
                            ReDim iSelectedProductIDs(0)
                            ReDim iSelectedTrackableItemIDs(0)
                            iSelectedProductIDs.SetValue(mdsTrackableProduct.Tables("tblProduct").Rows(0)("ProductID"), 0)
                            iSelectedTrackableItemIDs.SetValue(mdsTrackableProduct.Tables("tblProduct").Rows(0)("TrackableItemID"), 0)
                            ShowExchangeItemData(mdsTrackableProduct.Tables("tblProduct").Rows(0))
                        Else
                            MessageBox.Show("Selected item does not match with the product class of the original item." & vbCrLf & "Please select another item for exchange.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            iSelectedProductIDs = Nothing
                            iSelectedTrackableItemIDs = Nothing
                        End If
                    Else
                        mCommon.MsgBox(mCommon.GetResourceString("frmSaleConnectionWizard_TrackableItem_NotFound"), MsgBoxStyle.Information, "calritro connect")
                    End If
                Else
                    mCommon.MsgBox(mCommon.GetResourceString("frmSaleConnectionWizard_TrackableItem_NotFound"), MsgBoxStyle.Information, "calritro connect")
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Records the chosen product and shows it if it passes the class check. An empty array means a
    ''' trackable item was chosen. In that case iSelectedTrackableItemIDs must already be set, and
    ''' the product is read from that item's row. A non-empty array means a non-trackable product,
    ''' and the first entry is used. The value must not be Nothing.
    ''' </summary>
    Public WriteOnly Property SelectedProductIDsForExchange() As Integer()
        Set(ByVal value As Integer())
            iSelectedProductIDs = value
            Dim iProductID, iProductTypeID As Integer
            Dim drTrackedItem, drProduct As DataRow
            If iSelectedProductIDs.Length = 0 Then
                ' If the trackable item is not in the local table, the session cache table
                ' tblTrackableItem replaces mdtTrackableItem, and the item is read from there.
                If mdtTrackableItem.Select("TrackableItemID =" & iSelectedTrackableItemIDs(0)).Length() = 0 Then
                    mdtTrackableItem = Calritro.View.Common.cSession.dsCache.Tables("tblTrackableItem")
                    drTrackedItem = mdtTrackableItem.Select("TrackableItemID =" & iSelectedTrackableItemIDs(0))(0)
                Else
                    drTrackedItem = mdtTrackableItem.Select("TrackableItemID =" & iSelectedTrackableItemIDs(0))(0)
                End If
                iProductID = drTrackedItem("ProductID")
            Else
                iProductID = iSelectedProductIDs(0)
                ' This marks the exchange as non-trackable, which lets btnExchange_Click accept a
                ' product without a trackable item.
                bNonTrackable = True
            End If
            ' On a failed check, both selections are cleared, so the exchange button refuses to
            ' continue until another item is picked.
            If Not Me.CheckExchangeproductClass(drReturnItems(0)("ProductID"), iProductID) Then
                MessageBox.Show("Selected item does not match with the product class of the original item." & vbCrLf & "Please select another item for exchange.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                iSelectedProductIDs = Nothing
                iSelectedTrackableItemIDs = Nothing
            Else
                drProduct = mdtProduct.Rows.Find(iProductID)
                ShowExchangeItemData(drProduct)
            End If
        End Set
    End Property

    Public iSelectedTrackableItemIDs() As Integer
    ''' <summary>
    ''' The owner or a search form sets this before SelectedProductIDsForExchange when the product
    ''' array is empty, because that setter reads index 0 of this array.
    ''' </summary>
    Public WriteOnly Property SelectedTrackableItemIDsForExchange() As Integer()
        Set(ByVal value As Integer())
            iSelectedTrackableItemIDs = value
        End Set
    End Property
    ''' <summary>
    ''' The getter reports the stored flag. The setter stores True no matter which value is
    ''' assigned.
    ''' </summary>
    Public Property bNonTrackable() As Boolean
        Get
            Return bIsNonTrackable
        End Get
        Set(ByVal value As Boolean)
            bIsNonTrackable = True
        End Set
    End Property
    ''' <summary>
    ''' Decides whether the exchanged product may replace the original. With a connection
    ''' definition, it returns True if the exchanged product's class is listed for any component of
    ''' that definition whose product type matches return item 0. Without one, the two classes must
    ''' be equal. Both product IDs must be in dtProduct, which needs a primary key for Rows.Find.
    ''' </summary>
    Private Function CheckExchangeproductClass(ByVal iOriginalProductID As Integer, ByVal iExchangedProductID As Integer) As Boolean
        Try
            Dim iOrigionalProductClass As Integer = dtProduct.Rows.Find(iOriginalProductID).Item("ProductClassID")
            Dim iExchanegdProductClass As Integer = dtProduct.Rows.Find(iExchangedProductID).Item("ProductClassID")
            Dim drConnectionDefinitionComponent(), drConnectionDefinitionComponentProductClass() As DataRow
            Dim drConnectionDefinitionDefinitionComponent, drComponentProductClass As DataRow
            Dim ProductTypeID As Object
            Dim i, j As Integer
            ' The product type always comes from return item 0, whatever iOriginalProductID is
            ' passed.
            If mdrReturnItems.Length > 0 Then
                ProductTypeID = mdtProduct.Select("ProductID =" & mdrReturnItems(0)("ProductID"))(0)("ProductTypeID")
            End If
            ' For example, with definition 5 and product type 1, the components of definition 5
            ' with type 1 are collected, and their listed classes are compared with the exchanged
            ' product's class.
            If iConnectionDefinitionID > 0 Then
                drConnectionDefinitionComponent = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID =" & iConnectionDefinitionID & "And ProductTypeID=" & ProductTypeID)
                For i = 0 To drConnectionDefinitionComponent.Length - 1
                    drConnectionDefinitionDefinitionComponent = drConnectionDefinitionComponent(i)
                    drConnectionDefinitionComponentProductClass = dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID=" & drConnectionDefinitionDefinitionComponent("ConnectionDefinitionComponentID"))
                    For j = 0 To drConnectionDefinitionComponentProductClass.Length - 1
                        drComponentProductClass = drConnectionDefinitionComponentProductClass(j)
                        If iExchanegdProductClass = drComponentProductClass("ProductClassID") Then
                            Return True
                        End If

                    Next
                Next

                Return False
            Else
                ' For example, classes 4 and 4 return True. Different classes leave the function
                ' through Exit Function, which returns the default False.
                If iOrigionalProductClass = iExchanegdProductClass Then
                    Return True
                Else
                    Exit Function
                End If

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Shows the replacement's code and name. The row may come from the web search or from
    ''' dtProduct, so both need ProductCode and Name columns.
    ''' </summary>
    Private Function ShowExchangeItemData(ByVal dr As DataRow) As Object
        Try
            txtExchangeProductCode.Text = dr("ProductCode")
            txtExchangeProductName.Text = dr("Name")
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Product lookup table used for class checks, product types and exchange display. Rows.Find is
    ''' called on it, so it needs ProductID as its primary key.
    ''' </summary>
    Public Property dtProduct() As DataTable
        Get
            Return mdtProduct
        End Get
        Set(ByVal value As DataTable)
            mdtProduct = value
        End Set
    End Property
    Public Property IsIntangible() As Boolean
        Get
            Return bIntangible
        End Get
        Set(ByVal value As Boolean)
            bIntangible = value
        End Set
    End Property
    Public Property IsRANumberMandatory() As Boolean
        Get
            Return bIsRANumberMandatory
        End Get
        Set(ByVal value As Boolean)
            bIsRANumberMandatory = value
        End Set
    End Property
    Public Property ReturnedItemsDataSet() As DataSet
        Get
            Return mdsReturnItems
        End Get
        Set(ByVal value As DataSet)
            mdsReturnItems = value
        End Set
    End Property
    ''' <summary>
    ''' Marks a return of accessories only. Load then shows the quantity box, btnReturn_Click checks
    ''' the quantity, and Setvalues writes it to the rows.
    ''' </summary>
    Public Property AccessoryOnlySale() As Boolean
        Get
            Return bAccessoryOnlySale
        End Get
        Set(ByVal value As Boolean)
            bAccessoryOnlySale = value
        End Set
    End Property
    Public Property AccessoryReturnableQty() As Integer
        Get
            Return iAccessoryReturnableQty
        End Get
        Set(ByVal value As Integer)
            iAccessoryReturnableQty = value
        End Set
    End Property
    ''' <summary>
    ''' Runs the same comment and RA number checks as btnReturn_Click. It then completes the
    ''' exchange either with a trackable item, after updating format rows and an optional swap
    ''' confirmation, or with a non-trackable product. Without a selection, it asks the user to pick
    ''' a product.
    ''' </summary>
    Private Sub btnExchange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExchange.Click
        Try
            If cmbReturnDestination.Text = "Move to stock (select location)" Then
                If mCommon.MsgBox("Do you wish to return this to in stock?", MsgBoxStyle.Information Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "calritro connect") = Windows.Forms.DialogResult.No Then
                    Return
                End If
            End If
            Dim drReturnReason As DataRow = mdtReturnReason.Rows(cmbReturnReason.SelectedIndex)
            If drReturnReason.Item("CommentsMandatory") Then
                If Len(txtComment.Text.Trim) = 0 Then
                    MessageBox.Show("Please enter comments.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtComment.Focus()
                    Exit Sub
                End If
            End If
            Dim drProduct, drReturnItem As DataRow
            Dim bIsHandset As Boolean
            For Each drReturnItem In mdsReturnItems.Tables("tblSaleOrderDetail").Rows
                drProduct = dtProduct.Rows.Find(drReturnItem("ProductID"))
                If drProduct("ProductTypeID") = 1 Then
                    bIsHandset = True
                End If
            Next
            If bIsHandset Then
                If Len(txtRANumber.Text.Trim) = 0 Then
                    MessageBox.Show("Please enter RA Number.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtRANumber.Focus()
                    Exit Sub
                End If
            End If
            Dim iMsgButtonPressed As MsgBoxResult
            ' The format rows are updated before the swap question, so they keep the new data even
            ' if the user then answers No.
            If Not iSelectedTrackableItemIDs Is Nothing Then
                UpdateExchangeTrackableFormatList()
            End If
            If Not iSelectedTrackableItemIDs Is Nothing Then
                ' The swap question appears only when swapping is possible and requested;
                ' answering No stops the exchange with the form left open.
                If miNoOfFormats >= 2 Then
                    If chkSwap.Checked Then
                        iMsgButtonPressed = mCommon.MsgBox("Do you want to continue with the original SIM card?", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "calritro connect")
                        If iMsgButtonPressed = DialogResult.No Then
                            Exit Sub
                        End If
                    End If
                End If
                Setvalues(iCurrentItemID)
                AddExchangeItem()
            ElseIf bNonTrackable Then
                If Not iSelectedProductIDs Is Nothing Then
                    Setvalues(iCurrentItemID)
                    AddExchangeItem()
                Else
                    MessageBox.Show("Please select a product to exchange.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            Else
                MessageBox.Show("Please select a product to exchange.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the product search modally in exchange mode. CalritroOwner gives it a reference to
    ''' this form, and the form is disposed when the dialog closes.
    ''' </summary>
    Private Sub btnProductSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductSearch.Click
        Try
            Dim frmProductSearch As New frmProductSearch(dtTrackableItem, dtProductClassTracking)
            frmProductSearch.CalritroOwner = Me
            frmProductSearch.StartPosition = FormStartPosition.CenterScreen
            frmProductSearch.ItemExchange = True
            frmProductSearch.ShowDialog()
            frmProductSearch.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps Tag in step with typed text, using 0.0 for an empty box. Setvalues rebuilds Tag from
    ''' Text in any case.
    ''' </summary>
    Private Sub txtRestockingFee_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRestockingFee.LostFocus
        If txtRestockingFee.Text.Length = 0 Then
            txtRestockingFee.Tag = 0.0
        Else
            txtRestockingFee.Tag = Me.txtRestockingFee.Text

        End If
    End Sub

    ''' <summary>
    ''' The fee box and the VAT toggle unlock only when VerifyUserRight returns True for right 1008,
    ''' level 2 and the logged-in employee; otherwise they stay as they are.
    ''' </summary>
    Private Sub btnEditRestocking_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditRestocking.Click
        Try
            If frmUserRightsValidate.VerifyUserRight(1008, 2, Calritro.View.Common.cSession.LogedInEmployeeID, True) = True Then
                txtRestockingFee.Enabled = True
                chkWithVAT.Enabled = True
            Else
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Makes room for the quantity row. It moves every Panel2 control except Label11 and Label47
    ''' down 5 pixels, raises those two labels by 6 and 12 pixels, and shows the quantity label and
    ''' box. The offsets add up on each call.
    ''' </summary>
    Private Sub AdjustPannelTwoControls()
        For Each ctl As Control In Panel2.Controls
            If Not (ctl.Name = "Label11" Or ctl.Name = "Label47") Then
                ctl.Top = ctl.Top + 5
            End If
        Next
        Label11.Top = Label11.Top - 6
        Label47.Top = Label47.Top - 12
        lblQty.Visible = True
        itxtQty.Visible = True
    End Sub

    ''' <summary>
    ''' Converts the displayed fee between net and gross at decTaxRate. Empty or non-numeric text
    ''' makes Decimal.Parse throw, and the Catch shows the message.
    ''' </summary>
    Private Sub chkWithVAT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWithVAT.CheckedChanged
        Try
        If chkWithVAT.Checked Then
            txtRestockingFee.Text = Math.Round(Decimal.Parse(txtRestockingFee.Text) + (Decimal.Parse(txtRestockingFee.Text) * (decTaxRate / 100)), 2).ToString
        Else
            ' Unchecking removes the tax again. For example, at 20 percent, 12 × 100 / 120 gives
            ' 10.00, the reverse of checking, which turns 10 into 12.00.
            txtRestockingFee.Text = Math.Round((((100 / (100 + decTaxRate)) * Decimal.Parse(txtRestockingFee.Text))), 2).ToString
        End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
