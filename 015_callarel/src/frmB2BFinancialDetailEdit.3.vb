' Edits the price, discount, cost, cash back and commission figures of one sale order line in a
' dialog. DisplayDetail reads the line from dtSaleOrderDetail and its product from dtProduct,
' fills the figures and resizes the form, and for connectable lines binds that component's
' commission rows to dgvCommission. Inisettings enables or disables controls from user rights, the
' connectable flag and the linked connection's status. On OK the cash back discount is checked
' first, then UpdateCommission runs, and for non type 16 products UpdateCost, UpdateCashBack and
' UpdatePrice run in that order; the first one that returns False keeps the dialog open. Option
' Compare Text makes every string comparison here case-insensitive, including the owner form name
' checks and the blank text tests.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmB2BFinancialDetailEdit
    Inherits callarel.frmBase

#Region " Class Level Variables "

#End Region

#Region " Initialization "

    ''' <summary>
    ''' The dialog only closes with an OK result after the discount check and every update call
    ''' succeed; any early Exit Sub leaves the form open for correction.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            If bAllowCashBackDiscount Then
                Dim dDiscountAmount As Decimal = txtCashBackDiscount.Amount
                ' Validation runs only when the entered amount differs from the held
                ' dCashBackDescount, so an unchanged amount goes straight to the updates without
                ' any message.
                If dDiscountAmount <> dCashBackDescount Then
                    dCashBackDescount = dDiscountAmount
                    ' A rejected amount resets the held discount to 0 rather than keeping the
                    ' previous value, so pressing OK again with the same bad amount shows the
                    ' warning again.
                    If txtCashBackDiscount.Amount < 0 Then
                        dCashBackDescount = 0
                        MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("Negative kit fund discount not allowed..", ""), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    ElseIf txtCashBackDiscountAvalicableAmount.Amount < txtCashBackDiscount.Amount Then
                        ' For example, with 50 available and 60 entered the held discount becomes
                        ' 0, a warning is shown, and no update method runs.
                        dCashBackDescount = 0
                        MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("Kit fund discount is greater than available balance.", ""), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        ' An accepted amount stays in dCashBackDescount and is shown with the
                        ' session currency symbol and two decimals, e.g. 12.5 appears as the
                        ' symbol followed by 12.50.
                        MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("Kit fund balance will be reduced by", "") & " " & Calritro.View.Common.mCommon.TranslateText(Format(txtCashBackDiscount.Amount, cSession.CurrencySymbol & "#0.00"), "") & " " & Calritro.View.Common.mCommon.TranslateText("amount once sale order is completed.", ""), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    End If

                End If

            End If

            ' Commission is saved for every product type, before any of the other updates.
            If Not UpdateCommission() Then
                Exit Sub
            End If

            ' Type 16 products have their price, cost and cash back boxes hidden by DisplayDetail,
            ' so only their commission is saved.
            If miProductTypeID <> 16 Then
                If Not UpdateCost() Then
                    Exit Sub
                End If
                If Not UpdateCashBack() Then
                    Exit Sub
                End If
                If Not UpdatePrice() Then
                    Exit Sub
                End If
            End If

            ' Setting DialogResult before Close lets the calling form tell a confirmed edit from a
            ' cancel.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK

            Me.Close()

        Catch ex As Exception : mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Closes without setting a result, so none of the update methods run.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' One handler serves all four override boxes; ticking any of them needs user right 1038 at
    ''' level 2 for the logged-in employee, and a failed check unticks the box again, while
    ''' unticking never needs a check.
    ''' </summary>
    Private Sub chkPrice_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCashBack.CheckedChanged, chkCost.CheckedChanged, chkPrice.CheckedChanged, chkCommission.CheckedChanged
        With DirectCast(sender, CheckBox)
            If .Checked Then
                If Not frmUserRightsValidate.VerifyUserRight(1038, 2, cSession.LogedInEmployeeID, True) Then
                    .Checked = False
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' A cleared box is refilled with "0" so later reads always see a number; the refill fires
    ''' TextChanged once more, but the text is no longer blank, so it stops there.
    ''' </summary>
    Private Sub txtPrice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrice.TextChanged
        If txtPrice.Text.Trim = "" Then
            txtPrice.Text = "0"
        End If
    End Sub

    Private Sub txtDiscount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDiscount.TextChanged
        If txtDiscount.Text.Trim = "" Then
            txtDiscount.Text = "0"
        End If
    End Sub

    Private Sub txtCost_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCost.TextChanged
        If txtCost.Text.Trim = "" Then
            txtCost.Text = "0"
        End If
    End Sub

    Private Sub txtCashBack_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCashBack.TextChanged
        If txtCashBack.Text.Trim = "" Then
            txtCashBack.Text = "0"
        End If
    End Sub
#End Region

#Region " DataGrid Column Styling "
    ''' <summary>
    ''' Runs as the ColumnChanging handler of the commission table, attached in DisplayDetail, so it
    ''' can alter the value before it is stored.
    ''' </summary>
    Private Sub Commission_ColChange(ByVal Sender As Object, ByVal e As DataColumnChangeEventArgs)
        Dim sColName As String
        Try

            sColName = e.Column.ColumnName
            Select Case sColName
                Case "CommissionDue"
                    ' Any edit to the commission marks the row as agreed, even when the value is
                    ' then replaced with 0.
                    e.Row("IsAgreed") = 1
                    If e.ProposedValue Is DBNull.Value Then
                        e.ProposedValue = 0                   'If null then set 0 
                    ElseIf e.ProposedValue > 999999999 Then    'Otherwise test for valid Number
                        ' For example, 1000000000 is stored as 0 after the message; negative
                        ' values are not caught by this test.
                        e.ProposedValue = 0                     'If invalid give a error message and set 0
                        mCommon.MsgBox("Please enter valid commission.", MsgBoxStyle.Information, "salestar connect")
                    End If
            End Select
        Catch ex As Exception : mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region

#Region " Local Product Price Update "

    'Description: To update Local data table by price changes 
    '             The data table datasource is used in all over system until refreshed
    Private Sub UpdateLocalProductPrice(ByVal intProductID As Integer, ByVal decPrice As Decimal)
        Try
            ' All product rows with this ProductID are updated, so duplicate rows stay in step
            ' with each other.
            Dim drProd() As DataRow = dtProduct.Select("ProductID =" & intProductID)
            Dim drProdPrice As DataRow
            Dim i As Integer
            For i = 0 To drProd.Length - 1
                drProdPrice = drProd(i)
                ' Only price type 1 also overwrites RetailPrice; SellingPrice is set for every
                ' price type.
                If miPriceTypeID = 1 Then
                    drProdPrice.Item("RetailPrice") = decPrice
                End If
                drProdPrice.Item("SellingPrice") = decPrice

            Next
            ' Committing the edits leaves the rows unchanged in row state, so they are not picked
            ' up later as pending modifications.
            dtProduct.AcceptChanges()

            Dim drProductPrice As DataRow
            ' The cached price table keeps a separate column per price type: 1 sets RetailPrice, 2
            ' DealerStandardPrice and 3 DealerSpecialPrice; any other type leaves the cache
            ' untouched.
            Dim drProd1() As DataRow = cSession.dsCache.Tables("tblProductPrice").Select("ProductID =" & intProductID)
            Dim j As Integer
            For j = 0 To drProd1.Length - 1
                drProductPrice = drProd1(j)
                Select Case miPriceTypeID
                    Case 1
                        drProductPrice.Item("RetailPrice") = decPrice
                    Case 3
                        drProductPrice.Item("DealerSpecialPrice") = decPrice
                    Case 2
                        drProductPrice.Item("DealerStandardPrice") = decPrice
                End Select
            Next
            cSession.dsCache.Tables("tblProductPrice").AcceptChanges()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region " Initialise Form "

#Region " Inisettings "
    ''' <summary>
    ''' Must run after mbHasRights, mbIsConnectable and the connection tables are set, because every
    ''' enable decision reads them.
    ''' </summary>
    Private Sub Inisettings()
        Try
            Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmB2BFinancialDetailEdit_Text"), "")

            ' Without rights all price, cost, payment terms and commission editing is off; with
            ' rights but no connection, cash back, payment terms and commission are off and price
            ' and cost stay editable.
            If Not mbHasRights Then
                chkPrice.Enabled = False
                txtPrice.Enabled = False
                txtDiscount.Enabled = False
                chkCost.Enabled = False
                txtCost.Enabled = False
                btnPaymentTerms.Enabled = False

                chkCommission.Enabled = False
                dgvCommission.Enabled = False
            ElseIf Not mbIsConnectable Then ' If connection is not connectable then disable aggreement other than cost price change
                chkCashBack.Enabled = False
                btnPaymentTerms.Enabled = False
                txtCashBack.Enabled = False

                chkCommission.Enabled = False
                dgvCommission.Enabled = False
            End If


            'Initialise Change in Commission Structure flag
            mbIsCommisionStructureChanged = False

            ' When dealer price is used as cost, DisplayDetail shows the DealerPrice column as the
            ' cost, and the cost override box stays disabled.
            If cSession.UseDealerPriceasCost Then
                chkCost.Enabled = False
            End If

            ' Users with right 1140 get cash back switched off when the line's connection has
            ' status 3 and switched back on otherwise; other users only ever have it switched off
            ' by that status.
            If mCommon.ValidateUserRights(1140) Then
                If mbIsConnectable AndAlso Not dtConnection Is Nothing AndAlso Not dtConnectionComponent Is Nothing AndAlso dtConnectionComponent.Select("SaleOrderDetailID=" & miSaleOrderDetailID).Length > 0 Then
                    ' A null ConnectionID becomes 0, which fails the greater-than-zero test below,
                    ' so lines with no linked connection keep their current cash back state.
                    Dim objConnectionID As Object = IIf(IsDBNull(dtConnectionComponent.Select("SaleOrderDetailID=" & miSaleOrderDetailID)(0).Item("ConnectionID")), 0, dtConnectionComponent.Select("SaleOrderDetailID=" & miSaleOrderDetailID)(0).Item("ConnectionID"))
                    If objConnectionID > 0 AndAlso dtConnection.Select("ConnectionID=" & objConnectionID).Length > 0 AndAlso IIf(IsDBNull(dtConnection.Select("ConnectionID=" & objConnectionID)(0).Item("ConnectionStatusID")), 0, dtConnection.Select("ConnectionID=" & objConnectionID)(0).Item("ConnectionStatusID")) = 3 Then
                        txtCashBack.Enabled = False
                        chkCashBack.Enabled = False
                    Else
                        txtCashBack.Enabled = True
                        chkCashBack.Enabled = True
                    End If
                End If
            ElseIf mbIsConnectable AndAlso Not dtConnection Is Nothing AndAlso Not dtConnectionComponent Is Nothing AndAlso dtConnectionComponent.Select("SaleOrderDetailID=" & miSaleOrderDetailID).Length > 0 Then
                Dim objConnectionID As Object = IIf(IsDBNull(dtConnectionComponent.Select("SaleOrderDetailID=" & miSaleOrderDetailID)(0).Item("ConnectionID")), 0, dtConnectionComponent.Select("SaleOrderDetailID=" & miSaleOrderDetailID)(0).Item("ConnectionID"))
                If objConnectionID > 0 AndAlso dtConnection.Select("ConnectionID=" & objConnectionID).Length > 0 AndAlso IIf(IsDBNull(dtConnection.Select("ConnectionID=" & objConnectionID)(0).Item("ConnectionStatusID")), 0, dtConnection.Select("ConnectionID=" & objConnectionID)(0).Item("ConnectionStatusID")) = 3 Then
                    txtCashBack.Enabled = False
                    chkCashBack.Enabled = False
                End If
            End If
        Catch ex As Exception : mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region

#End Region

#Region " Display Detail "

#Region " DisplayDetail "
    ''' <summary>
    ''' Select(...)(0) throws when the line or its product is missing; the outer Catch then shows
    ''' the message and the form keeps its default values.
    ''' </summary>
    Private Sub DisplayDetail()
        Dim drSaleOrderDetail, drProduct As DataRow
        Dim iConnectionComponentID As Integer
        Try
            ' To Fill the displayDetail
            drSaleOrderDetail = dtSaleOrderDetail.Select(" SaleOrderDetailID =" & miSaleOrderDetailID)(0)
            miProductID = CInt(drSaleOrderDetail("ProductID"))
            drProduct = dtProduct.Select("ProductID =" & miProductID)(0)
            miProductTypeID = CInt(drProduct("ProductTypeID"))

            If miProductTypeID = 16 Then

                ' Type 16 products keep only the product panel, the commission group and Panel1,
                ' so the height is rebuilt from those three plus five top paddings.
                Me.Height = pnlProduct.Height + gbxCommission.Height + Panel1.Height + (Me.Padding.Top * 5)
                gbxPrice.Visible = False
                gbxCost.Visible = False
                gbxCashBack.Visible = False

            End If

            If Not bAllowCashBackDiscount Then
                grCashBackDiscount.Visible = False
                ' Shrinks the form by the hidden box's height so no blank space is left.
                Me.Height = Me.Height - grCashBackDiscount.Height
            End If

            lblProductName.Text = drProduct("Name")
            dTaxRate = drProduct("TotalTax")
            dPrice = drSaleOrderDetail("SellingPrice")
            ' The shown discount leaves out the per-unit cash back redemption part; for example a
            ' DiscountAmount of 10 with 2 redemption gives 8. Val of the value joined with ""
            ' turns a null into 0.
            dDiscount = drSaleOrderDetail("DiscountAmount") - Val(drSaleOrderDetail("UnitCashBackRedemptionDiscount") & "")


            ' The redemption discount is held as a line total, unit times quantity, e.g. 2 × 3 =
            ' 6.
            dCashBackDescount = Val(drSaleOrderDetail("UnitCashBackRedemptionDiscount") & "") * Val(drSaleOrderDetail("Quantity") & "")

            ' The name comparison ignores case because of Option Compare Text.
            If SalestarOwner.Name.ToString = "frmSaleB2B" Or SalestarOwner.Name.ToString = "frmB2BConnectionWizard" Then
                chkVat.Checked = False
            End If

            dPriceWithVAT = FiguresWithVAT(dPrice)
            dDiscountWithVAT = FiguresWithVAT(dDiscount)

            If cSession.UseDealerPriceasCost Then
                dCost = drSaleOrderDetail("DealerPrice")
            Else
                dCost = drSaleOrderDetail("CostPrice")
            End If

            ' Only the shown cost is rounded to two places; dCost keeps its full value.
            txtCost.Text = Decimal.Round(dCost, 2)


            ' A failure here only shows a message, so the cash back and commission setup below
            ' still runs.
            Try
                DisplayPriceFigures()
            Catch ex As Exception
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            End Try

            ' If not connectable exit sub
            If Not mbIsConnectable Then
                Exit Sub
            End If
            ' The component is found by main connection, connection definition and sale order
            ' line, among current rows only, and the first match is used; a null CashBack is
            ' treated as 0.
            Dim drConnectionComponent() As DataRow = dtConnectionComponent.Select(" MainConnectionID =" & miMainConnectionID & " and ConnectionDefinitionID =" & miConnectionDefinitionID & " and SaleOrderDetailID =" & miSaleOrderDetailID, Nothing, DataViewRowState.CurrentRows)
            dCashBack = IIf(IsDBNull(drConnectionComponent(0).Item("CashBack")), 0, drConnectionComponent(0).Item("CashBack"))

            iConnectionComponentID = drConnectionComponent(0).Item("ConnectionComponentID")
            miProductCategoryID = drProduct("ProductCategoryID")
            miSupplierID = drConnectionComponent(0).Item("CommissionProviderID")
            txtCashBack.Text = Decimal.Round(dCashBack, 2)
            Dim drConnectionComponentCommissions() As DataRow
            ' With no commission table the grid is not bound, and the form shrinks by the grid
            ' height plus 40.
            If dtConnectionComponentCommission Is Nothing Then
                ' Cash back and payment terms are offered only for product types 2, 3, 4 and 6.
                If mbIsConnectable AndAlso (miProductTypeID = 2 OrElse miProductTypeID = 3 OrElse miProductTypeID = 4 OrElse miProductTypeID = 6) Then
                    chkCashBack.Enabled = True
                    btnPaymentTerms.Enabled = True
                    txtCashBack.Enabled = True
                Else
                    chkCashBack.Enabled = False
                    btnPaymentTerms.Enabled = False
                    txtCashBack.Enabled = False
                End If
                Me.Height = Me.Height - (dgvCommission.Height + 40)
            Else
                drConnectionComponentCommissions = dtConnectionComponentCommission.Select("ConnectionComponentID =" & iConnectionComponentID, Nothing, DataViewRowState.CurrentRows)
                If Not drConnectionComponentCommissions Is Nothing AndAlso drConnectionComponentCommissions.Length > 0 Then
                    ' Only this component's commission rows are merged in; when it has none, an
                    ' empty copy of the table's structure is merged so the grid still gets its
                    ' columns.
                    dsCommission.Merge(drConnectionComponentCommissions)
                Else
                    dsCommission.Merge(dtConnectionComponentCommission.Clone)
                End If
                ' Rows can be edited but not added or deleted through the grid's view.
                Dim dtvCommission As DataView = dsCommission.Tables(0).DefaultView
                dtvCommission.AllowDelete = False
                dtvCommission.AllowNew = False
                dtvCommission.AllowEdit = True

                dgvCommission.DataSource = dsCommission.Tables(0).DefaultView
                ' Commission_ColChange is attached here, so every commission edit goes through its
                ' checks.
                AddHandler dsCommission.Tables(0).ColumnChanging, AddressOf Commission_ColChange
                CreateCommissionGridColumnStyle()

                If mbIsConnectable AndAlso (miProductTypeID = 2 OrElse miProductTypeID = 3 OrElse miProductTypeID = 4 OrElse miProductTypeID = 6) Then
                    chkCashBack.Enabled = True
                    btnPaymentTerms.Enabled = True
                    txtCashBack.Enabled = True


                    ' Same status 3 rule as in Inisettings, applied again here because the lines
                    ' just above re-enable the cash back box.
                    If mCommon.ValidateUserRights(1140) Then
                        If mbIsConnectable AndAlso Not dtConnection Is Nothing AndAlso Not dtConnectionComponent Is Nothing AndAlso dtConnectionComponent.Select("SaleOrderDetailID=" & miSaleOrderDetailID).Length > 0 Then
                            Dim objConnectionID As Object = IIf(IsDBNull(dtConnectionComponent.Select("SaleOrderDetailID=" & miSaleOrderDetailID)(0).Item("ConnectionID")), 0, dtConnectionComponent.Select("SaleOrderDetailID=" & miSaleOrderDetailID)(0).Item("ConnectionID"))
                            If objConnectionID > 0 AndAlso dtConnection.Select("ConnectionID=" & objConnectionID).Length > 0 AndAlso IIf(IsDBNull(dtConnection.Select("ConnectionID=" & objConnectionID)(0).Item("ConnectionStatusID")), 0, dtConnection.Select("ConnectionID=" & objConnectionID)(0).Item("ConnectionStatusID")) = 3 Then
                                txtCashBack.Enabled = False
                                chkCashBack.Enabled = False
                            Else
                                txtCashBack.Enabled = True
                                chkCashBack.Enabled = True
                            End If
                        End If
                    ElseIf mbIsConnectable Then
                        Dim objConnectionID As Object = IIf(IsDBNull(dtConnectionComponent.Select("SaleOrderDetailID=" & miSaleOrderDetailID)(0).Item("ConnectionID")), 0, dtConnectionComponent.Select("SaleOrderDetailID=" & miSaleOrderDetailID)(0).Item("ConnectionID"))
                        If objConnectionID > 0 AndAlso dtConnection.Select("ConnectionID=" & objConnectionID).Length > 0 AndAlso IIf(IsDBNull(dtConnection.Select("ConnectionID=" & objConnectionID)(0).Item("ConnectionStatusID")), 0, dtConnection.Select("ConnectionID=" & objConnectionID)(0).Item("ConnectionStatusID")) = 3 Then
                            txtCashBack.Enabled = False
                            chkCashBack.Enabled = False
                        End If
                    End If
                Else
                    chkCashBack.Enabled = False
                    btnPaymentTerms.Enabled = False
                    txtCashBack.Enabled = False
                End If
            End If

        Catch ex As Exception : mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region


#Region " Create GridColumn Style "
    Private Sub CreateCommissionGridColumnStyle()
        Try
            Dim bIsChkBoxClmHidden As Boolean
            Dim dtSettings As DataTable = cSession.SystemSettings.Tables("tblSystemSetting")

            ' Setting 1010 decides whether the Agreed column is hidden; a missing setting row or
            ' an empty value leaves the column shown.
            Dim drSettings() As DataRow = IIf(IsDBNull(dtSettings), Nothing, dtSettings.Select("SystemSettingID=1010"))
            bIsChkBoxClmHidden = False
            If Not drSettings Is Nothing AndAlso drSettings.Length > 0 AndAlso Not drSettings(0) Is Nothing Then
                bIsChkBoxClmHidden = If(Common.IsNullOrEmpty(drSettings(0)("value")), False, drSettings(0)("value"))
            End If

            With dgvCommission
                ' With auto-generation off, only the two or three columns added below are shown,
                ' whatever the bound table holds.
                .AutoGenerateColumns = False
                .EnableHeadersVisualStyles = False
                .RowHeadersVisible = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .ScrollBars = ScrollBars.Both

                With .Columns
                    ' Clearing first keeps repeated calls from adding duplicate columns.
                    .Clear()

                    .Add(mCommon.AddDataGridViewColumn("Name", "ElementName", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(mCommon.AddDataGridViewColumn("Commission", "CommissionDue", 100, DataGridViewContentAlignment.TopRight, False, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 9, Nothing))
                    If Not bIsChkBoxClmHidden Then
                        .Add(mCommon.AddDataGridViewColumn("Agreed", "IsAgreed", 60, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    End If

                End With
                mCommon.GridStyling(dgvCommission)
            End With
        Catch ex As Exception : mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region

#End Region

End Class
