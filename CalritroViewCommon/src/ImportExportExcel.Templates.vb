' Moves ClosedXML workbooks to and from service records by reflection: a header in row 1 is
' matched to a property through HeaderKey, which ignores spaces, underscores and case. FindSheet
' and GetSheet find sheets by name, with any numbered prefix ignored. Headers turns row 1 into a
' key-to-column map. ReadRecords builds one record per non-empty row through ValueOf, and
' WriteRecords does the reverse through SetCell. The import functions open the file only to read
' it and never save it. The export methods start from the stored workbook or a new one
' (OpenOrNew), write the details, data and lookup sheets, and then SaveAs the target file.
Option Compare Text

Imports System.Reflection
Imports ClosedXML.Excel

''' <summary>
''' The product, price book commission and selling price book templates. Each data sheet keeps its
''' headers in row 1 and one record a row under them; a header names a property of the record's
''' class (spaces and case aside, e.g. "Product Code" is ProductCode), and a property that is an
''' object (Manufacturer, ProductCategory, ReferenceData, Supplier) is written and read by its name.
''' A template stored without a sheet or its headers gets them on export. The price book's own
''' details go to the "Price Book" sheet, the lookup lists to the Temp sheet.
''' </summary>
Partial Public Class ImportExportExcel

    ' The product template's sheets (the template numbers them, e.g. "03 - Manufacturer").
    Private Const ManufacturerSheet As String = "Manufacturer"
    ''' <summary>
    ''' All of these names are matched through FindSheet, so "Product Category" also finds
    ''' "ProductCategory" or "06 - Product Category".
    ''' </summary>
    Private Const ProductDepartmentSheet As String = "Product Department"
    Private Const ProductCategorySheet As String = "Product Category"
    Private Const ProductSheet As String = "Product"
    ' The price book templates' sheets.
    Private Const PriceBookSheet As String = "Price Book"
    Private Const ProductCommissionSheet As String = "Product Commission"
    Private Const CommissionMatrixSheet As String = "Commission Matrix"
    Private Const SellingPriceBookSheet As String = "Selling Price Book"

    ''' <summary>
    ''' These are written only into a sheet whose row 1 is empty (GetSheet). On export a column is
    ''' filled only when its header matches, through HeaderKey, a property of the record or a key
    ''' that fExtra supplies; any other column stays empty.
    ''' </summary>
    Private Shared ReadOnly ProductHeaders As String() = {"ProductCode", "ProductName", "ProductDescription", "Manufacturer", "Make", "Model", "ProductCategory", "ProductClass", "SellingPrice", "MonthlyCharge", "DefaultSupplier", "DefaultSupplierProductCode", "DefaultProductSupplierPurchasePrice", "Barcodes", "MinimumQuantity", "MaximumQuantity", "ReorderQuantity", "IsActive"}
    ''' <summary>
    ''' ProductDepartment and ProductCategory are filled from the lookup lists by fExtra in
    ''' ExportProductCommissionTemplate, not from properties.
    ''' </summary>
    Private Shared ReadOnly ProductCommissionHeaders As String() = {"ProductID", "ProductCode", "ProductName", "ProductDepartment", "ProductCategory", "CommissionValue"}
    ''' <summary>
    ''' ProductDepartment, ProductCategory and ProductDefaultSupplier come from fExtra's lookups in
    ''' ExportSellingPriceBookProductsTemplate.
    ''' </summary>
    Private Shared ReadOnly SellingPriceBookHeaders As String() = {"ProductID", "ProductCode", "ProductName", "ProductDepartment", "ProductCategory", "ProductDefaultSupplier", "ProductAvgCost", "ProductLastPurchasedPrice", "ProductSellingPrice"}

#Region "Product template"
    ''' <summary>
    ''' The manufacturers, departments, categories and products of a product template file, on the
    ''' template given (its effective date, site and flags stay); Nothing when the file has none of
    ''' the four sheets.
    ''' </summary>
    Public Function ImportProduct(ByVal sFileName As String, ByVal oProductTemplate As wsStockAPI.ProductTemplate) As wsStockAPI.ProductTemplate
        ' The workbook is only read here; nothing is saved back to the file.
        Using oWorkbook As New XLWorkbook(sFileName)
            Dim oManufacturer As IXLWorksheet = FindSheet(oWorkbook, ManufacturerSheet)
            Dim oDepartment As IXLWorksheet = FindSheet(oWorkbook, ProductDepartmentSheet)
            Dim oCategory As IXLWorksheet = FindSheet(oWorkbook, ProductCategorySheet)
            Dim oProduct As IXLWorksheet = FindSheet(oWorkbook, ProductSheet)
            ' Nothing is returned only when none of the four sheets exists; a sheet that exists
            ' but is empty still gives an empty array.
            If oManufacturer Is Nothing AndAlso oDepartment Is Nothing AndAlso oCategory Is Nothing AndAlso oProduct Is Nothing Then Return Nothing
            If oProductTemplate Is Nothing Then oProductTemplate = New wsStockAPI.ProductTemplate()
            ' A list is replaced only when its sheet exists; otherwise the list already on the
            ' passed template stays as it was.
            If oManufacturer IsNot Nothing Then oProductTemplate.ManufactureList = ReadRecords(Of wsStockAPI.Manufacturer)(oManufacturer).ToArray()
            If oDepartment IsNot Nothing Then oProductTemplate.ProductDepartmentList = ReadRecords(Of wsStockAPI.ProductDepartment)(oDepartment).ToArray()
            If oCategory IsNot Nothing Then oProductTemplate.ProductCategoryList = ReadRecords(Of wsStockAPI.ProductCategory)(oCategory).ToArray()
            If oProduct IsNot Nothing Then
                Dim lstProducts As List(Of wsStockAPI.ProductTemplate) = ReadRecords(Of wsStockAPI.ProductTemplate)(oProduct)
                ' These settings are copied onto every product record, overriding any value that a
                ' column of the same name may have set.
                For Each oRecord As wsStockAPI.ProductTemplate In lstProducts
                    oRecord.EffectiveDate = oProductTemplate.EffectiveDate
                    oRecord.CountryID = oProductTemplate.CountryID
                    oRecord.SiteID = oProductTemplate.SiteID
                    oRecord.IsImportProductFinancialDetails = oProductTemplate.IsImportProductFinancialDetails
                Next
                oProductTemplate.ProductList = lstProducts.ToArray()
            End If
        End Using
        ' Returns the template that was passed in, or the new one, with the lists read from the
        ' file assigned to it.
        Return oProductTemplate
    End Function

    ''' <summary>
    ''' Marks in the file the rows the import refused: the row of each error's record (by name, or
    ''' product code for products) is coloured and the error's message is put in a comment on it.
    ''' </summary>
    Public Sub ListImportErrors(ByVal sFileName As String, _
                                ByVal lstManufacturerErrors As List(Of wsStockAPI.ManufactureError), _
                                ByVal lstProductDepartmentErrors As List(Of wsStockAPI.ProductDepartmentError), _
                                ByVal lstProductCategoryErrors As List(Of wsStockAPI.ProductCategoryError), _
                                ByVal lstProductErrors As List(Of wsStockAPI.ProductError), _
                                ByVal oProductTemplate As wsStockAPI.ProductTemplate)
        ' The file is opened and saved in place, so the user's own file ends up with the rows
        ' marked.
        Using oWorkbook As New XLWorkbook(sFileName)
            ' Manufacturer, department and category rows are matched on their Name column and
            ' product rows on ProductCode, each against the error's Name.
            MarkErrors(FindSheet(oWorkbook, ManufacturerSheet), "Name", lstManufacturerErrors)
            MarkErrors(FindSheet(oWorkbook, ProductDepartmentSheet), "Name", lstProductDepartmentErrors)
            MarkErrors(FindSheet(oWorkbook, ProductCategorySheet), "Name", lstProductCategoryErrors)
            MarkErrors(FindSheet(oWorkbook, ProductSheet), "ProductCode", lstProductErrors)
            ' Saved once after all four sheets are marked.
            oWorkbook.Save()
        End Using
    End Sub

    ''' <summary>
    ''' Fills the product template (sTemplateFileName, or the file itself when it is empty) with the
    ''' template's lists into sFileName; the sheets the user may not see (Display* flags) are left
    ''' empty. True when written.
    ''' </summary>
    Public Function ExportProductTemplate(ByVal sFileName As String, ByVal oProductTemplate As wsStockAPI.ProductTemplate, ByVal sTemplateFileName As String) As Boolean
        ' Any exception while opening, filling or saving ends as False; the caller does not get
        ' the exception.
        Try
            ' With no template name, the target file serves as its own template, so an existing
            ' sFileName is filled again with its layout kept.
            Dim sSource As String = If(String.IsNullOrEmpty(sTemplateFileName), sFileName, sTemplateFileName)
            Using oWorkbook As XLWorkbook = OpenOrNew(sSource)
                ' When a Display flag is off, that sheet is neither created nor written.
                If oProductTemplate.DisplayManufacturer Then WriteRecords(GetSheet(oWorkbook, ManufacturerSheet, {"Name"}), oProductTemplate.ManufactureList)
                If oProductTemplate.DisplayProductDepartment Then WriteRecords(GetSheet(oWorkbook, ProductDepartmentSheet, {"Name"}), oProductTemplate.ProductDepartmentList)
                ' The ProductDepartment column of a category is written through SetCell as the
                ' department object's Name.
                If oProductTemplate.DisplayProductCategory Then WriteRecords(GetSheet(oWorkbook, ProductCategorySheet, {"Name", "ProductDepartment"}), oProductTemplate.ProductCategoryList)
                ' The product sheet is always written, whatever the Display flags are.
                WriteRecords(GetSheet(oWorkbook, ProductSheet, ProductHeaders), oProductTemplate.ProductList)
                ' SaveAs writes to sFileName, so a separate template file is not changed.
                oWorkbook.SaveAs(sFileName)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "Price book templates"
    ''' <summary>
    ''' The commissions of a price book file for the price book pPriceBookID (each one's OwnerID):
    ''' one a product row of the Product Commission sheet, or, for the matrix (pIsCombination), one a
    ''' filled cell of the Commission Matrix sheet, its tariff the row's product and its handset the
    ''' column's (the handset IDs stand in row 2). Rows without a product ID are skipped.
    ''' </summary>
    Public Function ImportPriceBookCommission(ByVal sFileName As String, ByVal pPriceBookID As Integer, ByVal pIsCombination As Boolean) As List(Of wsPriceBookAPI.PriceBookCommission)
        ' The list is empty, not Nothing, when the needed sheet is missing or empty.
        Dim lstCommissions As New List(Of wsPriceBookAPI.PriceBookCommission)
        Using oWorkbook As New XLWorkbook(sFileName)
            ' The date is read once for the whole file and put on every commission (the Price Book
            ' sheet's EffectiveDate, else today).
            Dim dEffectiveDate As Date = ReadPriceBookDate(oWorkbook)
            If Not pIsCombination Then
                Dim oSheet As IXLWorksheet = FindSheet(oWorkbook, ProductCommissionSheet)
                If oSheet Is Nothing Then Return lstCommissions
                For Each oCommission As wsPriceBookAPI.PriceBookCommission In ReadRecords(Of wsPriceBookAPI.PriceBookCommission)(oSheet)
                    ' Rows with an empty or non-numeric ProductID come out as 0, either because
                    ' ValueOf's Val gives 0 or because the property keeps its default, and so they
                    ' are skipped.
                    If oCommission.ProductID <= 0 Then Continue For
                    oCommission.OwnerID = pPriceBookID
                    oCommission.EffectiveDate = dEffectiveDate
                    oCommission.CreatedUserID = cSession.LogedInEmployeeID
                    lstCommissions.Add(oCommission)
                Next
            Else
                Dim oSheet As IXLWorksheet = FindSheet(oWorkbook, CommissionMatrixSheet)
                ' LastRowUsed is Nothing when the sheet has no content.
                If oSheet Is Nothing OrElse oSheet.LastRowUsed() Is Nothing Then Return lstCommissions
                ' The last column comes from the handset names in row 1, as
                ' ExportCommissionMatrixTemplate writes them.
                Dim iLastColumn As Integer = oSheet.Row(1).LastCellUsed().Address.ColumnNumber
                ' Rows 1 and 2 hold the handset names and IDs, so tariffs start at row 3; columns
                ' 1 to 3 hold the tariff's ID, code and name.
                For iRow As Integer = 3 To oSheet.LastRowUsed().RowNumber()
                    ' Val reads the leading number of the text, so text with no number gives 0 and
                    ' the row is skipped.
                    Dim iProductID As Integer = CInt(Val(oSheet.Cell(iRow, 1).GetString()))
                    If iProductID <= 0 Then Continue For
                    For iColumn As Integer = 4 To iLastColumn
                        Dim oCell As IXLCell = oSheet.Cell(iRow, iColumn)
                        Dim iHandsetID As Integer = CInt(Val(oSheet.Cell(2, iColumn).GetString()))
                        ' An empty cell means no commission for that pair and adds nothing, while
                        ' a 0 typed into a cell is kept. For example, row 3 with ID 101, column 5
                        ' whose row 2 holds 2002, and a cell of "15.5" give ProductID 101,
                        ' HandsetProductID 2002 and CommissionValue 15.5.
                        If oCell.IsEmpty() OrElse iHandsetID <= 0 Then Continue For
                        lstCommissions.Add(New wsPriceBookAPI.PriceBookCommission With {
                            .OwnerID = pPriceBookID, .ProductID = iProductID, .ProductCode = oSheet.Cell(iRow, 2).GetString(), .ProductName = oSheet.Cell(iRow, 3).GetString(),
                            .HandsetProductID = iHandsetID, .HandsetName = oSheet.Cell(1, iColumn).GetString(),
                            .CommissionValue = CDec(Val(oCell.GetString())), .EffectiveDate = dEffectiveDate, .CreatedUserID = cSession.LogedInEmployeeID})
                    Next
                Next
            End If
        End Using
        Return lstCommissions
    End Function

    ''' <summary>The products of a selling price book file for the price book pPriceBookID (each one's OwnerID).</summary>
    Public Function ImportSellingPriceBook(ByVal sFileName As String, ByVal pPriceBookID As Integer) As List(Of wsPriceBookAPI.SellingPriceBookStructure)
        Dim lstProducts As New List(Of wsPriceBookAPI.SellingPriceBookStructure)
        Using oWorkbook As New XLWorkbook(sFileName)
            Dim oSheet As IXLWorksheet = FindSheet(oWorkbook, SellingPriceBookSheet)
            ' A missing sheet gives an empty list; the date is read only after this check.
            If oSheet Is Nothing Then Return lstProducts
            Dim dEffectiveDate As Date = ReadPriceBookDate(oWorkbook)
            For Each oProduct As wsPriceBookAPI.SellingPriceBookStructure In ReadRecords(Of wsPriceBookAPI.SellingPriceBookStructure)(oSheet)
                ' Rows without a positive ProductID are left out.
                If oProduct.ProductID <= 0 Then Continue For
                oProduct.OwnerID = pPriceBookID
                oProduct.PriceBookEffectiveDate = dEffectiveDate
                oProduct.CreatedUserID = cSession.LogedInEmployeeID
                ' The logged-in employee is recorded as both the creator and the last updater of
                ' each row.
                oProduct.LastUpdatedUserID = cSession.LogedInEmployeeID
                lstProducts.Add(oProduct)
            Next
        End Using
        Return lstProducts
    End Function

    ''' <summary>The price book's product commissions, with department and category names from the lookups.</summary>
    Public Sub ExportProductCommissionTemplate(ByVal sFileName As String, ByVal lstCommissions As List(Of wsPriceBookAPI.PriceBookCommission), _
                                               ByVal lstDepartments As List(Of wsUtilityAPI.ReferenceData), ByVal lstCategories As List(Of wsUtilityAPI.ReferenceData), _
                                               ByVal iPriceBookID As Integer, ByVal sPriceBookName As String, ByVal sPriceBookCategoryName As String, ByVal dEffectiveFrom As Date, ByVal sNetworkName As String)
        ' The existing file at sFileName is the starting workbook, and SaveAs writes back over it.
        Using oWorkbook As XLWorkbook = OpenOrNew(sFileName)
            WritePriceBook(oWorkbook, iPriceBookID, sPriceBookName, sPriceBookCategoryName, dEffectiveFrom, sNetworkName)
            Dim oSheet As IXLWorksheet = GetSheet(oWorkbook, ProductCommissionSheet, ProductCommissionHeaders)
            ' fExtra supplies department and category names by ID for headers that are not
            ' properties. Its keys must already be in HeaderKey form (lower case, no spaces) to
            ' match. An ID that is not in the list gives Nothing, and SetCell then leaves the cell
            ' empty.
            WriteRecords(oSheet, lstCommissions, Function(oCommission As wsPriceBookAPI.PriceBookCommission) New Dictionary(Of String, Object) From {
                {"productdepartment", LookupName(lstDepartments, oCommission.ProductDepartmentID)}, {"productcategory", LookupName(lstCategories, oCommission.ProductCategoryID)}})
            ' Departments go to column A and categories to column B of the Temp sheet; the Nothing
            ' third list leaves column C empty.
            WriteLookups(oWorkbook, lstDepartments, lstCategories, Nothing)
            oWorkbook.SaveAs(sFileName)
        End Using
    End Sub

    ''' <summary>
    ''' The price book's tariff and handset commissions as a matrix: a row a tariff (ID, code, name),
    ''' a column a handset (name in row 1, ID in row 2), the commission where they meet.
    ''' </summary>
    Public Sub ExportCommissionMatrixTemplate(ByVal sFileName As String, ByVal lstCommissions As List(Of wsPriceBookAPI.PriceBookCommission), _
                                              ByVal lstCategories As List(Of wsUtilityAPI.ReferenceData), _
                                              ByVal iPriceBookID As Integer, ByVal sPriceBookName As String, ByVal sPriceBookCategoryName As String, ByVal dEffectiveFrom As Date, ByVal sNetworkName As String)
        Using oWorkbook As XLWorkbook = OpenOrNew(sFileName)
            WritePriceBook(oWorkbook, iPriceBookID, sPriceBookName, sPriceBookCategoryName, dEffectiveFrom, sNetworkName)
            Dim oSheet As IXLWorksheet = FindSheet(oWorkbook, CommissionMatrixSheet)
            If oSheet Is Nothing Then oSheet = oWorkbook.Worksheets.Add(CommissionMatrixSheet)
            ' The whole sheet's contents are cleared (formats stay), so tariffs and handsets from
            ' the stored file do not remain.
            oSheet.Clear(XLClearOptions.Contents)
            ' Row 1 holds the tariff headers and handset names, row 2 holds the handset IDs under
            ' the label in C2, and handsets start in column D.
            oSheet.Cell(1, 1).Value = "ProductID" : oSheet.Cell(1, 2).Value = "ProductCode" : oSheet.Cell(1, 3).Value = "ProductName"
            oSheet.Cell(2, 3).Value = "HandsetProductID"
            ' Handsets are kept in first-seen order and only with a positive ID, so a commission
            ' without a handset gives its tariff a row but no cell.
            Dim lstHandsets As List(Of Integer) = lstCommissions.Where(Function(c) c.HandsetProductID > 0).Select(Function(c) c.HandsetProductID).Distinct().ToList()
            ' Every distinct ProductID gets a row, including one whose commissions all lack a
            ' handset.
            Dim lstTariffs As List(Of Integer) = lstCommissions.Select(Function(c) c.ProductID).Distinct().ToList()
            For iHandset As Integer = 0 To lstHandsets.Count - 1
                Dim iHandsetID As Integer = lstHandsets(iHandset)
                ' The handset's name is taken from the first commission that has that handset.
                oSheet.Cell(1, iHandset + 4).Value = lstCommissions.First(Function(c) c.HandsetProductID = iHandsetID).HandsetName
                oSheet.Cell(2, iHandset + 4).Value = iHandsetID
            Next
            For iTariff As Integer = 0 To lstTariffs.Count - 1
                Dim iTariffID As Integer = lstTariffs(iTariff)
                Dim oFirst As wsPriceBookAPI.PriceBookCommission = lstCommissions.First(Function(c) c.ProductID = iTariffID)
                oSheet.Cell(iTariff + 3, 1).Value = iTariffID
                oSheet.Cell(iTariff + 3, 2).Value = oFirst.ProductCode
                oSheet.Cell(iTariff + 3, 3).Value = oFirst.ProductName
                For Each oCommission As wsPriceBookAPI.PriceBookCommission In lstCommissions.Where(Function(c) c.ProductID = iTariffID AndAlso c.HandsetProductID > 0)
                    ' The column is the handset's position plus 4. With handsets [2002, 2005], a
                    ' commission for 2005 on the first tariff goes to row 3, column 5 (E); a
                    ' second commission for the same pair overwrites the first.
                    oSheet.Cell(iTariff + 3, lstHandsets.IndexOf(oCommission.HandsetProductID) + 4).Value = oCommission.CommissionValue
                Next
            Next
            ' Only the categories are written, into column B; column A stays empty because its
            ' list is Nothing.
            WriteLookups(oWorkbook, Nothing, lstCategories, Nothing)
            oWorkbook.SaveAs(sFileName)
        End Using
    End Sub

    ''' <summary>The selling price book's products, with department, category and supplier names from the lookups.</summary>
    Public Sub ExportSellingPriceBookProductsTemplate(ByVal sFileName As String, ByVal lstProducts As List(Of wsPriceBookAPI.SellingPriceBookStructure), _
                                                      ByVal lstDepartments As List(Of wsUtilityAPI.ReferenceData), ByVal lstCategories As List(Of wsUtilityAPI.ReferenceData), _
                                                      ByVal lstSuppliers As List(Of wsUtilityAPI.ReferenceData), _
                                                      ByVal iPriceBookID As Long, ByVal sPriceBookName As String, ByVal sPriceBookCategoryName As String, ByVal dEffectiveDate As Date)
        Using oWorkbook As XLWorkbook = OpenOrNew(sFileName)
            ' The network row is written with an empty value.
            WritePriceBook(oWorkbook, iPriceBookID, sPriceBookName, sPriceBookCategoryName, dEffectiveDate, "")
            Dim oSheet As IXLWorksheet = GetSheet(oWorkbook, SellingPriceBookSheet, SellingPriceBookHeaders)
            ' Three extra keys fill the department, category and default supplier columns by name
            ' from the lookups.
            WriteRecords(oSheet, lstProducts, Function(oProduct As wsPriceBookAPI.SellingPriceBookStructure) New Dictionary(Of String, Object) From {
                {"productdepartment", LookupName(lstDepartments, oProduct.ProductDepartmentID)}, {"productcategory", LookupName(lstCategories, oProduct.ProductCategoryID)},
                {"productdefaultsupplier", LookupName(lstSuppliers, oProduct.ProductDefaultSupplierID)}})
            ' Departments, categories and suppliers go to columns A, B and C of the Temp sheet.
            WriteLookups(oWorkbook, lstDepartments, lstCategories, lstSuppliers)
            oWorkbook.SaveAs(sFileName)
        End Using
    End Sub
#End Region

#Region "Sheets"
    Private Shared Function HeaderKey(ByVal sHeader As String) As String
        ' For example, "Product Code" and "Product_Code" both become "productcode". Sheet names,
        ' headers and property names all go through this, so they compare as equals.
        Return sHeader.Replace(" ", "").Replace("_", "").Trim().ToLowerInvariant()
    End Function

    ''' <summary>The sheet of that name, also when the template numbers it ("06 - Product Category").</summary>
    Private Function FindSheet(ByVal oWorkbook As XLWorkbook, ByVal sName As String) As IXLWorksheet
        ' Only the sheets DataSheets returns are searched.
        For Each oSheet As IXLWorksheet In DataSheets(oWorkbook)
            Dim sSheetName As String = oSheet.Name
            Dim iDash As Integer = sSheetName.IndexOf(" - ")
            ' For example, in "06 - Product Category" the dash is at 2 and "06" is numeric, so
            ' "Product Category" is compared. A name with a non-numeric part before " - " is
            ' compared whole.
            If iDash > 0 AndAlso IsNumeric(sSheetName.Substring(0, iDash)) Then sSheetName = sSheetName.Substring(iDash + 3)
            ' The first matching sheet wins.
            If HeaderKey(sSheetName) = HeaderKey(sName) Then Return oSheet
        Next
        Return Nothing
    End Function

    ''' <summary>The sheet, added with the given headers when the template lacks it or its headers.</summary>
    Private Function GetSheet(ByVal oWorkbook As XLWorkbook, ByVal sName As String, ByVal sHeaders As String()) As IXLWorksheet
        Dim oSheet As IXLWorksheet = FindSheet(oWorkbook, sName)
        ' A missing sheet is added under the plain name, without a number.
        If oSheet Is Nothing Then oSheet = oWorkbook.Worksheets.Add(sName)
        ' Headers are written only when row 1 is entirely empty; headers already in the template
        ' are kept even if they differ from sHeaders.
        If oSheet.Row(1).LastCellUsed() Is Nothing Then
            For iColumn As Integer = 0 To sHeaders.Length - 1
                oSheet.Cell(1, iColumn + 1).Value = sHeaders(iColumn)
            Next
        End If
        Return oSheet
    End Function

    Private Shared Function OpenOrNew(ByVal sFileName As String) As XLWorkbook
        ' A missing or zero-length file gives a new workbook without trying to open it.
        If IO.File.Exists(sFileName) AndAlso New IO.FileInfo(sFileName).Length > 0 Then
            Try
                Return New XLWorkbook(sFileName)
            Catch
                ' A stored template that is no workbook is replaced by a new one.
            End Try
        End If
        Return New XLWorkbook()
    End Function

    ''' <summary>
    ''' Maps each header key to its column; empty header cells are skipped, and a repeated header
    ''' keeps its first column.
    ''' </summary>
    Private Shared Function Headers(ByVal oSheet As IXLWorksheet) As Dictionary(Of String, Integer)
        Dim dicHeaders As New Dictionary(Of String, Integer)
        Dim oLast As IXLCell = oSheet.Row(1).LastCellUsed()
        If oLast Is Nothing Then Return dicHeaders
        For iColumn As Integer = 1 To oLast.Address.ColumnNumber
            Dim sKey As String = HeaderKey(oSheet.Cell(1, iColumn).GetString())
            If sKey.Length > 0 AndAlso Not dicHeaders.ContainsKey(sKey) Then dicHeaders.Add(sKey, iColumn)
        Next
        Return dicHeaders
    End Function

    ''' <summary>A record of T for each row under the headers that has anything in it.</summary>
    Private Shared Function ReadRecords(Of T As New)(ByVal oSheet As IXLWorksheet) As List(Of T)
        Dim lstRecords As New List(Of T)
        Dim dicHeaders As Dictionary(Of String, Integer) = Headers(oSheet)
        Dim oLastRow As IXLRow = oSheet.LastRowUsed()
        ' A sheet with no content gives an empty list.
        If oLastRow Is Nothing Then Return lstRecords
        Dim dicProperties As Dictionary(Of String, PropertyInfo) = WritableProperties(GetType(T))
        For iRow As Integer = 2 To oLastRow.RowNumber()
            ' Entirely empty rows between records do not produce empty records.
            If oSheet.Row(iRow).IsEmpty() Then Continue For
            Dim oRecord As New T()
            For Each kvHeader As KeyValuePair(Of String, Integer) In dicHeaders
                Dim oProperty As PropertyInfo = Nothing
                ' Headers with no matching writable property are ignored.
                If Not dicProperties.TryGetValue(kvHeader.Key, oProperty) Then Continue For
                Dim oCell As IXLCell = oSheet.Cell(iRow, kvHeader.Value)
                ' An empty cell leaves the property at the value New T() gave it.
                If oCell.IsEmpty() Then Continue For
                oProperty.SetValue(oRecord, ValueOf(oProperty.PropertyType, oCell), Nothing)
            Next
            lstRecords.Add(oRecord)
        Next
        Return lstRecords
    End Function

    Private Shared Function WritableProperties(ByVal oType As Type) As Dictionary(Of String, PropertyInfo)
        Dim dicProperties As New Dictionary(Of String, PropertyInfo)
        For Each oProperty As PropertyInfo In oType.GetProperties()
            ' Only settable, non-indexed properties are kept; when two names reduce to the same
            ' key, the first one GetProperties returns wins.
            If oProperty.CanWrite AndAlso oProperty.GetIndexParameters().Length = 0 AndAlso Not dicProperties.ContainsKey(HeaderKey(oProperty.Name)) Then dicProperties.Add(HeaderKey(oProperty.Name), oProperty)
        Next
        Return dicProperties
    End Function

    ''' <summary>A cell as the property's type; an object property gets a new object of that name.</summary>
    Private Shared Function ValueOf(ByVal oType As Type, ByVal oCell As IXLCell) As Object
        ' The cell's displayed text is used, trimmed, for every type except a date cell.
        Dim sText As String = oCell.GetFormattedString().Trim()
        If oType Is GetType(String) Then Return sText
        ' Val reads the leading number and CInt rounds it, so "12.7" gives 13; text with no number
        ' gives 0.
        If oType Is GetType(Integer) Then Return CInt(Val(sText))
        If oType Is GetType(Decimal) Then Return CDec(Val(sText))
        If oType Is GetType(Double) Then Return Val(sText)
        ' "1", "TRUE", "YES" and "Y", in any case, are True; any other text is False.
        If oType Is GetType(Boolean) Then Return sText = "1" OrElse sText.ToUpperInvariant() = "TRUE" OrElse sText.ToUpperInvariant() = "YES" OrElse sText.ToUpperInvariant() = "Y"
        If oType Is GetType(Date) Then
            Dim dValue As Date
            ' A cell Excel holds as a date is read directly; text is parsed in the current
            ' culture, and text that does not parse gives Date.MinValue, which SetCell will not
            ' write.
            If oCell.DataType = XLDataType.DateTime Then Return oCell.GetDateTime()
            Return If(Date.TryParse(sText, dValue), dValue, Date.MinValue)
        End If
        ' An object property gets a new object whose Name (or SupplierName) is the cell text; its
        ' other properties keep their defaults.
        If oType.IsClass Then
            Dim oObject As Object = Activator.CreateInstance(oType)
            Dim oName As PropertyInfo = If(oType.GetProperty("Name"), oType.GetProperty("SupplierName"))
            If oName IsNot Nothing Then oName.SetValue(oObject, sText, Nothing)
            Return oObject
        End If
        ' Any other type gives Nothing.
        Return Nothing
    End Function

    ''' <summary>
    ''' The records under the headers, from row 2 on (what stood there is cleared): each header's
    ''' property, or the value fExtra gives for a header that is no property.
    ''' </summary>
    Private Shared Sub WriteRecords(Of T)(ByVal oSheet As IXLWorksheet, ByVal lstRecords As IEnumerable(Of T), Optional ByVal fExtra As Func(Of T, Dictionary(Of String, Object)) = Nothing)
        Dim oLastRow As IXLRow = oSheet.LastRowUsed()
        ' Rows 2 to the last used row are cleared of contents (formats stay), so a shorter list
        ' leaves no old rows below it.
        If oLastRow IsNot Nothing AndAlso oLastRow.RowNumber() > 1 Then oSheet.Rows(2, oLastRow.RowNumber()).Clear(XLClearOptions.Contents)
        ' A Nothing list still leaves the sheet cleared under its headers.
        If lstRecords Is Nothing Then Exit Sub
        Dim dicHeaders As Dictionary(Of String, Integer) = Headers(oSheet)
        Dim iRow As Integer = 2
        For Each oRecord As T In lstRecords
            ' fExtra is called once per record, before that record's headers are written.
            Dim dicExtra As Dictionary(Of String, Object) = If(fExtra Is Nothing, Nothing, fExtra(oRecord))
            For Each kvHeader As KeyValuePair(Of String, Integer) In dicHeaders
                Dim oValue As Object = Nothing
                ' An fExtra value wins over a property with the same key.
                If dicExtra IsNot Nothing AndAlso dicExtra.ContainsKey(kvHeader.Key) Then
                    oValue = dicExtra(kvHeader.Key)
                Else
                    ' The property is found on the record's runtime type; a header with neither an
                    ' extra value nor a property leaves its cell empty.
                    Dim oProperty As PropertyInfo = oRecord.GetType().GetProperties().FirstOrDefault(Function(p) HeaderKey(p.Name) = kvHeader.Key AndAlso p.GetIndexParameters().Length = 0)
                    If oProperty Is Nothing Then Continue For
                    oValue = oProperty.GetValue(oRecord, Nothing)
                End If
                SetCell(oSheet.Cell(iRow, kvHeader.Value), oValue)
            Next
            iRow += 1
        Next
    End Sub

    Private Shared Sub SetCell(ByVal oCell As IXLCell, ByVal oValue As Object)
        ' Nothing leaves the cell as WriteRecords cleared it.
        If oValue Is Nothing Then Exit Sub
        Select Case True
            Case TypeOf oValue Is String : oCell.Value = CStr(oValue)
            Case TypeOf oValue Is Integer : oCell.Value = CInt(oValue)
            Case TypeOf oValue Is Long : oCell.Value = CLng(oValue)
            Case TypeOf oValue Is Decimal : oCell.Value = CDec(oValue)
            Case TypeOf oValue Is Double : oCell.Value = CDbl(oValue)
            Case TypeOf oValue Is Boolean : oCell.Value = CBool(oValue)
            ' Date.MinValue stands for no date and leaves the cell empty.
            Case TypeOf oValue Is Date : If CDate(oValue) > Date.MinValue Then oCell.Value = CDate(oValue)
            Case Else
                ' Any other object is written by its Name or SupplierName, matching what ValueOf
                ' reads back; an object with neither property writes nothing.
                Dim oName As PropertyInfo = If(oValue.GetType().GetProperty("Name"), oValue.GetType().GetProperty("SupplierName"))
                If oName IsNot Nothing AndAlso oName.GetValue(oValue, Nothing) IsNot Nothing Then oCell.Value = oName.GetValue(oValue, Nothing).ToString()
        End Select
    End Sub

    ''' <summary>
    ''' Returns Object so that a missing list or ID gives Nothing and SetCell skips the cell; the
    ''' first entry with the ID wins.
    ''' </summary>
    Private Shared Function LookupName(ByVal lstLookup As List(Of wsUtilityAPI.ReferenceData), ByVal iID As Integer) As Object
        If lstLookup Is Nothing Then Return Nothing
        Dim oFound As wsUtilityAPI.ReferenceData = lstLookup.FirstOrDefault(Function(r) r IsNot Nothing AndAlso r.ID = iID)
        Return If(oFound Is Nothing, Nothing, oFound.Name)
    End Function

    ''' <summary>The price book's details, label and value a row, on the Price Book sheet.</summary>
    Private Sub WritePriceBook(ByVal oWorkbook As XLWorkbook, ByVal iPriceBookID As Long, ByVal sName As String, ByVal sCategoryName As String, ByVal dEffective As Date, ByVal sNetworkName As String)
        Dim oSheet As IXLWorksheet = FindSheet(oWorkbook, PriceBookSheet)
        If oSheet Is Nothing Then oSheet = oWorkbook.Worksheets.Add(PriceBookSheet)
        ' The whole sheet is cleared, and the five details are written again into rows 1 to 5.
        oSheet.Clear(XLClearOptions.Contents)
        ' Labels go in column A and values in column B; ReadPriceBookDate finds the date by its
        ' "EffectiveDate" label.
        Dim oRows As Object(,) = {{"PriceBookID", iPriceBookID}, {"PriceBookName", sName}, {"PriceBookCategoryName", sCategoryName}, {"EffectiveDate", dEffective}, {"NetworkName", sNetworkName}}
        For iRow As Integer = 0 To oRows.GetUpperBound(0)
            oSheet.Cell(iRow + 1, 1).Value = CStr(oRows(iRow, 0))
            SetCell(oSheet.Cell(iRow + 1, 2), oRows(iRow, 1))
        Next
    End Sub

    ''' <summary>The effective date on the Price Book sheet, else today.</summary>
    Private Function ReadPriceBookDate(ByVal oWorkbook As XLWorkbook) As Date
        Dim oSheet As IXLWorksheet = FindSheet(oWorkbook, PriceBookSheet)
        If oSheet IsNot Nothing Then
            ' Only the first ten rows of column A are searched; the label goes through HeaderKey,
            ' so "Effective Date" also matches.
            For iRow As Integer = 1 To 10
                If HeaderKey(oSheet.Cell(iRow, 1).GetString()) = "effectivedate" AndAlso Not oSheet.Cell(iRow, 2).IsEmpty() Then
                    ' A text that does not parse becomes Date.MinValue here, not today.
                    Return CDate(ValueOf(GetType(Date), oSheet.Cell(iRow, 2)))
                End If
            Next
        End If
        Return Date.Today
    End Function

    ''' <summary>The lookup names, a column a list, on the Temp sheet (for the template's drop downs).</summary>
    Private Sub WriteLookups(ByVal oWorkbook As XLWorkbook, ByVal ParamArray lstLookups As List(Of wsUtilityAPI.ReferenceData)())
        Dim oTemp As IXLWorksheet = Nothing
        ' The Temp sheet is looked up by exact name with TryGetWorksheet, not through FindSheet.
        If Not oWorkbook.TryGetWorksheet(TempSheetName, oTemp) Then oTemp = oWorkbook.Worksheets.Add(TempSheetName)
        ' Protection is removed so that the sheet can be cleared and written; it is not protected
        ' again afterwards.
        If oTemp.IsProtected Then oTemp.Unprotect()
        oTemp.Clear(XLClearOptions.Contents)
        ' A list's column is its position in the ParamArray, so a Nothing list leaves its column
        ' empty and the later lists keep their columns.
        For iColumn As Integer = 0 To lstLookups.Length - 1
            If lstLookups(iColumn) Is Nothing Then Continue For
            Dim iRow As Integer = 1
            For Each oReference As wsUtilityAPI.ReferenceData In lstLookups(iColumn)
                ' Nothing entries are skipped without leaving a blank row.
                If oReference Is Nothing Then Continue For
                oTemp.Cell(iRow, iColumn + 1).Value = oReference.Name
                iRow += 1
            Next
        Next
        ' The sheet is hidden again after every write.
        oTemp.Visibility = XLWorksheetVisibility.Hidden
    End Sub

    ''' <summary>Colours the rows whose key column holds an error's key and notes the error's message.</summary>
    Private Shared Sub MarkErrors(Of T As wsStockAPI.ErrorResult)(ByVal oSheet As IXLWorksheet, ByVal sKeyHeader As String, ByVal lstErrors As List(Of T))
        ' Nothing to do without a sheet or without errors.
        If oSheet Is Nothing OrElse lstErrors Is Nothing OrElse lstErrors.Count = 0 Then Exit Sub
        Dim dicHeaders As Dictionary(Of String, Integer) = Headers(oSheet)
        Dim iKeyColumn As Integer
        ' When the key header is missing, column A is used as the key.
        If Not dicHeaders.TryGetValue(HeaderKey(sKeyHeader), iKeyColumn) Then iKeyColumn = 1
        Dim oLastRow As IXLRow = oSheet.LastRowUsed()
        If oLastRow Is Nothing Then Exit Sub
        ' Each matching row is coloured from column A to the last header's column, and at least
        ' column A.
        Dim iLastColumn As Integer = Math.Max(1, dicHeaders.Values.DefaultIfEmpty(1).Max())
        ' Each error scans every data row, so one error whose key appears on several rows marks
        ' each of them.
        For Each oError As T In lstErrors
            If oError Is Nothing Then Continue For
            For iRow As Integer = 2 To oLastRow.RowNumber()
                ' Both sides are trimmed, and under Option Compare Text the = comparison ignores
                ' case.
                If oSheet.Cell(iRow, iKeyColumn).GetString().Trim() = If(oError.Name, "").Trim() Then
                    oSheet.Range(iRow, 1, iRow, iLastColumn).Style.Fill.BackgroundColor = XLColor.LightPink
                    ' GetComment gives the cell's comment, creating one when there is none, and
                    ' AddText appends to it, so several errors on one row collect in one comment.
                    If Not String.IsNullOrEmpty(oError.ErrorMessage) Then oSheet.Cell(iRow, iKeyColumn).GetComment().AddText(oError.ErrorMessage)
                End If
            Next
        Next
    End Sub
#End Region

End Class
