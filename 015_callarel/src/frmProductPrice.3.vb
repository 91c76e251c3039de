' Handles user actions on the product price grid: editing and validating price, cost, cash back,
' kit fund and commission cells, saving them, and opening the commission dialogs for the current
' row's category. Every handler reads its product or category from the CurrencyManager of
' dvPriceProduct, so the grid's current row decides what an action works on. CellBeginEdit and
' btnCommission_Click share mCatId and mIsCommAllow, which together cache whether commission
' editing is allowed for one category. btnSelect_Click runs the save sequence and then reloads
' through LoadCommission, and btnCommission_Click calls it when changes are pending. Option
' Compare Text makes every string comparison here case-insensitive, including the column names in
' Select Case.
Option Compare Text
Imports Salestar.Reports
Imports Calritro.View.Common
Partial Public Class frmProductPrice
    Inherits callarel.frmBase

#Region " Globle Variables "

    '' to handle new commission rules creation

#End Region

    '' add new commission setup by product for given supplier
    Private Sub btnCommission_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCommission.Click
        ' Any exception, including one from the web service calls or from a category lookup that
        ' returns no rows, ends the handler with an error box instead of opening the dialog.
        Try
            Dim objProductCategoryCommission As New frmCategoryCommission

            ' With no rows there is no current record for the CurrencyManager, so the handler
            ' stops before reading cm.Current.
            If Me.dgvResults.Rows.Count = 0 Then
                Exit Sub
            End If

            ' Holds the MsgBox result, compared against MsgBoxResult.Yes and MsgBoxResult.No.
            Dim intAns As Integer
            ' Because Or does not short-circuit, GetChanges is called on all seven datasets every
            ' time. The prompt also appears when mSaved is True, even if no dataset has pending
            ' changes.
            If Not mdsProductPriceUpdate.GetChanges Is Nothing Or Not mdsProductAvgCostUpdate.GetChanges Is Nothing Or _
                Not mdsProductCashBackUpdate.GetChanges Is Nothing Or Not mdsProductKitFundUpdate.GetChanges Is Nothing Or Not mdsProductSupplierCostUpdate.GetChanges Is Nothing Or Not mdsProductCommission.GetChanges Is Nothing Or Not mdsProductSupplierUpdate.GetChanges Is Nothing Or mSaved = True Then
                intAns = MsgBox("Changes found in main screen , Do you want to Save ?", MsgBoxStyle.YesNo, "salestar connect")
                If intAns = MsgBoxResult.Yes Then
                    ' Yes runs the full save in btnSelect_Click before the dialog opens, so the
                    ' commission form sees saved data. Passing Nothing is safe only because that
                    ' handler does not use sender or e.
                    Me.btnSelect_Click(Nothing, Nothing)
                ElseIf intAns = MsgBoxResult.No Then
                    '' Delete Empty CommissionRules
                    If Me.IsNewProductCategoryCommissionCreated = True Then
                        ' No discards the commission rule record created earlier, so an empty rule
                        ' is not left behind when the user declines to save.
                        Me.DeleteCategoryCommission(Me.iProductCategoryCommissionID)
                    End If
                End If

            End If

            ' The CurrencyManager tracks the row the grid has selected, and that row supplies the
            ' category and type IDs below.
            Dim cm As CurrencyManager
            cm = Me.BindingContext(dvPriceProduct)

            ' This overwrites mCatId, which is also the key for the allow cache in CellBeginEdit.
            ' When mCatId is reassigned here, mIsCommAllow is reset.
            mCatId = Integer.Parse(cm.Current("ProductCategoryID").ToString())
            ' Setting the value to 0 marks the allow cache as unknown, so the next commission edit
            ' in CellBeginEdit calls IsAllow again.
            mIsCommAllow = 0
            Dim iCategoryTypeID As Integer = Integer.Parse(cm.Current("ProductTypeID").ToString())

            ' Only the Name of the first row in the first table is used. An empty result throws,
            ' and the Catch reports it.
            Dim ds As DataSet
            ds = Common.oWS.ProductCategoryList(mCatId, cSession.DealerCode)
            mCatIdDesc = ds.Tables(0).Rows(0)("Name")

            ' The indexed setter takes a Boolean. It is True only when ProductTypeID is 1, as the
            ' inline note describes.
            objProductCategoryCommission.ProductCategoryID(IIf(iCategoryTypeID = 1, True, False)) = mCatId ''True allow user to supply comm rule for products, false - only for category
            objProductCategoryCommission.SupplierID = CInt(Me.cmbSupplier.SelectedValue)

            objProductCategoryCommission.ProductCategoryName = mCatIdDesc
            ' The dialog uses the date picker's full value, time included, as its effective date.
            objProductCategoryCommission.EffictiveDate() = Me.dtpDate.Value
            ' The edit flag is the inverse of IsAllow for the category, so editing in the dialog
            ' is enabled exactly when IsAllow returns False.
            objProductCategoryCommission.IsAllowEdit = Not Me.IsAllow(mCatId)
            objProductCategoryCommission.StartPosition = FormStartPosition.Manual

            ' Manual start position is what makes these Top and Left values take effect: the
            ' dialog opens 100 pixels below this form's top edge and 10 pixels from the screen's
            ' left.
            objProductCategoryCommission.Top = Me.Top + 100
            objProductCategoryCommission.Left = 10

            objProductCategoryCommission.SalestarOwner = Me
            objProductCategoryCommission.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
            ' explicitly here.
            objProductCategoryCommission.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Runs before a cell enters edit mode and can veto the edit through e.Cancel. Commission
    ''' columns are gated by category permission and by whether the matching commission element is
    ''' used. The four price columns only flag and announce that a price rule will be reapplied.
    ''' </summary>
    Private Sub dgvResults_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvResults.CellBeginEdit
        Try
            Dim cm As CurrencyManager
            cm = Me.BindingContext(dvPriceProduct)

            ' All four IDs come from the current row. A null or non-numeric value makes
            ' Integer.Parse throw, and the Catch reports the error, which also leaves the edit
            ' uncancelled.
            Dim iProductCategoryID As Integer = Integer.Parse(cm.Current("ProductCategoryID").ToString)
            Dim iProductID As Integer = Integer.Parse(cm.Current("ProductId").ToString)
            Dim iDealerPriceRuleID As Integer = Integer.Parse(cm.Current("DealerPriceRuleID").ToString)
            Dim iDealerSpecialPriceRuleID As Integer = Integer.Parse(cm.Current("DealerSpecialPriceRuleID").ToString)
            Dim strMessage As String = "Price rule will apply for this product"
            If dgvResults.Rows.Count = 0 Then
                Exit Sub
            End If
            Dim field As String = dgvResults.Columns(e.ColumnIndex).Name
            Dim bAllow As Boolean

            ' A positive index from GetCommissionIndex routes the column into the commission
            ' branch. Any other result falls through to the named price columns.
            If Me.GetCommissionIndex(field) > 0 Then

                ' mIsCommAllow caches the IsAllow answer for mCatId: 0 means unknown, 1 means not
                ' allowed and 2 means allowed. For example, the first commission edit in category
                ' 5 calls IsAllow and stores 2, later edits in category 5 reuse that value, and an
                ' edit in category 7 queries again and replaces both the key and the cached
                ' answer.
                If iProductCategoryID = Me.mCatId Then
                    If mIsCommAllow = 0 Then
                        bAllow = Me.IsAllow(iProductCategoryID)
                        Me.mCatId = iProductCategoryID
                        mIsCommAllow = IIf(bAllow = False, 1, 2)
                    Else
                        bAllow = IIf(mIsCommAllow = 1, False, True)
                    End If
                Else
                    bAllow = Me.IsAllow(iProductCategoryID)
                    Me.mCatId = iProductCategoryID
                    mIsCommAllow = IIf(bAllow = False, 1, 2)
                End If

                ' When editing is not allowed, e.Cancel is not set, so the edit still goes ahead.
                If bAllow Then
                    ' Only the last character of the column name is parsed. A name ending in 3
                    ' gives index 3, which reads element row 2 (zero-based) below. A name that
                    ' does not end in a digit makes Parse throw.
                    Dim iIndex As Integer = Int32.Parse(Mid(dgvResults.Columns(e.ColumnIndex).Name, Len(dgvResults.Columns(e.ColumnIndex).Name)))
                    Dim dsComms As DataSet = Common.oWS.ProductCategoryCommissionList(cSession.CountryID, Me.cmbSupplier.SelectedValue, iProductCategoryID, Me.dtpDate.Value.Date, cSession.DealerCode)
                    ' If the service returns Nothing, nothing is cancelled and the edit proceeds.
                    If Not dsComms Is Nothing Then
                        If dsComms.Tables("tblProductCategoryCommissionElement").Rows.Count > 0 Then
                            ' An element marked bUsed leaves the edit open. An unused element, or
                            ' a category with no elements, cancels it.
                            If dsComms.Tables("tblProductCategoryCommissionElement").Rows(iIndex - 1)("bUsed") = True Then

                            Else
                                e.Cancel = True
                            End If

                        Else
                            e.Cancel = True
                        End If
                    End If

                End If

            Else

                ' Each price column is paired with the change flags in mdt for the same ProductID.
                ' Rule ID 1 ties dealer prices to purchase price, and rule ID 2 ties them to
                ' average cost. When the other side of the pair has already changed,
                ' IsPriceRuleUpdate is set so that btnSelect_Click can report that the rule was
                ' applied after saving.
                Select Case field
                    Case "DealerPrice"
                        Dim dr() As DataRow
                        dr = Me.mdt.Select("ProductID=" & iProductID)
                        If dr.Length <> 0 Then

                            If iDealerPriceRuleID = 1 Then
                                ' Appending an empty string turns a DBNull flag into "", and
                                ' Val("") is 0, so a missing flag counts as unchanged.
                                If Val(dr(0)("PurchPriceChanged") & "") = 1 Then
                                    IsPriceRuleUpdate = True

                                    MessageBox.Show(strMessage, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                End If
                            ElseIf iDealerPriceRuleID = 2 Then
                                If Val(dr(0)("AvgPriceChanged") & "") = 1 Then
                                    IsPriceRuleUpdate = True
                                    MessageBox.Show(strMessage, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                End If
                            End If
                        End If
                    ' Follows the same rule mapping as DealerPrice, but uses the special price's
                    ' rule ID.
                    Case "DealerPriceSpecial"
                        Dim dr() As DataRow
                        dr = Me.mdt.Select("ProductID=" & iProductID)
                        If dr.Length <> 0 Then

                            If iDealerSpecialPriceRuleID = 1 Then
                                If Val(dr(0)("PurchPriceChanged") & "") = 1 Then
                                    IsPriceRuleUpdate = True
                                    MessageBox.Show(strMessage, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                End If

                            ElseIf iDealerSpecialPriceRuleID = 2 Then
                                If Val(dr(0)("AvgPriceChanged") & "") = 1 Then
                                    IsPriceRuleUpdate = True
                                    MessageBox.Show(strMessage, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                End If
                            End If
                        End If
                    ' Editing average cost checks the reverse direction: it triggers only when a
                    ' dealer price or special dealer price already changed under rule 2. Both
                    ' checks can fire, which shows the message twice.
                    Case "AverageCost"
                        Dim dr() As DataRow
                        dr = Me.mdt.Select("ProductID=" & iProductID)
                        If dr.Length <> 0 Then

                            If Val(dr(0)("DealerPriceChanged") & "") = 1 And iDealerPriceRuleID = 2 Then
                                IsPriceRuleUpdate = True
                                MessageBox.Show(strMessage, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                            End If

                            If Val(dr(0)("SPDealerPriceChanged") & "") = 1 And iDealerSpecialPriceRuleID = 2 Then
                                IsPriceRuleUpdate = True
                                MessageBox.Show(strMessage, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                            End If
                        End If

                    ' Mirrors AverageCost for rule 1, the purchase-price rule.
                    Case "PurchasePrice"
                        Dim dr() As DataRow
                        dr = Me.mdt.Select("ProductID=" & iProductID)
                        If dr.Length <> 0 Then

                            If Val(dr(0)("DealerPriceChanged") & "") = 1 And iDealerPriceRuleID = 1 Then
                                IsPriceRuleUpdate = True
                                MessageBox.Show(strMessage, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                            End If

                            If Val(dr(0)("SPDealerPriceChanged") & "") = 1 And iDealerSpecialPriceRuleID = 1 Then
                                IsPriceRuleUpdate = True
                                MessageBox.Show(strMessage, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                            End If
                        End If
                End Select
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The Details column opens the commission history for the current product. The product ID is
    ''' passed through the CategoryID property, paired with TypeID 2.
    ''' </summary>
    Private Sub dgvResults_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellContentClick
        Try

            If dgvResults.Columns(e.ColumnIndex).Name = "Details" Then
                Dim cm As CurrencyManager
                cm = Me.BindingContext(dvPriceProduct)
                Dim ProductId As Integer = Integer.Parse(cm.Current("ProductID").ToString())
                Dim objCommissionHistory As New frmCommissionHistory
                objCommissionHistory.SalestarOwner = Me
                objCommissionHistory.SuppilerID = CInt(Me.cmbSupplier.SelectedValue)
                objCommissionHistory.CategoryID = ProductId
                objCommissionHistory.TypeID = 2
                objCommissionHistory.ProductName = cm.Current("Name").ToString
                objCommissionHistory.StartPosition = FormStartPosition.CenterScreen
                ' The history form is modal, and it is disposed after it closes because ShowDialog
                ' does not dispose it.
                objCommissionHistory.ShowDialog()
                objCommissionHistory.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the current cell to the cell that was right-clicked, so the selection follows the
    ''' click before a context menu is shown. Header cells carry an index of -1 and make the lookup
    ''' throw, and the empty Catch ignores that.
    ''' </summary>
    Private Sub dgvResults_CellContextMenuStripNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellContextMenuStripNeededEventArgs) Handles dgvResults.CellContextMenuStripNeeded
        Try
            dgvResults.CurrentCell = dgvResults.Item(e.ColumnIndex, e.RowIndex)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgvResults_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellEndEdit

    End Sub

    ''' <summary>
    ''' Checks the typed text before it is committed. Setting e.Cancel keeps the user in the cell
    ''' until the value is acceptable.
    ''' </summary>
    Private Sub dgvResults_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvResults.CellValidating
        Try
            Dim field As String = dgvResults.Columns(e.ColumnIndex).Name

            If Me.GetCommissionIndex(field) > 0 Then

                ' A blank commission cell is written back as 0 rather than rejected, so commission
                ' columns never keep an empty value.
                If e.FormattedValue Is DBNull.Value Or e.FormattedValue = "" Then
                    dgvResults.Item(e.ColumnIndex, e.RowIndex).Value = 0
                End If

            Else

                Select Case field
                    ' A negative kit fund is always refused. Other columns let the user confirm a
                    ' negative value.
                    Case "KitFund"
                        Dim dec As Decimal
                        If Decimal.TryParse(e.FormattedValue.ToString, dec) Then
                            If dec < 0 Then

                                MessageBox.Show("Negative kit fund value not allowed.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                e.Cancel = True
                            End If
                        ElseIf Not IsNumeric(Replace(e.FormattedValue.ToString, cSession.CurrencySymbol, "0")) Then

                            MessageBox.Show("Value should be numeric.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            e.Cancel = True
                        Else

                        End If

                    ' These columns allow negative values only after the user confirms. Choosing
                    ' Yes, or entering a non-negative value, clears any error text on the row.
                    Case "SellingPrice", "DealerPrice", "DealerPriceSpecial", "CashBack", "Commision", "AverageCost", "PurchasePrice"

                        Dim dec As Decimal
                        If Decimal.TryParse(e.FormattedValue.ToString, dec) Then
                            If dec < 0 Then

                                Dim res As Boolean = MessageBox.Show("Do you want to add negative values", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
                                If res Then
                                    dgvResults.Rows(e.RowIndex).ErrorText = ""
                                Else
                                    e.Cancel = True
                                End If
                            Else
                                dgvResults.Rows(e.RowIndex).ErrorText = ""
                            End If
                        ElseIf Not IsNumeric(Replace(e.FormattedValue.ToString, cSession.CurrencySymbol, "0")) Then

                            MessageBox.Show("Value should be numeric.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            e.Cancel = True
                        Else

                        End If

                End Select

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbViewPrice_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbViewPrice.SelectedIndexChanged

        ' Under Option Compare Text this comparison is already case-insensitive. The date picker
        ' can be used only in the Specified Date view.
        If cmbViewPrice.Text.ToUpper.Trim = "Specified Date".ToUpper.Trim Then
            dtpDate.Enabled = True
        Else
            dtpDate.Enabled = False
        End If

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            ' Errors from loading are reported here rather than passed to the caller.
            LoadCommission()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmProductPrice_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' FillDefualt runs first so the defaults exist before a product opened from product setup is
    ''' loaded. The new-commission flag starts as False, so nothing is deleted on discard until a
    ''' rule is actually created.
    ''' </summary>
    Private Sub frmProductPrice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            FillDefualt()
            If TypeOf Me.SalestarOwner Is frmProductSetup Then Me.LoadProductFromProductSetup()
            Me.IsNewProductCategoryCommissionCreated = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbDepartment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDepartment.SelectedIndexChanged
        Try
            Me.LoadProductCategory()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbSupplier_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSupplier.SelectedIndexChanged

        Try
            ' res is 1 only when setting 1039 exists and its Value converts to False. When used as
            ' an If condition, 1 counts as True. This handler only ever shows the commission
            ' button and never hides it.
            Dim res As Integer = If(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1039").Length > 0 AndAlso Not CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1039")(0)("Value"), Boolean), 1, 0)
            If res Then
                Me.btnCommission.Visible = True
            End If

            ' Choosing the placeholder entry empties the grid and disables both commission
            ' buttons, because neither has a row to work on.
            If Me.cmbSupplier.Text.ToUpper.Trim = "<Not Selected>".ToUpper.Trim Then

                ClearGrid(dgvResults)
                btnCommission.Enabled = False
                btnCommPeriod.Enabled = False
                chkOnlyProductSupplyBy.Checked = False
            Else
                ClearGrid(dgvResults)

                If dgvResults.Rows.Count <> 0 Then
                    btnCommission.Enabled = True
                    btnCommPeriod.Enabled = True
                Else
                    btnCommission.Enabled = False
                    btnCommPeriod.Enabled = False
                End If


                ' Selecting a real supplier checks the filter for products supplied by that
                ' supplier. Both branches then reload the category list for the new supplier.
                chkOnlyProductSupplyBy.Checked = True

            End If
            Me.LoadProductCategory()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Saving happens only when the grid has rows. Today's date asks for confirmation first, and
    ''' any other date saves without asking.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try

            If Me.dgvResults.Rows.Count <> 0 Then
                ' Round-tripping through ToShortDateString drops the time part, so the comparison
                ' with Date.Today is by calendar date only.
                If CDate(dtpDate.Value.ToShortDateString) = Date.Today Then

                    Dim Ans As Int32

                    Ans = MsgBox("Do you want to update prices for " & Format(dtpDate.Value, "dd/MMM/yyyy"), vbQuestion Or vbYesNo, "salestar connect")
                    If Ans = vbYes Then

                        ' The save calls run in a fixed order: prices, average cost, cash back,
                        ' kit fund, cost price, optional commission, supplier and finally the
                        ' product. The commission save follows the same setting 1039 test as
                        ' cmbSupplier_SelectedIndexChanged.
                        Me.SaveProductPriceChanges()
                        Me.SaveProductAvgChangers()
                        Me.SaveProductCashBack()
                        Me.SaveProductKitFund()
                        '' *** added to save updated cost price info
                        Me.SaveProductCostPrice()

                        Dim res As Integer = If(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1039").Length > 0 AndAlso Not CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1039")(0)("Value"), Boolean), 1, 0)
                        If res Then
                            Me.SaveProductCommission()
                        End If

                        Me.SaveProductSupplerChangers()
                        Me.SaveProduct()


                        ClearGrid(dgvResults)

                        ' mSaved stays True afterwards, so btnCommission_Click will ask about
                        ' saving again until btnDisCard_Click clears it.
                        mSaved = True

                        '''' update product records in product search form
                        productSearchObjId.updatePricesAfterSaving(productSearchObjId)

                        '' *** to update the product information in product setup - added on 14-1-2015
                        If TypeOf SalestarOwner Is frmProductSetup Then
                            CType(SalestarOwner, frmProductSetup).DisplayProduct(Me.iProductID)
                            ' Close does not leave this handler, so it exits here
                            ' after the form is closed.
                            Me.Close()
                            Exit Sub
                        End If


                        ' IsPriceRuleUpdate was set during CellBeginEdit. It is reported once here
                        ' and then reset for the next round of edits.
                        If Me.IsPriceRuleUpdate Then
                            MessageBox.Show("Load Results with Price Rule applied", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Me.IsPriceRuleUpdate = False

                        ' The chosen date is captured before setUpControls(True) and then
                        ' restored, so LoadCommission reloads for the date the user picked.
                        Dim Value As Date = Me.dtpDate.Value
                        setUpControls(True)
                        Me.dtpDate.Value = Value
                        LoadCommission()


                    End If
                Else

                    ' Other dates skip the confirmation. This branch also does not call
                    ' updatePricesAfterSaving, which only the today branch does.
                    Me.SaveProductPriceChanges()
                    Me.SaveProductAvgChangers()
                    Me.SaveProductCashBack()
                    Me.SaveProductKitFund()

                    '' *** added to save updated cost price info
                    Me.SaveProductCostPrice()

                    Dim res As Integer = If(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1039").Length > 0 AndAlso Not CType(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1039")(0)("Value"), Boolean), 1, 0)
                    If res Then
                        Me.SaveProductCommission()
                    End If

                    Me.SaveProductSupplerChangers()
                    Me.SaveProduct()

                    ClearGrid(dgvResults)

                    mSaved = True

                    '' *** to update the product information in product setup - added on 14-1-2015
                    If TypeOf SalestarOwner Is frmProductSetup Then
                        ' When the form was opened from product setup, that form redisplays the
                        ' saved product and this form closes instead of reloading.
                        CType(SalestarOwner, frmProductSetup).DisplayProduct(Me.iProductID)
                        Me.Close()
                        Exit Sub
                    End If

                    If Me.IsPriceRuleUpdate Then
                        MessageBox.Show("Load Results with Price Rule applied", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    Me.IsPriceRuleUpdate = False

                    Dim Value As Date = Me.dtpDate.Value
                    setUpControls(True)
                    Me.dtpDate.Value = Value
                    LoadCommission()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the cash back period dialog for the current row's category. It sets mCatId, the key
    ''' CellBeginEdit uses for its cached allow value, without checking for unsaved changes first.
    ''' </summary>
    Private Sub btnCommPeriod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommPeriod.Click
        Dim objProductCategoryCommissionPeriod As New frmCategoryCashBackPeriod
        Try

            If Me.dgvResults.Rows.Count = 0 Then
                Exit Sub
            End If

            Dim cm As CurrencyManager
            cm = Me.BindingContext(dvPriceProduct)

            mCatId = Integer.Parse(cm.Current("ProductCategoryID").ToString())

            Dim ds As DataSet
            ' As in btnCommission_Click, the category name comes from the first row of the lookup,
            ' and an empty result throws into the Catch.
            ds = Common.oWS.ProductCategoryList(mCatId, cSession.DealerCode)
            mCatIdDesc = ds.Tables(0).Rows(0)("Name")
            objProductCategoryCommissionPeriod.ProductCategoryID = mCatId
            objProductCategoryCommissionPeriod.ProductCategoryName = mCatIdDesc

            objProductCategoryCommissionPeriod.StartPosition = FormStartPosition.CenterScreen
            objProductCategoryCommissionPeriod.ShowDialog()
            objProductCategoryCommissionPeriod.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the form to its starting state: the grid and search text are cleared, mSaved is
    ''' reset, the commission buttons are disabled and the cached search dataset is dropped.
    ''' </summary>
    Private Sub btnDisCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisCard.Click
        Me.ClearGrid(Me.dgvResults)

        Me.txtProductSerch.Text = ""

        Me.setUpControls(True)
        mSaved = False
        btnCommission.Enabled = False
        btnCommPeriod.Enabled = False
        mdsSearch = Nothing

        '' no need to close the window as it should be initial stage

        If Me.IsNewProductCategoryCommissionCreated = True Then
            ' A commission rule created during this session is deleted, so discarding leaves no
            ' empty rule behind.
            Me.DeleteCategoryCommission(Me.iProductCategoryCommissionID)
        End If

    End Sub

End Class
