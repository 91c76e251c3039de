' Runs the close and cancel flow, filters already-loaded search results, copies the grid to the
' clipboard and loads the department, category and supplier lookups for the product price form.
' FillDefualt is the setup path: it fills the department, category and supplier combos in that
' order, styles the grid, enables the controls and rebuilds mdt, the per-product record of which
' prices changed. btnWithinResult_Click filters mdsSearch into mProduct, recalculates margin and
' GP when setting 1039 is false, and binds the result to dgvResults. WarnOnClose checks seven
' change-tracking datasets and mSaved before it lets the form close.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmProductPrice
    Inherits callarel.frmBase

    Private Sub WarnOnClose()
        Try
            ' An empty grid closes the form without any prompt, but first drops a category
            ' commission that was created during this session.
            If Me.dgvResults.Rows.Count = 0 Then
                If IsNewProductCategoryCommissionCreated = True Then
                    DeleteCategoryCommission(iProductCategoryCommissionID)
                End If

                Me.Close()
                Exit Sub

            End If
            ' GetChanges returns Nothing when a dataset has no added, modified or deleted rows, so
            ' the prompt appears only when one of the seven datasets has pending edits or mSaved
            ' is True.
            If Not (Me.mdsProductPriceUpdate.GetChanges Is Nothing) Or Not (Me.mdsProductAvgCostUpdate.GetChanges Is Nothing) Or Not (Me.mdsProductCashBackUpdate.GetChanges Is Nothing) Or Not (Me.mdsProductKitFundUpdate.GetChanges Is Nothing) Or Not (Me.mdsProductSupplierCostUpdate.GetChanges Is Nothing) Or Not (Me.mdsProductCommission.GetChanges Is Nothing) Or Not (Me.mdsProductSupplierUpdate.GetChanges Is Nothing) Or mSaved = True Then
                Dim Result As Integer = mCommon.MsgBox("Are you sure you want to exit without saving?", MsgBoxStyle.YesNo, "salestar connect")
                ' Answering No leaves the form open and keeps any newly created category
                ' commission.
                If Result = MsgBoxResult.Yes Then
                    If IsNewProductCategoryCommissionCreated = True Then
                        DeleteCategoryCommission(iProductCategoryCommissionID)
                    End If

                    Me.Close()
                End If
            Else

                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Both branches clear the grid, so any category change unbinds the current results until the
    ''' next search.
    ''' </summary>
    Private Sub cmbProductCategpry_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProductCategpry.SelectedIndexChanged

        If cmbSupplier.Text.ToUpper.Trim = "<Not Selected>".ToUpper.Trim Then
            ClearGrid(Me.dgvResults)
        Else
            ClearGrid(Me.dgvResults)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        WarnOnClose()
    End Sub

    ''' <summary>
    ''' Narrows the rows already held in mdsSearch without calling the service again; an empty or
    ''' missing search result leaves the grid as it is.
    ''' </summary>
    Private Sub btnWithinResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWithinResult.Click
        Try
            If mdsSearch Is Nothing Then Exit Sub
            If mdsSearch.Tables(0).Rows.Count = 0 Then Exit Sub
            Dim Criteria() As DataRow
            Dim i As Integer
            Dim CriteriaActive As String = ""
            ' Single quotes are doubled so the text stays inside the quoted filter literal, e.g.
            ' O'Neil becomes O''Neil.
            Dim SearchText As String = Me.txtProductSerch.Text.Replace("'", "''")

            ' The checkbox value is concatenated as the Boolean text True, so this adds " and
            ' IsSupplied = True"; when unchecked, no supplied filter is applied.
            If Me.chkOnlyProductSupplyBy.Checked Then
                CriteriaActive = " and IsSupplied = " & Me.chkOnlyProductSupplyBy.Checked
            End If

            ' A checked Active box keeps only active rows; an unchecked box shows active and
            ' inactive rows alike, not only inactive ones.
            If Me.chkActive.Checked Then
                Criteria = mdsSearch.Tables(0).Select("([Name] Like '%" & SearchText & "%' or ProductCode  Like '%" & SearchText & "%') and  Active = " & Me.chkActive.Checked & CriteriaActive)
            Else
                Criteria = mdsSearch.Tables(0).Select("([Name] Like '%" & SearchText & "%' or ProductCode  Like '%" & SearchText & "%')" & CriteriaActive)
            End If

            ' The previous within-result rows are cleared before the matching rows are merged into
            ' the bound table.
            Me.mProduct.Tables(0).Rows.Clear()
            Me.mProduct.Merge(Criteria)
            For i = 0 To Me.mProduct.Tables(tblProductPriceName).Rows.Count - 1
                ' Margin and GP are recalculated only when setting 1039 exists and is False;
                ' otherwise the values that came with the search rows are kept. Appending "" lets
                ' Val turn DBNull into 0, and KitFund is mapped to 0 explicitly when it is DBNull.
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1039").Length > 0 AndAlso CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1039")(0).Item("Value")) = False Then
                    Me.mProduct.Tables(tblProductPriceName).Rows(i).Item("MarginValue") = CalculateMargin(Val(Me.mProduct.Tables(tblProductPriceName).Rows(i).Item("SellingPrice") & ""), Val(Me.mProduct.Tables(tblProductPriceName).Rows(i).Item("CommisionForGP") & ""), Val(Me.mProduct.Tables(tblProductPriceName).Rows(i).Item("CashBack") & ""), Val(Me.mProduct.Tables(tblProductPriceName).Rows(i).Item("AverageCost") & ""), Val(IIf(IsDBNull(Me.mProduct.Tables(tblProductPriceName).Rows(i).Item("KitFund")) = True, 0, Me.mProduct.Tables(tblProductPriceName).Rows(i).Item("KitFund")) & ""))
                    Me.mProduct.Tables(tblProductPriceName).Rows(i).Item("GP") = CalculateGP(Val(Me.mProduct.Tables(tblProductPriceName).Rows(i).Item("SellingPrice") & ""), Val(Me.mProduct.Tables(tblProductPriceName).Rows(i).Item("CommisionForGP") & ""), Val(Me.mProduct.Tables(tblProductPriceName).Rows(i).Item("CashBack") & ""), Val(Me.mProduct.Tables(tblProductPriceName).Rows(i).Item("AverageCost") & ""), Val(IIf(IsDBNull(Me.mProduct.Tables(tblProductPriceName).Rows(i).Item("KitFund")) = True, 0, Me.mProduct.Tables(tblProductPriceName).Rows(i).Item("KitFund")) & ""))
                End If
                ' Every row gets the Details cell text "Show", whether or not the margin was
                ' recalculated.
                Me.mProduct.Tables(tblProductPriceName).Rows(i).Item("Details") = "Show"
            Next

            Me.dvPriceProduct = Me.mProduct.Tables(tblProductPriceName).DefaultView

            With Me.dvPriceProduct
                ' Rows cannot be added or deleted through the grid, only edited.
                .AllowNew = False
                .AllowDelete = False

            End With
            Me.dgvResults.DataSource = Me.dvPriceProduct
            ' Freezing column index 1 also freezes column 0, so both stay visible while the grid
            ' scrolls horizontally.
            Me.dgvResults.Columns(1).Frozen = True


        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnwithinresualtUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Me.mProduct = Nothing

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Multi-select is switched on only for the copy and is switched off again on both the normal
    ''' and the error path, leaving the grid in single-select mode. The True argument keeps the data
    ''' on the clipboard after the application exits.
    ''' </summary>
    Private Sub btnCopytoClipBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopytoClipBoard.Click
        Try
            Me.dgvResults.MultiSelect = True
            Me.dgvResults.SelectAll()
            Me.dgvResults.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
            Clipboard.SetDataObject(dgvResults.GetClipboardContent(), True)
            Me.dgvResults.ClearSelection()
            Me.dgvResults.MultiSelect = False
        Catch ex As Exception
            Me.dgvResults.ClearSelection()
            Me.dgvResults.MultiSelect = False
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Sorting rebuilds the rows, so the editable-cell colouring is applied again after each sort;
    ''' any error here is ignored.
    ''' </summary>
    Private Sub dgv_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvResults.Sorted
        Try
            mCommon.GridStylingSetEditableColor(Me.dgvResults)
        Catch ex As Exception
        End Try
    End Sub
    Sub caputerObjId(ByVal objId As frmProductSearchNew)
        Me.productSearchObjId = objId
    End Sub
    Private Sub ClearGrid(ByVal dgv As DataGridView)
        dgv.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' btnCommission is only ever shown here, when setting 1039 exists and is False; disabling the
    ''' controls never hides it. The date picker is enabled only when enb is True and the view is
    ''' "Specified Date", and enabling also resets the date to now.
    ''' </summary>
    Private Sub setUpControls(ByVal enb As Boolean)
        Me.btnSearch.Enabled = enb
        Me.cmbProductCategpry.Enabled = enb
        Me.cmbDepartment.Enabled = enb
        Me.cmbSupplier.Enabled = enb
        Me.cmbViewPrice.Enabled = enb
        If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1039").Length > 0 Then
            If CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1039")(0).Item("Value")) = False Then
                Me.btnCommission.Visible = True
            End If
        End If

        If enb = True Then
            Me.dtpDate.Value = Now()
            If Me.cmbViewPrice.Text.ToUpper.Trim = "Specified Date".ToUpper.Trim Then
                Me.dtpDate.Enabled = True
            Else
                Me.dtpDate.Enabled = False
            End If


        Else
            Me.dtpDate.Enabled = False
        End If
        ' Each call also rebuilds mdt and resets the price-rule and commission flags, so changes
        ' recorded earlier are not carried over.
        createDatasetForValidatePriceRule()
        Me.IsPriceRuleUpdate = False
        Me.mIsCommAllow = 0

        'load only product sup by check box
        Me.chkOnlyProductSupplyBy.Enabled = enb

        'load inc vat check box
        Me.chkIncVat.Enabled = enb

    End Sub

    ''' <summary>
    ''' Defines the schema of mdt, one row per ProductID with an integer flag for each price kind;
    ''' UpdateDatasetForValidatePriceRule fills it.
    ''' </summary>
    Private Sub createDatasetForValidatePriceRule()
        Try
            With Me.mdt
                .Columns.Clear()
                .Columns.Add("ProductID", Type.GetType("System.Int32"))
                .Columns.Add("PurchPriceChanged", Type.GetType("System.Int32"))
                .Columns.Add("AvgPriceChanged", Type.GetType("System.Int32"))
                .Columns.Add("DealerPriceChanged", Type.GetType("System.Int32"))
                .Columns.Add("SPDealerPriceChanged", Type.GetType("System.Int32"))

            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' The value -99 stands for "not changed", and any other value only sets the matching flag to
    ''' 1. For example, (42, Avg:=5) adds a row for 42 with AvgPriceChanged = 1 and the other flags
    ''' DBNull. A later call (42, DP:=0) sets DealerPriceChanged = 1 on the same row. Flags are
    ''' never set back to 0 here, and passing -99 explicitly is the same as leaving the argument
    ''' out.
    ''' </summary>
    Private Sub UpdateDatasetForValidatePriceRule(ByVal ProductID As Integer, Optional ByVal Avg As Integer = -99, Optional ByVal Pur As Integer = -99, Optional ByVal DP As Integer = -99, Optional ByVal SDP As Integer = -99)
        Try
            Dim DR() As DataRow = Me.mdt.Select("ProductID=" & ProductID)
            Dim R As DataRow
            If DR.Length = 0 Then
                R = Me.mdt.NewRow
                Me.mdt.Rows.Add(R)
            Else
                ' Runs the same query again and takes its first match, so one row is kept per
                ' ProductID.
                R = Me.mdt.Select("ProductID=" & ProductID)(0)
            End If
            With R
                .Item("ProductID") = ProductID

                If Pur = -99 Then
                Else
                    .Item("PurchPriceChanged") = 1
                End If

                If Avg = -99 Then
                Else
                    .Item("AvgPriceChanged") = 1
                End If

                If DP = -99 Then
                Else
                    .Item("DealerPriceChanged") = 1
                End If
                If SDP = -99 Then
                Else
                    .Item("SPDealerPriceChanged") = 1
                End If

            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Departments must be loaded before categories, because LoadProductCategory filters on
    ''' cmbDepartment.SelectedValue. The mdt rebuild and flag resets repeat what setUpControls has
    ''' just done.
    ''' </summary>
    Private Sub FillDefualt()
        LoadDepartment()
        LoadProductCategory()
        LoadSupplier()
        dtpDate.Value = Now()
        cmbViewPrice.SelectedIndex = 0
        mCommon.GridStyling(dgvResults)
        CreateGridColumnStyle(False, False)
        setUpControls(True)
        createDatasetForValidatePriceRule()
        Me.IsPriceRuleUpdate = False
        Me.mIsCommAllow = 0

    End Sub

    Private Sub LoadDepartment()
        Try
            Dim ds As New DataSet

            ' Select("", "Name") returns every department sorted by name, and merging that array
            ' builds a new tblDepartment in that order.
            ds.Merge(oWS.DepartmentList(cSession.DealerCode).Tables("tblDepartment").Select("", "Name"))
            With Me.cmbDepartment
                .DisplayMember = "Name"
                .ValueMember = "DepartmentID"
                .DataSource = ds.Tables("tblDepartment")
                If ds.Tables("tblDepartment").Rows.Count > 0 Then .SelectedIndex = 0

            End With

        Catch ex As Exception

            ' Load errors go up to the caller instead of being shown here.
            Throw ex
        End Try

    End Sub

    Private Sub LoadProductCategory()
        Try
            Dim DSProductCategory As DataSet
            Dim dr As DataRow
            Dim dsTemp As New DataSet
            Dim dsSearch As New DataSet


            ' With a supplier chosen, the categories come from the supplier network list and are
            ' filtered by department. Without one, the full list is used and trimmed to the
            ' selected department only when that department is not 0.
            If cmbSupplier.SelectedValue <> 0 Then
                dsTemp = oWS.ProductCategoryListForSupplier_Network(cmbSupplier.SelectedValue, 1, 0, 0, cSession.DealerCode)

                dsSearch = dsTemp.Clone
                ' Unlike the other branch, a department value of 0 is applied here as a literal
                ' filter, departmentID = 0.
                dsSearch.Merge(dsTemp.Tables(0).Select("departmentID = " & cmbDepartment.SelectedValue.ToString))

                dr = dsSearch.Tables("tblProductCategory").NewRow()
                ' The "<Not Selected>" row with ID 0 is placed at index 0 and selected, so the
                ' combo starts on the placeholder.
                dsSearch.Tables("tblProductCategory").Rows.InsertAt(dr, 0)
                dr("ProductCategoryID") = 0
                dr("Name") = "<Not Selected>"
                With cmbProductCategpry
                    .DataSource = dsSearch.Tables("tblProductCategory")
                    .DisplayMember = "Name"
                    .ValueMember = "ProductCategoryID"
                    .SelectedIndex = 0
                End With
            Else

                DSProductCategory = oWS.ProductCategoryList(-1, cSession.DealerCode)
                Dim selectedDepartmentID As Integer = cmbDepartment.SelectedValue
                If selectedDepartmentID <> 0 Then
                    For Each oRow As DataRow In DSProductCategory.Tables(0).Rows
                        If oRow("DepartmentID") <> selectedDepartmentID Then
                            ' Delete marks each row from another department as deleted, and the
                            ' combo's bound view leaves deleted rows out of the list.
                            oRow.Delete()
                        End If
                    Next
                End If


                dr = DSProductCategory.Tables("tblProductCategory").NewRow()
                DSProductCategory.Tables("tblProductCategory").Rows.InsertAt(dr, 0)
                dr("ProductCategoryID") = 0
                dr("Name") = "<Not Selected>"
                With cmbProductCategpry
                    .DataSource = DSProductCategory.Tables("tblProductCategory")
                    .DisplayMember = "Name"
                    .ValueMember = "ProductCategoryID"
                    .SelectedIndex = 0

                End With

            End If



        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' Loads all suppliers sorted by name and puts the "&lt;Not Selected&gt;" row with SupplierID 0
    ''' first. That 0 is the value LoadProductCategory checks to choose its branch.
    ''' </summary>
    Private Sub LoadSupplier()

        Try
            Dim dr As DataRow
            Dim DSSupplier As DataSet

            DSSupplier = New DataSet
            DSSupplier.Merge(oWS.SupplierSearch("", "", "", -1, 0, 0, 0, "", "", "", "", 0, 0, cSession.DealerCode).Tables("tblSupplierSearch").Select("", "Name"))
            dr = DSSupplier.Tables(0).NewRow()
            DSSupplier.Tables(0).Rows.InsertAt(dr, 0)
            dr("SupplierID") = 0
            dr("Name") = "<Not Selected>"
            With cmbSupplier
                .DisplayMember = "Name"
                .ValueMember = "SupplierID"
                .DataSource = DSSupplier.Tables("tblSupplierSearch")
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

End Class
