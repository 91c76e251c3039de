' Lets the user search repository products, select some, and pass that selection to a
' synchronizing dialog or a scheduling dialog. The constructor resolves the service address, and
' Load points Rws at it and fills the supplier, department and category lookups in a fixed order.
' Search runs LoadProductDetails, LoadVersionDb and BindProductDetails in turn, which leaves a
' filtered DataView over mdsMainProduct in the grid. Every selection lives in that table's
' bIsSelected column, and several handlers count it for the status label. Update checks the
' selection against the dealer limits in dsDealer, hands the selected rows to a waiting dialog,
' and afterwards shows a result dialog if iSynchronizingID has been set positive through its
' write-only property. Option Compare Text makes string comparisons in this file, such as the
' empty-address and empty-list tests, ignore case.
Option Compare Text

Public Class frmSynchronize

#Region "Declarations"
    ''' <summary>
    ''' Chooses which set of controls DisableControl enables. Empty and LoadHistory both unlock the
    ''' search criteria and differ only in the history and update buttons. SeachComplete locks the
    ''' criteria once a search has produced results.
    ''' </summary>
    Private Enum Mode
        Empty = 0
        SeachComplete
        LoadHistory
    End Enum
    ''' <summary>
    ''' Holds the last search result. Table 0 is keyed on ProductID and carries the flag columns
    ''' that LoadProductDetails adds. It is Nothing after Clear or after a failed search, so code
    ''' that reads Tables(0) needs a completed search first.
    ''' </summary>
    Private mdsMainProduct As DataSet
    ''' <summary>
    ''' Filled once by GetIPAddress in the constructor. It becomes the Url of Rws and is passed to
    ''' every child dialog. If it is left empty, Load closes the form.
    ''' </summary>
    Private msIPAddress As String
    ''' <summary>
    ''' Replaced by My.Settings.Repository at the start of Load, before any Rws call is made. It is
    ''' passed as the key argument of every repository service call in this form.
    ''' </summary>
    Private REPOSITORYKEY As String = "Repository"
    ''' <summary>
    ''' Set by LoadVersionDb after each search. BindProductDetails enables the update and schedule
    ''' buttons only when it is True.
    ''' </summary>
    Public bVersionCompatibility As Boolean
    ''' <summary>
    ''' Copied from chkDownloadRRP once at the end of GetDealerInfo. Later clicks on the checkbox do
    ''' not change it, although btnupdate_Click reads the checkbox directly.
    ''' </summary>
    Public bSynchronizeWithRRP As Boolean
    ''' <summary>
    ''' Repository service proxy. Load replaces its Url with msIPAddress before LoadLookups, so
    ''' every lookup and search goes to the address found for the dealer.
    ''' </summary>
    Private Rws As New Calritro.View.Common.ws.wsMain
    ''' <summary>
    ''' Starts True and is cleared only by GetDealerInfo, when the dealer's settings row allows
    ''' existing products to be synchronized.
    ''' </summary>
    Private bIsSynchronizeNewProductsOnly As Boolean = True
    ''' <summary>
    ''' Service-provider suppliers (type 1) from ListServiceProviders. ListSupplier uses it to
    ''' remove those suppliers from the other-suppliers combo and then sets it to Nothing, so
    ''' LoadLookups must call ListServiceProviders first.
    ''' </summary>
    Private dsServiceprovider As DataSet
    ''' <summary>
    ''' Product type list with an "All" row of ID 0 inserted at index 0. It is handed unchanged to
    ''' the waiting dialog on update.
    ''' </summary>
    Private dsProductType As DataSet
    ''' <summary>
    ''' Result set written through ResualtData and shown in the result dialog after an update. Clear
    ''' resets it.
    ''' </summary>
    Private mdsProductSynchronizingResult As DataSet
    ''' <summary>
    ''' The dealer settings returned by DealerInfo. Validate reads the per-sync and daily limits
    ''' from its tblDealer table, and DealerDS exposes it.
    ''' </summary>
    Private dsDealer As DataSet
    ''' <summary>
    ''' View over mdsMainProduct filtered by the name/code text, and the grid's data source.
    ''' SelectAll walks this view, so select-all changes only the rows that are currently visible.
    ''' </summary>
    Private dvSearchData As DataView
    ''' <summary>
    ''' Clear sets this to -1 and the SynchronizingID property writes it. After the waiting dialog
    ''' closes, a value above 0 is what makes btnupdate_Click show the results.
    ''' </summary>
    Private iSynchronizingID As Integer

#End Region

#Region "Properties & Methods"
    ''' <summary>
    ''' Public entry to Clear, so callers outside the form can drop the current search and
    ''' selection.
    ''' </summary>
    Public Sub ClearControls()
        Clear()
    End Sub
    Public WriteOnly Property SynchronizingID() As Integer
        Set(ByVal value As Integer)
            iSynchronizingID = value
        End Set
    End Property
    ''' <summary>
    ''' Write-only setter for the result set that btnupdate_Click passes to the result dialog.
    ''' </summary>
    Public WriteOnly Property ResualtData() As DataSet
        Set(ByVal value As DataSet)
            mdsProductSynchronizingResult = value
        End Set
    End Property
    ''' <summary>
    ''' Builds a new DataSet on each read, containing the current rows with bIsSelected = 1. When
    ''' nothing is selected it merges an empty clone instead, so Tables(0) always exists and callers
    ''' can test Rows.Count without a null check. A search must have run first.
    ''' </summary>
    Public ReadOnly Property SelectedProductDataset() As DataSet
        Get
            Dim ds As New DataSet
            Dim dRows() As DataRow
            ' CurrentRows leaves out the rows that LoadProductDetails marked deleted when it
            ' filtered by update mode.
            dRows = mdsMainProduct.Tables(0).Select("bIsSelected = 1", Nothing, DataViewRowState.CurrentRows)
            If dRows.Length > 0 Then
                ds.Merge(dRows)
            Else
                ' Clone copies only the schema. The result is one table with the search columns
                ' and zero rows.
                ds.Merge(mdsMainProduct.Tables(0).Clone)
            End If
            Return ds
        End Get
    End Property
    ''' <summary>
    ''' Exposes the dealer settings that GetDealerInfo loaded.
    ''' </summary>
    Public ReadOnly Property DealerDS() As DataSet
        Get
            Return Me.dsDealer
        End Get
    End Property
    ''' <summary>
    ''' The ByRef argument returns whether an address was found, so the caller can decide whether to
    ''' show the form. GetIPAddress runs after InitializeComponent and may show its own error
    ''' message before the form is displayed.
    ''' </summary>
    Public Sub New(ByRef ISIPAddressAvelable As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        ISIPAddressAvelable = GetIPAddress()
    End Sub
    ''' <summary>
    ''' Adds one month to the current time, formats it as day/month-name/year, and converts the text
    ''' back to a Date. The round trip drops the time of day, so the date picker gets midnight.
    ''' AddMonths clamps a day that the next month lacks to that month's last day.
    ''' </summary>
    Private Function EffectionDate() As Date
        Dim dt As Date = Now.AddMonths(1)

        EffectionDate = Format(dt, "dd/MMM/yyyy")
    End Function
    ''' <summary>
    ''' Asks the common service for the company list of the session's dealer code and takes the
    ''' trimmed address column of the first row. It returns True only when that value is non-empty.
    ''' With zero rows, an empty value or an exception it returns False and leaves msIPAddress
    ''' empty; an exception also shows its message.
    ''' </summary>
    Private Function GetIPAddress() As Boolean
        Try
            GetIPAddress = False
            msIPAddress = ""
            Dim dsWs As DataSet = Calritro.View.Common.Common.oWS.CompanyList(Calritro.View.Common.cSession.DealerCode)
            If dsWs.Tables(0).Rows.Count > 0 Then
                msIPAddress = Trim(dsWs.Tables(0).Rows(0)("SalestarIPAddress"))
                If msIPAddress <> "" Then
                    GetIPAddress = True
                    Exit Function
                End If
            End If
        Catch ex As Exception
            GetIPAddress = False
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function


#End Region

#Region "Private Methods"

    ''' <summary>
    ''' The order matters. GetDealerInfo sets the update-mode radios. ListServiceProviders must fill
    ''' dsServiceprovider before ListSupplier filters against it. LoadDepartment must bind
    ''' departments before LoadProductCategory reads the selected department. An exception in any
    ''' step skips every later step.
    ''' </summary>
    Private Sub LoadLookups()
        Try
            'Load Dealer Information 
            GetDealerInfo()

            'Load Product type
            ListProductType()

            'Load Service Providers
            ListServiceProviders()

            'Load Suppliers
            ListSupplier()

            'Load Deapartment
            LoadDepartment()

            'Load product category
            LoadProductCategory()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Fetches all product types (argument 0) and inserts an "All" row with ProductTypeID 0 at the
    ''' top. dsProductType refers to the same DataSet, so it gets the extra row too.
    ''' </summary>
    Private Sub ListProductType()
        Dim dr As DataRow
        Try
            Dim ds As DataSet = Rws.ProductTypeList(0, REPOSITORYKEY)
            dsProductType = ds
            dr = ds.Tables(0).NewRow
            dr("ProductTypeID") = 0
            dr("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
            ds.Tables(0).Rows.InsertAt(dr, 0)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Shows either the service-provider checklist panel or the supplier combo. It then calls
    ''' Clear, so switching supplier mode always throws away the current results and selection.
    ''' </summary>
    Private Sub SetSerchMode(ByVal IsServiceProvider As Boolean)

        If IsServiceProvider = True Then
            'Add service providers
            pnlServiceProviders.Visible = True
            cmbSupplierBy.Visible = False
            pnlServiceProviders.Visible = True
        Else
            'Add supplier
            cmbSupplierBy.Visible = True
            pnlServiceProviders.Visible = False
        End If
        Clear()
    End Sub
    ''' <summary>
    ''' Reads the dealer's synchronizing settings. If the table is missing or has no rows, the
    ''' product panel is hidden and "new products only" is checked. Null settings fall back to
    ''' new-only True, RRP False, and update button visible.
    ''' </summary>
    Private Sub GetDealerInfo()
        Try
            Dim ds As DataSet = Rws.DealerInfo(Calritro.View.Common.cSession.DealerCode, REPOSITORYKEY)

            dsDealer = ds

            If ds.Tables(0) Is Nothing Then
                pnlProduct.Visible = False
                rdoUpdateNewproducts.Checked = True
            ElseIf ds.Tables(0).Rows.Count = 0 Then
                pnlProduct.Visible = False
                rdoUpdateNewproducts.Checked = True
            Else
                ' A null new-only setting counts as True. The dealer then gets only the
                ' new-products option, and the panel holding the other choices stays hidden.
                If IIf(IsDBNull(ds.Tables(0).Rows(0).Item("IsSynchronizeNewProductsOnly")), True, ds.Tables(0).Rows(0).Item("IsSynchronizeNewProductsOnly")) Then
                    pnlProduct.Visible = False
                    rdoUpdateNewproducts.Checked = True
                    chkDownloadRRP.Checked = IIf(IsDBNull(ds.Tables(0).Rows(0).Item("IsSynchronizeWithRRP")), False, ds.Tables(0).Rows(0).Item("IsSynchronizeWithRRP"))
                    btnupdate.Visible = IIf(IsDBNull(ds.Tables(0).Rows(0).Item("AllowOnlineSynchronizing")), True, ds.Tables(0).Rows(0).Item("AllowOnlineSynchronizing"))
                Else
                    ' The dealer may also update existing products. The panel is shown and the
                    ' broadest mode, new and existing, is chosen.
                    bIsSynchronizeNewProductsOnly = False
                    pnlProduct.Visible = True
                    rdoUpdateNewandExistingproducts.Checked = True
                    If ds.Tables(0).Rows.Count > 0 Then
                        chkDownloadRRP.Checked = IIf(IsDBNull(ds.Tables(0).Rows(0).Item("IsSynchronizeWithRRP")), False, ds.Tables(0).Rows(0).Item("IsSynchronizeWithRRP"))
                        btnupdate.Visible = IIf(IsDBNull(ds.Tables(0).Rows(0).Item("AllowOnlineSynchronizing")), True, ds.Tables(0).Rows(0).Item("AllowOnlineSynchronizing"))
                    End If
                End If
            End If

            ' Runs after every branch. In the empty-settings branches the checkbox is not touched,
            ' so it keeps whatever state it already had.
            bSynchronizeWithRRP = chkDownloadRRP.Checked

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Fetches suppliers of type 0 and removes any whose SupplierID is also a service provider.
    ''' Rows.Find needs the returned table to have a primary key. An "All" row with ID 0 goes on
    ''' top, and SupplierIDList reads ID 0 as no supplier filter. There is no Try here, so errors
    ''' reach LoadLookups.
    ''' </summary>
    Private Sub ListSupplier()
        Dim ws As New Calritro.View.Common.ws.wsMain
        Dim ds As DataSet
        Dim iDr As DataRow
        Dim spr As DataRow
        ds = Rws.SupplierForSynchronizing(True, 0, Calritro.View.Common.cSession.DealerCode, REPOSITORYKEY)
        If dsServiceprovider IsNot Nothing Then
            For Each spr In dsServiceprovider.Tables(0).Rows
                iDr = ds.Tables(0).Rows.Find(spr("SupplierID"))
                If Not iDr Is Nothing Then
                    ds.Tables(0).Rows.Remove(iDr)
                End If
            Next
        End If
        Dim dr As DataRow
        dr = ds.Tables(0).NewRow
        dr("SupplierID") = 0
        dr("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
        ds.Tables(0).Rows.InsertAt(dr, 0)
        With cmbSupplierBy
            .DisplayMember = "Name"
            .ValueMember = "SupplierID"
            ' Binds by the table name tblSupplier. The removal and insert above used Tables(0), so
            ' both must refer to the same table.
            .DataSource = ds.Tables("tblSupplier")
            .SelectedIndex = 0
        End With
        ' After this, a second call would not remove service providers unless ListServiceProviders
        ' runs again first.
        dsServiceprovider = Nothing
    End Sub
    ''' <summary>
    ''' Fills the checklist with one unchecked cListItems per type-1 supplier, holding its ID and
    ''' name. SupplierIDList later reads the IDs of the checked items. Errors propagate to
    ''' LoadLookups.
    ''' </summary>
    Private Sub ListServiceProviders()
        Dim objItem As cListItems
        Dim dsSupplier As DataSet = Rws.SupplierForSynchronizing(True, 1, Calritro.View.Common.cSession.DealerCode, REPOSITORYKEY)
        dsServiceprovider = dsSupplier
        chlServiceProviders.Items.Clear()
        For Each dr As DataRow In dsServiceprovider.Tables("tblSupplier").Rows
            objItem = New cListItems
            With objItem
                .ID = dr("SupplierID")
                .Value = dr("Name")
            End With
            chlServiceProviders.Items.Add(objItem, False)
        Next
    End Sub
    ''' <summary>
    ''' Select with an empty filter and the sort "Name" returns every department in name order.
    ''' Merging those rows into a new DataSet keeps that order. A "&lt;Not Selected&gt;" row with ID
    ''' 0 is then placed first, and the search reads ID 0 as no department filter.
    ''' </summary>
    Private Sub LoadDepartment()
        Try
            Dim dr As DataRow
            Dim ds As New DataSet
            Dim dsDepartment As DataSet
            dsDepartment = Rws.DepartmentList(REPOSITORYKEY)

            ds.Merge(dsDepartment.Tables("tblDepartment").Select("", "Name"))

            dr = ds.Tables(0).NewRow
            ds.Tables(0).Rows.InsertAt(dr, 0)
            dr("DepartmentID") = 0
            dr("Name") = "<Not Selected>"

            With cmbDepartment
                .DisplayMember = "Name"
                .ValueMember = "DepartmentID"
                .DataSource = ds.Tables("tblDepartment")
                If ds.Tables("tblDepartment").Rows.Count > 0 Then .SelectedIndex = 0
            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Fetches every category (argument -1). When a real department is selected, it deletes the
    ''' categories of other departments so the combo lists only that department's categories. A
    ''' "&lt;Not Selected&gt;" row with ID 0 goes first, and the search reads 0 as no category
    ''' filter.
    ''' </summary>
    Private Sub LoadProductCategory()
        Try
            Dim dr As DataRow
            Dim ds As New DataSet
            Dim dsCategory As New DataSet
            Dim dsProductCategory As DataSet
            dsProductCategory = Rws.ProductCategoryList(-1, REPOSITORYKEY)
            ' A SelectedValue of Nothing converts to 0. So before departments are bound, or with
            ' "<Not Selected>" chosen, every category is kept. For example, with department 3
            ' selected, a category whose DepartmentID is 5 is deleted.
            Dim iDepartmentId As Integer = cmbDepartment.SelectedValue
            If iDepartmentId <> 0 Then
                For Each drNew As DataRow In dsProductCategory.Tables(0).Rows
                    If drNew("DepartmentID") <> iDepartmentId Then drNew.Delete()
                Next
            End If
            dr = dsProductCategory.Tables("tblProductCategory").NewRow
            dsProductCategory.Tables("tblProductCategory").Rows.InsertAt(dr, 0)
            dr("ProductCategoryID") = 0
            dr("Name") = "<Not Selected>"

            With cmbProductCategpry
                .DataSource = dsProductCategory.Tables("tblProductCategory")
                .DisplayMember = "Name"
                .ValueMember = "ProductCategoryID"
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Defines five grid columns by hand. AutoGenerateColumns is False, so the helper flag columns
    ''' that LoadProductDetails adds never appear in the grid. The first column is the bIsSelected
    ''' checkbox, which the dirty-state handler commits by column index 0.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = False
            dgvResults.AllowUserToDeleteRows = False
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.RowHeadersWidth = 22
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgvResults.Columns
                .Clear()

                .Add(mCommon.AddDataGridViewColumn("Select", "bIsSelected", 40, _
                         DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", _
                         Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                .Add(mCommon.AddDataGridViewColumn("Name", "Name", 280, _
                         DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", _
                         Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                .Add(mCommon.AddDataGridViewColumn("Product Code", "ProductCode", 120, _
                         DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", _
                         Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                .Add(mCommon.AddDataGridViewColumn("Description", "Description", 280, _
                         DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", _
                         Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                .Add(mCommon.AddDataGridViewColumn("Active", "bisActive", 50, _
                         DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.BoolColumn, "", _
                         Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' In service-provider mode it joins the IDs of the checked items in list order; checking the
    ''' items with IDs 4 and 9 gives "4,9", and checking none gives "". In other-suppliers mode it
    ''' returns "" for the "All" row (ID 0), otherwise the single selected ID. If neither radio is
    ''' checked it returns "".
    ''' </summary>
    Private Function SupplierIDList() As String
        If rdoServiceProviders.Checked = True Then
            Dim sIDList As String = ""
            Dim iCount As Integer = 0
            For Each objItem As cListItems In chlServiceProviders.Items
                ' iCount runs in step with the For Each so that GetItemChecked tests the same item
                ' that is being read.
                If chlServiceProviders.GetItemChecked(iCount) = True Then
                    If sIDList = "" Then
                        sIDList = objItem.ID
                    Else
                        sIDList = sIDList & "," & objItem.ID
                    End If
                End If
                iCount = iCount + 1
            Next
            SupplierIDList = sIDList
        ElseIf rdoOtherSuppliers.Checked = True Then
            If cmbSupplierBy.SelectedValue = 0 Then
                SupplierIDList = ""
            Else
                SupplierIDList = cmbSupplierBy.SelectedValue
            End If
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Runs the repository search and prepares the rows for selection. It picks a cut-off date,
    ''' searches, and keys the table on ProductID. It then adds flag columns, looks up which results
    ''' the dealer already has (in batches of IDs), and sets the flags. Finally it deletes rows that
    ''' the chosen update mode excludes. Any failure leaves mdsMainProduct Nothing.
    ''' </summary>
    Private Sub LoadProductDetails()
        Try
            Dim dcIsSelected As New DataColumn
            Dim dcWithCostDetails As New DataColumn
            Dim dcLocalProductID As New DataColumn
            Dim dcIsNewProduct As New DataColumn
            Dim dcbWithProductDetails As New DataColumn
            Dim dcFinancialDetails As New DataColumn
            ' The early default cut-off is used unless existing-only mode finds a stored import
            ' date. Its day and month are both 01, so the text parses the same under day-first and
            ' month-first cultures.
            Dim dtLastRepositorySynchronisedDetails As Date = CDate("01/01/1800")
            Dim ds As DataSet
            If rdoUpdateExistingproducts.Checked = True Then
                ' In existing-only mode, the ImportedDate of the first returned row, if not null,
                ' becomes the cut-off passed to the search.
                ds = Rws.LastRepositorySynchronisedDetails(2, Calritro.View.Common.cSession.DealerCode, REPOSITORYKEY)
                If ds IsNot Nothing Then
                    If ds.Tables(0).Rows.Count > 0 Then
                        If Not IsDBNull(ds.Tables(0).Rows(0).Item("ImportedDate")) Then
                            dtLastRepositorySynchronisedDetails = ds.Tables(0).Rows(0).Item("ImportedDate")
                        End If
                    End If
                End If
            End If
            ' Department and category pass 0 when "<Not Selected>" is chosen. The supplier
            ' argument is the comma list, a single ID, or "" from SupplierIDList.
            mdsMainProduct = Rws.ProductSynchronisingSearch(Trim(txtproduct.Text), SupplierIDList(), 0, 0, 0, chkActive.Checked, dtLastRepositorySynchronisedDetails, Calritro.View.Common.cSession.DealerCode, cmbDepartment.SelectedValue, cmbProductCategpry.SelectedValue, REPOSITORYKEY)
            Dim pk(0) As DataColumn
            pk(0) = mdsMainProduct.Tables(0).Columns("ProductID")
            pk(0).AutoIncrement = True
            ' Setting the primary key makes ProductID unique. If the search returns duplicate IDs,
            ' this throws and the Catch clears the results.
            mdsMainProduct.Tables(0).PrimaryKey = pk
            ' Columns added with a DefaultValue fill the rows that already exist. Every result
            ' therefore starts unselected, without cost details, and marked new with product and
            ' financial details. Because the column type is Byte, Booleans written later are
            ' stored as 1 or 0, which is what the "bIsSelected = 1" filters depend on.
            With dcIsSelected
                .ColumnName = "bIsSelected"
                .DataType = System.Type.GetType("System.Byte")
                .DefaultValue = 0
                mdsMainProduct.Tables(0).Columns.Add(dcIsSelected)
            End With
            With dcWithCostDetails
                .ColumnName = "bWithCostDetails"
                .DataType = System.Type.GetType("System.Byte")
                .DefaultValue = 0
                mdsMainProduct.Tables(0).Columns.Add(dcWithCostDetails)
            End With


            With dcLocalProductID
                .ColumnName = "LocalProductID"
                .DataType = System.Type.GetType("System.Int64")
                .DefaultValue = 0
                mdsMainProduct.Tables(0).Columns.Add(dcLocalProductID)
            End With

            With dcIsNewProduct
                .ColumnName = "bIsNewProduct"
                .DataType = System.Type.GetType("System.Byte")
                .DefaultValue = 1
                mdsMainProduct.Tables(0).Columns.Add(dcIsNewProduct)
            End With

            With dcbWithProductDetails
                .ColumnName = "bWithProductDetails"
                .DataType = System.Type.GetType("System.Byte")
                .DefaultValue = 1
                mdsMainProduct.Tables(0).Columns.Add(dcbWithProductDetails)
            End With

            With dcFinancialDetails
                .ColumnName = "bFinancialDetails"
                .DataType = System.Type.GetType("System.Byte")
                .DefaultValue = 1
                mdsMainProduct.Tables(0).Columns.Add(dcFinancialDetails)
            End With

            ' Builds comma-separated ProductID lists and starts a new array slot once a list
            ' passes 3500 characters. With six-digit IDs, each entry takes seven characters, so a
            ' list is closed after about 501 IDs. The remainder goes into the last slot after the
            ' loop, and empty slots are skipped when querying.
            If mdsMainProduct.Tables(0).Rows.Count > 0 Then

                Dim strProID As String = ""
                Dim strProductID(0) As String
                strProductID(0) = ""
                Dim dsServiceprovidersProduct As New DataSet
                Dim drProduct As DataRow
                For Each drProduct In mdsMainProduct.Tables(0).Rows
                    If strProID.Trim = "" Then
                        strProID = drProduct("ProductID")
                    Else
                        strProID = strProID + "," & drProduct("ProductID")
                    End If
                    If strProID.Length > 3500 Then
                        strProductID(strProductID.Length - 1) = strProID
                        strProID = ""
                        ReDim Preserve strProductID(strProductID.Length)
                        strProductID(strProductID.Length - 1) = ""
                    End If
                Next

                If strProID.Length > 0 Then
                    strProductID(strProductID.Length - 1) = strProID
                End If
                strProID = ""
                For Each sIDs As String In strProductID
                    If Not sIDs.Trim = "" Then
                        ' Each batch asks the common service which of these products the dealer
                        ' already has, for the session's dealer code. All batch results are merged
                        ' into one DataSet.
                        dsServiceprovidersProduct.Merge(Calritro.View.Common.Common.oWS.ProductListForGlobalListID(sIDs, Calritro.View.Common.cSession.DealerCode))
                    End If
                Next
                ' For each result row, the merged dealer rows whose product ID column equals this
                ' ProductID decide the flags. No match means a new product with every flag set to
                ' 1.
                Dim dataRows() As DataRow
                For Each dr1 As DataRow In mdsMainProduct.Tables(0).Rows
                    Dim ds1 As New DataSet
                    If dsServiceprovidersProduct Is Nothing Then
                        ds1 = Nothing
                    Else
                        dataRows = dsServiceprovidersProduct.Tables(0).Select("SalestarProductID =" & dr1("ProductID"))
                        If dataRows.Length = 0 Then
                            ds1 = Nothing
                        Else
                            ds1.Merge(dataRows)
                        End If
                    End If
                    If ds1 Is Nothing Then
                        dr1("bIsNewProduct") = 1
                        dr1("bWithCostDetails") = 1
                        dr1("bWithProductDetails") = 1
                        dr1("bFinancialDetails") = 1
                    Else
                        If ds1.Tables(0).Rows.Count > 0 Then
                            dr1("bIsNewProduct") = 0
                            ' For a product the dealer already has, cost and financial flags
                            ' follow the dealer's auto-refresh-financial setting, and the
                            ' product-detail flag follows auto-refresh-product. A null setting
                            ' counts as 0.
                            If IIf(IsDBNull(ds1.Tables(0).Rows(0).Item("AutoRefreshFinancialDetail")), 0, ds1.Tables(0).Rows(0).Item("AutoRefreshFinancialDetail")) = 1 Then
                                dr1("bWithCostDetails") = 1
                                dr1("bFinancialDetails") = 1
                            Else
                                dr1("bWithCostDetails") = 0
                                dr1("bFinancialDetails") = 0
                            End If
                            If IIf(IsDBNull(ds1.Tables(0).Rows(0).Item("AutoRefreshProductDetail")), 0, ds1.Tables(0).Rows(0).Item("AutoRefreshProductDetail")) = 1 Then
                                dr1("bWithProductDetails") = 1
                            Else
                                dr1("bWithProductDetails") = 0
                            End If

                        Else
                            dr1("bIsNewProduct") = 1
                            dr1("bWithCostDetails") = 1
                            dr1("bWithProductDetails") = 1
                            dr1("bFinancialDetails") = 1
                        End If
                    End If
                    ' The filter step. Any row whose product-detail flag is 0 is deleted in every
                    ' mode, so an existing product with a null auto-refresh-product setting is
                    ' never listed. New-only mode then deletes existing products, and
                    ' existing-only mode deletes new ones. Deleted rows stay in the table but are
                    ' hidden from CurrentRows views and selects.
                    If Not dr1.RowState = DataRowState.Deleted Then
                        If dr1("bWithProductDetails") = 0 Then
                            dr1.Delete()
                        Else
                            If rdoUpdateNewproducts.Checked = True Then
                                If dr1("bIsNewProduct") = 0 Then dr1.Delete()
                            ElseIf rdoUpdateExistingproducts.Checked = True Then
                                If dr1("bIsNewProduct") = 1 Then dr1.Delete()
                            End If
                        End If
                    End If
                Next
            End If

        Catch ex As Exception
            ' Dropping the results makes BindProductDetails fall back to the Empty mode, which
            ' unlocks the search criteria again.
            mdsMainProduct = Nothing
            dgvResults.DataSource = Nothing
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Loads the repository version into tblRepositoryVersion and the dealer version into
    ''' tblDealerVersion in the same DataSet, then compares the first row of each as Decimal. For
    ''' example, "3.10" and "3.1" count as equal. There is no Try, so an error goes to
    ''' btnSearch_Click, which then skips locking the criteria and binding.
    ''' </summary>
    Private Sub LoadVersionDb()
        Dim ds As DataSet = Rws.DbVersion(REPOSITORYKEY, "tblRepositoryVersion")
        ds.Merge(Calritro.View.Common.Common.oWS.DbVersion(Calritro.View.Common.cSession.DealerCode, "tblDealerVersion"))
        If CDec(ds.Tables("tblRepositoryVersion").Rows(0)("VersionNo")) = CDec(ds.Tables("tblDealerVersion").Rows(0)("VersionNo")) Then
            bVersionCompatibility = True
        Else
            bVersionCompatibility = False
        End If
    End Sub
    ''' <summary>
    ''' Escapes text for a DataView LIKE filter. Each wildcard or bracket character is wrapped in
    ''' brackets, and each single quote is doubled. For example, 50% off's becomes 50[%] off''s.
    ''' </summary>
    Private Function EscapeLikeValue(ByVal sValue As String) As String
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In sValue
            Select Case c
                Case "*"c, "%"c, "["c, "]"c
                    sb.Append("[").Append(c).Append("]")
                Case "'"c
                    sb.Append("''")
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString()
    End Function
    ''' <summary>
    ''' Needs a finished search. With no result it switches to Empty mode and returns. Rows.Count
    ''' also counts rows that LoadProductDetails marked deleted, so a search whose rows were all
    ''' filtered out still binds, and the view is empty.
    ''' </summary>
    Private Sub BindProductDetails()
        Try
            If mdsMainProduct Is Nothing Then
                DisableControl(Mode.Empty)
                Return
            End If
            If mdsMainProduct.Tables(0).Rows.Count = 0 Then
                DisableControl(Mode.Empty)
                Return
            End If

            ' Keeps rows whose name or product code contains the search text. Empty text becomes
            ' '%%', which matches every row with a non-null name or code.
            dvSearchData = New DataView(mdsMainProduct.Tables(0), "([Name] Like '%" + EscapeLikeValue(txtProductSerch.Text) + "%' or ProductCode  Like '%" + EscapeLikeValue(txtProductSerch.Text) + "%')", "", DataViewRowState.CurrentRows)
            With dvSearchData
                ' Only editing is allowed, so the user can tick the select checkbox but cannot add
                ' or delete rows through the grid.
                .AllowDelete = False
                .AllowEdit = True
                .AllowNew = False
            End With
            dgvResults.DataSource = dvSearchData
            ' Runs after DisableControl(SeachComplete) has enabled both buttons, and may disable
            ' them again when the versions differ.
            If Not bVersionCompatibility Then
                btnupdate.Enabled = False
                btnShedule.Enabled = False
            Else
                btnupdate.Enabled = True
                btnShedule.Enabled = True
            End If
            lblMsg.Text = dvSearchData.Count & " " & Calritro.View.Common.mCommon.TranslateText("Products Listed / 0 Selected", "")
            ' If select-all was checked, clearing it raises CheckedChanged, and SelectAll(False)
            ' then clears the selection on the rows of the new view.
            chkSelectAllProducts.Checked = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the value to bIsSelected on each row of the filtered view and calls EndEdit so the
    ''' change is committed. It then counts selections over all current rows, so selected rows
    ''' hidden by the filter are included in the total. It returns early when the grid has no rows,
    ''' for example after Clear.
    ''' </summary>
    Private Sub SelectAll(ByVal bvalue As Boolean)
        Try
            If dgvResults.RowCount = 0 Then Return
            Dim gvIndex As Integer = 0
            For gvIndex = 0 To dvSearchData.Count - 1
                dvSearchData(gvIndex)("bIsSelected") = bvalue
                dvSearchData(gvIndex).EndEdit()
            Next

            dgvResults.Refresh()
            Dim dataRows() As DataRow = mdsMainProduct.Tables(0).Select("", Nothing, DataViewRowState.CurrentRows)
            Dim iCount As Integer = 0
            Dim iIndex As Integer

            Dim dr As DataRow
            For iIndex = 0 To dataRows.Length - 1
                dr = dataRows(iIndex)
                ' Appending "" turns a DBNull into an empty string, which Val reads as 0.
                If Val(dr("bIsSelected") & "") = 1 Then
                    iCount = iCount + 1
                End If
            Next
            lblMsg.Text = dvSearchData.Count & " " & Calritro.View.Common.mCommon.TranslateText("Products Listed", "") & " / " & iCount & " " & Calritro.View.Common.mCommon.TranslateText("Selected", "")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Drops the results, the result set and the synchronizing ID, then returns the controls to
    ''' Empty mode. The grid's DataSource is cleared before select-all is unchecked, so the
    ''' SelectAll that unchecking may trigger sees zero grid rows and returns before touching the
    ''' empty data.
    ''' </summary>
    Private Sub Clear()
        Try
            mdsMainProduct = Nothing
            dgvResults.DataSource = Nothing
            mdsProductSynchronizingResult = Nothing
            iSynchronizingID = -1
            chkSelectAllProducts.Checked = False
            DisableControl(Mode.Empty)
            lblMsg.Text = " 0 Products Listed / 0 Selected"
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Requires at least one selected row and a tblDealer row for the session's dealer code. A null
    ''' per-sync maximum or daily maximum means no limit. For example, a per-sync maximum of 100
    ''' rejects 120 selected products. A daily maximum of 3 rejects a fourth sync when three
    ''' schedule rows already exist for the chosen date.
    ''' </summary>
    Private Function Validate() As Boolean

        Try
            Dim bIsValid As Boolean = False
            If SelectedProductDataset.Tables(0).Rows.Count = 0 Then
                mCommon.MsgBox("Please select products.", MsgBoxStyle.Information, "salestar connect")
                Return False
            End If

            Dim dRow() As DataRow
            Dim ds As DataSet
            Dim SelectedProductCount As Integer
            ' The nested If yields 1 only when dsDealer exists and tblDealer has rows. VB converts
            ' that value to True for the condition.
            If If(dsDealer Is Nothing, 0, If(dsDealer.Tables("tblDealer").Rows.Count > 0, 1, 0)) Then
                dRow = dsDealer.Tables("tblDealer").Select("DealerCode = '" & Calritro.View.Common.cSession.DealerCode & "'")
                If dRow.Length > 0 Then
                    SelectedProductCount = 0

                    ' Fetches the schedule list for the picker's date before the limit checks,
                    ' because the daily check counts its rows.
                    ds = Calritro.View.Common.Common.oWS.ProductDownLoadScheduleList(dtpDate.Value.Date, Calritro.View.Common.cSession.DealerCode)
                    If Not dRow(0)("MaxProductCountForSynchronizing").Equals(System.DBNull.Value) Then
                        SelectedProductCount = SelectedProductDataset.Tables(0).Rows.Count
                        If Val(dRow(0)("MaxProductCountForSynchronizing") & "") >= SelectedProductCount Then
                            bIsValid = True
                        Else
                            mCommon.MsgBox("You cannot select products more than " & Val(dRow(0)("MaxProductCountForSynchronizing") & "") & " for downloading at a time.", MsgBoxStyle.Information, "salestar connect")
                            Return False
                        End If
                    Else
                        bIsValid = True
                    End If
                    If Not ds Is Nothing Then
                        SelectedProductCount = 0
                        ' From here on, SelectedProductCount holds the number of syncs for the
                        ' date including this one: the history rows plus one.
                        SelectedProductCount = ds.Tables("tblSynchronisingHistory").Rows.Count + 1
                    End If

                    If Not dRow(0)("MaxNoOfDailySynchronizing").Equals(System.DBNull.Value) Then
                        If Val(dRow(0)("MaxNoOfDailySynchronizing") & "") >= SelectedProductCount Then
                            bIsValid = True
                        Else
                            mCommon.MsgBox("You cannot import anymore products for the day. Please use 'Download latter' option instead. ", MsgBoxStyle.Information, "salestar connect")
                            Return False
                        End If
                    Else
                        bIsValid = True
                    End If

                Else
                    mCommon.MsgBox("Your product Synchronising settings are not define in D-point. ", MsgBoxStyle.Information, "salestar connect")
                    Return False

                End If
            Else
                mCommon.MsgBox("Your product Synchronising settings are not define in D-point. ", MsgBoxStyle.Information, "salestar connect")
                Return False

            End If
            Return bIsValid
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function
    ''' <summary>
    ''' Empty enables every criterion, history and update. LoadHistory does the same but disables
    ''' history and update. SeachComplete locks every criterion and history and enables update and
    ''' schedule. btnShedule is changed only in SeachComplete, and BindProductDetails may override
    ''' the update and schedule buttons afterwards.
    ''' </summary>
    Private Sub DisableControl(ByVal iMode As Mode)
        Select Case iMode
            Case Mode.Empty
                rdoServiceProviders.Enabled = True
                rdoOtherSuppliers.Enabled = True
                cmbSupplierBy.Enabled = True

                chlServiceProviders.Enabled = True

                cmbDepartment.Enabled = True
                cmbProductCategpry.Enabled = True
                txtproduct.Enabled = True
                chkActive.Enabled = True


                rdoUpdateNewandExistingproducts.Enabled = True
                rdoUpdateNewproducts.Enabled = True
                rdoUpdateExistingproducts.Enabled = True

                rdoFinancialDetailsFrom.Enabled = True
                rdoLatestFinancialDetailsAsAt.Enabled = True
                dtpDate.Enabled = True
                chkDownloadRRP.Enabled = True

                btnHistory.Enabled = True
                btnupdate.Enabled = True
                btnHistory.Enabled = True

            Case Mode.LoadHistory
                rdoServiceProviders.Enabled = True
                rdoOtherSuppliers.Enabled = True
                cmbSupplierBy.Enabled = True

                chlServiceProviders.Enabled = True

                cmbDepartment.Enabled = True
                cmbProductCategpry.Enabled = True
                txtproduct.Enabled = True
                chkActive.Enabled = True

                rdoUpdateNewandExistingproducts.Enabled = True
                rdoUpdateNewproducts.Enabled = True
                rdoUpdateExistingproducts.Enabled = True

                rdoFinancialDetailsFrom.Enabled = True
                rdoLatestFinancialDetailsAsAt.Enabled = True
                dtpDate.Enabled = True
                chkDownloadRRP.Enabled = True

                btnHistory.Enabled = False
                btnupdate.Enabled = False

            Case Mode.SeachComplete
                rdoServiceProviders.Enabled = False
                rdoOtherSuppliers.Enabled = False
                cmbSupplierBy.Enabled = False

                chlServiceProviders.Enabled = False

                cmbDepartment.Enabled = False
                cmbProductCategpry.Enabled = False
                txtproduct.Enabled = False
                chkActive.Enabled = False


                rdoUpdateNewandExistingproducts.Enabled = False
                rdoUpdateNewproducts.Enabled = False
                rdoUpdateExistingproducts.Enabled = False

                rdoFinancialDetailsFrom.Enabled = False
                rdoLatestFinancialDetailsAsAt.Enabled = False
                dtpDate.Enabled = False
                chkDownloadRRP.Enabled = False

                btnHistory.Enabled = False
                btnupdate.Enabled = True
                btnShedule.Enabled = True
        End Select
    End Sub
    ''' <summary>
    ''' For the checkbox column, the edit is committed at once, so the tick reaches bIsSelected
    ''' without leaving the cell and the count below already sees it. The count covers all current
    ''' rows, not only the filtered ones.
    ''' </summary>
    Private Sub dgvResults_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvResults.CurrentCellDirtyStateChanged
        Try
            If dgvResults.CurrentCell.ColumnIndex = 0 Then dgvResults.CommitEdit(DataGridViewDataErrorContexts.Commit)
            Dim dataRows() As DataRow = mdsMainProduct.Tables(0).Select("", Nothing, DataViewRowState.CurrentRows)
            Dim iCount As Integer = 0
            Dim iIndex As Integer
            Dim dr As DataRow
            For iIndex = 0 To dataRows.Length - 1
                dr = dataRows(iIndex)
                If Val(dr("bIsSelected") & "") = 1 Then
                    iCount = iCount + 1
                End If
            Next
            lblMsg.Text = dvSearchData.Count & " " & Calritro.View.Common.mCommon.TranslateText("Products Listed", "") & " / " & iCount & " " & Calritro.View.Common.mCommon.TranslateText("Selected", "")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Recounts after edits that end in any column, using the same all-rows count as the
    ''' dirty-state handler.
    ''' </summary>
    Private Sub dgvResults_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellEndEdit
        Try
            Dim dataRows() As DataRow = mdsMainProduct.Tables(0).Select("", Nothing, DataViewRowState.CurrentRows)
            Dim iCount As Integer = 0
            Dim iIndex As Integer
            Dim dr As DataRow
            For iIndex = 0 To dataRows.Length - 1
                dr = dataRows(iIndex)
                If Val(dr("bIsSelected") & "") = 1 Then
                    iCount = iCount + 1
                End If
            Next
            lblMsg.Text = dvSearchData.Count & " " & Calritro.View.Common.mCommon.TranslateText("Products Listed", "") & " / " & iCount & " " & Calritro.View.Common.mCommon.TranslateText("Selected", "")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Control procedure"
    ''' <summary>
    ''' The grid columns and the repository key are set before any service call. Without an address,
    ''' the form shows a message and closes. Otherwise it loads the lookups, sets the default
    ''' radios, and enters service-provider mode, which also runs Clear.
    ''' </summary>
    Private Sub frmSynchronize_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CreateGridColumnStyle()
            REPOSITORYKEY = My.Settings.Repository
            If Not msIPAddress.Equals("") Then
                Rws.Url = msIPAddress
                LoadLookups()
                ' Checking this radio raises its CheckedChanged, which already sets the date a
                ' month ahead. The assignment after the If sets that date again.
                rdoFinancialDetailsFrom.Checked = True
                ' Runs after GetDealerInfo, so this default replaces whichever update-mode radio
                ' GetDealerInfo chose.
                rdoUpdateNewandExistingproducts.Checked = True
                SetSerchMode(True)
            Else
                mCommon.MsgBox("Invalid Salestar IP address", MsgBoxStyle.Exclamation, "salestar connect")
                Me.Close()
            End If
            dtpDate.Value = EffectionDate()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' CheckedChanged fires both when this radio is checked and when it is cleared. Passing its
    ''' current state therefore switches to supplier mode when it is cleared.
    ''' </summary>
    Private Sub rdoServiceProviders_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoServiceProviders.CheckedChanged
        Try
            SetSerchMode(rdoServiceProviders.Checked)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            ' In service-provider mode with no provider checked, the search silently does nothing.
            If SupplierIDList() = "" And rdoServiceProviders.Checked = True Then
                Exit Sub
            End If
            Me.Cursor = Calritro.View.Common.cSession.BusyMousePointer
            ' LoadProductDetails handles its own errors by clearing the results.
            ' BindProductDetails then sees Nothing and returns to Empty mode, undoing the lock set
            ' just before it.
            LoadProductDetails()
            LoadVersionDb()
            DisableControl(Mode.SeachComplete)
            BindProductDetails()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = Calritro.View.Common.cSession.NormalMousePointer
        End Try
    End Sub
    Private Sub chkSelectAllProducts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAllProducts.CheckedChanged
        Try
            SelectAll(chkSelectAllProducts.Checked)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Each department change reloads and refilters the category combo and resets it to "&lt;Not
    ''' Selected&gt;".
    ''' </summary>
    Private Sub cmbDepartment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDepartment.SelectedIndexChanged
        Try
            LoadProductCategory()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Needs grid rows and a passing Validate. The selected current rows are copied into a new
    ''' DataSet for the waiting dialog, together with the financial date, the latest-details flag,
    ''' the RRP choice, the address and the product types.
    ''' </summary>
    Private Sub btnupdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnupdate.Click
        Try
            If dgvResults.RowCount = 0 Then Exit Sub
            If Not Validate() Then Exit Sub

            Dim dsSelectProduct As DataSet = New DataSet
            Dim drSelected() As DataRow = mdsMainProduct.Tables(0).Select("bIsSelected = 1", Nothing, DataViewRowState.CurrentRows)
            If drSelected.Length > 0 Then
                dsSelectProduct.Merge(drSelected)

                Dim frmProductSynchcnizeWaiting As New frmProductSynchcnizeWaiting
                frmProductSynchcnizeWaiting.SalestarOwner = Me
                frmProductSynchcnizeWaiting.FinacialDetailFrom = dtpDate.Value.Date
                ' True when the "latest financial details as at" radio is chosen instead of
                ' "financial details from".
                frmProductSynchcnizeWaiting.bLatestFinancialDetails = Not rdoFinancialDetailsFrom.Checked
                frmProductSynchcnizeWaiting.IsSynchronizeWithRRP = chkDownloadRRP.Checked
                frmProductSynchcnizeWaiting.IPAddress = msIPAddress
                frmProductSynchcnizeWaiting.SelectProductDs = dsSelectProduct
                frmProductSynchcnizeWaiting.dsProductType = dsProductType

                frmProductSynchcnizeWaiting.StartPosition = FormStartPosition.CenterParent

                frmProductSynchcnizeWaiting.ShowDialog()
                frmProductSynchcnizeWaiting.Dispose()


                'Load Result
                If iSynchronizingID > 0 Then
                    Dim frmSynchconizeDataResualts As New frmSynchconizeDataResualts(mdsProductSynchronizingResult)
                    frmSynchconizeDataResualts.SalestarOwner = Me
                    frmSynchconizeDataResualts.StartPosition = FormStartPosition.CenterParent
                    frmSynchconizeDataResualts.ShowDialog()
                    frmSynchconizeDataResualts.Dispose()

                    ' After results are shown, the search and selection are dropped, so the next
                    ' update needs a new search.
                    Clear()

                End If
            Else
                mCommon.MsgBox("No selected product found to update.", MsgBoxStyle.Information, "salestar connect")
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Reapplies the current search text as a new filter over the existing results, without a new
    ''' service call. It then clears bIsSelected on every selected row in the whole table, so each
    ''' narrowed view starts with nothing selected, matching the "0 Selected" label that
    ''' BindProductDetails sets.
    ''' </summary>
    Private Sub btnWithinResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWithinResult.Click
        Try
            If mdsMainProduct Is Nothing Then Exit Sub
            BindProductDetails()
            Dim dataRows() As DataRow = mdsMainProduct.Tables(0).Select("bIsSelected = 1", Nothing, DataViewRowState.CurrentRows)
            Dim iCount As Integer = 0
            Dim dr As DataRow
            For iCount = 0 To dataRows.Length - 1
                dr = dataRows(iCount)
                dr.Item("bIsSelected") = False
            Next

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub btnDisCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisCard.Click
        Try
            Clear()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Requires grid rows and at least one selected product. The dialog gets only this form as
    ''' owner and the address; the selection stays reachable through the public
    ''' SelectedProductDataset.
    ''' </summary>
    Private Sub btnShedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShedule.Click
        Try
            If dgvResults.RowCount = 0 Then Exit Sub
            If SelectedProductDataset.Tables(0).Rows.Count = 0 Then
                mCommon.MsgBox("Please select products for schedule.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            Dim ShedulingForm As New frmproductdownloadingschedule
            ShedulingForm.SalestarOwner = Me
            ShedulingForm.StartPosition = FormStartPosition.CenterParent
            ShedulingForm.IPAddress = msIPAddress
            ShedulingForm.ShowDialog()
            ShedulingForm.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' "From" mode proposes a date one month ahead. The other mode uses today, with the time
    ''' dropped by the same format round trip that EffectionDate uses.
    ''' </summary>
    Private Sub rdoFinancialDetailsFrom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoFinancialDetailsFrom.CheckedChanged
        Try
            If rdoFinancialDetailsFrom.Checked = True Then
                dtpDate.Value = EffectionDate()
            Else
                dtpDate.Value = Format(Date.Now, "dd/MMM/yyyy")
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Opens the schedule history dialog modally, with this form as owner and the same service
    ''' address.
    ''' </summary>
    Private Sub btnHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHistory.Click
        Try
            Dim frmHistory As New frmProductDownloadScheduleHistory
            frmHistory.SalestarOwner = Me
            frmHistory.StartPosition = FormStartPosition.CenterParent
            frmHistory.IPAddress = msIPAddress
            frmHistory.ShowDialog()
            frmHistory.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region

End Class
