' This part of the repair order form implements the IRepairOrderView properties by reading and
' writing child controls of itemReceiveFromCustomer, itemReturnToCustomer and customerReplacement,
' or private fields, so the caller only ever handles plain values. Some setters also show, hide,
' enable or disable panels and buttons, so setting a value can change what the user sees. The
' message properties and Confirm show modal message boxes and block until the user closes them.
' BindROItems and SetButtons drive the item combo box and the action buttons from obROItems and
' CurrentItemNo. CreateGridColumns builds dgvSummary, GetChargesTable turns charges into rows
' under the same column names, and the CellPainting handler colours and locks cells by
' SaleOrderDetailID and TypeID.
Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common.wsRepairOrderAPI
Imports Calritro.View.Common.cPrint
Imports System.Math
Imports Calritro.View.Common
Imports Calritro.View.RepairView
Imports BarTender

Partial Public Class frmRepairOrder
    Inherits Common.frmBase
    Implements IRepairOrderView

#Region "IRepairOrderView Properties"
#Region "Repair - Item Not Repaired"
    ''' <summary>
    ''' The getter returns whatever location the picker currently holds. The setter swaps zero for
    ''' CustomerItemReceivedLocationID: a value of 0 makes the picker show the customer's received
    ''' location, while a value of 7 stays 7. IIf evaluates both branches, so
    ''' CustomerItemReceivedLocationID is read even when the value is not zero.
    ''' </summary>
    Public Property ExternalRepairItemNotRepairedMovedLocationID() As Integer Implements RepairView.IRepairOrderView.ExternalRepairItemNotRepairedMovedLocationID
        Get
            Return itemReceiveFromCustomer.externalRepair.itemNotRepaired.ucItemLocation.SelectedItemLocationID
        End Get
        Set(ByVal value As Integer)
            itemReceiveFromCustomer.externalRepair.itemNotRepaired.ucItemLocation.SelectedItemLocationID = _
                    CInt(IIf(value = 0, CustomerItemReceivedLocationID, value))
        End Set
    End Property

    ''' <summary>
    ''' Unlike the location setter above, the container ID is passed through unchanged, so 0 stays 0
    ''' here.
    ''' </summary>
    Public Property ExternalRepairItemNotRepairedMovedContainerID() As Integer Implements RepairView.IRepairOrderView.ExternalRepairItemNotRepairedMovedContainerID
        Get
            Return itemReceiveFromCustomer.externalRepair.itemNotRepaired.ucItemLocation.SelectedItemContainerID
        End Get
        Set(ByVal value As Integer)
            itemReceiveFromCustomer.externalRepair.itemNotRepaired.ucItemLocation.SelectedItemContainerID = value
        End Set
    End Property

    Public Property ExternalRepairItemNotRepairedNote() As String Implements RepairView.IRepairOrderView.ExternalRepairItemNotRepairedNote
        Get
            Return itemReceiveFromCustomer.externalRepair.itemNotRepaired.txtRepairNote.Text
        End Get
        Set(ByVal value As String)
            itemReceiveFromCustomer.externalRepair.itemNotRepaired.txtRepairNote.Text = value
        End Set
    End Property
#End Region
#Region "Repair - supplier item replacement details"
    ''' <summary>
    ''' The checked state of the supplier replacement group box is the flag itself, so ticking the
    ''' box in the UI changes this value directly.
    ''' </summary>
    Public Property IsSupplierItemReplaced() As Boolean Implements RepairView.IRepairOrderView.IsSupplierItemReplaced
        Get
            Return itemReceiveFromCustomer.supplierReplacementGP.Checked
        End Get
        Set(ByVal value As Boolean)
            itemReceiveFromCustomer.supplierReplacementGP.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' The product ID is held in iSupplierItemReplacedProductID, and the setter also updates the
    ''' UI. With value 5 and CustomerItemReplacedProductID 0, the selected-product panel and the
    ''' select button both show and the button is enabled. With value 5 and
    ''' CustomerItemReplacedProductID 3, the button shows but is disabled. With 0 or a negative
    ''' value, both are hidden. The button's Enabled state is only recalculated here, so set
    ''' CustomerItemReplacedProductID before this property.
    ''' </summary>
    Public Property SupplierItemReplacedProductID() As Integer Implements RepairView.IRepairOrderView.SupplierItemReplacedProductID
        Get
            Return iSupplierItemReplacedProductID
        End Get
        Set(ByVal value As Integer)
            iSupplierItemReplacedProductID = value
            If value > 0 Then
                itemReceiveFromCustomer.supplierReplacement.pnlSelectedProduct.Visible = True
            Else
                itemReceiveFromCustomer.supplierReplacement.pnlSelectedProduct.Visible = False
            End If

            ' The field was just set from value, so this test gives the same result as the one
            ' above. It controls the button on the customer replacement panel, not the supplier
            ' panel.
            If iSupplierItemReplacedProductID > 0 Then
                customerReplacement.btnSelectSupplierReplacedItem.Visible = True
                If CustomerItemReplacedProductID > 0 Then
                    customerReplacement.btnSelectSupplierReplacedItem.Enabled = False
                Else
                    customerReplacement.btnSelectSupplierReplacedItem.Enabled = True
                End If
            Else
                customerReplacement.btnSelectSupplierReplacedItem.Visible = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' These replacement values are kept only in private fields and are not shown in any control in
    ''' this part of the form.
    ''' </summary>
    Public Property SupplierItemReplacedTrackableItemID() As Integer Implements RepairView.IRepairOrderView.SupplierItemReplacedTrackableItemID
        Get
            Return iSupplierItemReplacedTrackableItemID
        End Get
        Set(ByVal value As Integer)
            iSupplierItemReplacedTrackableItemID = value
        End Set
    End Property

    Public Property SupplierItemReplacedLocationID() As Integer Implements RepairView.IRepairOrderView.SupplierItemReplacedLocationID
        Get
            Return iSupplierItemReplacedLocationID
        End Get
        Set(ByVal value As Integer)
            iSupplierItemReplacedLocationID = value
        End Set
    End Property

    Public Property SupplierItemReplacedProductPrice() As Decimal Implements RepairView.IRepairOrderView.SupplierItemReplacedProductPrice
        Get
            Return dSupplierItemReplacedProductPrice
        End Get
        Set(ByVal value As Decimal)
            dSupplierItemReplacedProductPrice = value
        End Set
    End Property

    ''' <summary>
    ''' The array reference is stored and returned as given, with no copy and no null check.
    ''' </summary>
    Public Property SupplierItemReplacedAddedTrackableNumbers() As TrackableItemNumber() Implements RepairView.IRepairOrderView.SupplierItemReplacedAddedTrackableNumbers
        Get
            Return obSupplierItemReplacedAddedTrackableNumbers
        End Get
        Set(ByVal value As TrackableItemNumber())
            obSupplierItemReplacedAddedTrackableNumbers = value
        End Set
    End Property

    ''' <summary>
    ''' The description and selling price are read back from label text, so they return exactly what
    ''' was last set or shown.
    ''' </summary>
    Public Property SupplierItemReplacedDescription() As String Implements RepairView.IRepairOrderView.SupplierItemReplacedDescription
        Get
            Return itemReceiveFromCustomer.supplierReplacement.lblSelectedProduct.Text
        End Get
        Set(ByVal value As String)
            itemReceiveFromCustomer.supplierReplacement.lblSelectedProduct.Text = value
        End Set
    End Property

    Public Property SupplierItemReplacedSellingPriceText() As String Implements RepairView.IRepairOrderView.SupplierItemReplacedSellingPriceText
        Get
            Return itemReceiveFromCustomer.supplierReplacement.lblSellingPrice.Text
        End Get
        Set(ByVal value As String)
            itemReceiveFromCustomer.supplierReplacement.lblSellingPrice.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The getter trims and the setter does not, so setting " AB12 " and reading it back gives
    ''' "AB12".
    ''' </summary>
    Public Property SupplierItemReplacedScanText() As String Implements RepairView.IRepairOrderView.SupplierItemReplacedScanText
        Get
            Return itemReceiveFromCustomer.supplierReplacement.txtScanItem.Text.Trim
        End Get
        Set(ByVal value As String)
            itemReceiveFromCustomer.supplierReplacement.txtScanItem.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The supplier replacement has its own location picker, separate from the item-not-repaired
    ''' one, and no zero substitution is applied here.
    ''' </summary>
    Public Property SupplierItemReplacedMovedLocationID() As Integer Implements RepairView.IRepairOrderView.SupplierItemReplacedMovedLocationID
        Get
            Return itemReceiveFromCustomer.supplierReplacement.ucItemLocation.SelectedItemLocationID
        End Get
        Set(ByVal value As Integer)
            itemReceiveFromCustomer.supplierReplacement.ucItemLocation.SelectedItemLocationID = value
        End Set
    End Property

    Public Property SupplierItemReplacedContainerID() As Integer Implements RepairView.IRepairOrderView.SupplierItemReplacedContainerID
        Get
            Return itemReceiveFromCustomer.supplierReplacement.ucItemLocation.SelectedItemContainerID
        End Get

        Set(ByVal value As Integer)
            itemReceiveFromCustomer.supplierReplacement.ucItemLocation.SelectedItemContainerID = value
        End Set
    End Property
#End Region
#Region "Repair - Supplier Credit"
    ''' <summary>
    ''' As with the replacement flag, the supplier credit group box's checked state is the value.
    ''' </summary>
    Public Property IsSupplierCredited() As Boolean Implements RepairView.IRepairOrderView.IsSupplierCredited
        Get
            Return itemReceiveFromCustomer.supplierCreditGP.Checked
        End Get
        Set(ByVal value As Boolean)
            itemReceiveFromCustomer.supplierCreditGP.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' The credit note ID lives only in a field, while the reference typed by the user lives in
    ''' txtCreditNoteRef.
    ''' </summary>
    Public Property SupplierCreditNoteID() As Integer Implements RepairView.IRepairOrderView.SupplierCreditNoteID
        Get
            Return iSupplierCreditNoteID
        End Get
        Set(ByVal value As Integer)
            iSupplierCreditNoteID = value
        End Set
    End Property

    Public Property SupplierCreditNoteReference() As String Implements RepairView.IRepairOrderView.SupplierCreditNoteReference
        Get
            Return itemReceiveFromCustomer.supplierCredit.txtCreditNoteRef.Text
        End Get
        Set(ByVal value As String)
            itemReceiveFromCustomer.supplierCredit.txtCreditNoteRef.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Setting Nothing or an empty string hides the return reference panel, and any other text
    ''' shows it. The getter still reads the label, so an empty value returns "".
    ''' </summary>
    Public Property SupplierReturnReference() As String Implements RepairView.IRepairOrderView.SupplierReturnReference
        Get
            Return itemReceiveFromCustomer.supplierCredit.lblSupplierReturnRef.Text
        End Get
        Set(ByVal value As String)
            itemReceiveFromCustomer.supplierCredit.lblSupplierReturnRef.Text = value
            If String.IsNullOrEmpty(value) Then
                itemReceiveFromCustomer.supplierCredit.pnlSupplierReturnRef.Visible = False
            Else
                itemReceiveFromCustomer.supplierCredit.pnlSupplierReturnRef.Visible = True
            End If
        End Set
    End Property

    Public Property SupplierReturnDespatchRef() As String Implements RepairView.IRepairOrderView.SupplierReturnDespatchRef
        Get
            Return itemReceiveFromCustomer.supplierCredit.lblDespacthRef.Text
        End Get
        Set(ByVal value As String)
            itemReceiveFromCustomer.supplierCredit.lblDespacthRef.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The getter treats blank or whitespace-only text as 0 and otherwise parses the untrimmed
    ''' text, so "12.50" gives 12.50 and non-numeric text throws a FormatException. The setter
    ''' rounds to two places using Decimal.Round's default to-even rule and formats as "#0.00", so
    ''' 3.456 becomes "3.46", 2.345 becomes "2.34" and 0.5 becomes "0.50".
    ''' </summary>
    Public Property SupplierCreditedAmount() As Decimal Implements RepairView.IRepairOrderView.SupplierCreditedAmount
        Get
            Return Decimal.Parse(IIf(itemReceiveFromCustomer.supplierCredit.ctxtAmountToAllocate.Text.Trim = "", "0", itemReceiveFromCustomer.supplierCredit.ctxtAmountToAllocate.Text).ToString)
        End Get
        Set(ByVal value As Decimal)
            itemReceiveFromCustomer.supplierCredit.ctxtAmountToAllocate.Text = Format(Decimal.Round(value, 2), "#0.00")
        End Set
    End Property
#End Region
#Region "Messages and Validations"
    ''' <summary>
    ''' The three message properties differ only in icon: Information, Error or Warning. Each shows
    ''' a modal box with a single OK button.
    ''' </summary>
    Public WriteOnly Property ShowMessage() As String Implements RepairView.IRepairOrderView.ShowMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Set
    End Property

    Public WriteOnly Property ErrorMessage() As String Implements RepairView.IRepairOrderView.ErrorMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Set
    End Property

    Public WriteOnly Property ValidationMessage() As String Implements RepairView.IRepairOrderView.ValidationMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when the user clicks Yes. Closing the box or clicking No gives False.
    ''' </summary>
    Public Function Confirm(ByVal strConfirmationMsg As String) As Boolean Implements RepairView.IRepairOrderView.Confirm
        Try
            Return MessageBox.Show(strConfirmationMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes
        Catch er As Exception
            Throw er
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Unlike SupplierCreditedAmount, the getter has no blank-text fallback, so ctxtTotalDeposit
    ''' must hold numeric text when it is read. The setter keeps that true by always writing a
    ''' "#0.00" value, for example 10 becomes "10.00".
    ''' </summary>
    Public Property TotalDepositAmount() As Decimal Implements RepairView.IRepairOrderView.TotalDepositAmount
        Get
            Return Decimal.Parse(ctxtTotalDeposit.Text)
        End Get
        Set(ByVal value As Decimal)
            ctxtTotalDeposit.Text = Format(Decimal.Round(value, 2), "#0.00")
        End Set
    End Property

    ''' <summary>
    ''' This property follows the same parse and format rules as TotalDepositAmount, but for the
    ''' returned-deposit text box.
    ''' </summary>
    Public Property TotalReturnDepositAmount() As Decimal Implements RepairView.IRepairOrderView.TotalReturnDepositAmount
        Get
            Return Decimal.Parse(ctxtTotalReturnDeposit.Text)
        End Get
        Set(ByVal value As Decimal)
            ctxtTotalReturnDeposit.Text = Format(Decimal.Round(value, 2), "#0.00")
        End Set
    End Property

    ''' <summary>
    ''' Whether the item is being returned to the customer is the checked state of
    ''' itemReturnToCustomerGP. The return date comes from the date picker inside that group.
    ''' </summary>
    Public Property IsItemReturnToCustomer() As Boolean Implements RepairView.IRepairOrderView.IsItemReturnToCustomer
        Get
            Return itemReturnToCustomerGP.Checked
        End Get
        Set(ByVal value As Boolean)
            itemReturnToCustomerGP.Checked = value
        End Set
    End Property

    Public Property ItemReturnToCustomerDate() As Date Implements RepairView.IRepairOrderView.ItemReturnToCustomerDate
        Get
            Return itemReturnToCustomer.dtpCustomerItemReturnedDate.Value
        End Get
        Set(ByVal value As Date)
            itemReturnToCustomer.dtpCustomerItemReturnedDate.Value = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The item list is wrapped in a new BindingSource and bound to cmbItem. ValueMember and
    ''' DisplayMember are both ProductDescription, so the combo's SelectedValue is the description
    ''' text, not an ID. Any exception disables the actions and is shown through the ErrorMessage
    ''' box instead of being passed to the caller.
    ''' </summary>
    Private Sub BindROItems()

        Try
            Dim objbs As New BindingSource()
            objbs.DataSource = obROItems
            cmbItem.DataSource = objbs
            cmbItem.ValueMember = "ProductDescription"
            cmbItem.DisplayMember = "ProductDescription"

            ' The item count shown here comes from ROItems, while the enable decision below uses
            ' the obROItems field.
            txtNoOfItems.Text = ROItems.Count.ToString
            SetSaleOrderDetails()

            ' Actions are enabled only when at least one item is bound, so an empty order leaves
            ' them disabled.
            If obROItems.Count > 0 Then
                EnableAction(True)
            Else
                EnableAction(False)
            End If
        Catch ex As Exception
            EnableAction(False)
            ErrorMessage = ex.Message
        End Try

    End Sub

    ''' <summary>
    ''' This sets every item-related button from obROItems and CurrentItemNo. CurrentItemNo is
    ''' assumed to lie between 0 and Count - 1. With 3 items, index 0 enables only Next, index 2
    ''' enables only Previous, and index 1 enables both. A single item disables both.
    ''' </summary>
    Private Sub SetButtons()

        If obROItems IsNot Nothing AndAlso obROItems.Count > 0 Then
            btnContinueToSO.Enabled = True
            btnSave.Enabled = True
            btnCheckout.Enabled = True
            btnAddMoreCharges.Enabled = True
            ' if prices cannot be edited because of an approved approval exists then disallow adding more charges
            btnAddMoreCharges.Enabled = Not dgvSummary.Columns("Price").ReadOnly
            btnAcceptDeposit.Enabled = True
            btnReturnDeposit.Enabled = True
            btnPhoneHostory.Enabled = True
            cmbItem.Enabled = True

            If obROItems.Count = 1 Then
                btnNavigateNext.Enabled = False
                btnNavigatePrevious.Enabled = False
            Else
                If CurrentItemNo = 0 Then
                    btnNavigatePrevious.Enabled = False
                    btnNavigateNext.Enabled = True
                ElseIf CurrentItemNo = obROItems.Count - 1 Then
                    btnNavigatePrevious.Enabled = True
                    btnNavigateNext.Enabled = False
                Else
                    btnNavigatePrevious.Enabled = True
                    btnNavigateNext.Enabled = True
                End If
            End If
            ' The label shows a 1-based position, so CurrentItemNo 1 of 3 items reads "Showing
            ' item 2 of 3", with the words passed through TranslateText.
            lblCurrentItem.Text = TranslateText("Showing item", "") & " " & (CurrentItemNo + 1).ToString & " " & TranslateText("of", "") & " " & ROItems.Count

            ' The current item is looked up in obRepairOrder.RepairOrderItems by the same index,
            ' so that list must have at least CurrentItemNo + 1 entries. Only items with an
            ' ObjectID of 0 or less can be removed.
            If obRepairOrder.RepairOrderItems(CurrentItemNo).ObjectID > 0 Then
                ' already saved to DB
                btnRemoveItem.Enabled = False
            Else
                btnRemoveItem.Enabled = True
            End If

        Else
            ' A null or empty item list disables everything, including the item combo, and resets
            ' the label to zero items.
            btnContinueToSO.Enabled = False
            btnSave.Enabled = False
            btnCheckout.Enabled = False
            btnNavigateNext.Enabled = False
            btnNavigatePrevious.Enabled = False
            lblCurrentItem.Text = TranslateText("Showing item 0 of 0", "")
            btnAddMoreCharges.Enabled = False
            btnAcceptDeposit.Enabled = False
            btnReturnDeposit.Enabled = False
            btnRemoveItem.Enabled = False
            btnPhoneHostory.Enabled = False
            cmbItem.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' This runs for every cell as it is painted and skips header cells (RowIndex -1). The null,
    ''' DBNull and blank checks come before CInt, so CInt only runs on a value that has content. A
    ''' positive SaleOrderDetailID greys out the whole row and makes it read-only. Because the lock
    ''' is set while painting, it takes effect once the row has been drawn, and this handler never
    ''' clears ReadOnly again.
    ''' </summary>
    Private Sub dgvSummary_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvSummary.CellPainting

        If e.RowIndex >= 0 Then

            If (dgvSummary.Rows(e.RowIndex).Cells("SaleOrderDetailID").Value IsNot Nothing) AndAlso (dgvSummary.Rows(e.RowIndex).Cells("SaleOrderDetailID").Value IsNot DBNull.Value) AndAlso (Not dgvSummary.Rows(e.RowIndex).Cells("SaleOrderDetailID").Value.ToString.Trim = "") AndAlso (CInt(dgvSummary.Rows(e.RowIndex).Cells("SaleOrderDetailID").Value) > 0) Then

                ' price charges for linked and approved products with appraisals are not editable
                e.CellStyle.BackColor = Color.LightGray
                dgvSummary.Rows(e.RowIndex).ReadOnly = True

            Else

                ' For rows not linked to a sale order detail, the colour depends on the column.
                ' Cost, Price and Description get LemonChiffon to show they can be edited, and
                ' every other column gets GhostWhite.
                Select Case dgvSummary.Columns(e.ColumnIndex).Name

                    Case "Cost", "Price"

                        ' TypeID 3 locks only the cell being painted, so Cost and Price each
                        ' become read-only as they are drawn. Description in the same row stays
                        ' editable.
                        If (dgvSummary.Rows(e.RowIndex).Cells("TypeID").Value IsNot Nothing) AndAlso (dgvSummary.Rows(e.RowIndex).Cells("TypeID").Value IsNot DBNull.Value) AndAlso (Not dgvSummary.Rows(e.RowIndex).Cells("TypeID").Value.ToString.Trim = "") AndAlso (CInt(dgvSummary.Rows(e.RowIndex).Cells("TypeID").Value) = 3) Then

                            ' due to item replacement, supplier credits and 'item not found by supplier'. price and cost can only be removed directly, but not edited
                            e.CellStyle.BackColor = Color.LightGray
                            dgvSummary.Rows(e.RowIndex).Cells(e.ColumnIndex).ReadOnly = True
                        Else
                            e.CellStyle.BackColor = Color.LemonChiffon
                        End If

                    Case "Description"
                        e.CellStyle.BackColor = Color.LemonChiffon

                    Case Else
                        e.CellStyle.BackColor = Color.GhostWhite

                End Select
            End If

        End If

    End Sub

    ''' <summary>
    ''' The grid is cleared first, so calling this again rebuilds the columns instead of adding
    ''' duplicates. AutoGenerateColumns is off, so only the columns added here appear. The second
    ''' argument of each AddDataGridViewColumn call is the name used later for lookups such as
    ''' Columns("ProductCode"). Those names match the DataTable columns built by GetChargesTable.
    ''' </summary>
    Private Sub CreateGridColumns()
        'create colums
        'datagrid colums in order
        Try
            dgvSummary.Columns.Clear()
            dgvSummary.AllowUserToAddRows = False
            dgvSummary.AutoGenerateColumns = False
            dgvSummary.EnableHeadersVisualStyles = False
            dgvSummary.RowHeadersVisible = False
            dgvSummary.MultiSelect = False
            dgvSummary.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvSummary.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            dgvSummary.Columns.Add(AddDataGridViewColumn("RepairOrderChargesID", "RepairOrderChargesID", 60, DataGridViewContentAlignment.NotSet, True, GridColumnType.Numeric_ID, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))
            dgvSummary.Columns.Add(AddDataGridViewColumn("RepairOrderID", "RepairOrderID", 60, DataGridViewContentAlignment.NotSet, True, GridColumnType.Numeric, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))
            dgvSummary.Columns.Add(AddDataGridViewColumn("RepairOrderItemID", "RepairOrderItemID", 60, DataGridViewContentAlignment.NotSet, True, GridColumnType.Numeric, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))
            dgvSummary.Columns.Add(AddDataGridViewColumn("ProductID", "ProductID", 60, DataGridViewContentAlignment.NotSet, True, GridColumnType.Numeric, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))
            dgvSummary.Columns.Add(AddDataGridViewColumn("Product Code", "ProductCode", 120, DataGridViewContentAlignment.NotSet, True, GridColumnType.Numeric, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
            dgvSummary.Columns.Add(AddDataGridViewColumn("Description", "Description", 200, DataGridViewContentAlignment.NotSet, False, GridColumnType.Numeric, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
            dgvSummary.Columns.Add(AddDataGridViewColumn("Cost", "Cost", 100, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.Numeric, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
            dgvSummary.Columns.Add(AddDataGridViewColumn("Price", "Price", 100, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.Numeric, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
            dgvSummary.Columns.Add(AddDataGridViewColumn("TypeID", "TypeID", 60, DataGridViewContentAlignment.NotSet, True, GridColumnType.Numeric_ID, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))
            dgvSummary.Columns.Add(AddDataGridViewColumn("TaxRate", "TaxRate", 60, DataGridViewContentAlignment.NotSet, True, GridColumnType.Numeric_ID, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))
            dgvSummary.Columns.Add(AddDataGridViewColumn("SaleOrderDetailID", "SaleOrderDetailID", 60, DataGridViewContentAlignment.NotSet, True, GridColumnType.Numeric_ID, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))

            GridStyling(dgvSummary)
            ' Fill weights are relative, so with Fill mode Description (50) gets two and a half
            ' times the width of ProductCode (20). Cost and Price get 15 each. Only these four
            ' columns get explicit weights here.
            dgvSummary.Columns("ProductCode").FillWeight = 20
            dgvSummary.Columns("Description").FillWeight = 50
            dgvSummary.Columns("Cost").FillWeight = 15
            dgvSummary.Columns("Price").FillWeight = 15

            dgvSummary.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            dgvSummary.ScrollBars = ScrollBars.Both

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' This builds a DataTable with one row per charge, using the same column names the grid and
    ''' the CellPainting handler look up. An empty list gives a table with columns but no rows. A
    ''' null list throws as soon as the For Each starts.
    ''' </summary>
    Private Function GetChargesTable(ByVal listCharges As List(Of RepairOrderCharge)) As DataTable
        Dim dtTable As New DataTable

        dtTable.Columns.Add("RepairOrderChargesID", GetType(Integer))
        dtTable.Columns.Add("RepairOrderID", GetType(Integer))
        dtTable.Columns.Add("RepairOrderItemID", GetType(Integer))
        dtTable.Columns.Add("ProductID", GetType(Integer))
        dtTable.Columns.Add("ProductCode", GetType(String))
        dtTable.Columns.Add("Description", GetType(String))
        dtTable.Columns.Add("Cost", GetType(Decimal))
        dtTable.Columns.Add("Price", GetType(Decimal))
        dtTable.Columns.Add("TaxRate", GetType(Decimal))
        dtTable.Columns.Add("TypeID", GetType(Integer))
        dtTable.Columns.Add("SaleOrderDetailID", GetType(Integer))

        For Each obCharge As RepairOrderCharge In listCharges
            ' Rows.Add fills columns by position, so the argument order must match the order of
            ' the Columns.Add calls above, including TaxRate before TypeID. Each charge must have
            ' a non-null Product, because its ObjectID, code and description are read.
            dtTable.Rows.Add(obCharge.ObjectID, _
                             obCharge.RepairOrderID, _
                             obCharge.RepairOrderItemID, _
                             obCharge.Product.ObjectID, _
                             obCharge.Product.ProductCode, _
                             obCharge.Product.ProductDescription, _
                             obCharge.Cost, _
                             obCharge.Price, _
                             obCharge.TaxRate, _
                             obCharge.TypeID, _
                             obCharge.SaleOrderDetailID)
        Next

        ' The caller owns the returned table, which is a new one on every call, so repeated calls
        ' never share rows.
        Return dtTable
    End Function

End Class
