' Option Compare Text makes string comparisons in this file case-insensitive. The code looks up a
' product's price, commission, cash back and GP commission, either from a preloaded matrix DataSet
' or from the web service through Common.oWS, and handles the buttons that edit the
' selected-product table mdtSelectProduct. Each price or quantity edit recomputes the row's Total,
' PriceWithVAT and TotalWithVat, then refreshes txtTotal from CalculateTotal(True) and calls
' CalculateGP, so these three columns must stay consistent with Price, Qty and TaxRate. Adding
' products or connections first requires a validated channel and then locks chkChannel.
Option Compare Text

Imports System.Data.SqlClient
Imports callarel.callarel_WBF
Imports Calritro.View.Common

Partial Public Class frmDealsDetails
    Inherits callarel.frmBase

    ''' <summary>
    ''' Results come back through the ByRef parameters, and the return value only reports success:
    ''' True unless an exception is raised. When no source is consulted or the source table has no
    ''' rows, the outputs keep whatever values the caller passed in. Matrix data is read only when
    ''' bHasMatrix is True, dsMatrix is not Nothing and intProductTypeID is 1, 2 or 3. Any other
    ''' case falls through to the web service lookup.
    ''' </summary>
    Private Function GetProductPriceCommissionCashBack(ByVal ProductID As Integer, ByVal CommissionProviderID As Integer, Optional ByRef dPrice As Decimal = 0, Optional ByRef dCommission As Decimal = 0, Optional ByRef dCashBack As Decimal = 0, Optional ByRef dCommissionForGP As Decimal = 0, Optional ByVal bHasMatrix As Boolean = False, Optional ByVal intProductTypeID As Integer = 0, Optional ByRef dsMatrix As DataSet = Nothing) As Boolean

        Try
            Dim drRow As DataRow
            If bHasMatrix = True AndAlso dsMatrix IsNot Nothing Then
                With dsMatrix

                    Dim dtProduct As DataTable = .Tables("tblHandsetTariffPriceCommissionCashBack")
                    If dtProduct.Rows.Count > 0 Then
                        drRow = dtProduct.Rows(0)
                        If intProductTypeID = 1 Then
                            ' A missing handset price becomes -1, not 0, so callers can tell "no
                            ' price" apart from a zero price.
                            dPrice = IIf(IsDBNull(drRow("HandsetTariffPrice")) = True, -1, drRow("HandsetTariffPrice"))
                            ' Commission prefers the country value, then the category value, then
                            ' 0; for example, a null country value with a category value of 15
                            ' gives 15.
                            dCommission = IIf(IsDBNull(drRow("HandsetCountryCommission")) = True, IIf(IsDBNull(drRow("HandsetCategoryCommission")) = True, 0, drRow("HandsetCategoryCommission")), drRow("HandsetCountryCommission"))
                            dCashBack = IIf(IsDBNull(drRow("HandsetCashBack")) = True, 0, drRow("HandsetCashBack"))
                            dCommissionForGP = IIf(IsDBNull(drRow("HandsetCountryCommissionForGP")) = True, 0, drRow("HandsetCountryCommissionForGP"))
                        Else
                            ' Type 1 is priced from the handset columns above; types 2 and 3 use
                            ' the tariff columns below, and any other type sets nothing from the
                            ' matrix.
                            Select Case intProductTypeID
                                Case 2, 3
                                    dPrice = 0
                                    ' This is a three-level fallback: the handset-tariff
                                    ' commission, then the tariff country commission, then the
                                    ' tariff category commission, then 0.
                                    dCommission = IIf(IsDBNull(drRow("HandsetTariffCommission")) = True, IIf(IsDBNull(drRow("TariffCountryCommission")) = True, IIf(IsDBNull(drRow("TariffCategoryCommission")) = True, 0, drRow("TariffCategoryCommission")), drRow("TariffCountryCommission")), drRow("HandsetTariffCommission"))
                                    dCashBack = IIf(IsDBNull(drRow("HandsetTariffCashBack")) = True, 0, drRow("HandsetTariffCashBack"))
                                    dCommissionForGP = IIf(IsDBNull(drRow("HandsetTariffCommissionForGP")) = True, IIf(IsDBNull(drRow("TariffCountryCommissionForGP")) = True, 0, drRow("TariffCountryCommissionForGP")), drRow("HandsetTariffCommissionForGP"))
                            End Select
                        End If
                    End If
                End With
            End If
            ' The service is called when there is no matrix, or when a matrix exists but the
            ' product type is outside 1 to 3. Its rows can overwrite nothing set above, because
            ' the two branches never both run for the same type.
            If bHasMatrix = False OrElse (bHasMatrix = True AndAlso intProductTypeID <> 1 AndAlso intProductTypeID <> 2 AndAlso intProductTypeID <> 3) Then

                ' The lookup is scoped by the session's country, site and dealer code plus
                ' miConnectionDuration, so the same product can return different figures for a
                ' different duration.
                Dim ds As DataSet = Common.oWS.ProductPriceCommissionCashBackList(cSession.CountryID, ProductID, CommissionProviderID, cSession.LogedInSiteID, miConnectionDuration, cSession.DealerCode)
                Dim dt As DataTable = ds.Tables("tblProductPriceCommissionCashBack")
                If dt.Rows.Count > 0 Then
                    drRow = dt.Rows(0)
                    dPrice = drRow("RetailPrice")
                    dCommission = IIf(IsDBNull(drRow("CountryCommission")) = True, IIf(IsDBNull(drRow("CategoryCommission")) = True, 0, drRow("CategoryCommission")), drRow("CountryCommission"))
                    dCashBack = IIf(IsDBNull(drRow("CashBack")) = True, 0, drRow("CashBack"))
                    dCommissionForGP = IIf(IsDBNull(drRow("CommissionForGP")) = True, 0, drRow("CommissionForGP"))
                End If
            End If
            Return True
        Catch ex As Exception
            ' Outputs assigned before the failure keep their new values, so a False result may
            ' leave them partly filled.
            Return False
        End Try
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ClearControls()
    End Sub

    Private Sub btnComplete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComplete.Click
        Try
            ' The range check applies only when the 'Date To' picker is checked; an unchecked end
            ' date is never compared.
            If dtpTodate.Checked And dtpFromDate.Value > dtpTodate.Value Then
                MessageBox.Show("'Date From' cannot exceed 'Date To'", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If
            ' A missing image or colour is only a warning, and answering No cancels the save
            ' before save() runs.
            If bIcon Is Nothing Then
                If MessageBox.Show(mCommon.TranslateText("Do you want to save this deal without an image?", String.Empty), "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
            End If
            If DefaultColor Is Nothing Then
                If MessageBox.Show(mCommon.TranslateText("Do you want to save this deal without a colour?", String.Empty), "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
            End If

            save()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub frmDealsDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A new deal (iDealId 0) gets default values and today's start date. bLoadData is set only
        ' afterwards, once those defaults are in place.
        If iDealId = 0 Then
            FillDefualt(-1)
            dtpFromDate.Value = DateTime.Now
        End If
        bLoadData = True
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Try
            ' Products can be searched only after at least one channel is selected and
            ' ChannelValidate(True) passes.
            If IsSelectChannel() = False Then
                mCommon.MsgBox("Atleast one channel should be selected. ", MsgBoxStyle.Information, "salestar connect") : Exit Sub
            End If
            If ChannelValidate(True) = False Then Exit Sub
            ' The channel list is locked as soon as the search opens, even if no product is then
            ' chosen.
            chkChannel.Enabled = False
            Dim frm As frmProductSearchForChannels = New frmProductSearchForChannels(mCommon.SaleOrderChannel.Distribution, 0, 0, cSession.LogedInSiteID, , , mCommon.PriceType.Consumer)
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnEditItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditItem.Click

        If Me.mdtSelectProduct.Rows.Count = 0 Then Exit Sub

        ' The current row comes from the binding position of dvProduct and is then matched by
        ' ProductID. Only the first matching row in mdtSelectProduct is edited.
        Dim cm As CurrencyManager = DirectCast(MyBase.BindingContext(Me.dvProduct), CurrencyManager)
        Dim rows() As DataRow = Me.mdtSelectProduct.Select("ProductID=" & CType(cm.Current, DataRowView)("ProductID"))

        If rows.Length = 0 Then Exit Sub

        Dim dPrice As Decimal
        Dim decVat, decVatAmount As Decimal

        dPrice = rows(0)("Price")
        decVat = rows(0)("TaxRate")
        ' The VAT amount is a percentage of the unit price; for example, a price of 100 at TaxRate
        ' 20 gives 20.
        decVatAmount = dPrice * decVat / 100

        Dim oSaleEditItemForm As New frmSaleItemEdit(rows(0)("ProductID"), 0, Nothing, CType(rows(0)("Price"), Decimal), 0, decVatAmount, decVat, rows(0)("Qty"), , cSession.LogedInEmployeeID, True, , , mCommon.PriceType.Consumer)
        oSaleEditItemForm.SalestarOwner = Me
        oSaleEditItemForm.StartPosition = FormStartPosition.CenterParent
        ' Connection items have a fixed quantity, so their quantity box is disabled and only the
        ' price can change.
        If rows(0)("IsConnection") = True Then
            oSaleEditItemForm.txtQty.Enabled = False
        Else
            oSaleEditItemForm.txtQty.Enabled = True
        End If
        oSaleEditItemForm.ExchangeRate = 1
        oSaleEditItemForm.chkVat.Visible = True
        oSaleEditItemForm.chkVat.Checked = False
        oSaleEditItemForm.Label2.Visible = False
        oSaleEditItemForm.txtDiscount.Visible = False

        If oSaleEditItemForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' On OK the price is always taken, but the quantity only for non-connection rows; both
            ' branches then recompute Total from the row's current Price and Qty.
            rows(0)("Price") = oSaleEditItemForm.dPrice
            If rows(0)("IsConnection") = False Then
                rows(0)("Qty") = oSaleEditItemForm.iQty
                rows(0)("Total") = Decimal.Round(CType(rows(0)("Price") * rows(0)("Qty"), Decimal), 8)
            Else
                rows(0)("Total") = Decimal.Round(CType(rows(0)("Price") * rows(0)("Qty"), Decimal), 8)
            End If
            ' PriceWithVAT is the price plus the price times TaxRate/100, with a null rate treated
            ' as 0. For example, 10.50 at 20 gives 12.60, and TotalWithVat at Qty 3 gives 37.80.
            rows(0)("PriceWithVAT") = Decimal.Round(CType(rows(0)("Price"), Decimal), 8) + Decimal.Round(CType(rows(0)("Price"), Decimal), 8) * IIf(IsDBNull(rows(0)("TaxRate")) = True, 0, rows(0)("TaxRate")) / 100
            rows(0)("TotalWithVat") = (Decimal.Round(CType(rows(0)("Price"), Decimal), 8) + Decimal.Round(CType(rows(0)("Price"), Decimal), 8) * IIf(IsDBNull(rows(0)("TaxRate")) = True, 0, rows(0)("TaxRate")) / 100) * rows(0)("Qty")
        End If
        ' The grand total is refreshed even when the dialog was cancelled. It is rounded to two
        ' places away from zero, so 12.345 shows as 12.35.
        txtTotal.Text = Format(Math.Round(CalculateTotal(True), 2, MidpointRounding.AwayFromZero), "#0.00")
        oSaleEditItemForm.Dispose()
        CalculateGP()
    End Sub

    Private Sub btnIncreaseQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncreaseQty.Click
        Try
            Dim dv As DataView = Me.mdtSelectProduct.DefaultView

            If Me.mdtSelectProduct.Rows.Count = 0 Then Exit Sub
            ' The binding position of the table's default view identifies which product the user
            ' has selected.
            Dim cm As CurrencyManager = DirectCast(MyBase.BindingContext(dv), CurrencyManager)
            Dim iProductID As Integer = CType(CType(cm.Current, DataRowView).Item("ProductID"), Integer)

            Dim rows() As DataRow
            rows = Me.mdtSelectProduct.Select("ProductID=" & iProductID)
            If rows.Length <> 0 Then
                Dim row As DataRow = rows(0)
                ' A connection row stays at quantity 1; increasing it only shows a message and
                ' leaves the row unchanged.
                If row("IsConnection") = False Then
                    row("Qty") += 1
                    ' The derived columns are recomputed in the same way as in btnEditItem_Click,
                    ' using the new quantity.
                    row("Total") = Decimal.Round(CType(row("Price") * row("Qty"), Decimal), 8)
                    row("PriceWithVAT") = Decimal.Round(CType(row("Price"), Decimal), 8) + Decimal.Round(CType(row("Price"), Decimal), 8) * IIf(IsDBNull(row("TaxRate")) = True, 0, row("TaxRate")) / 100
                    row("TotalWithVat") = (Decimal.Round(CType(row("Price"), Decimal), 8) + Decimal.Round(CType(row("Price"), Decimal), 8) * IIf(IsDBNull(row("TaxRate")) = True, 0, row("TaxRate")) / 100) * row("Qty")
                Else
                    mCommon.MsgBox("Multiple connections are not possible", MsgBoxStyle.Information, "salestar connect")
                End If
                row = Nothing
            End If
            txtTotal.Text = Format(Math.Round(CalculateTotal(True), 2, MidpointRounding.AwayFromZero), "#0.00")
            CalculateGP()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnDecreaseQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDecreaseQty.Click
        Try
            Dim dv As DataView = Me.mdtSelectProduct.DefaultView

            If Me.mdtSelectProduct.Rows.Count = 0 Then Exit Sub
            Dim cm As CurrencyManager = DirectCast(MyBase.BindingContext(dv), CurrencyManager)
            Dim iProductID As Integer = CType(CType(cm.Current, DataRowView).Item("ProductID"), Integer)

            Dim rows() As DataRow
            rows = Me.mdtSelectProduct.Select("ProductID=" & iProductID)
            If rows.Length <> 0 Then
                Dim row As DataRow = rows(0)
                ' Dropping to zero or below means removal, not a zero-quantity row. For example,
                ' Qty 1 asks for confirmation and then deletes the row.
                If row("Qty") - 1 <= 0 Then
                    If mCommon.MsgBox("Are you sure you want to remove this item.", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "salestar connect") = Windows.Forms.DialogResult.No Then Exit Sub
                    If rows(0)("IsConnection") = False Then
                        ' Delete marks the row as deleted in the DataTable. ControlDisable is then
                        ' called with True if the grid still shows rows, and False otherwise.
                        rows(0).Delete()
                        If Me.dgvResults.Rows.Count <> 0 Then
                            ControlDisable(True)
                        Else
                            ControlDisable(False)
                        End If
                    Else
                        ' Connection rows cannot be removed this way; the quantity is left as it
                        ' was.
                        mCommon.MsgBox("Unable to remove connection items.", MsgBoxStyle.Information, "salestar connect")
                    End If
                Else
                    ' This is the plain decrement path, reached only when at least one unit
                    ' remains afterwards; the derived columns follow the new quantity.
                    row("Qty") -= 1
                    row("Total") = Decimal.Round(CType(row("Price") * row("Qty"), Decimal), 8)
                    row("PriceWithVAT") = Decimal.Round(CType(row("Price"), Decimal), 8) + Decimal.Round(CType(row("Price"), Decimal), 8) * IIf(IsDBNull(row("TaxRate")) = True, 0, row("TaxRate")) / 100
                    row("TotalWithVat") = (Decimal.Round(CType(row("Price"), Decimal), 8) + Decimal.Round(CType(row("Price"), Decimal), 8) * IIf(IsDBNull(row("TaxRate")) = True, 0, row("TaxRate")) / 100) * row("Qty")
                End If
                row = Nothing
            End If
            txtTotal.Text = Format(Math.Round(CalculateTotal(True), 2, MidpointRounding.AwayFromZero), "#0.00")
            CalculateGP()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnAddConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddConnection.Click
        Try
            If IsSelectChannel() = False Then
                mCommon.MsgBox("Atleast one channel should be selected. ", MsgBoxStyle.Information, "salestar connect") : Exit Sub
            End If
            If ChannelValidate(True) = False Then Exit Sub
            chkChannel.Enabled = False
            ' The wizard receives the form's connection and component tables, so the rows it
            ' builds are visible here after the dialog closes.
            Dim frm As New frmDealsConnectionWizard(dtConnection, dtConnectionComponent, mConnectionDefinitionID)
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            frm.NetworkID = mNetworkID
            ' In wizard edit mode without a connection definition, the wizard opens with only the
            ' tables and network set, and the handler returns.
            If isWizadEdit Then

                If mConnectionDefinitionID = 0 Then
                    frm.ShowDialog()
                    frm.Dispose()
                    Exit Sub
                End If

                ' With a definition, iDealId is cleared, and the previously chosen product IDs,
                ' definition ID and trackable item IDs are passed so the wizard reopens in its
                ' earlier state.
                iDealId = 0
                frm.Edit = isWizadEdit
                frm.OpenProductIDs = mSelectedProductIDsFromWizad
                frm.ConnectionDefinitionID = mConnectionDefinitionID
                frm.TrackableItemIDs = mSelectedTrackableItemIDs
            End If
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtCashBack_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCashBack.TextChanged
        Try
            ' The deal GP is recalculated on every text change, so each keystroke in the cash back
            ' box updates it.
            CalculateGPDeal()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
