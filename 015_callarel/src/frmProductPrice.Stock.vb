Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The product price grid's own parts that its pieces call and no piece holds: the grid's
''' columns, the search that fills it (wsMain.ProductPriceWithCommissionList, its table tblProduct),
''' the supplier's commission elements of the category (one CommissionN column each, the row's
''' CommN value, bUsedN and CommNCommissionElementID), the staging of commission changes and
''' their save (ProductCommissionCountrySave, as frmPriceSetup saves a product's commission), and
''' the default-supplier rule (one default supplier a product, as frmPriceSetup).
''' The change sets the Save pieces fill (tblProductPriceCountry, tblProductCountryAverageCost,
''' tblProductSupplier, tblProductCashBack, tblProductKitFund, tblProductSupplierCost) are made
''' here with the columns those pieces write.
''' </summary>
Partial Public Class frmProductPrice

    Private Sub AddColumn(ByVal sName As String, ByVal sHeader As String, ByVal iWidth As Integer, ByVal bReadOnly As Boolean, Optional ByVal sDataProperty As String = Nothing)
        dgvResults.Columns.Add(New DataGridViewTextBoxColumn With {.Name = sName, .DataPropertyName = If(sDataProperty, sName), _
            .HeaderText = Calritro.View.Common.mCommon.TranslateText(sHeader, ""), .Width = iWidth, .ReadOnly = bReadOnly})
    End Sub

    ''' <summary>
    ''' The grid's columns: the product, its prices, cash back and kit fund; with a supplier chosen
    ''' its cost and supplier codes and default flag; with bCommission the commission elements
    ''' (LoadCommision); then margin, GP and the price history link.
    ''' </summary>
    Private Sub CreateGridColumnStyle(ByVal bSupplier As Boolean, ByVal bCommission As Boolean)
        dgvResults.AutoGenerateColumns = False
        dgvResults.DataSource = Nothing
        dgvResults.Columns.Clear()
        AddColumn("ProductCode", "Product Code", 90, True)
        AddColumn("Name", "Product Name", 200, True)
        AddColumn("SellingPrice", "Selling Price", 70, False)
        AddColumn("DealerPrice", "Dealer Price", 70, False)
        AddColumn("DealerPriceSpecial", "Dealer Special Price", 70, False)
        AddColumn("AverageCost", "Average Cost", 70, False)
        AddColumn("CashBack", "Cash Back", 60, False)
        AddColumn("KitFund", "Kit Fund", 60, False)
        If bSupplier Then
            AddColumn("PurchasePrice", "Purchase Price", 70, False)
            AddColumn("SupplierProductCode", "Supplier Product Code", 90, False)
            AddColumn("SupplierProductID", "Supplier Product ID", 80, False)
            dgvResults.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "bDefaultSupplier", .DataPropertyName = "bDefaultSupplier", _
                .HeaderText = Calritro.View.Common.mCommon.TranslateText("Default Supplier", ""), .Width = 60})
        End If
        If bCommission AndAlso CategoryCommList IsNot Nothing Then
            For i As Integer = 1 To CategoryCommList.Count
                AddColumn("Commission" & i, CategoryCommList(i - 1), 70, False, "Comm" & i)
            Next
        End If
        AddColumn("MarginValue", "Margin", 60, True)
        AddColumn("GP", "GP", 60, True)
        dgvResults.Columns.Add(New DataGridViewLinkColumn With {.Name = "Details", .DataPropertyName = "Details", _
            .HeaderText = Calritro.View.Common.mCommon.TranslateText("History", ""), .Width = 50})
    End Sub

    ''' <summary>The supplier's commission elements for the category chosen (their names head the commission columns).</summary>
    Private Sub LoadCommision()
        CategoryCommList = New List(Of String)
        CategoryCommIDList = New List(Of Integer)
        mdsProductCommission = NewChangeSet("tblProductCommissionCountry", "ProductID,ProductSupplierID,CommissionElementID,CommissionTypeID,ProductCategoryID,CountryID,SupplierID,UpdatedEmployeeID", "Amount", "bUsed", "EffectiveDate", "ElementName")
        If cmbSupplier.SelectedValue Is Nothing OrElse cmbProductCategpry.SelectedValue Is Nothing Then Exit Sub
        Dim ds As DataSet = oWS.ProductCategoryCommissionList(cSession.CountryID, CInt(cmbSupplier.SelectedValue), CInt(cmbProductCategpry.SelectedValue), dtpDate.Value.Date, cSession.DealerCode)
        If ds Is Nothing OrElse Not ds.Tables.Contains("tblProductCategoryCommissionElement") Then Exit Sub
        For Each dr As DataRow In ds.Tables("tblProductCategoryCommissionElement").Rows
            Dim sName As String = ""
            For Each sColumn As String In {"ElementName", "Name", "Description"}
                If dr.Table.Columns.Contains(sColumn) AndAlso Not IsDBNull(dr(sColumn)) Then
                    sName = dr(sColumn).ToString
                    Exit For
                End If
            Next
            CategoryCommList.Add(If(sName = "", "Commission " & (CategoryCommList.Count + 1), sName))
            CategoryCommIDList.Add(If(dr.Table.Columns.Contains("CommissionElementID") AndAlso Not IsDBNull(dr("CommissionElementID")), CInt(dr("CommissionElementID")), 0))
        Next
    End Sub

    ''' <summary>An empty change set of one table: Integer, Decimal, Boolean, Date and text columns.</summary>
    Private Shared Function NewChangeSet(ByVal sTable As String, ByVal sIntegers As String, Optional ByVal sDecimals As String = "", Optional ByVal sBooleans As String = "", Optional ByVal sDates As String = "", Optional ByVal sTexts As String = "") As DataSet
        Dim ds As New DataSet
        Dim dt As DataTable = ds.Tables.Add(sTable)
        For Each oKind In {New With {.Names = sIntegers, .Type = GetType(Integer)}, New With {.Names = sDecimals, .Type = GetType(Decimal)}, _
                           New With {.Names = sBooleans, .Type = GetType(Boolean)}, New With {.Names = sDates, .Type = GetType(Date)}, New With {.Names = sTexts, .Type = GetType(String)}}
            For Each sColumn As String In oKind.Names.Split(","c)
                If sColumn <> "" Then dt.Columns.Add(sColumn, oKind.Type)
            Next
        Next
        Return ds
    End Function

    ''' <summary>
    ''' Searches the products of the department, category and supplier chosen at the date viewed,
    ''' with their margin and GP (setting 1039 off), into the grid; the change sets start empty.
    ''' </summary>
    Private Sub BindSerchData()
        Dim bFuture As Boolean = cmbViewPrice.SelectedIndex <> 0
        Dim iSupplierID As Integer = If(cmbSupplier.SelectedValue Is Nothing, 0, CInt(cmbSupplier.SelectedValue))
        Dim iCategoryID As Integer = If(cmbProductCategpry.SelectedValue Is Nothing, 0, CInt(cmbProductCategpry.SelectedValue))
        Dim iDepartmentID As Integer = If(cmbDepartment.SelectedValue Is Nothing, 0, CInt(cmbDepartment.SelectedValue))
        mdsSearch = oWS.ProductPriceWithCommissionList(cSession.CountryID, iSupplierID, iCategoryID, dtpDate.Value.Date, bFuture, cSession.DealerCode, txtProductSerch.Text.Trim, iDepartmentID, chkIncVat.Checked)
        If mdsSearch Is Nothing Then mdsSearch = New DataSet
        If mdsSearch.Tables.Count = 0 Then mdsSearch.Tables.Add(tblProductPriceName)
        mdsSearch.Tables(0).TableName = tblProductPriceName
        For Each sColumn As String In {"MarginValue", "Details"}
            If Not mdsSearch.Tables(0).Columns.Contains(sColumn) Then mdsSearch.Tables(0).Columns.Add(sColumn, GetType(String))
        Next
        If Not mdsSearch.Tables(0).Columns.Contains("GP") Then mdsSearch.Tables(0).Columns.Add("GP", GetType(Decimal))
        mdsSearch.AcceptChanges()
        Dim bCalculate As Boolean = cSession.SystemSettings IsNot Nothing AndAlso cSession.SystemSettings.Tables.Contains("tblSystemSetting") AndAlso _
            cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1039").Length > 0 AndAlso _
            CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1039")(0).Item("Value")) = False
        For Each dr As DataRow In mdsSearch.Tables(0).Rows
            If bCalculate Then
                Dim dKitFund As Decimal = If(dr.Table.Columns.Contains("KitFund"), CDec(Val(dr("KitFund") & "")), 0D)
                dr("MarginValue") = CalculateMargin(Val(Field(dr, "SellingPrice")), Val(Field(dr, "CommisionForGP")), Val(Field(dr, "CashBack")), Val(Field(dr, "AverageCost")), dKitFund)
                dr("GP") = CalculateGP(Val(Field(dr, "SellingPrice")), Val(Field(dr, "CommisionForGP")), Val(Field(dr, "CashBack")), Val(Field(dr, "AverageCost")), dKitFund)
            End If
            dr("Details") = "Show"
        Next
        mdsSearch.AcceptChanges()
        mProduct = mdsSearch.Copy
        dvPriceProduct = mProduct.Tables(tblProductPriceName).DefaultView
        dvPriceProduct.AllowNew = False
        dvPriceProduct.AllowDelete = False
        dgvResults.DataSource = dvPriceProduct
        If dgvResults.Columns.Count > 1 Then dgvResults.Columns(1).Frozen = True
        mdsProductPriceUpdate = NewChangeSet("tblProductPriceCountry", "ProductID,CountryID,PriceTypeID,UpdatedEmployeeID", "sellingPrice", , "EffectiveDate")
        mdsProductAvgCostUpdate = NewChangeSet("tblProductCountryAverageCost", "ProductID,CountryID,UpdatedEmployeeID", "AverageCost")
        mdsProductSupplierUpdate = NewChangeSet("tblProductSupplier", "ProductSupplierID,ProductID,CountryID,SupplierID,UpdatedEmployeeID", , "bActive,bDefaultSupplier", , "SupplierProductCode,SupplierProductID")
        mdsProductCashBackUpdate = NewChangeSet("tblProductCashBack", "ProductID,CountryID,PriceTypeID,UpdatedEmployeeID", "Price", , "EffectiveDate")
        mdsProductKitFundUpdate = NewChangeSet("tblProductKitFund", "ProductID,CountryID,PriceTypeID,UpdatedEmployeeID", "Price", , "EffectiveDate")
        mdsProductSupplierCostUpdate = NewChangeSet("tblProductSupplierCost", "ProductSupplierID,ProductID,CountryID,SupplierID,UpdatedEmployeeID", "Cost", , "EffectiveDate")
        If mdsProductCommission Is Nothing Then LoadCommision()
    End Sub

    Private Shared Function Field(ByVal dr As DataRow, ByVal sColumn As String) As String
        Return If(dr.Table.Columns.Contains(sColumn), dr(sColumn) & "", "")
    End Function

    ''' <summary>Stages a product's amount of one commission element at the date given (saved by SaveProductCommission).</summary>
    Private Sub SaveCommission(ByVal iProductID As Integer, ByVal dAmount As Decimal, ByVal iProductSupplierID As Integer, ByVal iCommissionElementID As Integer, ByVal sElementName As String, _
                               ByVal bUsed As Boolean, ByVal dtEffectiveDate As Date, ByVal iRowIndex As Integer, ByVal iProductCategoryID As Integer, ByVal iCommissionTypeID As Integer)
        Try
            If mdsProductCommission Is Nothing Then LoadCommision()
            Dim dt As DataTable = mdsProductCommission.Tables("tblProductCommissionCountry")
            Dim drFound() As DataRow = dt.Select("ProductID = " & iProductID & " AND CommissionTypeID = " & iCommissionTypeID)
            Dim dr As DataRow = If(drFound.Length > 0, drFound(0), dt.NewRow)
            dr("ProductID") = iProductID
            dr("ProductSupplierID") = iProductSupplierID
            dr("CommissionElementID") = iCommissionElementID
            dr("CommissionTypeID") = iCommissionTypeID
            dr("ProductCategoryID") = iProductCategoryID
            dr("CountryID") = cSession.LogedInCountryID
            dr("SupplierID") = If(cmbSupplier.SelectedValue Is Nothing, 0, CInt(cmbSupplier.SelectedValue))
            dr("ElementName") = sElementName
            dr("bUsed") = bUsed
            dr("Amount") = If(bUsed, dAmount, 0D)
            dr("EffectiveDate") = dtEffectiveDate.Date
            dr("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            If drFound.Length = 0 Then dt.Rows.Add(dr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>Saves the commission changes staged and has the server recalculate the products' connection commission.</summary>
    Private Sub SaveProductCommission()
        Try
            If mdsProductCommission Is Nothing Then Exit Sub
            Dim dsChanges As DataSet = mdsProductCommission.GetChanges
            If dsChanges Is Nothing Then Exit Sub
            oWS.ProductCommissionCountrySave(dsChanges, True, cSession.DealerCode)
            Dim iSupplierID As Integer = If(cmbSupplier.SelectedValue Is Nothing, 0, CInt(cmbSupplier.SelectedValue))
            For Each dr As DataRow In dsChanges.Tables(0).Rows
                oWS.CallConnectionCommissionCalculation(2, iSupplierID, cSession.LogedInCountryID, 0, CInt(dr("ProductID")), 0, 0, CDate(dr("EffectiveDate")), cSession.DealerCode)
            Next
            mdsProductCommission.AcceptChanges()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A supplier made the default of a product (bMakeDefault with bIsDefault) takes the flag from the
    ''' product's other suppliers, so one supplier stays default; the change is staged with the
    ''' product's supplier row (an inactive supplier can't be the default).
    ''' </summary>
    Private Sub CheckDefaultSupplier(ByVal dtProductSupplier As DataTable, ByVal iProductID As Integer, ByVal iSupplierID As Integer, ByVal bMakeDefault As Boolean, _
                                     ByVal bIsActive As Boolean, ByVal bIsDefault As Boolean, ByVal bStage As Boolean)
        Try
            If bIsDefault AndAlso Not bIsActive Then
                MessageBox.Show("An inactive supplier can't be the default supplier.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If bMakeDefault AndAlso bIsDefault Then
                For Each dr As DataRow In dtProductSupplier.Select("ProductID =" & iProductID & " AND SupplierID <> " & iSupplierID & " AND bDefaultSupplier = 1")
                    dr("bDefaultSupplier") = False
                Next
            End If
            If bStage Then SaveProductSupplier(iProductID, "", "", bIsDefault)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
