' Handles product and commission data for the connection component form: building a Product from
' the cached product rows, choosing a supplier and its commission, and driving the
' additional-commission grid. Picking an entry in the additional-commission combo runs
' BindConnectionComponentCommission, which either loads the saved commission rows or generates
' them from the product category's commission elements, then binds them to the grid that
' CreateGridColumnStyle laid out. UpdateDealerCommisionDue and ValidateCommissionReferenceAndRule
' both work on that shared dtConnectionComponentCommission table, and miDealerID above zero
' switches on the dealer-only columns, calculations and checks. Option Compare Text makes string
' comparisons here case-insensitive.
Option Compare Text

Imports Calritro.View.Common


Partial Public Class frmAddRemoveConnectionComponent
    Inherits callarel.frmBase


    ''' <summary>
    ''' Builds a Product from the first dtProduct row with this ID. It returns Nothing when no row
    ''' matches or when an exception is caught. A dCashBack of -1 means "take the stored CashBack
    ''' value".
    ''' </summary>
    Private Function AddProduct(ByVal iProductID As Integer, _
     Optional ByVal iCommissionProviderID As Integer = Nothing, _
     Optional ByVal dCommission As Decimal = -1, _
     Optional ByVal dPrice As Decimal = -1, _
     Optional ByVal dCashBack As Decimal = -1, Optional ByVal dCost As Decimal = -1) As Product

        Try
            ' The filter is built from an integer, so no quoting is needed; only the first
            ' matching row is read.
            Dim arr() As DataRow = dtProduct.Select("ProductID=" & iProductID)
            Dim arrComp() As DataRow

            If Not dtConnectionComponent Is Nothing Then
                ' isnull(bActive,0) counts a null bActive as inactive, so only active components
                ' for this product can supply the commission provider.
                arrComp = dtConnectionComponent.Select("isnull(bActive,0) =1 and ProductID=" & iProductID)
            Else
                arrComp = Nothing
            End If
            Dim prod As New Product
            If arr.Length > 0 Then
                prod.pProductID = iProductID
                prod.pProductCode = arr(0)("ProductCode").ToString
                prod.pName = arr(0)("Name").ToString
                prod.pMake = CStr(IIf(IsDBNull(arr(0)("Make")), "", arr(0)("Make")))
                prod.pModel = CStr(IIf(IsDBNull(arr(0)("Model")), "", arr(0)("Model")))
                ' Every product added here starts with a quantity of one.
                prod.pQty = 1
                prod.pTax = Nothing
                prod.pProductTypeID = CInt(arr(0)("ProductTypeID"))
                prod.pProductClassID = CInt(arr(0)("ProductClassID"))
                prod.pEBusinessProcessID = CInt(arr(0)("EBusinessProcessID"))
                prod.PaymentTermID = CInt(arr(0)("PaymentTermID"))
                ' The first active connection component's provider takes precedence, and the
                ' caller's iCommissionProviderID is only the fallback. When neither is given, the
                ' fallback is the optional default.
                If Not arrComp Is Nothing AndAlso arrComp.Length > 0 Then
                    prod.pCommissionProviderID = CInt(arrComp(0)("CommissionProviderID"))
                Else
                    prod.pCommissionProviderID = iCommissionProviderID
                End If
                ' Dealer connections never carry cashback. Otherwise, when the caller passes -1,
                ' the row value is used and a null CashBack becomes 0.
                If miDealerID > 0 Then
                    prod.pCashBack = Nothing
                Else
                    If dCashBack = -1 Then
                        prod.pCashBack = CDec(IIf(IsDBNull(arr(0)("CashBack")), 0, arr(0)("CashBack")))
                    Else
                        prod.pCashBack = dCashBack
                    End If
                End If


                Return prod
            End If

        Catch ex As Exception
            ' After the message the function ends without a Return, so the caller receives
            ' Nothing.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function



    ''' <summary>
    ''' Returns the chosen supplier ID and writes the supplier's commission into the ByRef
    ''' dCommission. The result is 0 when there are no rows, or when several rows exist and a
    ''' supplier was passed in. The web service call sits outside the Try, so its failures reach the
    ''' caller.
    ''' </summary>
    Private Function ShowProductSupplierScreen(ByVal iProductID As Integer, Optional ByVal iSupplierID As Integer = Nothing, Optional ByRef dCommission As Decimal = Nothing) As Integer
        Dim ds As DataSet = Common.oWS.ProductCommissionBySupplierList(iSupplierID, iProductID, cSession.DealerCode)

        Dim dtCommission As DataTable = ds.Tables("tblProductCommission")
        Dim drCommission As DataRow

        Try

            If dtCommission Is Nothing OrElse dtCommission.Rows.Count = 0 Then
                Return Nothing

            ElseIf dtCommission.Rows.Count = 1 Then
                drCommission = dtCommission.Rows(0)
                ' Country commission wins over category commission, and 0 is used if both are
                ' null. For example, Country null and Category 12.5 gives 12.5.
                dCommission = CDec(IIf(IsDBNull(drCommission("CountryCommission")), IIf(IsDBNull(drCommission("CategoryCommission")), 0, drCommission("CategoryCommission")), drCommission("CountryCommission")))

                Return CInt(dtCommission.Rows(0)("SupplierID"))

            ElseIf iSupplierID <> Nothing Then
                Return Nothing

            ElseIf iSupplierID = Nothing Then
                ' The user picks among the several suppliers. Cancelling returns 0 and leaves
                ' dCommission untouched.
                Dim frm As New frmSaleHandsetTariffServiceProviders(dtCommission)
                frm.CalritroOwner = Me
                frm.StartPosition = FormStartPosition.CenterParent

                If frm.ShowDialog = DialogResult.OK Then

                    ' Reads the commission of the supplier picked in the dialog from the same
                    ' table that was shown to the user.
                    drCommission = dtCommission.Select("SupplierID=" & frm.SupplierID)(0)
                    dCommission = CDec(IIf(IsDBNull(drCommission("CountryCommission")), IIf(IsDBNull(drCommission("CategoryCommission")), 0, drCommission("CategoryCommission")), drCommission("CountryCommission")))
                    Return frm.SupplierID
                Else
                    Return Nothing
                End If
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function

    ''' <summary>
    ''' Defines the commission grid's columns; their data property names must match columns of
    ''' dtConnectionComponentCommission. Dealer mode adds Margin and a rule combo and narrows the
    ''' other two columns.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try
            ' With auto-generation off, binding the full commission table shows only the columns
            ' added below.
            dgvAddtionalcommission.AutoGenerateColumns = False
            dgvAddtionalcommission.EnableHeadersVisualStyles = True
            dgvAddtionalcommission.RowHeadersVisible = False
            dgvAddtionalcommission.AllowUserToAddRows = False
            dgvAddtionalcommission.AllowUserToDeleteRows = False
            dgvAddtionalcommission.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvAddtionalcommission.ScrollBars = ScrollBars.Both
            mCommon.GridStyling(dgvAddtionalcommission)


            With dgvAddtionalcommission.Columns
                ' Clearing first lets this run again without duplicating columns.
                .Clear()
                If miDealerID > 0 Then
                    .Add(mCommon.AddDataGridViewColumn("Name", "ElementName", 125, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(mCommon.AddDataGridViewColumn("Commission", "CommissionDue", 85, DataGridViewContentAlignment.TopRight, False, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 9, Nothing))
                    .Add(mCommon.AddDataGridViewColumn("Margin", "Margin", 85, DataGridViewContentAlignment.TopRight, False, mCommon.GridColumnType.TextColumn, "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 9, Nothing))
                    ' Shows rule Name and stores ProductCategoryCommissionRuleID in the bound row,
                    ' which feeds UpdateDealerCommisionDue and the rule validation.
                    .Add(mCommon.AddDataGridViewColumn("Commission Rule", "ProductCategoryCommissionRuleID", 280, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.ComboColumn, "", Nothing, ListProductCategoryCommissionRule().DefaultView, "Name", "ProductCategoryCommissionRuleID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                Else
                    .Add(mCommon.AddDataGridViewColumn("Name", "ElementName", 350, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(mCommon.AddDataGridViewColumn("Commission", "CommissionDue", 155, DataGridViewContentAlignment.TopRight, False, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 9, Nothing))
                End If
            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


    ''' <summary>
    ''' Fills the additional-commission product combo from the service for the current connection
    ''' definition.
    ''' </summary>
    Private Sub BindAdditionalCommisionProduct()
        Try
            dtAdditionalCommissionProduct = Common.oWS.AdditionalCommissionProductList(iConnectionDefinitionID, cSession.DealerCode).Tables("tblProduct")

            Dim dr As DataRow = dtAdditionalCommissionProduct.NewRow
            ' The placeholder row has ProductID 0, which the selection handler treats as "clear
            ' the grid".
            dr("Name") = mCommon.TranslateText("<<Not Set>>", "")
            dr("ProductID") = 0
            ' Inserting at position 0 makes the placeholder the first entry in the list.
            dtAdditionalCommissionProduct.Rows.InsertAt(dr, 0)


            cmdAddtionalCommission.Enabled = True
            With cmdAddtionalCommission
                .DisplayMember = "Name"
                .ValueMember = "ProductID"
                .DataSource = dtAdditionalCommissionProduct.DefaultView

            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' If the service fails, an empty table with the ID and Name columns is returned so the rule
    ''' combo column can still be built.
    ''' </summary>
    Private Function ListProductCategoryCommissionRule() As DataTable
        Try
            Return Common.oWS.ListProductCategoryCommissionRule(cSession.DealerCode).Tables(0)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Dim dtEmpty As New DataTable
            dtEmpty.Columns.Add("ProductCategoryCommissionRuleID", GetType(Integer))
            dtEmpty.Columns.Add("Name", GetType(String))
            Return dtEmpty
        End Try
    End Function

    ''' <summary>
    ''' Loads or builds the commission rows for one additional-commission product and binds them to
    ''' the grid. Failures, such as the product missing from dtProduct, are reported by the catch
    ''' below.
    ''' </summary>
    Private Sub BindConnectionComponentCommission(ByVal iAdditionalCommisionProductID As Integer)

        Try
            Dim iProductCategoryID As Integer = CInt(dtProduct.Select("ProductID =" & iAdditionalCommisionProductID)(0)("ProductCategoryID"))
            Dim iConnectionComponentID As Integer
            If dtConnectionComponent.Select("ProductID =" & iAdditionalCommisionProductID).Length > 0 Then
                iConnectionComponentID = CInt(dtConnectionComponent.Select("ProductID =" & iAdditionalCommisionProductID)(0)("ConnectionComponentID"))
            Else
                ' When the product has no connection component, -2000 is sent to the service and
                ' also stamped onto any generated rows.
                iConnectionComponentID = -2000
            End If

            dtConnectionComponentCommission = Common.oWS.ConnectionComponentCommissionListForComponent(iConnectionComponentID, cSession.DealerCode).Tables("tblConnectionComponentCommission")


            ' When saved rows exist they are used as they are; only an empty result falls through
            ' to building rows from the category setup.
            If Not (dtConnectionComponentCommission Is Nothing OrElse dtConnectionComponentCommission.Rows.Count <= 0) Then
            Else
                ' Looks up the category commission for the logged-in country, iServiceProviderID,
                ' the product category and the effective date.
                Dim dsProductCategoryCommission As DataSet = Common.oWS.ProductCategoryCommissionDetailList(cSession.LogedInCountryID, iServiceProviderID, iProductCategoryID, dtpEffectiveDate.Value, False, cSession.DealerCode)


                If dsProductCategoryCommission.Tables("tblProductCategoryCommission").Rows.Count = 0 Then
                    MessageBox.Show("Commission structure is not defined.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Resetting the combo to the Not Set entry (value 0) leaves no product
                    ' selected.
                    cmdAddtionalCommission.SelectedValue = 0
                    Exit Sub
                End If

                ' Only the first category commission row's elements are used.
                Dim dtCategoryElement As DataTable = Common.oWS.ProductCategoryCommissionElementList(CInt(dsProductCategoryCommission.Tables("tblProductCategoryCommission").Rows(0)("ProductCategoryCommissionID")), cSession.DealerCode).Tables("tblProductCategoryCommissionElement")

                If Not dtCategoryElement Is Nothing Then
                    ' Only elements flagged bUsed = 1 become commission rows.
                    Dim drCategoryElements() As DataRow = dtCategoryElement.Select("bUsed =1")
                    Dim i As Integer = 0
                    Do While i < drCategoryElements.Length
                        Dim drCategoryElement As DataRow = drCategoryElements(i)
                        Dim dr As DataRow = dtConnectionComponentCommission.NewRow
                        dtConnectionComponentCommission.Rows.Add(dr)

                        dr("ElementName") = drCategoryElement("Name")
                        dr("CommissionDue") = drCategoryElement("Commission")

                        dr("ConnectionComponentID") = iConnectionComponentID
                        dr("SupplierID") = iServiceProviderID
                        dr("ProductCategoryCommissionElementID") = drCategoryElement("ProductCategoryCommissionElementID")
                        ' Generated rows start agreed, with margin 0 and rule 1. Rule 1 with a
                        ' margin above 0 is what ValidateCommissionReferenceAndRule rejects.
                        dr("IsAgreed") = 1
                        dr("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        dr("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        dr("Margin") = 0
                        ' The due date is the effective date plus PaymentDay days. PaymentDay 30
                        ' gives 30 days later, and a null PaymentDay gives the effective date
                        ' itself.
                        dr("CommissionDueDate") = DateAdd(DateInterval.Day, CDbl(IIf(IsDBNull(drCategoryElement("PaymentDay")), 0, drCategoryElement("PaymentDay"))), dtpEffectiveDate.Value)
                        dr("ProductCategoryCommissionRuleID") = 1
                        If miDealerID > 0 Then
                            dr("DealerCommissionDueDate") = DateAdd(DateInterval.Day, CDbl(IIf(IsDBNull(drCategoryElement("DealerPaymentDay")), 0, drCategoryElement("DealerPaymentDay"))), dtpEffectiveDate.Value)
                        End If
                        i += 1
                    Loop
                End If
            End If

            ' If any row has commission or dealer commission paid above 0, the whole view becomes
            ' read-only and the loop stops; otherwise it stays editable.
            For Each row As DataRow In dtConnectionComponentCommission.Rows
                If (IIf(IsDBNull(row("CommissionPaid")), 0, row("CommissionPaid")) > 0) OrElse (IIf(IsDBNull(row("DealerCommissionPaid")), 0, row("DealerCommissionPaid")) > 0) Then
                    With dtConnectionComponentCommission.DefaultView
                        .AllowEdit = False
                    End With
                    Exit For
                Else
                    With dtConnectionComponentCommission.DefaultView
                        .AllowEdit = True
                    End With
                End If
            Next
            With dtConnectionComponentCommission.DefaultView
                ' The grid may edit existing rows but never add or remove them.
                .AllowNew = False
                .AllowDelete = False
            End With

            dgvAddtionalcommission.DataSource = dtConnectionComponentCommission.DefaultView


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub cmdAddtionalCommission_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddtionalCommission.SelectedIndexChanged
        Try
            Dim iProductID As Integer = CInt(cmdAddtionalCommission.SelectedValue)
            ' 0 is the Not Set placeholder, so the grid is unbound instead of loading commissions.
            If iProductID = 0 Then
                dgvAddtionalcommission.DataSource = Nothing
                Exit Sub
            End If
            BindConnectionComponentCommission(iProductID)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' For dealer connections, recomputes DealerCommissionDue from CommissionDue and Margin
    ''' according to each row's rule, with nulls taken as 0.
    ''' </summary>
    Private Sub UpdateDealerCommisionDue()
        Try
            If Not (dtConnectionComponentCommission Is Nothing OrElse dtConnectionComponentCommission.Rows.Count <= 0) Then
                If miDealerID > 0 Then
                    For Each dr As DataRow In dtConnectionComponentCommission.Rows

                        ' Rule 2 treats Margin as an amount: CommissionDue 50 and Margin 10 give
                        ' 40.
                        If dr("ProductCategoryCommissionRuleID") = 2 Then
                            dr("DealerCommissionDue") = IIf(IsDBNull(dr("CommissionDue")), 0, dr("CommissionDue")) - IIf(IsDBNull(dr("Margin")), 0, dr("Margin"))
                        ElseIf dr("ProductCategoryCommissionRuleID") = 3 Then
                            ' Rule 3 treats Margin as a percentage: 50 * (100 - 10) / 100 = 45.
                            ' Rows with any other rule keep their DealerCommissionDue.
                            dr("DealerCommissionDue") = (IIf(IsDBNull(dr("CommissionDue")), 0, dr("CommissionDue")) * (100 - IIf(IsDBNull(dr("Margin")), 0, dr("Margin")))) / 100
                        End If
                        ' The adjustment is reset to 0 on every row, whatever its rule.
                        dr("DealerCommissionAdjustment") = 0
                    Next
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Non-dealer connections always pass. Dealer connections need a commission reference whenever
    ''' commission rows exist, and a real rule on any row with a margin. Any exception counts as a
    ''' failure.
    ''' </summary>
    Private Function ValidateCommissionReferenceAndRule() As Boolean
        Try
            If miDealerID > 0 Then
                If Not dtConnectionComponentCommission Is Nothing Then
                    If dtConnectionComponentCommission.Rows.Count > 0 Then
                        If txtCommissionreference.Text.Length = 0 Then
                            MessageBox.Show("Commission reference is mandatory for dealer connection.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ' Switches to the tab holding the commission controls so the user sees
                            ' what to fix.
                            tcComponents.SelectedIndex = 1
                            txtCommissionreference.Focus()
                            Return False
                        End If
                    End If
                End If
                If Not (dtConnectionComponentCommission Is Nothing OrElse dtConnectionComponentCommission.Rows.Count <= 0) Then
                    For Each dr As DataRow In dtConnectionComponentCommission.Rows

                        If IIf(IsDBNull(dr("Margin")), 0, dr("Margin")) > 0 Then
                            ' A null rule is taken as 0, not 1, so only an explicit rule 1 with a
                            ' positive margin is rejected.
                            If IIf(IsDBNull(dr("ProductCategoryCommissionRuleID")), 0, dr("ProductCategoryCommissionRuleID")) = 1 Then

                                MessageBox.Show("Please select a commission rule.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                tcComponents.SelectedIndex = 1
                                Return False
                            End If
                        End If

                    Next
                End If
            Else
                Return True
            End If

        Catch ex As Exception
            Return False
        End Try
        ' Reached only by dealer connections that passed every check.
        Return True
    End Function
    ''' <summary>
    ''' Equal dates pass. If the connection date text is not a valid date, CDate throws, the message
    ''' is shown and the function returns False by default.
    ''' </summary>
    Private Function ValidateConnectionDateVsEffectiveDate() As Boolean
        Try
            If dtpEffectiveDate.Value < CDate(txtConnectionDate.Text) Then
                MessageBox.Show("Effective date cannot be set prior to connection date.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try

    End Function

    Private Sub dgvAddtionalcommission_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvAddtionalcommission.DataError
        Try
            'Data errors are handled here only for the commission due column
            If dgvAddtionalcommission.Columns(e.ColumnIndex).Name = "CommissionDue" Then
                MessageBox.Show("Please enter a data in numeric format.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Cancelling stops the invalid value from being committed, so the user can correct
                ' the cell.
                e.Cancel = True
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
End Class
