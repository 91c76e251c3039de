' A product search dialog that other forms open to find products, pick one or several, or manage
' them, with product spreadsheet export and import. Its behaviour branches on the type of the
' owner form: the owner decides which search service call runs, whether a Selected check-box
' column exists, which buttons show, and what Select does with the chosen row. Search and Show All
' fill mdsSearchResults from the service, pre-tick rows the caller has already chosen in its
' shared product-supplier DataSet or product DataTable, and bind the Name-sorted default view to
' dgvResults. Select then writes the ticks back into that same shared data. Lookups for the
' advanced filters load lazily on first use, and each export combines product data from the stock
' API with a workbook template from the utility API.
Option Compare Text
Option Explicit On

Imports Calritro.View.Common.Common
Imports System.Windows.Forms
Imports Calritro.View.Common
Imports System.IO
Imports System.Drawing

''' <summary>
''' Each instance comes from one of three constructors, chosen by which caller data the Select path
''' must update. The owner form has to be set before Load, because the grid layout and the button
''' set are fixed there.
''' </summary>
Public Class frmProductSearchNew
    Inherits frmBase

#Region "        Declarations            "

    ''' <summary>
    ''' Tag keeps this untranslated constant while Text shows the TranslateText version. The toggle
    ''' in lnkDisplayMode_LinkClicked compares Tag, so it keeps working whatever language Text is
    ''' rendered in.
    ''' </summary>
    Private Const NormalDisplay As String = "<<Normal"
    Private Const AdvanceDisplay As String = "Advanced>>"
    ''' <summary>
    ''' Replaced by every Search and Show All call. It holds tblProductSearch, the rows bound to the
    ''' grid including a Selected column that ticks write into. Except in PO-for-sale-order mode it
    ''' also holds tblProductSearch1, whose first row carries RecordsCount. SetProductSupplier and
    ''' SetProducts read ticks from here, so they must run after a search.
    ''' </summary>
    Private mdsSearchResults As DataSet
    ''' <summary>
    ''' Read from the NumberOfProductRecordsToBeDisplayed system setting on load, or 100 when that
    ''' setting is absent. It only shapes the results label and whether Show All is enabled; this
    ''' form never trims the rows itself.
    ''' </summary>
    Private NumberOfRecordsToBeDisplayed As Integer
    ''' <summary>
    ''' Set True only when LoadLookUps finishes. Its catch resets it to False, so the next switch to
    ''' the advanced view retries every lookup.
    ''' </summary>
    Private mbLookupsLoaded As Boolean = False
    ''' <summary>
    ''' The caller's product-supplier DataSet from the DataSet constructor, used only when the owner
    ''' is frmSupplierSetup. Search pre-ticks products that have an active row in
    ''' tblProductSupplier. SetProductSupplier edits that same table in place, so the caller sees
    ''' the changes through its own reference to the object.
    ''' </summary>
    Private mdsProductSupplier As DataSet
    ''' <summary>
    ''' The caller's supplier. SetProductSupplier stamps it on new tblProductSupplier rows and the
    ''' trackable-item dialog receives it. For the repair order owner, LoadLookUps preselects it in
    ''' cmbSupplier when it is above zero.
    ''' </summary>
    Private iSupplierID As Integer
    ''' <summary>
    ''' Must be set before CreateGridColumnStyle runs in Load, since the Dealer Price column is
    ''' added only when it is True.
    ''' </summary>
    Private bShowDealerPrice As Boolean
    ''' <summary>
    ''' Given through the DataTable constructor. Search pre-ticks rows whose bActive is 1, and
    ''' SetProducts adds rows to this caller-owned table or flips their bActive. The Select path for
    ''' frmGlobalPurchaseOrder expects it to be set.
    ''' </summary>
    Private mdtProduct As DataTable 'NEed this to ensure multiple supllier selection if need
    ''' <summary>
    ''' Product type filter passed only to ProductSearchForRepairProducts; it stays 0 unless the
    ''' caller sets ProductTypeID.
    ''' </summary>
    Private iProductTypeID As Integer = 0

    ''' <summary>
    ''' Created lazily by AuthWsStock and AuthWsUtility from the session credentials. Assigning
    ''' Nothing through the setters makes the next read rebuild them.
    ''' </summary>
    Private auth_wsStock As wsStockAPI.Authentication = Nothing
    Private auth_wsUtility As wsUtilityAPI.Authentication = Nothing

    ''' <summary>
    ''' View rights read once in Load and copied onto each exported template as DisplayManufacturer,
    ''' DisplayProductDepartment and DisplayProductCategory.
    ''' </summary>
    Private bManufacturer As Boolean
    Private bProductDepartment As Boolean
    Private bProductCategory As Boolean

    ''' <summary>
    ''' PO-for-sale-order mode applies when the owner is frmGlobalPurchaseOrder and this is True.
    ''' Search then calls ProductSearchForSaleOrderPO with strSelectedSOIDsForPO and counts rows
    ''' locally instead of reading tblProductSearch1.
    ''' </summary>
    Private bPOForSO As Boolean = False
    Private strSelectedSOIDsForPO As String = ""
    ''' <summary>
    ''' The export methods copy this into DisplayProductFinancialDetails when they build the
    ''' template, so the export uses whatever value was assigned before that call.
    ''' </summary>
    Private bDisplayProductFinancialDetails As Boolean
#End Region

#Region "    Common Properties       "
    ''' <summary>
    ''' Read only by Search, and only when the owner is frmGlobalPurchaseOrder; Show All ignores it.
    ''' </summary>
    Public Property IsPOForSO() As Boolean
        Get
            Return bPOForSO
        End Get
        Set(ByVal value As Boolean)
            bPOForSO = value
        End Set
    End Property

    ''' <summary>
    ''' Passed unchanged to ProductSearchForSaleOrderPO; its format is whatever that service
    ''' expects.
    ''' </summary>
    Public Property SaleOrderIDsForPO() As String
        Get
            Return strSelectedSOIDsForPO
        End Get
        Set(ByVal value As String)
            strSelectedSOIDsForPO = value
        End Set
    End Property

    ''' <summary>
    ''' Forwarded to frmTrackableItemAdd in the repair order flow; nothing else in this form reads
    ''' it.
    ''' </summary>
    Public Property IsSupplierMandatory() As Boolean
        Get
            Return bSupplierMandatory
        End Get
        Set(ByVal bValue As Boolean)
            bSupplierMandatory = bValue
        End Set
    End Property
    Private bSupplierMandatory As Boolean = False

    Public Property SupplierID() As Integer
        Get
            Return iSupplierID
        End Get
        Set(ByVal value As Integer)
            iSupplierID = value
        End Set
    End Property

    ''' <summary>
    ''' Write-only; the value is only forwarded to frmTrackableItemAdd.
    ''' </summary>
    Public WriteOnly Property IsSaveMsg() As Boolean
        Set(ByVal bValue As Boolean)
            bIsSaveMsg = bValue
        End Set
    End Property
    Private bIsSaveMsg As Boolean

    ''' <summary>
    ''' Write-only location passed on to frmTrackableItemAdd together with the supplier.
    ''' </summary>
    Public WriteOnly Property LocationID() As Integer
        Set(ByVal value As Integer)
            iLocationID = value
        End Set
    End Property
    Private iLocationID As Integer

#End Region

#Region "     Page Level Properties           "

    Public Property ProductTypeID() As Integer
        Get
            Return iProductTypeID
        End Get
        Set(ByVal value As Integer)
            iProductTypeID = value
        End Set
    End Property

    ''' <summary>
    ''' Builds the stock API credentials on first read from the session's dealer code, user name and
    ''' password, then reuses them. Later session changes are not picked up unless the setter
    ''' replaces the object.
    ''' </summary>
    Private Property AuthWsStock() As wsStockAPI.Authentication
        Get
            If auth_wsStock Is Nothing Then
                auth_wsStock = New wsStockAPI.Authentication With _
                {.DealerCode = cSession.DealerCode, .UserName = cSession.UserName, .Password = cSession.Password}
            End If
            Return auth_wsStock
        End Get
        Set(ByVal value As wsStockAPI.Authentication)
            auth_wsStock = value
        End Set
    End Property


    ''' <summary>
    ''' Same lazy pattern for the utility API credentials, which are used to fetch the workbook
    ''' template.
    ''' </summary>
    Private Property AuthWsUtility() As wsUtilityAPI.Authentication
        Get
            If auth_wsUtility Is Nothing Then
                auth_wsUtility = New wsUtilityAPI.Authentication With _
                {.DealerCode = cSession.DealerCode, .UserName = cSession.UserName, .Password = cSession.Password}
            End If
            Return auth_wsUtility
        End Get
        Set(ByVal value As wsUtilityAPI.Authentication)
            auth_wsUtility = value
        End Set
    End Property
#End Region

#Region "        Form Event Handling         "

    ''' <summary>
    ''' Sets up the form in a fixed order. First the service endpoints, labels and collapsed
    ''' advanced panel, then rights from the session, the page size, the grid columns, and finally
    ''' owner-specific visibility. The columns depend on bShowDealerPrice and the owner, so they are
    ''' built after both are known. The owner checks come after the rights block so they can
    ''' re-enable btnSelect. Any exception stops the remaining setup and shows a message.
    ''' </summary>
    Private Sub frmProductSearchNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Both API clients that the export methods use are set up here, before any export
            ' handler can run.
            SetAPIServiceURL(APIServices.wsStockAPI)
            SetAPIServiceURL(APIServices.wsUtilityAPI)

            Me.Text = mCommon.GetResourceString("frmProductSearch_Text")
            lblSearchResults.Text = ""

            'Show the advance search panel on demand only.
            pnlAdvance.Visible = False

            'Set the display button to show the advance button
            lnkShowAll.Visible = False
            lblDisplayText.Visible = False

            'Set the display button to show the advance display
            lnkDisplayMode.Text = TranslateText(AdvanceDisplay, "")
            lnkDisplayMode.Tag = AdvanceDisplay

            'User Rights
            Dim dsUserFunc As DataSet = cSession.EmployeeFunction
            ' If the employee has no Product_Setup_Maintenance function row, creation, copy,
            ' select, export and import are disabled. dgvResults_DoubleClick repeats this check
            ' through VerifyUserRight before it opens a product.
            Dim mRow() As DataRow = dsUserFunc.Tables(0).Select("FunctionID=" & FunctionTypes.Product_Setup_Maintenance)
            If mRow.Length = 0 Then
                btnNewBlank.Enabled = False
                btnNewCopy.Enabled = False
                btnSelect.Enabled = False
                tssbExport.Enabled = False
                btnImport.Enabled = False
            Else
                btnNewBlank.Enabled = True
                btnNewCopy.Enabled = True
                btnSelect.Enabled = True
                tssbExport.Enabled = True
                btnImport.Enabled = True
            End If
            dsUserFunc = cSession.EmployeeFunction
            mRow = dsUserFunc.Tables(0).Select("FunctionID=" & FunctionTypes.Tools_ProductDealerPrice)
            ' The Dealer Price column appears only for employees who hold
            ' Tools_ProductDealerPrice.
            If mRow.Length = 0 Then bShowDealerPrice = False Else bShowDealerPrice = True

            ' The setting is looked up twice with the same filter. If its Value cannot be
            ' converted to Integer, CInt throws and the Load catch shows the message.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & CInt(SystemSettingsTypes.NumberOfProductRecordsToBeDisplayed)).Length > 0 Then
                NumberOfRecordsToBeDisplayed = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & CInt(SystemSettingsTypes.NumberOfProductRecordsToBeDisplayed))(0).Item("Value"))
            Else
                NumberOfRecordsToBeDisplayed = 100
            End If
            CreateGridColumnStyle()

            GridStyling(dgvResults)

            'for showing user rights...
            If TypeOf (Me.CalritroOwner) Is frmProductMovement Then
                btnNewBlank.Visible = False
                btnNewCopy.Visible = False
                btnCopytoClipBoard.Visible = False
                btnSelect.Enabled = True
            End If
            'End of code for user rights

            If dgvResults.Columns("Selected") Is Nothing Then
                chkSelectAll.Visible = False
            Else
                chkSelectAll.Visible = True
            End If

            ' These three view rights are not applied to the grid; they only travel into exported
            ' templates.
            bManufacturer = frmUserRightsValidate.VerifyUserRight(FunctionsTypes.Product_Setup_Manufacturer, UserPrivileges.View, cSession.LogedInEmployeeID, False)
            bProductCategory = frmUserRightsValidate.VerifyUserRight(FunctionsTypes.Product_Setup_Category, UserPrivileges.View, cSession.LogedInEmployeeID, False)
            bProductDepartment = frmUserRightsValidate.VerifyUserRight(FunctionsTypes.Product_Setup_Department, UserPrivileges.View, cSession.LogedInEmployeeID, False)

            ' Export and import are visible only from frmMain, and only with the matching rights.
            ' The repair order owner also loses the creation and clipboard buttons but keeps
            ' Select enabled, and every other owner hides export and import. Visibility here is
            ' separate from the Enabled state set by the maintenance check, so a button needs both
            ' to be usable.
            If TypeOf (CalritroOwner) Is frmMain Then
                Dim exportEnabled As Boolean = frmUserRightsValidate.VerifyUserRight(Calritro.View.Common.UserRightItems.ExportProducts, UserPrivileges.View, cSession.LogedInEmployeeID, False)
                Dim importEnabled As Boolean = frmUserRightsValidate.VerifyUserRight(Calritro.View.Common.UserRightItems.ImportProduct, UserPrivileges.View, cSession.LogedInEmployeeID, False)
                tsExport.Visible = exportEnabled
                btnImport.Visible = importEnabled
            ElseIf TypeOf (CalritroOwner) Is Calritro.View.Repair.frmRepairOrder Then
                tsExport.Visible = False
                btnImport.Visible = False
                btnNewBlank.Visible = False
                btnNewCopy.Visible = False
                btnCopytoClipBoard.Visible = False
                btnSelect.Enabled = True
            Else
                tsExport.Visible = False
                btnImport.Visible = False
            End If

            ' Financial exports need the ViewFinancialData right; without it only the plain export
            ' items stay usable.
            Dim UserRightItem As Integer = Calritro.View.Common.UserRightItems.ViewFinancialData
            Dim IsGranted As Boolean = False
            If Not mCommon.CheckUserRight(UserRightItem, IsGranted, False) Then
                tsmiExportSelectionFinancial.Enabled = False
                tsmiExportAllFinancial.Enabled = False
            Else
                tsmiExportSelectionFinancial.Enabled = True
                tsmiExportAllFinancial.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Switches between normal and advanced search by toggling pnlAdvance and swapping the link's
    ''' Tag between the two constants. Hiding the panel does not reset the filter combos, and Search
    ''' reads them whether or not the panel is shown. Filters chosen in advanced mode therefore
    ''' still apply after switching back to normal.
    ''' </summary>
    Private Sub lnkDisplayMode_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDisplayMode.LinkClicked
        Try
            If lnkDisplayMode.Tag = AdvanceDisplay Then
                'Lazy loading of Lookups

                If Not mbLookupsLoaded Then
                    ' Lookups load only on the first switch to advanced. LoadLookUps handles its
                    ' own errors, so the panel still opens after a lookup fails. In that case
                    ' mbLookupsLoaded stays False and the next switch tries again.
                    Me.Cursor = cSession.BusyMousePointer
                    LoadLookUps()
                    Me.Cursor = cSession.NormalMousePointer
                End If
                pnlAdvance.Visible = True
                lnkDisplayMode.Text = TranslateText(NormalDisplay, "")
                lnkDisplayMode.Tag = NormalDisplay
            Else
                pnlAdvance.Visible = False
                lnkDisplayMode.Text = TranslateText(AdvanceDisplay, "")
                lnkDisplayMode.Tag = AdvanceDisplay
            End If
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message.ToString, "calritro connect", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Also reached from txtSearchString_KeyDown with Nothing arguments. Search catches its own
    ''' errors, so the cursor is normally restored on the line after it.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            Search()
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message.ToString, "calritro connect", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Re-runs the search through the same owner-specific service calls as Search, then labels the
    ''' result as fully shown and disables the link. For frmGlobalPurchaseOrder it always calls
    ''' ProductSearchForProductSetup, whatever IsPOForSO holds. For other owners it passes True
    ''' instead of False as the eighth argument. Pre-ticking is repeated because mdsSearchResults is
    ''' replaced, so ticks made on the previous result set and not yet written back by Select are
    ''' lost.
    ''' </summary>
    Private Sub lnkShowAll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkShowAll.LinkClicked
        Try
            ' Show All only acts on a grid that a search has already bound.
            If dgvResults.DataSource Is Nothing Then Exit Sub

            Me.Cursor = cSession.BusyMousePointer

            Dim dv As New DataView
            Dim NoOfRecords As String
            mdsSearchResults = New DataSet
            If TypeOf (CalritroOwner) Is frmGlobalPurchaseOrder Then
                mdsSearchResults = oWS.ProductSearchForProductSetup(txtSearchString.Text.Trim, cmbSupplier.SelectedValue, IIf(cmbAccountCode.SelectedValue = "0", "", cmbAccountCode.SelectedValue), chkIncludeinactive.Checked, cmbProductCategory.SelectedValue, cmbDepartment.SelectedValue, cmbManufacturer.SelectedValue, False, cSession.LogedInSiteID, True, cSession.DealerCode)
            ElseIf TypeOf (CalritroOwner) Is Calritro.View.Repair.frmRepairOrder Then
                mdsSearchResults = oWS.ProductSearchForRepairProducts(txtSearchString.Text.Trim, cmbSupplier.SelectedValue, IIf(cmbAccountCode.SelectedValue = "0", "", cmbAccountCode.SelectedValue), chkIncludeinactive.Checked, cmbProductCategory.SelectedValue, cmbDepartment.SelectedValue, cmbManufacturer.SelectedValue, False, cSession.LogedInSiteID, True, True, iProductTypeID, cSession.DealerCode)
            Else
                mdsSearchResults = oWS.ProductSearchForProductSetup(txtSearchString.Text.Trim, cmbSupplier.SelectedValue, IIf(cmbAccountCode.SelectedValue = "0", "", cmbAccountCode.SelectedValue), chkIncludeinactive.Checked, cmbProductCategory.SelectedValue, cmbDepartment.SelectedValue, cmbManufacturer.SelectedValue, True, cSession.LogedInSiteID, cSession.DealerCode)
            End If
            If TypeOf (CalritroOwner) Is frmSupplierSetup Then
                ' Requires mdsProductSupplier, which the DataSet constructor supplies, whenever
                ' the owner is frmSupplierSetup.
                Dim drSuppliers() As DataRow = mdsProductSupplier.Tables("tblProductSupplier").Select("bActive=1")
                For iCount As Integer = 0 To drSuppliers.Length - 1
                    Dim drCurrent As DataRow = drSuppliers(iCount)
                    ' Pre-ticks each search row whose product already has an active supplier row.
                    ' For example, with active supplier rows for ProductID 12 and 40 and a search
                    ' returning 12 and 55, only 12 is ticked. The ProductID value is concatenated
                    ' into the filter, and Select runs twice, first to check and then to update.
                    If mdsSearchResults.Tables("tblProductSearch").Select("ProductID =" & drCurrent.Item("ProductID")).Length > 0 Then
                        mdsSearchResults.Tables("tblProductSearch").Select("ProductID =" & drCurrent.Item("ProductID"))(0).Item("Selected") = 1
                    End If
                Next
            End If
            If TypeOf (CalritroOwner) Is frmGlobalPurchaseOrder Then
                ' The purchase order owner pre-ticks from the caller's product table in the same
                ' way, and skips this step when that table is Nothing or empty.
                If (Not mdtProduct Is Nothing) AndAlso mdtProduct.Rows.Count > 0 Then
                    Dim drSelected() As DataRow = mdtProduct.Select("bActive=1")
                    For iCount As Integer = 0 To drSelected.Length - 1
                        Dim drCurrent As DataRow = drSelected(iCount)
                        If mdsSearchResults.Tables("tblProductSearch").Select("ProductID =" & drCurrent.Item("ProductID")).Length > 0 Then
                            mdsSearchResults.Tables("tblProductSearch").Select("ProductID =" & drCurrent.Item("ProductID"))(0).Item("Selected") = 1
                        End If
                    Next
                End If
            End If
            ' The grid is bound to the table's DefaultView, so the Name sort and any later view
            ' filter apply to what it shows. The CurrencyManager that btnSelect reads tracks this
            ' same view.
            dv = mdsSearchResults.Tables("tblProductSearch").DefaultView
            dv.Sort = "Name"
            dgvResults.DataSource = dv
            If TypeOf (CalritroOwner) Is frmSupplierSetup Then
                ' Styling comes after binding because it walks the grid rows, which exist only
                ' once the data source is set.
                GridStylingSetEditableColor(dgvResults)
            End If
            ' RecordsCount comes from the first row of tblProductSearch1 and is used for both the
            ' found and the displayed counts, since everything is now shown. A missing table or
            ' row throws, and the catch shows the message.
            NoOfRecords = mdsSearchResults.Tables("tblProductSearch1").Rows(0).Item("RecordsCount")
            lblSearchResults.Text = NoOfRecords & " " & TranslateText("product(s) found,", "") & " " & NoOfRecords & " " & TranslateText("product(s) displayed.", "")
            lnkShowAll.Enabled = False

            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message.ToString, "calritro connect", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copies every grid cell with header text by briefly allowing multi-select, then restores
    ''' single-row selection. Passing True to SetDataObject keeps the data on the clipboard after
    ''' the application exits. Errors are swallowed without a message.
    ''' </summary>
    Private Sub btnCopytoClipBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopytoClipBoard.Click
        Try
            dgvResults.MultiSelect = True
            dgvResults.SelectAll()
            dgvResults.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
            Clipboard.SetDataObject(dgvResults.GetClipboardContent, True)
            dgvResults.ClearSelection()
            dgvResults.MultiSelect = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnNewBlank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewBlank.Click
        Try
            ' Opens an empty product rather than a grid row, passing 0 for the product ID and -1
            ' for the type.
            OpenProductFromWebApplication(0, -1)
            Return
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Acts on the current row of the bound view, found through the CurrencyManager for that
    ''' DataView, and branches on the owner. frmSupplierSetup writes ticks into the supplier
    ''' DataSet, and frmGlobalPurchaseOrder writes ticks into the product table; both close without
    ''' setting DialogResult. frmProductMovement and frmRestockItem receive the product and get
    ''' DialogResult OK. The repair order owner opens the trackable-item dialog, and any other owner
    ''' opens the product.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            If dgvResults.DataSource Is Nothing Then Exit Sub
            ' Counts the rows of the underlying table, not the rows of the filtered view.
            If CType(dgvResults.DataSource, DataView).Table.Rows.Count = 0 Then Exit Sub
            Dim cur As CurrencyManager = CType(Me.BindingContext(CType(dgvResults.DataSource, DataView)), CurrencyManager)


            ' All four columns are read before branching. A DBNull in any of them fails the cast
            ' and ends in the catch, even for owners that need only the ID.
            Dim iSelctedProductID As Integer = CType(cur.Current, DataRowView).Item("ProductID")
            Dim sProductName As String = CType(cur.Current, DataRowView).Item("Name")
            Dim sProductCode As String = CType(cur.Current, DataRowView).Item("ProductCode")
            Dim iSelectedProductTypeID As Integer = CType(cur.Current, DataRowView).Item("ProductTypeID")

            If TypeOf Me.CalritroOwner Is frmSupplierSetup Then
                SetProductSupplier()
                Me.Close()
            ElseIf TypeOf (Me.CalritroOwner) Is frmProductMovement Then
                CType(Me.CalritroOwner, frmProductMovement).ProductID = iSelctedProductID
                CType(Me.CalritroOwner, frmProductMovement).ProductName = sProductName
                CType(Me.CalritroOwner, frmProductMovement).ProductCode = sProductCode
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            ElseIf TypeOf (Me.CalritroOwner) Is frmRestockItem Then
                CType(Me.CalritroOwner, frmRestockItem).ProductID = iSelctedProductID
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            ElseIf TypeOf (Me.CalritroOwner) Is frmGlobalPurchaseOrder Then
                SetProducts()
                Me.Close()
            ElseIf TypeOf (Me.CalritroOwner) Is Calritro.View.Repair.frmRepairOrder Then
                ' The trackable-item dialog gets this form's supplier, location, message and
                ' mandatory-supplier settings. This form closes only when that dialog returns OK.
                Dim fmTmp As New frmTrackableItemAdd(iSelctedProductID, "", 0)
                fmTmp.CalritroOwner = Me
                fmTmp.SupplierID = SupplierID
                fmTmp.LocationID = iLocationID
                fmTmp.IsSaveMsg = bIsSaveMsg
                fmTmp.IsSupplierMandatory = bSupplierMandatory
                Dim dtTrackableItems As DataTable = cSession.dsCache.Tables("tblTrackableItem")
                Dim dtClassTracking As DataTable = cSession.dsCache.Tables("tblProductClassTracking")
                ' RowFilter is set on the DefaultView of the shared cache tables. These filters
                ' stay on those tables after this form closes and affect anything else bound to
                ' those default views.
                dtTrackableItems.DefaultView.RowFilter = "ProductID=" & iSelctedProductID
                Dim drProduct() As DataRow = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & iSelctedProductID)
                Dim iProductClassID As Integer = 0
                ' A product missing from the cached tblProduct leaves the class ID at 0, so the
                ' class tracking view filters on ProductClassID=0.
                If Not drProduct Is Nothing AndAlso drProduct.Length > 0 Then
                    iProductClassID = drProduct(0).Item("ProductClassID")
                End If
                dtClassTracking.DefaultView.RowFilter = "ProductClassID=" & iProductClassID
                fmTmp.SetTrackableData(sProductName, dtTrackableItems, dtClassTracking)

                fmTmp.ShowDialog(Me)

                If fmTmp.DialogResult = System.Windows.Forms.DialogResult.OK Then
                    Me.Close()
                End If
            Else
                OpenProductFromWebApplication(iSelctedProductID, iSelectedProductTypeID)
                Return
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmProductSetup modally in NewCopy mode, seeded with the current row's product ID and
    ''' a title built from its name, then disposes it once closed. Or evaluates both sides, which
    ''' does no harm here because RowCount is valid with no data source.
    ''' </summary>
    Private Sub btnNewCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewCopy.Click
        Try
            If dgvResults.DataSource Is Nothing Or dgvResults.RowCount = 0 Then Exit Sub
            Dim cur As CurrencyManager = CType(Me.BindingContext(CType(dgvResults.DataSource, DataView)), CurrencyManager)
            Dim iSelctedProductID As Integer = CType(cur.Current, DataRowView).Item("ProductID")
            Dim sProductName As String = CType(cur.Current, DataRowView).Item("Name")

            Dim frmPSCopy As New frmProductSetup
            frmPSCopy.CalritroOwner = Me
            frmPSCopy.StartPosition = FormStartPosition.CenterScreen
            frmPSCopy.ProductID = iSelctedProductID
            frmPSCopy.Text = TranslateText("product - Copy of", "") + " " + sProductName
            frmPSCopy.SetMode = frmProductSetup.Mode.NewCopy
            frmPSCopy.ShowDialog()
            frmPSCopy.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Routes a double-click by owner. For product movement it forwards to btnSelect, whose
    ''' PerformClick fires only while that button is enabled and visible. The repair order owner
    ''' repeats btnSelect's trackable-item flow. Other owners recheck the maintenance right and open
    ''' the product. Exceptions are swallowed without a message.
    ''' </summary>
    Private Sub dgvResults_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvResults.DoubleClick
        Try
            If dgvResults.DataSource Is Nothing Then Exit Sub
            If TypeOf (Me.CalritroOwner) Is frmProductMovement Then
                btnSelect.PerformClick()
            ElseIf TypeOf (Me.CalritroOwner) Is Calritro.View.Repair.frmRepairOrder Then
                btnSelect.Enabled = True
                Dim cur As CurrencyManager = CType(Me.BindingContext(CType(dgvResults.DataSource, DataView)), CurrencyManager)
                Dim iSelectedProductID As Integer = CType(cur.Current, DataRowView).Item("ProductID")
                Dim sSelectedProductName As String = CType(cur.Current, DataRowView).Item("Name")
                Dim frmTrackableItem As New frmTrackableItemAdd(iSelectedProductID, "", 0)
                frmTrackableItem.CalritroOwner = Me
                frmTrackableItem.SupplierID() = SupplierID
                frmTrackableItem.LocationID() = iLocationID
                frmTrackableItem.IsSaveMsg() = bIsSaveMsg
                frmTrackableItem.IsSupplierMandatory() = bSupplierMandatory

                Dim dtTrackableItems As DataTable = cSession.dsCache.Tables("tblTrackableItem")
                Dim dtClassTracking As DataTable = cSession.dsCache.Tables("tblProductClassTracking")
                dtTrackableItems.DefaultView.RowFilter = "ProductID=" & iSelectedProductID
                Dim drProduct() As DataRow = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & iSelectedProductID)
                Dim iProductClassID As Integer = 0
                If Not drProduct Is Nothing AndAlso drProduct.Length > 0 Then
                    iProductClassID = drProduct(0).Item("ProductClassID")
                End If
                dtClassTracking.DefaultView.RowFilter = "ProductClassID=" & iProductClassID
                frmTrackableItem.SetTrackableData(sSelectedProductName, dtTrackableItems, dtClassTracking)

                frmTrackableItem.ShowDialog(Me)

                If frmTrackableItem.DialogResult = System.Windows.Forms.DialogResult.OK Then
                    Me.Close()
                End If
            Else
                ' Rights are checked again here through VerifyUserRight, not through the session
                ' function table used in Load. The buttons are updated to match before anything
                ' opens.
                If Not frmUserRightsValidate.VerifyUserRight(FunctionTypes.Product_Setup_Maintenance, UserPrivileges.View, cSession.LogedInEmployeeID, False) Then
                    btnNewBlank.Enabled = False
                    btnNewCopy.Enabled = False
                    btnSelect.Enabled = False
                    tssbExport.Enabled = False
                    btnImport.Enabled = False
                    Exit Sub
                Else
                    btnNewBlank.Enabled = True
                    btnNewCopy.Enabled = True
                    btnSelect.Enabled = True
                    tssbExport.Enabled = True
                    btnImport.Enabled = True
                End If
                Dim cur As CurrencyManager = CType(Me.BindingContext(CType(dgvResults.DataSource, DataView)), CurrencyManager)

                Dim iSelctedProductID As Integer = CType(cur.Current, DataRowView).Item("ProductID")
                Dim sProductName As String = CType(cur.Current, DataRowView).Item("Name")
                Dim iSelectedProductTypeID As Integer = CType(cur.Current, DataRowView).Item("ProductTypeID")

                ' RepairStock products are never opened from a double-click; for them the click
                ' does nothing.
                If iSelectedProductTypeID <> ProductTypes.RepairStock Then
                    OpenProductFromWebApplication(iSelctedProductID, iSelectedProductTypeID)
                End If

                Return
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Enter runs the search directly through the click handler; other keys pass through untouched.
    ''' </summary>
    Private Sub txtSearchString_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchString.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    btnSearch_Click(Nothing, Nothing)
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The export handlers share one pattern: set bDisplayProductFinancialDetails, run the export,
    ''' restore the cursor. The export methods rethrow, so their errors surface here as an
    ''' exclamation message.
    ''' </summary>
    Private Sub tsmiExportSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExportSelection.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            bDisplayProductFinancialDetails = False
            OnExportSelection()
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub
    Private Sub tsmiExportAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExportAll.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            bDisplayProductFinancialDetails = False
            OnExportAll()
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub
    Private Sub tsmiExportBlank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExportBlank.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            bDisplayProductFinancialDetails = False
            OnExportBlank()
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' OnImport opens the import form non-modally, so the cursor is restored as soon as that form
    ''' is shown, not when the import finishes.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            OnImport()
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the category list for the chosen department. It fetches all categories, deletes
    ''' those whose DepartmentID differs, inserts the All row with ID 0 and rebinds. Department 0
    ''' keeps every category, while department 3 keeps only rows with DepartmentID 3. It always uses
    ''' ProductCategoryList, also for the purchase order owner whose first list came from
    ''' ProductCategoryTangibleList. It can fire while LoadLookUps binds cmbDepartment, and
    ''' LoadLookUps binds cmbProductCategory afterwards. Errors are swallowed.
    ''' </summary>
    Private Sub cmbDepartment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDepartment.SelectedIndexChanged
        Try
            Dim dr As DataRow
            Dim iDepatmentID As Integer = cmbDepartment.SelectedValue
            Dim dsProductCategories As DataSet = oWS.ProductCategoryList(0, cSession.DealerCode)
            If iDepatmentID <> 0 Then
                For Each dr1 As DataRow In dsProductCategories.Tables(0).Rows
                    If dr1.Item("DepartmentID") <> iDepatmentID Then
                        dr1.Delete()
                    End If
                Next
            End If
            dr = dsProductCategories.Tables(0).NewRow
            dr.Item("ProductCategoryID") = 0
            dr.Item("Name") = TranslateText("<< All >>", "")
            dsProductCategories.Tables(0).Rows.InsertAt(dr, 0)
            With cmbProductCategory
                .DataSource = dsProductCategories.Tables(0)
                .ValueMember = "ProductCategoryID"
                .DisplayMember = "Name"
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes each grid cell's value, which pushes through to the Selected column of the bound
    ''' rows. It is reachable only when that column exists, because Load hides the box otherwise.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        Try
            If dgvResults.DataSource Is Nothing Then Exit Sub
            If dgvResults.RowCount = 0 Then Exit Sub

            If chkSelectAll.Checked Then
                For Each dr As DataGridViewRow In dgvResults.Rows
                    dr.Cells("Selected").Value = True
                Next
            Else
                For Each dr As DataGridViewRow In dgvResults.Rows
                    dr.Cells("Selected").Value = False
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub tssbExport_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tssbExport.ButtonClick
        Try
            Me.Cursor = cSession.BusyMousePointer
            OnExportSelection()
            bDisplayProductFinancialDetails = False
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub
    Private Sub tsmiExportSelectionFinancial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExportSelectionFinancial.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            bDisplayProductFinancialDetails = True
            OnExportSelection()
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub
    Private Sub tsmiExportAllFinancial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExportAllFinancial.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            bDisplayProductFinancialDetails = True
            OnExportAll()
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Builds a fixed column set; AutoGenerateColumns is off, so other result columns never show.
    ''' The owner and the dealer-price flag decide the two optional columns, so this must run after
    ''' the owner is set and bShowDealerPrice is read. Full-row single selection leaves one current
    ''' row for btnSelect and the double-click handler to read.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try
            dgvResults.AllowUserToAddRows = False
            dgvResults.AutoGenerateColumns = False
            dgvResults.EnableHeadersVisualStyles = False
            dgvResults.ScrollBars = ScrollBars.Both
            dgvResults.RowHeadersVisible = True
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            With dgvResults.Columns
                .Clear()
                ' Added so that GetSelectedProductIDs can read ProductID from each grid row.
                .Add(AddDataGridViewColumn("ProductID", "ProductID", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                ' The frmSupplierSetup and frmGlobalPurchaseOrder checks exclude each other, so at
                ' most one check-box column is added.
                If TypeOf (Me.CalritroOwner) Is frmSupplierSetup Then
                    .Add(AddDataGridViewColumn("Select", "Selected", 50, DataGridViewContentAlignment.NotSet, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", System.Windows.Forms.DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                End If
                If TypeOf (Me.CalritroOwner) Is frmGlobalPurchaseOrder Then
                    .Add(AddDataGridViewColumn("Select", "Selected", 50, DataGridViewContentAlignment.NotSet, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", System.Windows.Forms.DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                End If
                .Add(AddDataGridViewColumn("Product Code", "ProductCode", 120, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Product Name", "Name", 265, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Product Category", "ProductCategory", 210, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Default Supplier", "DefaultSupplier", 80, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' The format is the currency symbol followed by ##0.00. With a symbol of $, a
                ' price of 1234.5 shows as $1234.50 and 0.5 shows as $0.50.
                .Add(AddDataGridViewColumn("Selling Price", "SellingPrice", 70, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol + "##0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                If bShowDealerPrice Then
                    .Add(AddDataGridViewColumn("Dealer Price", "DealerPrice", 70, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol + "##0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                End If
                .Add(AddDataGridViewColumn("Added Date", "CreatedDate", 80, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Active", "bIsActive", 50, DataGridViewContentAlignment.NotSet, True, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the five advanced-filter combos. Each list gets an All row inserted at index 0 with
    ''' key 0; the account code uses the string "0". DisplayMember and ValueMember are set before
    ''' DataSource so binding picks up the right columns. The owner decides which department and
    ''' category service calls run. On success mbLookupsLoaded becomes True; a failure shows a
    ''' message and leaves it False.
    ''' </summary>
    Private Sub LoadLookUps()
        Try
            Dim dr As DataRow
            Dim ds As DataSet
            ds = oWS.ManufacturerList(0, cSession.DealerCode)
            dr = ds.Tables("tblManufacturer").NewRow
            dr.Item("Name") = TranslateText("<< All >>", "")
            dr.Item("ManufacturerID") = 0
            ds.Tables("tblManufacturer").Rows.InsertAt(dr, 0)
            With cmbManufacturer
                .DisplayMember = "Name"
                .ValueMember = "ManufacturerID"
                .DataSource = ds.Tables("tblManufacturer")
                .SelectedIndex = 0
            End With
            dr = Nothing
            ds = Nothing
            If TypeOf (Me.CalritroOwner) Is frmGlobalPurchaseOrder Then
                ds = oWS.DepartmentList(False, cSession.DealerCode)
                dr = ds.Tables("tblDepartment").NewRow
                dr.Item("DepartmentID") = 0
                dr.Item("Name") = TranslateText("<< All >>", "")
                ds.Tables("tblDepartment").Rows.InsertAt(dr, 0)
                ' The default view is sorted by Name and the combo binds through that view.
                ' SelectedIndex 0 therefore picks whichever row sorts first, not necessarily the
                ' inserted row.
                ds.Tables("tblDepartment").DefaultView.Sort = "Name"
                With cmbDepartment
                    .DisplayMember = "Name"
                    .ValueMember = "DepartmentID"
                    .DataSource = ds.Tables("tblDepartment")
                    .SelectedIndex = 0
                End With
                dr = Nothing
                ds = Nothing
            Else
                ds = oWS.DepartmentList(cSession.DealerCode)
                dr = ds.Tables("tblDepartment").NewRow
                dr.Item("DepartmentID") = 0
                dr.Item("Name") = TranslateText("<< All >>", "")
                ds.Tables("tblDepartment").Rows.InsertAt(dr, 0)
                ds.Tables("tblDepartment").DefaultView.Sort = "Name"
                With cmbDepartment
                    .DisplayMember = "Name"
                    .ValueMember = "DepartmentID"
                    .DataSource = ds.Tables("tblDepartment")
                    .SelectedIndex = 0
                End With
                dr = Nothing
                ds = Nothing
            End If
            If TypeOf (Me.CalritroOwner) Is frmGlobalPurchaseOrder Then
                ds = oWS.ProductCategoryTangibleList(0, cSession.CountryID, 0, cSession.DealerCode)
                dr = ds.Tables("tblProductCategory").NewRow
                dr.Item("ProductCategoryID") = 0
                dr.Item("Name") = TranslateText("<< All >>", "")
                ds.Tables("tblProductCategory").Rows.InsertAt(dr, 0)
                With cmbProductCategory
                    .DisplayMember = "Name"
                    .ValueMember = "ProductCategoryID"
                    .DataSource = ds.Tables("tblProductCategory")
                    .SelectedIndex = 0
                End With
                dr = Nothing
                ds = Nothing
            Else
                ds = oWS.ProductCategoryList(0, cSession.DealerCode)
                dr = ds.Tables("tblProductCategory").NewRow
                dr.Item("ProductCategoryID") = 0
                dr.Item("Name") = TranslateText("<< All >>", "")
                ds.Tables("tblProductCategory").Rows.InsertAt(dr, 0)
                With cmbProductCategory
                    .DisplayMember = "Name"
                    .ValueMember = "ProductCategoryID"
                    .DataSource = ds.Tables("tblProductCategory")
                    .SelectedIndex = 0
                End With
                dr = Nothing
                ds = Nothing
            End If
            ds = oWS.SupplierList(-1, cSession.DealerCode)
            dr = ds.Tables("tblSupplier").NewRow
            dr.Item("SupplierID") = 0
            dr.Item("Name") = TranslateText("<< All >>", "")
            ds.Tables("tblSupplier").Rows.InsertAt(dr, 0)
            With cmbSupplier
                .DisplayMember = "Name"
                .ValueMember = "SupplierID"
                .DataSource = ds.Tables("tblSupplier")
                .SelectedIndex = 0
            End With
            dr = Nothing
            ds = Nothing
            ds = oWS.AccountCodeSelect("", "", cSession.DealerCode)
            If Not ds Is Nothing Then
                For Each dr1 As DataRow In ds.Tables(0).Rows
                    ' Keeps only account codes whose AccountTypeID is 7; the others are deleted
                    ' before the All row is added.
                    If dr1.Item("AccountTypeID") <> 7 Then
                        dr1.Delete()
                    End If
                Next
            End If
            dr = ds.Tables("tblAccountCode").NewRow
            ' Search turns the "0" key back into an empty string before calling the service.
            dr.Item("AccountCode") = "0"
            dr.Item("Name") = TranslateText("<< All >>", "")
            ds.Tables("tblAccountCode").Rows.InsertAt(dr, 0)
            With cmbAccountCode
                .DisplayMember = "Name"
                .ValueMember = "AccountCode"
                .DataSource = ds.Tables("tblAccountCode")
                .SelectedIndex = 0
            End With
            dr = Nothing
            ds = Nothing
            ' Preselects the caller's supplier for repair orders. This runs after binding so that
            ' SelectedValue can find the key.
            If TypeOf (CalritroOwner) Is Calritro.View.Repair.frmRepairOrder Then
                If iSupplierID > 0 Then
                    cmbSupplier.SelectedValue = iSupplierID
                End If
            End If
            mbLookupsLoaded = True
        Catch ex As Exception
            mbLookupsLoaded = False
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub Search()
        Try
            Dim dv As New DataView
            Dim iNumberOfRecordsInTable As Integer
            Dim iPageSize As Integer
            Dim iRecordsCount As Integer
            mdsSearchResults = New DataSet

            If TypeOf (CalritroOwner) Is frmGlobalPurchaseOrder Then
                ' PO-for-sale-order mode passes SaleOrderIDsForPO and omits the extra flag
                ' arguments that the other calls take.
                If IsPOForSO Then
                    mdsSearchResults = oWS.ProductSearchForSaleOrderPO(txtSearchString.Text.Trim, cmbSupplier.SelectedValue, IIf(cmbAccountCode.SelectedValue = "0", "", cmbAccountCode.SelectedValue), chkIncludeinactive.Checked, cmbProductCategory.SelectedValue, cmbDepartment.SelectedValue, cmbManufacturer.SelectedValue, cSession.LogedInSiteID, True, SaleOrderIDsForPO, cSession.DealerCode)
                Else
                    mdsSearchResults = oWS.ProductSearchForProductSetup(txtSearchString.Text.Trim, cmbSupplier.SelectedValue, IIf(cmbAccountCode.SelectedValue = "0", "", cmbAccountCode.SelectedValue), chkIncludeinactive.Checked, cmbProductCategory.SelectedValue, cmbDepartment.SelectedValue, cmbManufacturer.SelectedValue, False, cSession.LogedInSiteID, True, cSession.DealerCode)
                End If
            ElseIf TypeOf (CalritroOwner) Is Calritro.View.Repair.frmRepairOrder Then
                mdsSearchResults = oWS.ProductSearchForRepairProducts(txtSearchString.Text.Trim, cmbSupplier.SelectedValue, IIf(cmbAccountCode.SelectedValue = "0", "", cmbAccountCode.SelectedValue), chkIncludeinactive.Checked, cmbProductCategory.SelectedValue, cmbDepartment.SelectedValue, cmbManufacturer.SelectedValue, False, cSession.LogedInSiteID, True, True, iProductTypeID, cSession.DealerCode)
            Else
                mdsSearchResults = oWS.ProductSearchForProductSetup(txtSearchString.Text.Trim, cmbSupplier.SelectedValue, IIf(cmbAccountCode.SelectedValue = "0", "", cmbAccountCode.SelectedValue), chkIncludeinactive.Checked, cmbProductCategory.SelectedValue, cmbDepartment.SelectedValue, cmbManufacturer.SelectedValue, False, cSession.LogedInSiteID, cSession.DealerCode)
            End If
            If TypeOf (CalritroOwner) Is frmSupplierSetup Then
                Dim drSuppliers() As DataRow = mdsProductSupplier.Tables("tblProductSupplier").Select("bActive=1")
                For iCount As Integer = 0 To drSuppliers.Length - 1
                    Dim drCurrent As DataRow = drSuppliers(iCount)
                    If mdsSearchResults.Tables("tblProductSearch").Select("ProductID =" & drCurrent.Item("ProductID")).Length > 0 Then
                        mdsSearchResults.Tables("tblProductSearch").Select("ProductID =" & drCurrent.Item("ProductID"))(0).Item("Selected") = 1
                    End If
                Next
            End If
            If TypeOf (CalritroOwner) Is frmGlobalPurchaseOrder Then
                If (Not mdtProduct Is Nothing) AndAlso mdtProduct.Rows.Count > 0 Then
                    Dim drSelected() As DataRow = mdtProduct.Select("bActive=1")
                    For iCount As Integer = 0 To drSelected.Length - 1
                        Dim drCurrent As DataRow = drSelected(iCount)
                        If mdsSearchResults.Tables("tblProductSearch").Select("ProductID =" & drCurrent.Item("ProductID")).Length > 0 Then
                            mdsSearchResults.Tables("tblProductSearch").Select("ProductID =" & drCurrent.Item("ProductID"))(0).Item("Selected") = 1
                        End If
                    Next
                End If
            End If
            dv = mdsSearchResults.Tables("tblProductSearch").DefaultView
            dv.Sort = "Name"
            dgvResults.DataSource = dv
            If TypeOf (CalritroOwner) Is frmSupplierSetup Then
                GridStylingSetEditableColor(dgvResults)
            End If
            ' In PO-for-sale-order mode the count comes from the tblProductSearch rows, after
            ' checking only that the first table has rows. The other modes read RecordsCount from
            ' tblProductSearch1.
            If TypeOf (CalritroOwner) Is frmGlobalPurchaseOrder AndAlso IsPOForSO Then
                If Not mdsSearchResults Is Nothing AndAlso mdsSearchResults.Tables.Count > 0 AndAlso Not mdsSearchResults.Tables(0) Is Nothing AndAlso mdsSearchResults.Tables(0).Rows.Count > 0 Then
                    iNumberOfRecordsInTable = mdsSearchResults.Tables("tblProductSearch").Rows.Count
                    lblSearchResults.Text = ""
                    lblSearchResults.Text = iNumberOfRecordsInTable.ToString + " product(s) found, "
                    If NumberOfRecordsToBeDisplayed < iNumberOfRecordsInTable Then
                        lnkShowAll.Visible = True
                        lnkShowAll.Enabled = True
                    Else
                        lnkShowAll.Visible = True
                        lnkShowAll.Enabled = False
                    End If
                    iRecordsCount = iNumberOfRecordsInTable
                    ' The displayed count is the smaller of the total and the page size. With
                    ' NumberOfRecordsToBeDisplayed at 100, 250 results give "250 product(s) found,
                    ' 100 product(s) displayed" with Show All enabled. 40 results give 40 and 40,
                    ' with the link visible but disabled.
                    iPageSize = IIf(iRecordsCount < NumberOfRecordsToBeDisplayed, iRecordsCount, NumberOfRecordsToBeDisplayed)
                    lblSearchResults.Text += iPageSize & " " & TranslateText("product(s) displayed. (Click ‘Show All’ to display the rest of the products.)", "")
                End If
            Else
                lblSearchResults.Text = ""
                ' Only the second part of the label goes through TranslateText; the found-count
                ' text stays untranslated.
                lblSearchResults.Text = mdsSearchResults.Tables("tblProductSearch1").Rows(0).Item("RecordsCount") & " product(s) found, "
                If NumberOfRecordsToBeDisplayed < mdsSearchResults.Tables("tblProductSearch1").Rows(0).Item("RecordsCount") Then
                    lnkShowAll.Visible = True
                    lnkShowAll.Enabled = True
                Else
                    lnkShowAll.Visible = True
                    lnkShowAll.Enabled = False
                End If
                iRecordsCount = mdsSearchResults.Tables("tblProductSearch1").Rows(0).Item("RecordsCount")
                iPageSize = IIf(iRecordsCount < NumberOfRecordsToBeDisplayed, iRecordsCount, NumberOfRecordsToBeDisplayed)
                lblSearchResults.Text += iPageSize & " " & TranslateText("product(s) displayed. (Click ‘Show All’ to display the rest of the products.)", "")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes grid ticks back into the caller's tblProductSupplier. An existing row for an unticked
    ''' product gets bActive 0, and an existing row for a ticked product is left as it is. A ticked
    ''' product with no row gets a new active row for iSupplierID and the session country, with no
    ''' supplier code or price, not marked as default. Products outside the current results are not
    ''' touched. For example, with rows for 12 and 40, results 12, 40 and 55, and 12 and 55 ticked:
    ''' 40 is deactivated, 12 is unchanged and 55 is added.
    ''' </summary>
    Private Sub SetProductSupplier()
        Try
            For Each dr As DataRow In mdsSearchResults.Tables("tblProductSearch").Rows
                If mdsProductSupplier.Tables("tblProductSupplier").Select("ProductID=" & dr.Item("ProductID")).Length > 0 Then
                    ' A DBNull tick counts as unticked.
                    If IIf(IsDBNull(dr.Item("Selected")), 0, dr.Item("Selected")) = 1 Then
                        'do nothing
                    Else
                        Dim dr1 As DataRow = mdsProductSupplier.Tables("tblProductSupplier").Select("ProductID=" & dr.Item("ProductID"))(0)
                        dr1.Item("bActive") = 0
                    End If
                Else
                    If IIf(IsDBNull(dr.Item("Selected")), 0, dr.Item("Selected")) = 1 Then
                        Dim drNewRow As DataRow = mdsProductSupplier.Tables("tblProductSupplier").NewRow
                        mdsProductSupplier.Tables("tblProductSupplier").Rows.Add(drNewRow)
                        drNewRow.Item("ProductID") = dr.Item("ProductID")
                        drNewRow.Item("SupplierID") = iSupplierID
                        drNewRow.Item("CountryID") = cSession.CountryID
                        drNewRow.Item("bActive") = True
                        drNewRow.Item("SupplierProductCode") = DBNull.Value
                        drNewRow.Item("SupplierPrice") = DBNull.Value
                        drNewRow.Item("ProductName") = dr.Item("Name")
                        drNewRow.Item("bDefaultSupplier") = False
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the name in the cached tblProduct. With no match the function ends without Return
    ''' and yields Nothing; on an error it shows a message and also yields Nothing.
    ''' </summary>
    Private Function GetProductName(ByVal iProductID As Integer) As String
        Try
            If cSession.dsCache.Tables("tblProduct").Select("ProductID=" & iProductID).Length > 0 Then
                Return CType(cSession.dsCache.Tables("tblProduct").Select("ProductID=" & iProductID)(0).Item("Name"), String)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Tints every editable cell with EditableGridColumnColour. It clones the cell's style, changes
    ''' BackColor and applies the clone back, so the cell's other style settings are kept. Read-only
    ''' cells keep their colour. It works on existing rows, so it is called after the grid is bound.
    ''' </summary>
    Public Sub GridStylingSetEditableColor(ByRef dgv As DataGridView)
        Try
            For Each dgvr As DataGridViewRow In dgv.Rows
                For Each dgvc As DataGridViewCell In dgvr.Cells
                    If dgvc.ReadOnly = False Then
                        Dim dgvcs As DataGridViewCellStyle
                        dgvcs = dgvc.Style.Clone()
                        dgvcs.BackColor = mCommon.EditableGridColumnColour
                        dgvc.Style.ApplyStyle(dgvcs)
                    End If
                Next
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Reconciles ticks with the caller's product table. Ticked products that have a row are
    ''' reactivated, and unticked products that have a row get bActive 0. Ticked products without a
    ''' row are added with ID, name and bActive 1. Products outside the current results are
    ''' untouched. mdtProduct must not be Nothing here, or the first Select throws into the catch.
    ''' </summary>
    Private Sub SetProducts()
        Try
            For Each dr As DataRow In mdsSearchResults.Tables("tblProductSearch").Rows
                If mdtProduct.Select("ProductID=" & dr.Item("ProductID")).Length > 0 Then
                    If IIf(IsDBNull(dr.Item("Selected")), 0, dr.Item("Selected")) = 1 Then
                        Dim drExisting() As DataRow = mdtProduct.Select("ProductID=" & dr.Item("ProductID"))
                        If Not drExisting Is Nothing AndAlso drExisting.Length > 0 Then
                            ' bActive is stored as 1 or 0 and read through CBool, so 0 and False
                            ' both count as inactive.
                            If Not CBool(drExisting(0).Item("bActive")) Then
                                drExisting(0).Item("bActive") = 1
                            End If
                        End If
                    Else
                        Dim dr1 As DataRow = mdtProduct.Select("ProductID=" & dr.Item("ProductID"))(0)
                        dr1.Item("bActive") = 0
                    End If
                Else
                    If IIf(IsDBNull(dr.Item("Selected")), 0, dr.Item("Selected")) = 1 Then
                        Dim drNewRow As DataRow = mdtProduct.NewRow
                        mdtProduct.Rows.Add(drNewRow)
                        drNewRow.Item("ProductID") = dr.Item("ProductID")
                        drNewRow.Item("Name") = dr.Item("Name")
                        drNewRow.Item("bActive") = 1
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Works like SetProducts, except that unticked products are never deactivated. It only adds or
    ''' reactivates, so earlier choices survive a search in which they appear unticked.
    ''' </summary>
    Private Sub SetProductsForSO()
        Try
            For Each dr As DataRow In mdsSearchResults.Tables("tblProductSearch").Rows
                If mdtProduct.Select("ProductID=" & dr.Item("ProductID")).Length > 0 Then
                    If IIf(IsDBNull(dr.Item("Selected")), 0, dr.Item("Selected")) = 1 Then
                        Dim drExisting() As DataRow = mdtProduct.Select("ProductID=" & dr.Item("ProductID"))
                        If Not drExisting Is Nothing AndAlso drExisting.Length > 0 Then
                            If Not CBool(drExisting(0).Item("bActive")) Then
                                drExisting(0).Item("bActive") = 1
                            End If
                        End If
                    End If
                Else
                    If IIf(IsDBNull(dr.Item("Selected")), 0, dr.Item("Selected")) = 1 Then
                        Dim drNewRow As DataRow = mdtProduct.NewRow
                        mdtProduct.Rows.Add(drNewRow)
                        drNewRow.Item("ProductID") = dr.Item("ProductID")
                        drNewRow.Item("Name") = dr.Item("Name")
                        drNewRow.Item("bActive") = 1
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Exports every product of the logged-in site. It requests template data with Option 0 and the
    ''' site ID, fetches the workbook bytes for ObjectID 1, asks for a file name, writes the
    ''' workbook template and fills it through ImportExportExcel. An error result or an empty list
    ''' from either service ends the method with no message, and a cancelled save dialog does the
    ''' same. Exceptions are rethrown to the menu handler.
    ''' </summary>
    Private Sub OnExportAll()
        Try
            Dim productTemplateResult As wsStockAPI.BusinessObjectOutOfProductTemplate = oWsStockAPI.ProductTemplateDataSelect(New wsStockAPI.ProductTemplateSearchParam With {.[Option] = 0, .SiteID = cSession.LogedInSiteID}, AuthWsStock)
            If Not productTemplateResult.IsError AndAlso Not productTemplateResult.BusinessObjectList Is Nothing Then
                Dim templateResult As wsUtilityAPI.BusinessObjectOutOfImportExportTemplates = oWsUtilityAPI.ImportExportTemplatesSelect(New wsUtilityAPI.ImportExportTemplates With {.ObjectID = 1}, AuthWsUtility)
                If Not templateResult.IsError AndAlso Not templateResult.BusinessObjectList Is Nothing AndAlso templateResult.BusinessObjectList.Length > 0 Then
                    Dim templateBytes As Byte() = templateResult.BusinessObjectList(0).Template
                    If templateBytes Is Nothing Then
                        mCommon.MsgBox(TranslateText("No template found!, cannot export without a template", String.Empty), MsgBoxStyle.Exclamation, "calritro connect")
                        Exit Sub
                    End If
                    Dim excelExport As New ImportExportExcel
                    Dim sFileName As String = GetExportFileName()
                    If Not String.IsNullOrEmpty(sFileName) Then
                        Dim sExtension As String = Path.GetExtension(sFileName)
                        Dim sFileNameOnly As String = Path.GetFileNameWithoutExtension(sFileName)
                        Dim sTempFileName As String = String.Empty
                        ' For .xlsx the template bytes go to a temporary .xls named after the
                        ' chosen file, and that path is passed on as the source. For example,
                        ' choosing Products.xlsx writes Products.xls in the temp folder. For any
                        ' other extension the bytes go straight to the chosen file. Under Option
                        ' Compare Text the comparison ignores case, so .XLSX takes the same path.
                        If sExtension = ".xlsx" Then
                            sTempFileName = String.Format("{0}{1}.xls", Path.GetTempPath(), sFileNameOnly)
                            excelExport.GetExcelFromByteArray(sTempFileName, templateBytes)
                        Else
                            excelExport.GetExcelFromByteArray(sFileName, templateBytes)
                        End If
                        Dim productTemplate As wsStockAPI.ProductTemplate = productTemplateResult.BusinessObjectList(0)
                        If Not productTemplate Is Nothing Then
                            ' The rights read at load and the financial flag set by the handler
                            ' decide which column groups the template shows.
                            productTemplate.DisplayManufacturer = bManufacturer
                            productTemplate.DisplayProductCategory = bProductCategory
                            productTemplate.DisplayProductDepartment = bProductDepartment
                            productTemplate.DisplayProductFinancialDetails = bDisplayProductFinancialDetails
                            Dim bExported As Boolean = False
                            ' An extension other than .xls or .xlsx reaches neither call, so
                            ' bExported stays False and the failure message shows.
                            If sExtension = ".xlsx" Then
                                bExported = excelExport.ExportProductTemplate(sFileName, productTemplate, sTempFileName)
                            ElseIf sExtension = ".xls" Then
                                bExported = excelExport.ExportProductTemplate(sFileName, productTemplate, "")
                            End If
                            If bExported Then
                                mCommon.MsgBox("Successfully Exported", MsgBoxStyle.Information, "calritro connect")
                            Else
                                mCommon.MsgBox("Failed to Export", MsgBoxStyle.Critical, "calritro connect")
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Produces an empty import template, using Option -1 and no site ID. The workbook and save
    ''' flow is the same as in OnExportAll, including the silent exits.
    ''' </summary>
    Private Sub OnExportBlank()
        Try
            Dim productTemplateResult As wsStockAPI.BusinessObjectOutOfProductTemplate = oWsStockAPI.ProductTemplateDataSelect(New wsStockAPI.ProductTemplateSearchParam With {.[Option] = -1}, AuthWsStock)
            If Not productTemplateResult.IsError AndAlso Not productTemplateResult.BusinessObjectList Is Nothing Then
                Dim templateResult As wsUtilityAPI.BusinessObjectOutOfImportExportTemplates = oWsUtilityAPI.ImportExportTemplatesSelect(New wsUtilityAPI.ImportExportTemplates With {.ObjectID = 1}, AuthWsUtility)
                If Not templateResult.IsError AndAlso Not templateResult.BusinessObjectList Is Nothing AndAlso templateResult.BusinessObjectList.Length > 0 Then
                    Dim templateBytes As Byte() = templateResult.BusinessObjectList(0).Template
                    If templateBytes Is Nothing Then
                        mCommon.MsgBox(TranslateText("No template found!, cannot export without a template", String.Empty), MsgBoxStyle.Exclamation, "calritro connect")
                        Exit Sub
                    End If
                    Dim excelExport As New ImportExportExcel
                    Dim sFileName As String = GetExportFileName()
                    If Not String.IsNullOrEmpty(sFileName) Then
                        Dim sExtension As String = Path.GetExtension(sFileName)
                        Dim sFileNameOnly As String = Path.GetFileNameWithoutExtension(sFileName)
                        Dim sTempFileName As String = String.Empty
                        If sExtension = ".xlsx" Then
                            sTempFileName = String.Format("{0}{1}.xls", Path.GetTempPath(), sFileNameOnly)
                            excelExport.GetExcelFromByteArray(sTempFileName, templateBytes)
                        Else
                            excelExport.GetExcelFromByteArray(sFileName, templateBytes)
                        End If
                        Dim productTemplate As wsStockAPI.ProductTemplate = productTemplateResult.BusinessObjectList(0)
                        If Not productTemplate Is Nothing Then
                            productTemplate.DisplayManufacturer = bManufacturer
                            productTemplate.DisplayProductCategory = bProductCategory
                            productTemplate.DisplayProductDepartment = bProductDepartment
                            productTemplate.DisplayProductFinancialDetails = bDisplayProductFinancialDetails
                            Dim bExported As Boolean = False
                            If sExtension = ".xlsx" Then
                                bExported = excelExport.ExportProductTemplate(sFileName, productTemplate, sTempFileName)
                            ElseIf sExtension = ".xls" Then
                                bExported = excelExport.ExportProductTemplate(sFileName, productTemplate, "")
                            End If
                            If bExported Then
                                mCommon.MsgBox("Successfully Exported", MsgBoxStyle.Information, "calritro connect")
                            Else
                                mCommon.MsgBox("Failed to Export", MsgBoxStyle.Critical, "calritro connect")
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Exports only the products from GetSelectedProductIDs, sending their IDs with Option 1 and
    ''' the site ID. Without a Selected column every grid row counts as selected; with one, nothing
    ''' ticked means a prompt and no service call. The rest follows OnExportAll, though the
    ''' missing-template message differs.
    ''' </summary>
    Private Sub OnExportSelection()
        Try
            Dim productIDs As Integer() = GetSelectedProductIDs()
            If Not productIDs Is Nothing AndAlso productIDs.Length > 0 Then
                Dim productTemplateResult As wsStockAPI.BusinessObjectOutOfProductTemplate = oWsStockAPI.ProductTemplateDataSelect(New wsStockAPI.ProductTemplateSearchParam With {.[Option] = 1, .ProductIDs = productIDs, .SiteID = cSession.LogedInSiteID}, AuthWsStock)
                If Not productTemplateResult.IsError AndAlso Not productTemplateResult.BusinessObjectList Is Nothing Then
                    Dim templateResult As wsUtilityAPI.BusinessObjectOutOfImportExportTemplates = oWsUtilityAPI.ImportExportTemplatesSelect(New wsUtilityAPI.ImportExportTemplates With {.ObjectID = 1}, AuthWsUtility)
                    If Not templateResult.IsError AndAlso Not templateResult.BusinessObjectList Is Nothing AndAlso templateResult.BusinessObjectList.Length > 0 Then
                        Dim templateBytes As Byte() = templateResult.BusinessObjectList(0).Template
                        If templateBytes Is Nothing Then
                            mCommon.MsgBox(TranslateText("Template not found! Please contact calritro support", String.Empty), MsgBoxStyle.Exclamation, "calritro connect")
                            Exit Sub
                        End If
                        Dim excelExport As New ImportExportExcel
                        Dim sFileName As String = GetExportFileName()
                        If Not String.IsNullOrEmpty(sFileName) Then
                            Dim sExtension As String = Path.GetExtension(sFileName)
                            Dim sFileNameOnly As String = Path.GetFileNameWithoutExtension(sFileName)
                            Dim sTempFileName As String = String.Empty
                            If sExtension = ".xlsx" Then
                                sTempFileName = String.Format("{0}{1}.xls", Path.GetTempPath(), sFileNameOnly)
                                excelExport.GetExcelFromByteArray(sTempFileName, templateBytes)
                            Else
                                excelExport.GetExcelFromByteArray(sFileName, templateBytes)
                            End If
                            Dim productTemplate As wsStockAPI.ProductTemplate = productTemplateResult.BusinessObjectList(0)
                            If Not productTemplate Is Nothing Then
                                productTemplate.DisplayManufacturer = bManufacturer
                                productTemplate.DisplayProductCategory = bProductCategory
                                productTemplate.DisplayProductDepartment = bProductDepartment
                                productTemplate.DisplayProductFinancialDetails = bDisplayProductFinancialDetails
                                Dim bExported As Boolean = False
                                If sExtension = ".xlsx" Then
                                    bExported = excelExport.ExportProductTemplate(sFileName, productTemplate, sTempFileName)
                                ElseIf sExtension = ".xls" Then
                                    bExported = excelExport.ExportProductTemplate(sFileName, productTemplate, "")
                                End If
                                If bExported Then
                                    mCommon.MsgBox("Successfully Exported", MsgBoxStyle.Information, "calritro connect")
                                Else
                                    mCommon.MsgBox("Failed to Export", MsgBoxStyle.Critical, "calritro connect")
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                mCommon.MsgBox("Please Select Product/s prior to export", MsgBoxStyle.Exclamation, "calritro connect")
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Shows a save dialog limited to .xls and .xlsx and returns the chosen path. On cancel the
    ''' function ends without Return and yields Nothing, which the callers treat as a stop through
    ''' String.IsNullOrEmpty.
    ''' </summary>
    Private Function GetExportFileName() As String
        Try
            Dim sfdExport As New SaveFileDialog
            sfdExport.Title = "Save excel file"
            sfdExport.Filter = "Excel 97-2003 WorkBook|*.xls|Excel WorkBook|*.xlsx"
            sfdExport.FilterIndex = 0
            If sfdExport.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Dim sFileName As String = sfdExport.FileName
                sfdExport.RestoreDirectory = True
                sfdExport.Reset()
                sfdExport.Dispose()
                Return sFileName
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Collects product IDs from the grid rows: the ticked rows when a Selected column exists,
    ''' otherwise every row. Rows whose ProductID cell is null or empty are skipped. When nothing
    ''' qualifies it returns Nothing rather than an empty array, and OnExportSelection checks for
    ''' that. For example, three rows with the first and third ticked yield those two IDs in grid
    ''' order.
    ''' </summary>
    Private Function GetSelectedProductIDs() As Integer()
        Dim productIDs As Integer() = Nothing
        Try
            If Not dgvResults.DataSource Is Nothing AndAlso dgvResults.Rows.Count > 0 Then
                Dim lstProductIDs As New List(Of Integer)
                Dim bHasSelectColumn As Boolean = dgvResults.Columns.Contains("Selected")
                For Each dgvr As DataGridViewRow In dgvResults.Rows
                    If bHasSelectColumn Then
                        ' A null or empty tick counts as False. IIf evaluates both arguments, but
                        ' reading the cell twice has no side effect.
                        Dim bSelected As Boolean = IIf(Calritro.View.Common.Common.IsNullOrEmpty(dgvr.Cells("Selected").Value), False, dgvr.Cells("Selected").Value)
                        If bSelected Then
                            If Not Calritro.View.Common.Common.IsNullOrEmpty(dgvr.Cells("ProductID").Value) Then
                                lstProductIDs.Add(dgvr.Cells("ProductID").Value)
                            End If
                        End If
                    Else
                        If Not Calritro.View.Common.Common.IsNullOrEmpty(dgvr.Cells("ProductID").Value) Then
                            lstProductIDs.Add(dgvr.Cells("ProductID").Value)
                        End If
                    End If
                Next
                If lstProductIDs.Count > 0 Then
                    productIDs = lstProductIDs.ToArray()
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return productIDs
    End Function

    ''' <summary>
    ''' Opens the product import form non-modally unless FormLoaded finds one already among this
    ''' form's owned forms. In that case the existing form is restored and brought forward instead.
    ''' </summary>
    Private Sub OnImport()
        Try
            If FormLoaded("frmImportFile") Then Exit Sub
            Dim frmImport As New Calritro.View.Utility.frmImportFile
            frmImport.CalritroOwner = Me
            frmImport.ImportType = ImportExportTypes.Product
            frmImport.StartPosition = FormStartPosition.CenterScreen
            frmImport.Show()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Matches owned forms by Name, and under Option Compare Text the match ignores case. The first
    ''' match is restored from minimized or maximized, raised, and True is returned.
    ''' </summary>
    Private Function FormLoaded(ByVal FormName As String) As Boolean
        For Each frmOwned As Form In Me.OwnedForms
            If FormName = frmOwned.Name Then
                frmOwned.WindowState = FormWindowState.Normal
                frmOwned.BringToFront()
                Return True
            End If
        Next
        Return False
    End Function

#End Region

#Region "      Constructors Helper Methods      "
    ''' <summary>
    ''' For owners that need neither mdsProductSupplier nor mdtProduct. Load and
    ''' CreateGridColumnStyle read the owner form, so it must be set before the form loads.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' For the supplier setup owner: stores the caller's DataSet so that Search pre-ticks from it
    ''' and Select writes back into it. ByRef has no effect on that sharing, because the DataSet
    ''' object itself is shared.
    ''' </summary>
    Public Sub New(ByRef dsProductSupplier As DataSet)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mdsProductSupplier = dsProductSupplier
    End Sub

    ''' <summary>
    ''' For the purchase order owner: stores the caller's table, which Search pre-ticks from and
    ''' SetProducts updates.
    ''' </summary>
    Public Sub New(ByRef dtSeletedProducts As DataTable)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mdtProduct = dtSeletedProducts
    End Sub
#End Region

    Private Sub dgvResults_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellContentClick

    End Sub

    ''' <summary>
    ''' Re-runs Search on the given instance rather than on Me, using that form's current filters.
    ''' The result set is replaced, so ticks not yet written back by Select are dropped and the
    ''' pre-ticks are rebuilt from the caller data.
    ''' </summary>
    Public Sub updatePricesAfterSaving(ByVal objId As frmProductSearchNew)
        objId.Search()
    End Sub
End Class
