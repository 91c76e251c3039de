' Handlers that keep the repair order's loan deposits, repair-charge lines and summary grid in
' step with the RepairOrder object, working on the item selected by iCurrentItemNo. The deposit
' handlers total the deposit being typed with the unpaid deposits of the other items. The cost
' handler creates or updates the current item's Repair_Charge line, then rebinds dgvSummary and
' calls CalculateTotal. The grid handlers restrict who may edit Price and Cost and which keys they
' may type, then write each edit back to its charge. Scanning a loan item reserves a trackable
' item in the cached tables of cSession.dsCache and stores its details on the form.
Imports Calritro.View.Common.wsRepairOrderAPI
Imports Calritro.View.Common
Imports RepairType = Calritro.View.RepairView.enumInhouseOption
Imports ExternalRepairOption = Calritro.View.RepairView.enumExternalRepairOption
Imports Calritro.View.Common.wsDisciplineAPI
Imports Calritro.View.Common.wsRepairStatusAPI
Imports SaleSearchWithItemResult = Calritro.View.RepairView.SaleSearchWithItemResult
Imports Calritro.View.Common.wsSaleAPI
Imports Calritro.View.RepairView
Imports Calritro.View.Contract
Imports System.Data
Imports Calritro.View.Common.wsSearchAPI
Imports Calritro.View.Common.wsSupplierAPI
Imports Calritro.View.Common.enumObjectType
Imports Calritro.View.Common.ObjectTypes
Imports Calritro.View.Common.cConstants
Imports Calritro.View.Common.cDiscipline

Partial Public Class frmRepairOrder
    Inherits Common.frmBase
    Implements RepairView.IRepairOrderView

#Region "Decorations not translated"

    ''' <summary>
    ''' When the deposit box loses focus, text that does not parse changes nothing. Otherwise the
    ''' total is the typed deposit plus the LoanPhoneDeposit of every other item whose deposit is
    ''' unpaid. The current item's stored value is skipped because the typed value stands in for it.
    ''' Example: typed 20, item A unpaid 15, item B paid 30, total 35.00.
    ''' </summary>
    Private Sub ctxtDeposit_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles issueLoanItem.ctxtDepositLeave
        Dim dDeposit As Decimal = 0

        If Decimal.TryParse(issueLoanItem.ctxtDeposit.Text, dDeposit) Then
            Me.dLoanPhoneDeposit = dDeposit

            If Not Me.RepairOrder Is Nothing _
            AndAlso Not Me.RepairOrder.RepairOrderItems Is Nothing _
            AndAlso Me.RepairOrder.RepairOrderItems.Length > 0 _
            AndAlso Me.iCurrentItemNo >= 0 Then

                Dim dTotalDeposit As Decimal = dDeposit
                For i As Integer = 0 To RepairOrder.RepairOrderItems.Count - 1
                    If i <> iCurrentItemNo AndAlso _
                        Not RepairOrder.RepairOrderItems(i).IsDepositPaid Then
                        dTotalDeposit += RepairOrder.RepairOrderItems(i).LoanPhoneDeposit
                    End If
                Next
                ' Rounded to two places and shown without a currency symbol.
                ctxtTotalDeposit.Text = Format(Decimal.Round(dTotalDeposit, 2), "#0.00")
            Else
                'No repair order created yet
                ctxtTotalDeposit.Text = issueLoanItem.ctxtDeposit.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works like the deposit handler above, using IsDepositReturnPaid and LoanPhoneReturnDeposit
    ''' to total the return deposits into ctxtTotalReturnDeposit.
    ''' </summary>
    Private Sub ctxtDepositReturn_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles issueLoanItem.ctxtDepositReturnLeave
        Dim dDepositReturn As Decimal = 0

        If Decimal.TryParse(issueLoanItem.returnLoanItem.ctxtDepositReturn.Text, dDepositReturn) Then
            Me.dLoanPhoneReturnDeposit = dDepositReturn

            If Not Me.RepairOrder Is Nothing _
            AndAlso Not Me.RepairOrder.RepairOrderItems Is Nothing _
            AndAlso Me.RepairOrder.RepairOrderItems.Length > 0 _
            AndAlso Me.iCurrentItemNo >= 0 Then

                Dim dTotalDepositReturn As Decimal = dDepositReturn
                For i As Integer = 0 To RepairOrder.RepairOrderItems.Count - 1
                    If i <> iCurrentItemNo AndAlso _
                        Not RepairOrder.RepairOrderItems(i).IsDepositReturnPaid Then
                        dTotalDepositReturn += RepairOrder.RepairOrderItems(i).LoanPhoneReturnDeposit
                    End If
                Next
                ctxtTotalReturnDeposit.Text = Format(Decimal.Round(dTotalDepositReturn, 2), "#0.00")
            Else
                'No repair order created yet
                ctxtTotalReturnDeposit.Text = issueLoanItem.returnLoanItem.ctxtDepositReturn.Text
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Acts only when the order has items and an item is selected; otherwise leaving the cost box
    ''' does nothing. The current item's charge is found by matching RepairOrderID to the item's
    ''' OwnerID, RepairOrderItemID to its ObjectID, and TypeID to Repair_Charge.
    ''' </summary>
    Private Sub ctxtCostLeave_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles itemReceiveFromCustomer.ctxtCostLeave

        If Not RepairOrder Is Nothing _
            AndAlso Not RepairOrder.RepairOrderItems Is Nothing _
            AndAlso RepairOrder.RepairOrderItems.Length > 0 _
            AndAlso iCurrentItemNo >= 0 Then

            Dim dCost As Decimal = 0

            If Decimal.TryParse(CType(sender, CurrencyTextBox).Text, dCost) Then
                Dim rItem As RepairOrderItem = RepairOrder.RepairOrderItems(iCurrentItemNo)
                Dim rROCharge As RepairOrderCharge

                Dim ChargesList As List(Of RepairOrderCharge)

                If RepairOrder.RepairOrderCharges Is Nothing Then
                    ChargesList = New List(Of RepairOrderCharge)
                Else
                    ' Edits go into a list that is assigned back to RepairOrderCharges only after
                    ' the grid is rebound. If the method exits early because no repair product
                    ' exists, the order is left as it was.
                    ChargesList = RepairOrder.RepairOrderCharges.ToList()
                End If
                Dim sourceControlFlag As Boolean = True
                ' The Parent name of the sending box decides which inclusive-VAT checkbox applies,
                ' the external one or the in-house one.
                If CType(sender, CurrencyTextBox).Parent.Name.Trim() = "ExternalRepair" Then
                    sourceControlFlag = itemReceiveFromCustomer.externalRepair.chkInclusiveVATExternal.Checked
                Else
                    sourceControlFlag = itemReceiveFromCustomer.inhouseRepair.chkInclusiveVATInhouse.Checked
                End If

                Dim updateFound As Boolean = False
                For Each item As RepairOrderCharge In ChargesList
                    If item.RepairOrderID = rItem.OwnerID AndAlso
                        item.RepairOrderItemID = rItem.ObjectID AndAlso
                        item.TypeID = Enums.RepairChargeType.Repair_Charge Then
                        If sourceControlFlag = True Then
                            ' Turns a VAT-inclusive amount into a net amount using the charge's
                            ' own tax rate. For example, 120 at a TaxRate of 20 gives 120*100/120
                            ' = 100. Price and Cost then both take the same net value.
                            dCost = (dCost * 100) / (CDec(100) + item.TaxRate)
                        End If
                        item.Price = dCost
                        item.Cost = dCost
                        updateFound = True
                        ' Only the first matching charge is updated.
                        Exit For
                    End If
                Next

                If updateFound = False Then
                    rROCharge = New RepairOrderCharge
                    ' The new ID is below both -(Count+1) and the smallest existing ID minus one,
                    ' so it always differs from every ID in the list. Example: IDs 57 and -3 give
                    ' Min(-3, -4) = -4. An empty list gives -1.
                    rROCharge.ObjectID = Math.Min(0 - (ChargesList.Count + 1), ChargesList.Select(Function(c) c.ObjectID).DefaultIfEmpty(0).Min() - 1)
                    rROCharge.RepairOrderID = rItem.OwnerID
                    rROCharge.RepairOrderItemID = rItem.ObjectID

                    rROCharge.Product = New wsRepairOrderAPI.Product

                    ' The first cached product of RepairCharge type supplies the product ID, code
                    ' and tax rate. If there is none, the user is warned and no charge is added.
                    Dim drrows As DataRow() = cSession.dsCache.Tables("tblProduct").[Select]("ProductTypeID = " & Enums.ProductType.RepairCharge)
                    If drrows IsNot Nothing AndAlso drrows.Length > 0 Then
                        rROCharge.Product.ObjectID = CInt(drrows(0)("ProductID"))
                        rROCharge.Product.ProductCode = drrows(0)("ProductCode").ToString()
                        ' The item number in the description is CurrentItemNo + 1, counting from
                        ' one. The description and name come from the matching obROItems entry.
                        rROCharge.Product.ProductDescription = mCommon.TranslateText("Repair Cost of item", "") & " " & (CurrentItemNo + 1).ToString() & ": " & obROItems(CurrentItemNo).ProductDescription & " (" & obROItems(CurrentItemNo).ProductName & ")"
                        If chkExcludeVAT.Checked Then
                            ' With a zero rate, the inclusive conversion below leaves the cost
                            ' unchanged, because x*100/100 = x.
                            rROCharge.TaxRate = 0
                        Else
                            rROCharge.TaxRate = CType(drrows(0)("TaxRate"), Decimal)

                        End If

                        If sourceControlFlag = True Then
                            dCost = (dCost * 100) / (CDec(100) + rROCharge.TaxRate)
                        End If
                        rROCharge.TypeID = Enums.RepairChargeType.Repair_Charge
                        rROCharge.Price = dCost
                        rROCharge.Cost = dCost
                        ChargesList.Add(rROCharge)
                    Else

                        MessageBox.Show("Please configure REPAIR type product to add cost.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub

                    End If
                End If

                ' The grid is rebuilt from the whole charge list, not just the changed line.
                dgvSummary.DataSource = GetChargesTable(ChargesList)
                RepairOrder.RepairOrderCharges = ChargesList.ToArray()

                CalculateTotal()
            End If

        End If
    End Sub

#Region "Added To Issue Loan Item"

    ''' <summary>
    ''' Attached to the editing TextBox of the Price and Cost cells. It lets through only digits,
    ''' minus, backspace and a decimal point. The final text is still checked with TryParse in
    ''' dgvSummary_CellEndEdit.
    ''' </summary>
    Private Sub CellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If dgvSummary.CurrentCell.ColumnIndex = dgvSummary.Columns("Price").Index OrElse dgvSummary.CurrentCell.ColumnIndex = dgvSummary.Columns("Cost").Index Then
            If e.KeyChar <> "-"c AndAlso e.KeyChar <> ChrW(Keys.Back) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "."c Then

                e.Handled = True

            End If


            ' A second decimal point is blocked when the text already contains one.
            If e.KeyChar = "."c AndAlso DirectCast(sender, TextBox).Text.Trim().Contains(".") Then
                e.Handled = True
            End If

        End If
    End Sub

    Private Sub dgvSummary_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvSummary.EditingControlShowing
        If dgvSummary.CurrentCell.ColumnIndex = dgvSummary.Columns("Price").Index OrElse dgvSummary.CurrentCell.ColumnIndex = dgvSummary.Columns("Cost").Index Then

            If (Not dgvSummary.CurrentCell.ReadOnly) AndAlso TypeOf e.Control Is TextBox Then
                ' The DataGridView can reuse the same editing control, so removing the handler
                ' before adding it keeps a single subscription.
                RemoveHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf CellKeyPress

                AddHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf CellKeyPress
            End If

        End If
    End Sub

    ''' <summary>
    ''' Editing Price needs right 331 and editing Cost needs right 1010, each with CanModify for the
    ''' logged-in employee. A failed check cancels the edit. While editing, the format drops the
    ''' currency symbol so a plain number is shown; dgvSummary_CellEndEdit puts the symbol back.
    ''' </summary>
    Private Sub dgvSummary_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvSummary.CellBeginEdit

        Try

            Dim strColumnName As String = dgvSummary.Columns(e.ColumnIndex).Name
            If strColumnName = "Price" Then
                If Not frmUserRightsValidate.VerifyUserRight(331, clsCommon.enumAccessType.CanModify, cSession.LogedInEmployeeID, True) Then
                    e.Cancel = True
                    Exit Sub
                End If
            ElseIf strColumnName = "Cost" Then
                If Not frmUserRightsValidate.VerifyUserRight(1010, clsCommon.enumAccessType.CanModify, cSession.LogedInEmployeeID, True) Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            If strColumnName = "Price" OrElse strColumnName = "Cost" Then
                dgvSummary.Columns(e.ColumnIndex).DefaultCellStyle.Format = "#0.00"
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Private Sub dgvSummary_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSummary.CellEndEdit
        Dim dValue As Decimal = 0
        Try
            ' Commits the edit so CurrentCell.Value holds the typed value before it is read.
            dgvSummary.EndEdit()
            Dim strColumnName As String = dgvSummary.Columns(e.ColumnIndex).Name
            If strColumnName = "Price" OrElse strColumnName = "Cost" Then
                dgvSummary.Columns(e.ColumnIndex).DefaultCellStyle.Format = cSession.CurrencySymbol & "#0.00"
                dValue = 0
                ' A value that does not parse is not written to the charge, but the totals below
                ' are still recalculated.
                If Decimal.TryParse(dgvSummary.CurrentCell.Value.ToString(), dValue) Then
                    If Not RepairOrder Is Nothing AndAlso Not RepairOrder.RepairOrderItems Is Nothing AndAlso RepairOrder.RepairOrderItems.Length > 0 AndAlso iCurrentItemNo >= 0 _
                        AndAlso Not RepairOrder.RepairOrderCharges Is Nothing AndAlso RepairOrder.RepairOrderCharges.Length > 0 Then
                        Dim row = dgvSummary.CurrentRow
                        For Each repairCharge In RepairOrder.RepairOrderCharges
                            ' The RepairOrderChargesID cell links the grid row to its charge
                            ' object by ObjectID.
                            If repairCharge.ObjectID = CType(row.Cells("RepairOrderChargesID").Value.ToString(), Integer) Then
                                If e.ColumnIndex = dgvSummary.CurrentRow.Cells("Price").ColumnIndex Then
                                    repairCharge.Price = dValue
                                ElseIf e.ColumnIndex = dgvSummary.CurrentRow.Cells("Cost").ColumnIndex Then
                                    repairCharge.Cost = dValue
                                End If
                                Exit For
                            End If
                        Next
                    End If
                End If

                ' The totals are read from RepairOrderCharges, so they reflect the value just
                ' written back.
                CalculateTotal()
                CalculateGP()
            Else
                ' For any column other than Price and Cost, only a Description edit is written
                ' back, into the charge's product description; edits to other columns are not
                ' stored.
                If Not RepairOrder Is Nothing AndAlso Not RepairOrder.RepairOrderItems Is Nothing AndAlso RepairOrder.RepairOrderItems.Length > 0 AndAlso iCurrentItemNo >= 0 _
                  AndAlso Not RepairOrder.RepairOrderCharges Is Nothing AndAlso RepairOrder.RepairOrderCharges.Length > 0 Then
                    Dim row = dgvSummary.CurrentRow
                    For Each repairCharge In RepairOrder.RepairOrderCharges
                        If repairCharge.ObjectID = CType(row.Cells("RepairOrderChargesID").Value.ToString(), Integer) Then
                            If e.ColumnIndex = dgvSummary.CurrentRow.Cells("Description").ColumnIndex Then
                                repairCharge.Product.ProductDescription = dgvSummary.CurrentCell.Value.ToString()
                            End If
                            Exit For
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub
#End Region


    ''' <summary>
    ''' Each charge's price is rounded to two places before it is summed, and each line's VAT is
    ''' rounded on its own. Decimal.Round rounds midpoints to even, so a line VAT of 0.025 becomes
    ''' 0.02. Example: two lines of 10.00 at 20% give price 20.00, VAT 4.00 and total 24.00.
    ''' Preconditions are the same as in the handlers: a selected item and at least one charge.
    ''' </summary>
    Private Sub CalculateTotal()
        If Not RepairOrder Is Nothing AndAlso Not RepairOrder.RepairOrderItems Is Nothing _
             AndAlso RepairOrder.RepairOrderItems.Length > 0 _
             AndAlso iCurrentItemNo >= 0 _
           AndAlso Not RepairOrder.RepairOrderCharges Is Nothing _
             AndAlso RepairOrder.RepairOrderCharges.Length > 0 Then
            Dim dTotalPrice As Decimal = 0
            Dim dVat As Decimal = 0

            For Each rCharge As RepairOrderCharge In RepairOrder.RepairOrderCharges
                dTotalPrice += Decimal.Round(rCharge.Price, 2)
                dVat += Decimal.Round(rCharge.Price * (rCharge.TaxRate / 100), 2)
            Next

            txtPrice.Text = Format(Decimal.Round(dTotalPrice, 2), "#0.00")
            txtVat.Text = Format(Decimal.Round(dVat, 2), "#0.00")
            txtTotal.Text = Format(Decimal.Round(dTotalPrice + dVat, 2), "#0.00")

        Else
            ' Without a selected item or any charges, all three fields show 0.00.
            txtPrice.Text = Format(Decimal.Round(0, 2), "#0.00")
            txtVat.Text = Format(Decimal.Round(0, 2), "#0.00")
            txtTotal.Text = Format(Decimal.Round(0, 2), "#0.00")
        End If
    End Sub

    Private Sub CalculateGP()

    End Sub

    ''' <summary>
    ''' An empty scan box is ignored. The scan is also ignored when a loan item is already set and
    ''' the current item has a positive ObjectID. Otherwise SelectedNewTrackableItemID is reset
    ''' before ScanItem runs. If no trackable item is chosen by then, the picker screen is shown,
    ''' and cancelling it ends the handler.
    ''' </summary>
    Private Sub txtIssueLoanItemScanItem_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles issueLoanItem.txtScanItemKeyUp

        If DirectCast(sender, System.Windows.Forms.TextBox).Text.Length = 0 Then
            Exit Sub

        End If
        If Me.LoanPhoneTrackableItemID > 0 AndAlso Not RepairOrder Is Nothing AndAlso Not RepairOrder.RepairOrderItems Is Nothing _
            AndAlso CurrentItemNo >= 0 AndAlso CurrentItemNo < RepairOrder.RepairOrderItems.Length _
            AndAlso RepairOrder.RepairOrderItems(CurrentItemNo).ObjectID > 0 Then Exit Sub

        SelectedNewTrackableItemID = 0
        Dim dr As DataRow = ScanItem(DirectCast(sender, System.Windows.Forms.TextBox).Text.Trim, False, 0, iLocationForIssueLoanItem, 0, True)
        Try
            If Not dr Is Nothing Then
                Dim productID As Integer = dr("ProductID")
                Dim productClassID As Integer = dr("ProductClassID")
                Dim productCodeAndName As String = dr("ProductCode").ToString & " - " & dr("Name").ToString()
                If SelectedNewTrackableItemID <= 0 AndAlso Not ShowTrackableItemScreen(productID, productClassID, productCodeAndName, iLocationForIssueLoanItem, 0, False, 0) Then Exit Sub

                Dim strTrackableItemName As String = ""
                Dim drTrackableItem() As DataRow = cSession.dsCache.Tables("tblTrackableItem").[Select]("TrackableItemID = " & SelectedNewTrackableItemID)
                ' The loan item ID is stored even when the cached table has no row for it. The
                ' location, product, description and price fields are set only when a row is
                ' found.
                Me.LoanPhoneTrackableItemID = SelectedNewTrackableItemID
                If Not drTrackableItem Is Nothing AndAlso drTrackableItem.Length > 0 Then
                    strTrackableItemName = GetTrackableName(drTrackableItem)
                    ' Marks the chosen unit as ReservedLoan in the cached table, so it is not
                    ' offered again from that cache.
                    cSession.dsCache.Tables("tblTrackableItem").[Select]("TrackableItemID = " & SelectedNewTrackableItemID)(0)("ItemStatusID") = cEnums.ItemStatus.ReservedLoan
                    Me.LoanPhoneLocationID = CInt(drTrackableItem(0)("LocationID").ToString())
                    Me.LoanPhoneProductID = productID
                    Me.LoanPhoneDescription = dr("ProductCode").ToString & " : " & strTrackableItemName

                    ' The price is prefixed with the currency symbol and formatted by "N2", which
                    ' gives two decimals with group separators.
                    Me.LoanPhoneSellingPriceText = cSession.CurrencySymbol & CType(dr("SellingPrice"), Decimal).ToString("N2")

                    'Update Product Quantity Cache
                    presenter.UpdateProductCache(productID)
                    ' The scan box is cleared only after a trackable row was found and recorded.
                    DirectCast(sender, System.Windows.Forms.TextBox).Text = ""
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try
    End Sub

    Private Sub customerReplacement_PaddingChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles customerReplacement.PaddingChanged

    End Sub

End Class
