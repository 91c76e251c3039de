' Drives a purchase-order form where an item code scanned into a text box is looked up through the
' web service and shown as grouped header and detail rows in dgvDetails, next to product search,
' file import and CSV or Excel export actions. PopulateLookups must run first, since it fills
' dsLookups, dtSelectedSites and dtSelectedProducts, which the scan handler and
' GetEmployeeFullName read. A scan replaces dsProductDetails and calls PrepareDetailsForDisplay.
' It then unbinds the grid, resets it with GridInitialize and rebinds a sorted view of
' dtDispalyProductDetails before the styling and totals calls run. Option Compare Text makes the
' string = and Select Case tests here case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmGlobalPurchaseOrder
    Inherits ReportPageBase

    'fixing for 4661

    Private Sub txtScanItem_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScanItem.KeyDown
        ' Wired to KeyDown despite its name, so the lookup fires as Enter goes down. Any other
        ' key, or an empty box, does nothing except let the Finally block reset the cursor.
        Try
            Dim sSelectedChannelIDs As String = ""
            Dim sSelectedSites As String = ""
            Dim strChannelIDs As String
            Dim strSiteIDs As String

            If e.KeyCode = Keys.Enter AndAlso txtScanItem.Text.Length > 0 Then

                'Display hour glass
                Me.Cursor = Cursors.WaitCursor

                sSelectedChannelIDs = ""
                sSelectedSites = ""
                'fixed for 4665
                If dsLookups IsNot Nothing AndAlso dsLookups.Tables("tblChannel") IsNot Nothing AndAlso dsLookups.Tables("tblChannel").Rows.Count > 0 Then
                    For Each rChannel As DataRow In dsLookups.Tables("tblChannel").Select()
                        sSelectedChannelIDs &= rChannel("ChannelID").ToString & ","

                    Next

                    ' Only sites whose bActive flag is set are sent. If the table has rows but
                    ' none are active, sSelectedSites stays empty and the length test below skips
                    ' the lookup without any message.
                    If dtSelectedSites IsNot Nothing AndAlso dtSelectedSites.Rows.Count > 0 Then
                        For Each r As DataRow In dtSelectedSites.Select("bActive=1")
                            sSelectedSites &= r("SiteID").ToString & ","
                        Next
                    Else
                        MsgBox("Please select one or more site(s) to continue.", MsgBoxStyle.Information, "calritro connect")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If

                    strChannelIDs = ""
                    strSiteIDs = ""
                    If sSelectedChannelIDs.Length > 0 AndAlso sSelectedSites.Length > 0 Then
                        ' Substring drops the trailing comma, turning "3,7," into "3,7" before the
                        ' lists go to the service.
                        strChannelIDs = sSelectedChannelIDs.Substring(0, sSelectedChannelIDs.Length - 1)
                        strSiteIDs = sSelectedSites.Substring(0, sSelectedSites.Length - 1)
                        'get a dataset with product details
                        Dim dsScannedProductDetails As DataSet = Common.oWS.GlobalPurchaseOrderScanItemDetailList(txtScanItem.Text, strSiteIDs, strChannelIDs, dtpOrderDate.Value, cSession.DealerCode)
                        If dsScannedProductDetails IsNot Nothing AndAlso dsScannedProductDetails.Tables("tblGlobalPurchaseOrderDetail") IsNot Nothing AndAlso dsScannedProductDetails.Tables("tblGlobalPurchaseOrderDetail").Rows.Count > 0 Then
                            ' Existing rows are cleared before the merge so dsProductDetails ends
                            ' up holding only the rows for this scan; without the clear, Merge
                            ' would combine them with earlier rows.
                            If dsProductDetails IsNot Nothing AndAlso dsProductDetails.Tables("tblGlobalPurchaseOrderDetail") IsNot Nothing Then
                                dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Rows.Clear()
                                dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Merge(dsScannedProductDetails.Tables("tblGlobalPurchaseOrderDetail"))
                            Else
                                ' Clone copies only the schema, so the Merge that follows is what
                                ' brings the scanned rows in.
                                dsProductDetails = dsScannedProductDetails.Clone()
                                dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Merge(dsScannedProductDetails.Tables("tblGlobalPurchaseOrderDetail"))
                            End If

                            ' The duplicate test uses the ProductID of the first returned row. It
                            ' runs after dsProductDetails has been refilled, so on a duplicate
                            ' that dataset holds the new rows while the grid keeps its old
                            ' binding.
                            If dtDispalyProductDetails IsNot Nothing AndAlso dtDispalyProductDetails.Rows.Count > 0 Then
                                Dim drowsSelected() As DataRow = dtDispalyProductDetails.Select("ProductID =" & dsScannedProductDetails.Tables("tblGlobalPurchaseOrderDetail").Rows(0)("ProductID"))
                                If drowsSelected.Length > 0 Then
                                    MsgBox("Product already selected.", MsgBoxStyle.Information, "calritro connect")
                                    Me.Cursor = Cursors.Default
                                    Exit Sub
                                End If
                            End If
                            ' dtDispalyProductDetails is read straight after this call, so the
                            ' checks below see whatever this call leaves in it.
                            PrepareDetailsForDisplay()


                            If dtDispalyProductDetails IsNot Nothing AndAlso dtDispalyProductDetails.Rows.Count > 0 Then
                                'fixing for 4661
                                Dim ParentRows As DataRow() = dtDispalyProductDetails.Select("bHeader = 1")

                                ' Header rows (bHeader = 1) become the list in dtSelectedProducts,
                                ' each marked active; the table is cleared first so it mirrors
                                ' only the current display.
                                If ParentRows IsNot Nothing AndAlso ParentRows.Length > 0 Then

                                    dtSelectedProducts.Rows.Clear()
                                    For Each prows As DataRow In ParentRows
                                        Dim nrow As DataRow
                                        nrow = dtSelectedProducts.NewRow
                                        nrow("ProductID") = prows("ProductID")
                                        nrow("Name") = prows("Name")
                                        nrow("bActive") = 1
                                        dtSelectedProducts.Rows.Add(nrow)
                                    Next
                                End If
                            Else

                                ' An empty display table ends the handler here, leaving the grid
                                ' bound to its previous data.
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End If
                            ' The grid is unbound before GridInitialize because calling Rows.Clear
                            ' on a data-bound DataGridView throws.
                            dgvDetails.DataSource = Nothing

                            GridInitialize()
                            ' Sorting by ProductID then SiteID keeps each product's rows together;
                            ' no row filter is applied, and CurrentRows leaves deleted rows out.
                            Dim dvDetails As New DataView(dtDispalyProductDetails, Nothing, "ProductID ASC, SiteID ASC", DataViewRowState.CurrentRows)
                            dgvDetails.DataSource = dvDetails
                            GridDraw()
                            SetVATNotApplicable()
                            SetGridImage()
                            BoldHeaderRowsFont()
                            CalculateAndDisplayTotals()


                            HideAllDetailRows()

                            ' The box is cleared only after a successful display, so a "not found"
                            ' or duplicate scan leaves the typed text in place.
                            txtScanItem.Text = ""

                        Else
                            MsgBox("Product not found.", MsgBoxStyle.Information, "calritro connect")
                        End If
                    End If
                Else
                    ' Reached when dsLookups or its tblChannel table is missing or has no rows.
                    MsgBox("Please select a channel.", MsgBoxStyle.Information, "calritro connect")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            ' Exit Sub here still runs the Finally block, so the cursor is restored after errors
            ' too.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Shared by two controls; the sender's Name picks the branch. Senders of type
    ''' ToolStripMenuItem, ToolStripSplitButton and Button are recognised, and a sender of any other
    ''' type leaves the name blank so no case matches.
    ''' </summary>
    Private Sub tssbProductSearchAuto_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tssbProductSearchAuto.ButtonClick, tsmiBackOrderedAuto.Click
        Dim strname As String = ""
        Try
            'fixing for 4661
            Me.Cursor = Cursors.WaitCursor
            If TypeOf sender Is ToolStripMenuItem Then strname = CType(sender, ToolStripMenuItem).Name
            If TypeOf sender Is ToolStripSplitButton Then strname = CType(sender, ToolStripSplitButton).Name
            If TypeOf sender Is Button Then strname = CType(sender, Button).Name
            Select Case strname
                Case "tssbProductSearchAuto", "tsmiProductSearchAuto"

                    Dim frm As New Calritro.View.Stock.frmProductFilterationByDepartment
                    frm.CalritroOwner = Me
                    frm.StartPosition = FormStartPosition.CenterParent
                    ' The previous category selection is passed in with a comma appended. Whatever
                    ' the dialog reports afterwards replaces strSelectedCategoryIDs, even when the
                    ' user cancelled.
                    frm.SelectedCategoryIDs = strSelectedCategoryIDs & ","
                    frm.ShowDialog()
                    strSelectedCategoryIDs = frm.SelectedCategoryIDs

                    ' The search runs only when the dialog returned a non-blank list and was not
                    ' cancelled. In sale-order mode, the selected sale orders and the delivery
                    ' address are refreshed after it.
                    If strSelectedCategoryIDs.Trim <> "" AndAlso frm.IsCancelClick = False Then
                        AutoProductSearch(False, strSelectedCategoryIDs)
                        If rbForSaleOrders.Checked Then
                            DisplaySelectedSaleOrders()
                            SetDeliveryAddressForSO()
                        End If
                    End If
                    frm.Dispose()

                Case "tsmiBackOrderedAuto"
                    Dim frm As New Calritro.View.Stock.frmProductFilterationByDepartment
                    frm.CalritroOwner = Me
                    frm.StartPosition = FormStartPosition.CenterParent
                    frm.SelectedCategoryIDs = strSelectedCategoryIDs & ","
                    frm.ShowDialog()

                    strSelectedCategoryIDs = frm.SelectedCategoryIDs
                    If strSelectedCategoryIDs.Trim <> "" AndAlso frm.IsCancelClick = False Then
                        ' This branch passes True as the first AutoProductSearch argument where
                        ' the other branch passes False, and it skips the sale-order refresh.
                        AutoProductSearch(True, strSelectedCategoryIDs)
                    End If
                    frm.Dispose()
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub tsExport_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsExport.ButtonClick
        'Check for empty product list
        If dgvDetails.RowCount = 0 Then
            MsgBox("Select a product category to continue", MsgBoxStyle.Information, "calritro connect")
            Exit Sub
        End If

        'Export normal grid
        ExportTo_CSV()

    End Sub

    Private Sub tsExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsExportToExcel.Click
        'Check for empty product list
        If dgvDetails.RowCount = 0 Then
            MsgBox("Select a product category to continue", MsgBoxStyle.Information, "calritro connect")
            Exit Sub
        End If

        'Export normal grid
        ExportTo_Excel()

    End Sub
    Private Sub tsImportFromFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsImportFromFile.Click

        Try
            'Display hour glass
            Me.Cursor = Cursors.WaitCursor
            ' The cancel handler runs first so the imported values are applied on top of the state
            ' it leaves; it receives Nothing for both arguments.
            btnCancel_Click(Nothing, Nothing)
            Dim frm As New Calritro.View.Stock.frmPurchaseOrderImport
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()
            ' Values are read from the dialog after it closes, and bASNFileImport is set to True
            ' however the dialog was closed.
            sASNFileKey = frm.sASNFileKey
            bASNFileImport = True
            setANSDataset(frm.dtLocation, frm.dtProducts, frm.dtMap)
            If frm.sOrderNum.ToString.Trim() <> "" Then
                txtNote.Text = "Order Number: " + frm.sOrderNum.ToString()
            End If
            ' IsDate keeps CDate from throwing on an unparsable string; a valid date sets both the
            ' order date and the delivery due date to the same value.
            If IsDate(frm.sDate) Then

                dtpOrderDate.Value = CDate(frm.sDate)
                dtpDeliveryDueDate.Value = CDate(frm.sDate)

            End If

            frm.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    Private Sub dgvDetails_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellEndEdit
        'fixing for 4644
        Dim ColumnName As String

        Try
            ColumnName = dgvDetails.Columns(e.ColumnIndex).Name
            ' When a SupplierCost edit ends, the whole column's format becomes the session
            ' currency symbol plus "#0.00", so 12.5 shows as that symbol followed by 12.50. Other
            ' columns are left alone.
            If ColumnName = "SupplierCost" Then
                dgvDetails.Columns(e.ColumnIndex).DefaultCellStyle.Format = cSession.CurrencySymbol + "#0.00"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' CheckedChanged fires when the button is unchecked as well as when it is checked, and this
    ''' handler sets Enabled without reading Checked.
    ''' </summary>
    Private Sub rbForSite_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbForSite.CheckedChanged
        Try
            OnCreatePOForChanged()
            tssbProductSearchAuto.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Like the site handler, this calls OnCreatePOForChanged first. It then turns off automatic
    ''' product search and clears the single-PO option.
    ''' </summary>
    Private Sub rbForSaleOrders_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbForSaleOrders.CheckedChanged
        Try
            OnCreatePOForChanged()
            tssbProductSearchAuto.Enabled = False
            chkGenerateSinglePO.Checked = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Loads and binds the form's lookups. It returns True on success, or False after an
    ''' authentication SOAP fault or after any other error has been shown to the user. With bInitial
    ''' True it rebuilds dsLookups from the web service. Every call then rebinds the issuing-site
    ''' and invoice-address combos, sets the contact name, recreates dtSelectedSites when tblSite
    ''' exists, and creates an empty dtSelectedProducts.
    ''' </summary>
    Private Function PopulateLookups(ByVal bInitial As Boolean) As Boolean
        Try

            'Declare variables
            Dim rTotalItem, rAllSitesItem, rNewRowAddress As DataRow
            Dim dtAllSites, dtTempAddress As DataTable
            Dim dccActiveColumn As DataColumn

            If bInitial Then

                ' A fresh DataSet drops any earlier lookups. The code below reads
                ' tblSystemSetting, tblSite, tblAddress, tblChannel and tblEmployee from the
                ' merged results by name.
                dsLookups = New DataSet

                'PO Authorisation
                blPOAuthorisationAllowed = CheckUserRight(1029, False, False)

                'Get PO Authorisation value
                dsLookups.Merge(Common.oWS.SystemSettingList(4, cSession.DealerCode))
                dsLookups.Merge(Common.oWS.ActiveSiteList(0, cSession.DealerCode))
                dsLookups.Merge(Common.oWS.AddressByObjectTypeList(4, 0, cSession.DealerCode))
                dsLookups.Merge(cSession.ChannelList)
                dsLookups.Merge(Common.oWS.SupplierList(-1, cSession.DealerCode))
                ' A missing setting row or a DBNull Value leaves the authorisation amount at 0.
                Dim drPOAuthorisationrow() As DataRow = dsLookups.Tables("tblSystemSetting").Select("SystemSettingID = 4")

                'purchase order authorise
                If drPOAuthorisationrow.Length > 0 AndAlso Not IsDBNull(drPOAuthorisationrow(0)("Value")) Then
                    decPOAuthorisationAmount = drPOAuthorisationrow(0)("Value")
                Else
                    decPOAuthorisationAmount = 0
                End If

                'Get employee list
                'Capture the username/password
                Dim oCred As New ws.cCalritroAuthentication
                ' Credentials are attached to the service before EmployeeList is called. An
                ' authentication SOAP fault shows a message and returns False from the whole
                ' function, and other SOAP faults return False silently. Any other error is
                ' rethrown to the outer handler, which shows it and returns False.
                Try
                    oCred.UserName = cSession.UserName
                    oCred.Password = cSession.Password
                    Common.oWS.cCalritroAuthenticationValue = oCred
                    dsLookups.Merge(Common.oWS.EmployeeList(cSession.DealerCode))
                    PopulateLookups = True
                Catch soapEx As System.Web.Services.Protocols.SoapException
                    If soapEx.Message.Contains("Authentication failed") Then
                        MessageBox.Show("Authentication failed", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ElseIf soapEx.Message.Contains("Please supply credentials") Then
                        MessageBox.Show("Please supply credentials", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    Return False
                Catch ex As Exception
                    Throw ex
                End Try

                Dim dccAddress As New DataColumn("ShortAddress", System.Type.GetType("System.String"))
                ' Computed column: an address over 30 characters shows as its first 30 plus "...",
                ' so a 45-character address becomes 33 characters. SUBSTRING in DataColumn
                ' expressions counts from 1.
                dccAddress.Expression = "IIF( LEN(FullAddress)>30, SUBSTRING(FullAddress, 1, 30) + '...', FullAddress)"

                dsLookups.Tables("tblAddress").Columns.Add(dccAddress)

                ' The first address row gets the company trading name and a comma put in front,
                ' and ShortAddress recomputes from the new value. This needs at least one row in
                ' both tblAddress and the company data table.
                dsLookups.Tables("tblAddress").Rows(0)("FullAddress") = cSession.CompanyData.Tables(0).Rows(0)("TradingName") + "," + dsLookups.Tables("tblAddress").Rows(0)("FullAddress")

                ' Only active channels are kept. The filtered copy replaces the original under the
                ' same name, and the old table must be removed first because a DataSet cannot hold
                ' two tables with that name.
                dsLookups.Tables("tblChannel").DefaultView.RowFilter = "bActive = 1"
                Dim dtFilteredChanel As DataTable = dsLookups.Tables("tblChannel").DefaultView.ToTable()
                dsLookups.Tables.Remove(dsLookups.Tables("tblChannel"))
                dsLookups.Tables.Add(dtFilteredChanel)
                dsLookups.Tables("tblChannel").AcceptChanges()

            End If

            'need to show the sites for only Loged in Country ID by default even expanded
            iCountryID = cSession.LogedInCountryID
            ' dtSelectedSites starts as an empty copy of the site schema with an extra Boolean
            ' bActive column; the scan handler only sends sites whose bActive is set.
            If dsLookups IsNot Nothing AndAlso dsLookups.Tables("tblSite") IsNot Nothing Then
                dtSelectedSites = dsLookups.Tables("tblSite").Clone
                dccActiveColumn = New DataColumn("bActive", System.Type.GetType("System.Boolean"))
                dtSelectedSites.Columns.Add(dccActiveColumn)
            End If
            ' Two placeholder rows go at the top of a copy of the sites: SiteID -1 for All Sites
            ' at index 0, and 0 for Selected Site(s) at index 1.
            dtAllSites = dsLookups.Tables("tblSite").Copy
            rAllSitesItem = dtAllSites.NewRow
            rAllSitesItem("SiteID") = -1
            rAllSitesItem("Name") = Calritro.View.Common.mCommon.TranslateText("All Sites")
            dtAllSites.Rows.InsertAt(rAllSitesItem, 0)


            'Add an item for 'Selected Sites'
            rTotalItem = dtAllSites.NewRow
            rTotalItem("SiteID") = 0
            rTotalItem("Name") = Calritro.View.Common.mCommon.TranslateText("Selected Site(s)")
            dtAllSites.Rows.InsertAt(rTotalItem, 1)

            'populate the issuing site
            dtAllSites.DefaultView.RowFilter = "bVirtualWarehouse = 0 And CountryID = " & iCountryID.ToString & " OR CountryID IS NULL"
            With cmbIssuingSite
                ' DataSource is reset before Items.Clear because a combo's item list cannot be
                ' changed while it is bound.
                .DataSource = Nothing
                .Items.Clear()
                .DataSource = dtAllSites.DefaultView
                .ValueMember = "SiteID"
                .DisplayMember = "Name"
            End With

            'populate the address for invoice
            dtTempAddress = dsLookups.Tables("tblAddress").Copy
            rNewRowAddress = dtTempAddress.NewRow
            rNewRowAddress("AddressID") = 0
            rNewRowAddress("FullAddress") = Calritro.View.Common.mCommon.TranslateText("Invoice to each site")
            rNewRowAddress("ShortAddress") = Calritro.View.Common.mCommon.TranslateText("Invoice to each site")
            rNewRowAddress("CountryID") = iCountryID
            rNewRowAddress("bDefault") = True
            ' The "Invoice to each site" row has AddressID 0, the logged-in country and bDefault
            ' True, so it matches the country-and-default filter and sits first in the list.
            dtTempAddress.Rows.InsertAt(rNewRowAddress, 0)
            dtTempAddress.DefaultView.RowFilter = "CountryID = " & iCountryID.ToString() + "And bDefault = 1"

            With cmbAddressInvoice
                .DataSource = Nothing
                .Items.Clear()
                .DataSource = dtTempAddress.DefaultView
                .ValueMember = "AddressID"
                .DisplayMember = "ShortAddress"
            End With

            Dim r As DataRow
            ' Rows.Find relies on the primary key copied from tblAddress and on the combo having a
            ' selected value; if no row is found, the next line throws and the outer handler
            ' reports it. A DBNull PostCode leaves just the full address; otherwise the text is
            ' the full address, a comma and the post code.
            r = dtTempAddress.Rows.Find(cmbAddressInvoice.SelectedValue)
            txtAddressInvoice.Text = r("FullAddress").ToString + IIf(IsDBNull(r("PostCode")), "", "," + r("PostCode").ToString)

            ' tblEmployee is only loaded on an initial call, so later calls depend on an earlier
            ' call with bInitial True.
            txtContactPerson.Text = GetEmployeeFullName(cSession.LogedInEmployeeID)

            'fixing for 4661
            dtSelectedProducts = New DataTable
            Dim dccProductID As DataColumn = New DataColumn("ProductID", System.Type.GetType("System.Int64"))
            Dim dccName As DataColumn = New DataColumn("Name", System.Type.GetType("System.String"))
            Dim dccACtive As DataColumn = New DataColumn("bActive", System.Type.GetType("System.Boolean"))


            dtSelectedProducts.Columns.Add(dccProductID)
            dtSelectedProducts.Columns.Add(dccName)
            dtSelectedProducts.Columns.Add(dccACtive)

            Return True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Looks the employee up by the tblEmployee primary key and joins the first and last names with
    ''' a space, leaving out any DBNull part. A missing last name gives the first name with a
    ''' trailing space. An unknown ID makes Find return Nothing, and the next access throws, with no
    ''' handler in this function.
    ''' </summary>
    Public Function GetEmployeeFullName(ByVal EmployeeID As Integer) As String
        Dim DR As DataRow = dsLookups.Tables("tblEmployee").Rows.Find(EmployeeID)
        Return IIf(IsDBNull(DR("FirstName")), "", DR("FirstName") & " ") & IIf(IsDBNull(DR("LastName")), "", DR("LastName"))
    End Function
    ''' <summary>
    ''' Applies the shared editable-cell colouring to dgvDetails, then passes a one-item array
    ''' naming the Total column to the helper that removes column colour.
    ''' </summary>
    Private Sub GridColor()
        Try

            'Fine tune the grid
            Dim aEditableCols(0) As String
            aEditableCols(0) = "Total"

            mCommon.GridStylingSetEditableColor(dgvDetails)
            mCommon.GridStylingRemoveColumnColor(aEditableCols, dgvDetails)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Resets dgvDetails to an empty grid with fixed options. Users cannot add, delete or reorder,
    ''' and can resize columns but not rows. Selection is one cell at a time, row headers are hidden
    ''' and text wraps.
    ''' </summary>
    Private Sub GridInitialize()
        Try

            dgvDetails.Rows.Clear()
            dgvDetails.Columns.Clear()

            'Reset grid styling and attributes
            mCommon.GridStyling(dgvDetails)
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            dgvDetails.AllowUserToOrderColumns = False
            dgvDetails.AllowUserToResizeColumns = True
            dgvDetails.AllowUserToResizeRows = False
            dgvDetails.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgvDetails.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgvDetails.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            dgvDetails.MultiSelect = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.CellSelect
            dgvDetails.RowHeadersVisible = False
            ' Rows do not auto-size, so wrapped text shows only as far as the fixed row height
            ' allows.
            dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
