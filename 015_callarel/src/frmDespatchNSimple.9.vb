' Runs the single-product despatch screen: stock for one product on the current despatch line is
' taken either by scanning or reading trackable items or by entering a quantity. Loading lays out
' the panels, binds the bin/bulk combos through SetBinBulkControls and BindBinBulk, and may fetch
' trackable items on a large-stock site. Location and bin combo changes rebind the bins and
' refresh either the available quantity or the grid of items still to despatch, guarded by the
' shared IsBinLoaded flag. Scanned text, typed or read row by row from a spreadsheet, goes through
' Scan, while btnOK books an entered quantity and moves on when the line is fully allocated.
Option Compare Text

Imports System.Data.OleDb
Imports Calritro.View.Common

Partial Public Class frmDespatchNSimple
    Inherits callarel.frmBase

    ' User Access Right Variables
    ''' <summary>
    ''' The first matching connection component decides the result. No match gives False. A null
    ''' SupplierID accepts any supplier, and otherwise the supplier must match. After an error a
    ''' message is shown and the function returns False.
    ''' </summary>
    Public Shared Function IsProductSupplierValid(ByVal ConnectionDefinitionID As Integer, ByVal ProductTypeID As Integer, ByVal SupplierID As Integer) As Boolean
        Try
            Dim drTemp() As DataRow
            Dim dtTemp As DataTable

            dtTemp = cSession.dsCache.Tables("tblConnectionDefinitionComponent")
            ' The filter is built from the two integer arguments, so their ToString output is
            ' always a valid numeric literal in the Select expression.
            drTemp = dtTemp.Select("ConnectionDefinitionID=" + ConnectionDefinitionID.ToString + " AND ProductTypeID=" + ProductTypeID.ToString)

            If drTemp.Length = 0 Then
                Return False
            End If

            If IsDBNull(drTemp(0).Item("SupplierID")) Then
                Return True
            End If

            ' This compares a late-bound Object field with an Integer, so the stored SupplierID is
            ' converted for the comparison.
            If drTemp(0).Item("SupplierID") = SupplierID Then
                Return True
            End If

            Return False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
#Region "*********************Excel File Reading********************"
    ''' <summary>
    ''' Reads Sheet1 of the workbook at sXlsFilepath through the Jet OLE DB provider and feeds each
    ''' row's identifier to Scan, one row at a time. An exception in any row stops the remaining
    ''' rows, and the success message appears only after every row has been scanned.
    ''' </summary>
    Private Sub ReadExcelFile()
        Dim sXlsFile, sXlsCon, sXlsVer, sXlsSht As String
        Dim sSQL As String
        Dim m_xlsCN As OleDbConnection
        Dim m_xlsDs As System.Data.DataSet
        Dim m_DataAdapter1 As OleDbDataAdapter
        Try

            sXlsFile = sXlsFilepath
            sXlsCon = "provider=Microsoft.Jet.OLEDB.4.0; data source='"
            sXlsVer = "8.0"
            sXlsSht = "Sheet1$"
            ' The Extended Properties value selects the Excel 8.0 format for the Jet provider, so
            ' the sheet can be queried like a table.
            m_xlsCN = New System.Data.OleDb.OleDbConnection(sXlsCon & sXlsFile & " '; Extended Properties=Excel " & sXlsVer & ";")
            sSQL = "select * from [" & sXlsSht & "]"
            m_DataAdapter1 = New System.Data.OleDb.OleDbDataAdapter(sSQL, m_xlsCN)
            m_xlsDs = New DataSet()
            m_DataAdapter1.Fill(m_xlsDs, "tblData")
            m_xlsCN.Close()
            Dim dtExcel As New DataSet

            'If lucky user has created an extra data field Delete it from the row

            dtExcel = m_xlsDs.Copy
            Dim dr As DataRow
            Dim drc As DataColumn
            ' A row counts as blank only when every column is DBNull. Such rows are deleted in the
            ' copy, while any row with at least one value is kept.
            For Each dr In dtExcel.Tables("tblData").Rows
                Dim bDelFound As Boolean = False
                For Each drc In dtExcel.Tables(0).Columns
                    If Not IsDBNull(dr(drc)) Then
                        bDelFound = True
                        Exit For
                    End If
                Next
                If Not bDelFound Then
                    dr.Delete()
                End If
            Next
            m_xlsDs.Tables("tblData").Clear()
            ' The original table is emptied and refilled from the copy, keeping only rows whose
            ' state is not Deleted, so blank rows never reach Scan.
            m_xlsDs.Merge(dtExcel.Tables("tblData").GetChanges(Not DataRowState.Deleted))
            Dim drA As DataRow
            For Each drA In m_xlsDs.Tables("tblData").Rows
                Dim ds As String
                Dim sim As String
                ' IMEI takes precedence. Apostrophes are removed and outer spaces trimmed, so a
                ' cell holding 'ABC12 is scanned as ABC12. When IMEI is null or empty after
                ' cleaning, the sim column is used instead.
                If Not IsDBNull(drA("IMEI")) AndAlso drA("IMEI").ToString().Replace("'", String.Empty).Trim <> "" Then


                    ds = drA("IMEI").ToString().Replace("'", String.Empty).Trim


                    Scan(ds)
                Else
                    sim = drA("sim").ToString().Replace("'", String.Empty).Trim
                    Scan(sim)
                End If

            Next
            mCommon.MsgBox("Successfully Completed.", MsgBoxStyle.Information, "calritro connect")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

#Region "Bind Bin/Bulk Combo"
    ''' <summary>
    ''' Bind the bin/bulk combos for the given location
    ''' </summary>
    ''' <param name="iLocationID"></param>
    ''' <remarks></remarks>
    Private Sub BindBinBulk(ByVal iLocationID As Integer)
        ' Binding is skipped entirely when bin/bulk handling is off. In that case IsBinLoaded
        ' keeps whatever value it already had.
        Try                  ' for displaying bin/bulk information
            Dim mBinBulkCopy As New DataSet
            If Not mbExpandBinBulk Then
                Exit Sub
            End If
            ' Cleared while the combos are rebound so their SelectedIndexChanged handlers exit
            ' early. If an exception occurs it stays False, and those handlers then stay inactive
            ' until a later successful bind.
            IsBinLoaded = False
            ' Merging the empty clone first gives the copy the table schema even when no rows
            ' match the filter below.
            mBinBulkCopy.Merge(mBinBulk.Tables("tblBinBulk").Clone)
            ' A location ID of 0 or less lists the product's containers at every location instead
            ' of one.
            If iLocationID > 0 Then
                mBinBulkCopy.Merge(mBinBulk.Tables("tblBinBulk").Select("LocationID =" & iLocationID & " AND ProductID =" & iProductID))
            Else
                mBinBulkCopy.Merge(mBinBulk.Tables("tblBinBulk").Select("ProductID =" & iProductID))
            End If
            ' The inserted None row has ContainerID 0 and sits first. btnOK maps 0 to -1, and
            ' cmbbinBulkNT_SelectedIndexChanged treats it as location-level stock.
            Dim drNew As DataRow = mBinBulkCopy.Tables(0).NewRow
            drNew.Item("ContainerID") = 0
            drNew.Item("Name") = "None"
            mBinBulkCopy.Tables(0).Rows.InsertAt(drNew, 0)
            ' Both combos are bound to the same DataTable, so on this form they share one binding
            ' position.
            With cmbbinBulk
                .DataSource = mBinBulkCopy.Tables(0)
                .DisplayMember = "Name"
                .ValueMember = "ContainerID"
            End With
            With cmbbinbulkNT
                .DataSource = mBinBulkCopy.Tables(0)
                .DisplayMember = "Name"
                .ValueMember = "ContainerID"
            End With
            IsBinLoaded = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Must run after mbExpandBinBulk, bIsTrackable, iSaleID and the location combos are set,
    ''' because it fills mBinBulk, which BindBinBulk filters.
    ''' </summary>
    Private Sub SetBinBulkControls()
        Try
            rdolocation.Visible = True
            rdoBatch.Visible = True
            rdoBatch.Visible = True
            lblBinbulk.Visible = False
            cmbbinBulk.Visible = False
            If mbExpandBinBulk Then
                mBinBulk = New DataSet
                ' Zeros are passed for the first three filters, and the list is scoped to the
                ' logged-in site, the sale and the dealer code.
                mBinBulk.Merge(Common.oWS.BinBulkListForDespatch(0, 0, 0, cSession.LogedInSiteID, iSaleID, cSession.DealerCode))
                ' Trackable products bind the bins for cmbLocation1 and show the bin combo.
                ' Non-trackable ones hide the location/batch choice and bind the bins for
                ' cmbLocation2.
                If bIsTrackable Then
                    lblBinbulk.Visible = True
                    cmbbinBulk.Visible = True
                    BindBinBulk(cmbLocation1.SelectedValue)
                Else
                    rdolocation.Visible = False
                    rdoBatch.Visible = False
                    rdoBatch.Visible = False
                    BindBinBulk(cmbLocation2.SelectedValue)
                End If
            Else
                lblBinbulk.Visible = False
                cmbbinBulk.Visible = False
                ' Without bin/bulk handling the item grid is shrunk to 90 pixels.
                dgvSelectItems.Height = 90
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region
    Private Sub frmDespatchNSimple_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Both rights flags are reset whenever the form closes.
        bVerifiedUserRights = False
        bVerifiedSharedUserRights = False

    End Sub
    Private Sub frmDespatchNSimple_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' All three panels are placed at the same position and overlap there.
            pnlDespatchedItems.Location = New Point(0, 128)
            pnlSelectItems.Location = New Point(0, 128)
            pnlSelectQuantity.Location = New Point(0, 128)

            ' Order matters: SetBinBulkControls needs the header values, and the manual-allocation
            ' check and large-stock block below rely on the tables filled here.
            PopulateItemHeader()
            SetBinBulkControls()

            PopulateLookups()
            PopulateItemDetails()
            If FindbManuallyAllocated(iDespatchDetailID, dtDespatchDetail, dtSaleOrderDetail) = True Then
                cmbLocation2.Enabled = False
            End If
            'check if this is a site with large stock setting
            If Not cSession.CompanyData.Tables("tblCompany") Is Nothing AndAlso cSession.CompanyData.Tables("tblCompany").Rows.Count > 0 AndAlso IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")), False, cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")) = True AndAlso dtSaleOrder.Rows(0)("SaleOrderTypeID") <> cCommon.SaleOrderTypeEnum.Customer AndAlso iTrackableOption = cCommon.TrackableItemDespatch.Batch Then
                Dim drDespDetail As DataRow, drSaleDetail As DataRow, drDespDetail1 As DataRow()
                drDespDetail = dtDespatchDetail.Rows.Find(iDespatchDetailID)
                ' The line is loaded only once. The first load sets IsTrackableLoaded to 1, and
                ' rows where it is null or 0 still need loading.
                If dtSaleOrderDetail.Select("isnull(IsTrackableLoaded,0) = 0 and ProductID = " & iProductID & " and SaleOrderDetailID = " & drDespDetail("SaleOrderDetailID")).Length > 0 Then
                    If MessageBox.Show("This will take several minutes." & vbNewLine & "Do you want to continue?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        ' Declining switches the form to non-trackable quantity entry and redraws
                        ' the item details instead of loading items.
                        iTrackableOption = cCommon.TrackableItemDespatch.NonTrackable
                        Call PopulateItemDetails()
                        Exit Sub
                    Else
                        ' Snapshot taken before the merge so Despatched statuses already set in
                        ' this session can be restored afterwards.
                        Dim dtTrackableItemDespatchCopy As DataTable = Me.dtTrackableItemDespatch.Copy
                        'Show Progress Window 
                        gbAbortPregressThread = False
                        gsProgressMessage = "Loading..."
                        ' The progress window runs on its own thread while the web service call
                        ' blocks, and setting gbAbortPregressThread to True is the signal that
                        ' ends it.
                        Dim thProgress As New Threading.Thread(AddressOf ShowProgressWindow)
                        thProgress.Start()
                        'Retrieve the trackable items
                        Me.dtTrackableItemDespatch.Merge(Common.oWS.TrackableItemList(iStockSiteID, 0, iProductID, cCommon.ScanModeEnum.ScanForSale, IIf(iSaleID = 0, 0, iSaleID), 0, "", cSession.DealerCode).Tables(0))
                        gbAbortPregressThread = True
                        GetToBeDespatchedTrackableItems(Me.dgvSelectItems, Me.dtDespatchDetail, Me.dtTrackableItemDespatch, iProductID, IIf(IsNumeric(Me.cmbLocation1.SelectedValue), CInt(Me.cmbLocation1.SelectedValue), 0), True)
                        ' Uses the same filter as the check above. It still matches because
                        ' IsTrackableLoaded is only set on the next line.
                        drSaleDetail = dtSaleOrderDetail.Select("isnull(IsTrackableLoaded,0) = 0 and ProductID = " & iProductID & " and SaleOrderDetailID = " & drDespDetail("SaleOrderDetailID"))(0)
                        drSaleDetail("IsTrackableLoaded") = 1
                        ' Only current rows of the snapshot with Despatched status are reapplied,
                        ' matched to the merged rows by TrackableItemID. Items absent from the
                        ' merged table are skipped.
                        drDespDetail1 = dtTrackableItemDespatchCopy.Select("ItemStatusID = " & cCommon.ItemStatusEnum.Despatched, Nothing, DataViewRowState.CurrentRows)
                        For i As Integer = 0 To drDespDetail1.Length - 1
                            Dim drDD As DataRow = drDespDetail1(i)
                            Dim drDispList As DataRow() = dtTrackableItemDespatch.Select("trackableItemID = " & drDD("TrackableItemID"))
                            If drDispList.Length > 0 Then
                                drDispList(0)("ItemStatusID") = cCommon.ItemStatusEnum.Despatched
                            End If
                        Next

                    End If

                End If
            End If
        Catch ex As Exception
            ' Stops the progress window even when loading fails, so it cannot stay open after the
            ' error message.
            gbAbortPregressThread = True
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub cmbLocation2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLocation2.SelectedIndexChanged
        Try
            ' The numeric check skips events fired before the combo has a bound value.
            If IsNumeric(cmbLocation2.SelectedValue) Then
                BindBinBulk(cmbLocation2.SelectedValue)
                ' Shows location-level stock after rebinding the bins.
                Dim iAvailableQty As Integer = GetAvailableQty(iProductID, IIf(IsNumeric(cmbLocation2.SelectedValue), CInt(cmbLocation2.SelectedValue), 0), dtInventory)
                lblAvailable.Text = iAvailableQty.ToString
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Private Sub cmbbinBulkNT_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbbinbulkNT.SelectedIndexChanged
        Try
            ' Ignores events raised while BindBinBulk is rebinding the combos.
            If Not IsBinLoaded Then
                Exit Sub
            End If
            If IsNumeric(cmbbinbulkNT.SelectedValue) Then
                Dim iAvailableQty As Integer
                ' A real container (ID above 0) shows that container's stock from
                ' dtInventoryContainer. The None row (ID 0) falls back to the location's stock in
                ' dtInventory.
                If cmbbinbulkNT.SelectedValue > 0 Then
                    iAvailableQty = GetAvailableQty(iProductID, IIf(IsNumeric(cmbLocation2.SelectedValue), CInt(cmbLocation2.SelectedValue), 0), dtInventoryContainer, cmbbinbulkNT.SelectedValue)
                Else
                    iAvailableQty = GetAvailableQty(iProductID, IIf(IsNumeric(cmbLocation2.SelectedValue), CInt(cmbLocation2.SelectedValue), 0), dtInventory)
                End If

                lblAvailable.Text = iAvailableQty.ToString
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub cmbbinBulk_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbbinBulk.SelectedIndexChanged
        Try
            If Not IsBinLoaded Then
                Exit Sub
            End If
            ' Refreshes the grid of items still to despatch, limited to the selected location and
            ' container.
            GetToBeDespatchedTrackableItems(Me.dgvSelectItems, Me.dtDespatchDetail, Me.dtTrackableItemDespatch, iProductID, IIf(IsNumeric(cmbLocation1.SelectedValue), CInt(cmbLocation1.SelectedValue), 0), True, cmbbinBulk.SelectedValue)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub cmbLocation1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLocation1.SelectedIndexChanged
        Try
            If IsNumeric(cmbLocation1.SelectedValue) Then
                ' Rebinds the bins for the new location before refreshing the item list, so the
                ' bin combo matches the location shown.
                BindBinBulk(cmbLocation1.SelectedValue)
                Me.GetToBeDespatchedTrackableItemList(Me.dgvSelectItems, Me.dtDespatchDetail, Me.dtTrackableItemDespatch, iProductID, IIf(IsNumeric(cmbLocation1.SelectedValue), CInt(cmbLocation1.SelectedValue), 0), True)
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Dim iDespatchQty As Integer
            ' Text that is not an integer, and quantities of 0 or less, both get the invalid-input
            ' message.
            If Int32.TryParse(txtQuantity.Text, iDespatchQty) AndAlso iDespatchQty > 0 Then
                If DespatchItemNonTrackable(iDespatchQty, lblAvailable.Text, iProductID, iDespatchDetailID, dtDespatchDetail, dtSaleOrderDetail) Then
                    Dim bUpdatedInventory As Boolean = False
                    If mbExpandBinBulk Then
                        ' Stock leaves inventory, so the quantity is negated: entering 5 books -5.
                        ' With bins enabled, the None entry (0) is passed as container -1.
                        bUpdatedInventory = UpdateInventory(cmbLocation2.SelectedValue, iDespatchQty * -1, iProductID, 0, iStockSiteID, iSaleID, dtInventoryNew, dtInventory, dtInventoryAudit, dtInventoryAuditDetail, dtDespatchDetail, IIf(cmbbinBulk.SelectedValue = 0, -1, cmbbinBulk.SelectedValue), dtInventoryContainer, dtInventoryContainerNew)
                    Else
                        bUpdatedInventory = UpdateInventory(cmbLocation2.SelectedValue, iDespatchQty * -1, iProductID, 0, iStockSiteID, iSaleID, dtInventoryNew, dtInventory, dtInventoryAudit, dtInventoryAuditDetail, dtDespatchDetail)
                    End If
                    If bUpdatedInventory Then
                        'Populate ItemDetails with latest info
                        PopulateItemDetails()
                        txtQuantity.Text = ""

                        ' calculate and display the overall grand total 
                        DespatchTotal = frmDespatchN.CalculateDespatchTotal(dtDespatchDetail, dtSaleOrderDetail)

                        ' When QtyOutstandingLine reaches 0, for example 5 entered against 5
                        ' outstanding, the Next button is clicked in code with bCloseForm set for
                        ' the duration of that click.
                        Dim drDespDetails() As DataRow = FindDespatchDetail(iProductID, iDespatchDetailID, Me.dtDespatchDetail)
                        'If All the Items have been selected, simulate Next button click
                        If drDespDetails(0).Item("QtyOutstandingLine") = 0 Then
                            bCloseForm = True
                            btnNext.PerformClick()
                            bCloseForm = False
                        End If
                    Else
                        mCommon.MsgBox(mCommon.GetResourceString("InventoryUpdateFailed_Msg"), MsgBoxStyle.Critical, "calritro connect")
                    End If
                End If
            Else
                mCommon.MsgBox(mCommon.GetResourceString("InvalidInput_Msg"), MsgBoxStyle.Information, "calritro connect")
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub txtScan_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScan.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                txtScan.Text = txtScan.Text.Trim
                If txtScan.Text.Length > 0 Then
                    ' Only text that passes IsValidScanText is scanned and then cleared. Other
                    ' text stays in the box for correction.
                    If IsValidScanText(txtScan.Text) Then
                        Scan(txtScan.Text)
                        txtScan.Text = ""
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub txtQuantity_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQuantity.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                ' Enter routes through btnOK, so typed quantities get the same validation and
                ' booking as a button click.
                btnOK.PerformClick()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
