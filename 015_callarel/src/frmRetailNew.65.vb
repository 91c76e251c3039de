' Handles several actions of the retail sale form: cancelling a layaway sale order after
' rechecking its status on the server, preparing the connection table for the connection wizard,
' letting a permitted user overwrite the MRC of the selected sale order detail, and issuing
' vouchers for voucher product lines. The voucher path runs in order:
' AddEmptySaleOrderTrackableItemVoucherMe adds a sale order item holding the placeholder trackable
' item ID -95, and VoucherMeProcessCreate later walks the detail rows of product type 20 and calls
' CallCreateVoucherMeApi for each placeholder item. That call requests a voucher from the web
' service, stores its code and PDF, and replaces the placeholder with a new negative trackable
' item ID backed by discrepancy, inventory and audit rows. The form-level IsVoucherPostFail flag
' and VoucherPostFailMessage carry the first failure across these calls. Option Compare Text makes
' string comparisons in this file ignore case.
Option Compare Text

Imports Calritro.View.Presenter
Imports Calritro.View.Common
Imports Salestar.Reports
Imports System.Linq
Imports callarel.VoucherMeService
Imports System.Collections.Generic
Imports Calritro.View.Sale
Imports System.Drawing

Partial Public Class frmRetailNew
    Inherits frmBase

    ''' <summary>
    ''' Asks for confirmation and, on Yes, cancels the layaway on the server and refreshes the
    ''' cached inventory and trackable item tables. The closing or resetting block after the
    ''' confirmation runs on both Yes and No, so declining still leaves the current sale.
    ''' </summary>
    Private Sub OnCancelLayawayCancelButton()
        Try

            Dim bProceed As Boolean = mCommon.MsgBox("Do you want to cancel sale order?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "salestar connect") = DialogResult.Yes
            If bProceed = True Then

                'The below logic was added to avoid concurrency problem occurred
                'when multiple users modify layaway sales

                If (IIf(IsDBNull(dtSaleOrder.Rows(0)("bLayaway")), 0, dtSaleOrder.Rows(0)("bLayaway")) = True And iSaleOrderID > 0) Then

                    ' Fetches the current server copy of the order so its status can be compared
                    ' before cancelling.
                    Dim dsLayaway As DataSet = Common.oWS.SaleOrderList(iSaleOrderID, cSession.DealerCode)
                    Dim iLayawayStatus As Integer
                    If Not (dsLayaway Is Nothing OrElse dsLayaway.Tables Is Nothing OrElse dsLayaway.Tables.Count <= 0) And iLayawayStatus <> SaleOrderStatus.CancelLayaway Then

                        If dsLayaway.Tables("tblSaleOrder").Rows.Count > 0 Then
                            ' A DBNull status becomes 0, which matches neither CancelLayaway nor
                            ' Returned, so the cancel goes ahead.
                            iLayawayStatus = IIf(IsDBNull(dsLayaway.Tables("tblSaleOrder").Rows(0).Item("SaleOrderStatusID")), 0, dsLayaway.Tables("tblSaleOrder").Rows(0).Item("SaleOrderStatusID"))

                            If iLayawayStatus = SaleOrderStatus.CancelLayaway Or iLayawayStatus = SaleOrderStatus.Returned Then

                                mCommon.MsgBox("This sale order has been updated by another user. The sale will be reloaded and any changes done by you will be lost.", MsgBoxStyle.Information, "salestar connect")
                                ' Reloading replaces the user's local edits with the server copy.
                                ' Exit Sub then skips the cancel call, the form reset and the
                                ' clearing of xIsLayawayConcurrency at the end.
                                ListSale(iSaleOrderID)
                                Exit Sub
                            End If

                        End If
                    End If

                End If

                Common.oWS.CancelLayaway(iSaleOrderID, cSession.LogedInEmployeeID, cSession.DealerCode)
                ' Inventory is refreshed for the fulfillment site only when one is set and differs
                ' from the logged-in site. Otherwise the parameterless overload is used.
                If iFullfilmentSiteID <> 0 And iFullfilmentSiteID <> cSession.LogedInSiteID Then
                    GetLatestInventoryAndTrackableItelListAll(iFullfilmentSiteID)
                Else
                    GetLatestInventoryAndTrackableItelListAll()
                End If
                ' Reads both references from the cache again after the refresh, so the form works
                ' with whatever tables the cache now holds.
                dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
                dtInventory = cSession.dsCache.Tables("tblInventory")

            End If

            ' When the form was opened from the manager form, it is closed instead of being reset.
            ' The flag is set before Close so it is already in place while the form closes.
            If TypeOf (SalestarOwner) Is frmManager Then
                bClosingCompletedLayawaySale = True
                Me.Close()
            Else

                ' Resets the form to a blank sale. ClearSiteDataForFulfillmentSite has to run
                ' before iFullfilmentSiteID is zeroed, because the zeroing removes the only sign
                ' that a fulfillment site was in use. The combo box is then pointed back at the
                ' logged-in site.
                bIsLayawaySale = False
                iSaleOrderID = -1
                If iFullfilmentSiteID > 0 Then
                    ClearSiteDataForFulfillmentSite()
                End If
                iFullfilmentSiteID = 0
                iSalePersonID = 0
                cboFulfillmentSite.SelectedValue = cSession.LogedInSiteID
                mbLayawaySaleOrder = False

                ResetCustomerData()

                ' An ID of -1 loads an empty sale, the same value iSaleOrderID was just given.
                ListSale(-1)

                ListSaleOrderNew()

                ' Kit fund entry is zeroed and enabled only when both the system setting and the
                ' permission flag are True. Otherwise the apply button and the amount box are
                ' disabled.
                If bAllowRetailKitFundSystemSetting = True And bAllowToAddKitFundkDiscount = True Then
                    txtKitfundAmount.Text = 0
                    lnkKitfundBalance.Text = "0.00"
                    btnApplyKitfund.Enabled = True
                    txtKitfundAmount.Enabled = True
                Else
                    btnApplyKitfund.Enabled = False
                    txtKitfundAmount.Enabled = False
                End If
            End If

            ' Reached on both the Yes and No paths, but not after the early exit for a sale
            ' changed by another user.
            xIsLayawayConcurrency = False

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#Region "Connection Wizard"

    ''' <summary>
    ''' Adds each column the wizard writes to only if it is absent, so repeated calls leave the
    ''' table unchanged. Four string columns and three Int32 columns are added this way.
    ''' </summary>
    Private Sub PrepareConnectionsForConnectionWizard()
        Try

            If dtConnection.Columns.Contains("TariffSupplierProductCode") = False Then
                Dim ProductCode As New DataColumn("TariffSupplierProductCode")
                ProductCode.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(ProductCode)
            End If
            If dtConnection.Columns.Contains("EMEINumber") = False Then
                Dim EMEINumber As New DataColumn("EMEINumber")
                EMEINumber.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(EMEINumber)
            End If
            If dtConnection.Columns.Contains("SIMSerialNumber") = False Then
                Dim SIMSerialNumber As New DataColumn("SIMSerialNumber")
                SIMSerialNumber.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(SIMSerialNumber)
            End If
            If dtConnection.Columns.Contains("ServiceOptions") = False Then
                Dim ServiceOptions As New DataColumn("ServiceOptions")
                ServiceOptions.DataType = System.Type.GetType("System.String")
                dtConnection.Columns.Add(ServiceOptions)
            End If

            If dtConnection.Columns.Contains("CreditCheckResult") = False Then
                Dim ServiceOptions As New DataColumn("CreditCheckResult")
                ServiceOptions.DataType = System.Type.GetType("System.Int32")
                dtConnection.Columns.Add(ServiceOptions)
            End If

            If dtConnection.Columns.Contains("TariffEbusinessProcessID") = False Then
                Dim EbusinessProcessID As New DataColumn("TariffEbusinessProcessID")
                EbusinessProcessID.DataType = System.Type.GetType("System.Int32")
                dtConnection.Columns.Add(EbusinessProcessID)
            End If

            If dtConnection.Columns.Contains("NumberOfConnection") = False Then
                Dim NumberOfConnection As New DataColumn("NumberOfConnection")
                NumberOfConnection.DataType = System.Type.GetType("System.Int32")
                dtConnection.Columns.Add(NumberOfConnection)
            End If
            ' The edit menu is enabled and relabelled only when connections exist. An empty table
            ' leaves the menu as it was and does not disable it.
            If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
                tsMenuBtnEditConnection.Enabled = True
                tsMenuBtnEditConnection.Text = "Edit Connection"
            End If


        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region
    ''' <summary>
    ''' Handling DataError, even with an empty body, stops the grid from showing its default error
    ''' dialog for bad cell values.
    ''' </summary>
    Private Sub dgvProducts_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvProducts.DataError

    End Sub

    Private Sub dgvProducts_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvProducts.MouseDoubleClick
    End Sub

    ''' <summary>
    ''' Finds the selected row of dvSOD through the form's CurrencyManager, then follows
    ''' SaleOrderDetailID to the connection component, then to the connection, then to its
    ''' connection definition, to read AllowToEditDurationAndMRCFromSale. Each step indexes the
    ''' first match, so a missing row raises an exception. If editing is allowed, the user confirms,
    ''' the MaintainSaleUpdateMRCForBroadBandPackage right is checked, and the text of txtMRC is
    ''' written to MRC. If it is not allowed, the MRC box and its button are locked.
    ''' </summary>
    Private Sub ButtonMRC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMRC.Click
        Dim strmrc = txtMRC.Text
        Dim currincymanager As CurrencyManager = DirectCast(Me.BindingContext(dvSOD), CurrencyManager)
        Dim Sodid As Integer = CInt(CType(currincymanager.Current, DataRowView)("SaleOrderDetailID"))
        Dim drConnectionComponent As DataRow()
        drConnectionComponent = dtConnectionComponent.Select("SaleOrderDetailID =" & Sodid)
        Dim ConnectionID As Integer = CInt(drConnectionComponent(0)("ConnectionID"))
        Dim drConnection As DataRow()
        drConnection = dtConnection.Select("ConnectionID =" & ConnectionID)
        Dim ConnectionDefId As Integer = CInt(drConnection(0)("ConnectionDefinitionID"))
        Dim tblConnectionDefinition As DataTable = cSession.dsCache.Tables("tblConnectionDefinition")
        Dim drConnectionDefinition As DataRow()
        drConnectionDefinition = tblConnectionDefinition.Select("ConnectionDefinitionID =" & ConnectionDefId)
        ' A DBNull setting is treated as 0, that is False, which leads to the lock-down branch.
        Me.IsAllowToEditMRC = IIf(IsDBNull(drConnectionDefinition(0)("AllowToEditDurationAndMRCFromSale")), 0, drConnectionDefinition(0)("AllowToEditDurationAndMRCFromSale"))
        Dim response As Integer
        Dim SelectedSelOrderDetailRow As DataRow
        If Me.IsAllowToEditMRC = True Then
            response = mCommon.MsgBox("Do You want to update mrc?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "salestar connect")
            If response = MsgBoxResult.Yes Then
                If frmUserRightsValidate.VerifyUserRight(General.UserRights.MaintainSaleUpdateMRCForBroadBandPackage, 2, iEditPersonID, True) Then
                    ' Every detail row carrying the selected SaleOrderDetailID gets the new MRC,
                    ' not only the row shown in the grid.
                    Dim currentrows As DataRow() = dtSaleOrderDetail.Select("SaleOrderDetailID=" & Sodid)
                    Dim c As Integer = 0
                    While (c < currentrows.Length)
                        SelectedSelOrderDetailRow = currentrows(c)
                        If cSession.UseDealerPriceasCost = True And Not miSaleOrderChannelID = mCommon.SaleOrderChannel.TariffPackageTV Then
                            SelectedSelOrderDetailRow("MRC") = strmrc
                        Else
                            SelectedSelOrderDetailRow("MRC") = strmrc
                        End If
                        c += 1
                    End While
                Else
                    mCommon.MsgBox("You don't have rights to change mrc.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        Else
            txtMRC.ReadOnly = True
            ButtonMRC.Enabled = False
        End If


    End Sub


    Private Sub ngrMRC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ngrMRC.Click

    End Sub


    Private Sub TestVoucherMeApi()
        Dim svcCreateVoucher As New SearchVoucherResult
        Dim objVoucherMe As New VoucherMe
        objVoucherMe.Url = "http://localhost/SalestarTPointService/VoucherMe.asmx"

    End Sub

    Private Sub VoucherMeProcess()
        Dim drSODs As DataRow()
        drSODs = dtSaleOrderDetail.Select("Quantity>0", Nothing, DataViewRowState.CurrentRows)
        Dim drSOD As DataRow
        Dim ErrMessage As String
        Dim iCountSOD As Integer = 0

        While (iCountSOD < drSODs.Length)
            drSOD = drSODs(iCountSOD)
            ErrMessage = ""
            iCountSOD += 1
        End While

    End Sub


    ''' <summary>
    ''' Goes through the voucher detail rows (product type 20) and asks for one voucher per
    ''' placeholder sale order item. It returns True when no failure has been flagged. On a failure
    ''' it shows the collected message, opens the voucher panel and returns False. The function has
    ''' no declared type, so it returns Object.
    ''' </summary>
    Private Function VoucherMeProcessCreate()
        Try
            Dim iSaleorderItemIDOfVoucher As Integer
            Dim iSaleOrderIDofVoucher As Integer
            Dim iQuantity As Integer
            Dim drSOIofVoucher As DataRow()
            Dim iSODIDofVoucher As Integer
            Dim decSellingPrice As Decimal
            Dim iTrackableItemID As Integer
            Dim bVoucherCreated As Boolean

            '------------------------------<find the Voucher Product/>
            Dim drSODsOfVoucherProducts = dtSaleOrderDetail.Select("ProductTypeID=20")

            iSODIDofVoucher = 0
            For Each iDRSOD In drSODsOfVoucherProducts
                'First find the productType=20  
                iSaleOrderIDofVoucher = iDRSOD.Item("SaleOrderID")
                iSODIDofVoucher = iDRSOD.Item("SaleOrderDetailID")
                ' The detail quantity limits voucher creation. If a detail has more items than its
                ' quantity, none of its items get a voucher.
                iQuantity = iDRSOD.Item("Quantity")
                '-------------< Find the dummy so device>-----------
                drSOIofVoucher = dtSaleOrderItem.Select("SaleOrderDetailID=" & iSODIDofVoucher)
                For Each iDRSOI In drSOIofVoucher
                    iTrackableItemID = iDRSOI.Item("TrackableItemID")
                    iSaleorderItemIDOfVoucher = iDRSOI.Item("SaleorderItemID")
                    decSellingPrice = iDRSOI.Item("SellingPrice")

                    ' Example: with Quantity 2 and two items still holding -95, both get a
                    ' voucher. With three items and Quantity 2, none do. Items whose placeholder
                    ' was already replaced are skipped, so a second run does not create the same
                    ' voucher twice.
                    If drSOIofVoucher.Length <= iQuantity AndAlso iTrackableItemID = -95 Then

                        bVoucherCreated = CallCreateVoucherMeApi(decSellingPrice, iSaleorderItemIDOfVoucher, iSaleOrderIDofVoucher, iSODIDofVoucher)
                    End If
                Next

            Next

            ' IsVoucherPostFail is set inside CallCreateVoucherMeApi and is not cleared here, so a
            ' failure from an earlier run also leads to this branch.
            If IsVoucherPostFail = True Then
                mCommon.MsgBox("One or more vouchers got failed. Please cancel the sale. " + VoucherPostFailMessage, MsgBoxStyle.Information, "salestar connect")

                ' The panel is bound to the last voucher detail the loop visited, or to 0 when
                ' there were none.
                SetVoucherMePanelDataSource(iSODIDofVoucher)
                dvgVoucherMePanel.Visible = True
                nvbndVoucher.Visible = True
                nbarAdvanced.SetActiveBand(nvbndVoucher)
                Return False

            Else
                Return True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
  
    ''' <summary>
    ''' Once IsVoucherPostFail is set, the service is not called again and the result is marked as
    ''' failed. After the first failure, every later item fails without a request. On success it
    ''' records the voucher and gives the item a new negative trackable item ID with the stock
    ''' records that go with it.
    ''' </summary>
    Private Function CallCreateVoucherMeApi(ByVal Amount As Decimal, ByVal SaleorderItemID As Integer, ByVal SaleOrderIDs As Integer, ByVal SaleorderDetailsIds As Integer)
        '------------------------------<CallCreateVoucherApi/>

        Try
            Dim svcCreateVoucher As New CreateVoucherResult
            Dim objVoucherMe As New VoucherMe
            Dim p_drNewInventory As DataRow
            Dim icount As Integer = 0

            objVoucherMe.Url = VoucherMeTpointURL
            If IsVoucherPostFail = False Then

                Me.Cursor = Cursors.WaitCursor
                ' The wait cursor is shown only while the remote call runs.
                svcCreateVoucher = objVoucherMe.VoucherCreate(Amount, iCustomerID, cSession.LogedInEmployeeID, SaleOrderIDs)
                Me.Cursor = Cursors.Arrow
            Else
                svcCreateVoucher.Success = False
            End If

            If svcCreateVoucher.Success = True Then

                ' The service returns the voucher PDF as Base64 text. It is decoded to bytes for
                ' the PDF column, and text that is not valid Base64 raises a FormatException.
                Dim m_bPDF() As Byte = Convert.FromBase64String(svcCreateVoucher.PDF)

                'add a new SaleorderVoucherItem
                Dim drSOVI As DataRow = dtSaleOrderVoucherItem.NewRow
                With drSOVI
                    .Item("SaleorderItemID") = SaleorderItemID
                    .Item("VoucherReference") = svcCreateVoucher.Code
                    .Item("PDF") = m_bPDF
                    .Item("CreatedUserID") = cSession.LogedInEmployeeID
                    .Item("bPosted") = 1
                    .Item("SellingPrice") = Amount
                    .Item("SaleorderDetailID") = SaleorderDetailsIds
                    .Item("SaleorderID") = SaleOrderIDs
                End With
                dtSaleOrderVoucherItem.Rows.Add(drSOVI)

                ' The new ID starts at -1. When there is more than one sale order item, it becomes
                ' the last -95 item's ID minus one, that is -96. If the discrepancy cache has
                ' rows, the last one wins instead. For example, a last ID of -97 gives -98, so
                ' each added voucher takes the next lower negative number.
                Dim iTrackableItemID As Integer = -1

                If dtSaleOrderItem.Rows.Count > 1 Then
                    Dim TrackableItemrow As DataRow
                    TrackableItemrow = (From Row As DataRow In dtSaleOrderItem.Select("TrackableItemID = -95") Select Row).Last
                    iTrackableItemID = TrackableItemrow("TrackableItemID") + -1


                End If

                If cSession.dsCache.Tables("tblTrackableItemDiscrepancy").Rows.Count > 0 Then
                    Dim TrackableItemOfDisRow As DataRow
                    TrackableItemOfDisRow = (From Row As DataRow In cSession.dsCache.Tables("tblTrackableItemDiscrepancy").Select Select Row).Last
                    iTrackableItemID = TrackableItemOfDisRow("TrackableItemID") + -1
                End If

                ' Supplier, product class and location come from the product given by the
                ' form-level iProductID. A DBNull supplier or class becomes 0.
                Dim sodiItem As DataRow() = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & iProductID)
                Dim iSupplierID As Integer = IIf(IsDBNull(sodiItem(0).Item("DefaultSupplierID")), 0, sodiItem(0).Item("DefaultSupplierID"))
                Dim iProductClassID As Integer = IIf(IsDBNull(sodiItem(0).Item("productclassid")), 0, sodiItem(0).Item("productclassid"))

                'Find a default TrackableFormatID of a voucher product class
                Dim drProductClassItem As DataRow() = cSession.dsCache.Tables("tblProductclassTracking").Select("productclassid = " & iProductClassID)
                ' Uses the first tracking row of the product class. A DBNull format becomes 0.
                Dim iTrackableFormatID As Integer = IIf(IsDBNull(drProductClassItem(0).Item("trackableformatid")), 0, drProductClassItem(0).Item("trackableformatid"))
                Dim iLocationID As Integer = sodiItem(0).Item("DefaultLocationID")

                'Create TrackableItemDiscrepancy to avoid FK violation error when we add new inventory
                p_drNewInventory = cSession.dsCache.Tables("tblTrackableItemDiscrepancy").NewRow
                p_drNewInventory.Item("TrackableItemID") = iTrackableItemID
                p_drNewInventory.Item("SiteID") = cSession.LogedInSiteID
                p_drNewInventory.Item("ProductID") = iProductID
                p_drNewInventory.Item("ItemStatusID") = 3
                p_drNewInventory.Item("LocationID") = iLocationID
                p_drNewInventory.Item("SupplierID") = iSupplierID
                p_drNewInventory.Item("bWithDiscrepancy") = 0
                p_drNewInventory.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                p_drNewInventory.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                cSession.dsCache.Tables("tblTrackableItemDiscrepancy").Rows.Add(p_drNewInventory)

                'Update trackableItem on sodi
                Dim iSOIList() As DataRow = dtSaleOrderItem.Select("SaleorderItemID=" & SaleorderItemID)
                ' Replacing the -95 placeholder here is what makes VoucherMeProcessCreate skip
                ' this item on any later pass.
                For Each iSOI As DataRow In iSOIList
                    iSOI("TrackableItemID") = iTrackableItemID
                Next


                'Created TrackableNumberDiscrepancy with the Voucher code
                p_drNewInventory = cSession.dsCache.Tables("tblTrackableNumberDiscrepancy").NewRow
                p_drNewInventory.Item("TrackableItemID") = iTrackableItemID
                p_drNewInventory.Item("TrackableFormatID") = iTrackableFormatID
                p_drNewInventory.Item("TrackableNo") = svcCreateVoucher.Code
                p_drNewInventory.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                cSession.dsCache.Tables("tblTrackableNumberDiscrepancy").Rows.Add(p_drNewInventory)

                'Add inventory of voucher product
                InventoryAdd(iProductID, 1, iTrackableItemID, 0, 0, 0)
                InventoryAuditAdd(iProductID, iLocationID, 1, 6, SaleOrderIDs, 1, 3, iTrackableItemID)


                Return True
            Else
                ' Keeps only the first error text the service returns. Later failures leave it as
                ' it is.
                If VoucherPostFailMessage = "" AndAlso icount = 0 Then
                    VoucherPostFailMessage = svcCreateVoucher.Error
                    icount = icount + 1

                End If
                ' Setting the flag stops further service calls in this run, and the Complete
                ' button stays disabled.
                IsVoucherPostFail = True
                btnComplete.Enabled = False
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try


    End Function

    ''' <summary>
    ''' Checks every voucher product line and stops at the first product whose DefaultSupplierID is
    ''' DBNull or 0, showing a message and returning False. It returns True when all voucher
    ''' products have a supplier or when there are no voucher lines. A product ID missing from the
    ''' cache raises an exception on the index.
    ''' </summary>
    Private Function ValidateVoucherProdutSupplier()
        Try
            Dim drSODsOfVoucherProducts = dtSaleOrderDetail.Select("producttypeid=20")
            For Each iDRSOD In drSODsOfVoucherProducts
                Dim iVoucherProductID = iDRSOD.Item("productid")
                Dim drProduct As DataRow() = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & iVoucherProductID)
                Dim iDefaultSupplierID As Integer = IIf(IsDBNull(drProduct(0).Item("DefaultSupplierID")), 0, drProduct(0).Item("DefaultSupplierID"))
                If iDefaultSupplierID = 0 Then
                    mCommon.MsgBox("Please set DefaultSupplier for voucher product", MsgBoxStyle.Information, "salestar connect")
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            Throw ex
        End Try

    End Function


    Private Function testing()

        Try

            Dim m_bCompressedData() As Byte
            Dim sProductCode As String
            Dim sVoucherNo As String = "503AQ"
            Dim iTotal As Integer = 0
            Dim m_dsTrakItemInfo As New DataSet
            Dim sp As [String]() = sVoucherNo.Split(Environment.NewLine.ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
            Dim m_dtTrakItemInfo As DataTable

            m_bCompressedData = Common.oWS.TrackItemsList(sp, cSession.DealerCode)
            m_dsTrakItemInfo = DecompressDataSet(m_bCompressedData, iTotal)
            m_dtTrakItemInfo = m_dsTrakItemInfo.Tables("tbltrackitemslist")

            sProductCode = IIf(IsDBNull(m_dtTrakItemInfo.Rows(0).Item("ProductCode")), "", m_dtTrakItemInfo.Rows(0).Item("ProductCode"))
            If sProductCode > "" Then
            Else
                mCommon.MsgBox("This Voucher Is Not Saled Under Salestar", MsgBoxStyle.Information, "salestar connect")
            End If

            Dim str As String = "503AQe"

        Catch ex As Exception
            Throw ex
        End Try
    End Function


    '================>>>>>>>Col/Coup : 2013-08-12 ->Create Voucher
    Private Function AddEmptySaleOrderTrackableItemVoucherMe(ByVal ProductID As Integer, ByVal SaleOrderDetailID As Integer) As Boolean
        ' Adds a placeholder sale order item for a voucher detail, with trackable item ID -95
        ' marking it as awaiting a voucher. Its selling price comes from the given detail row, not
        ' from the product. The detail must exist, or indexing the first match throws.
        Try
            Dim drNewSOI As DataRow
            Dim drProduct As DataRow()
            Dim iProductType As Integer
            Dim iLastSaleOrderItemID As Integer
            Dim iProductSellingPirce As Integer
            drProduct = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & ProductID)
            iProductType = drProduct(0).Item("ProductTypeID")
            iProductSellingPirce = drProduct(0).Item("SellingPrice")

            drNewSOI = dtSaleOrderItem.NewRow
     
            'New row for SaleorderItem
            Dim mLastSaleorderDetailrow() As DataRow
            Dim SellingPriceofSaleorderDetail As Decimal
            mLastSaleorderDetailrow = dtSaleOrderDetail.Select("SaleOrderDetailID=" & SaleOrderDetailID)
            ' The price comes from the given detail row.
            SellingPriceofSaleorderDetail = mLastSaleorderDetailrow(0).Item("sellingprice")

            With drNewSOI
                .Item("TrackableItemID") = -95 'Dummy trackableItemID
                .Item("SaleOrderDetailID") = SaleOrderDetailID
                .Item("ProductID") = ProductID
                .Item("ItemStatusID") = 3
                .Item("SellingPrice") = SellingPriceofSaleorderDetail
                .Item("SiteID") = cSession.LogedInSiteID
                .Item("LocationID") = cSession.LogedInSiteID
                .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
            End With
            ' The ID is read back from the last row after the add rather than set here. That last
            ' row is the one just added. The Integer is returned through the Boolean return type.
            dtSaleOrderItem.Rows.Add(drNewSOI)
            If dtSaleOrderItem.Rows.Count > 0 Then
                Dim saleOrderrow As DataRow
                saleOrderrow = (From Row As DataRow In dtSaleOrderItem.Select() Select Row).Last
                iLastSaleOrderItemID = saleOrderrow("SaleOrderItemId")
            End If
            Return iLastSaleOrderItemID
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Removes the most recently added sale order item of the given detail, undoing one call of
    ''' AddEmptySaleOrderTrackableItemVoucherMe. If the detail has no items, Last throws, and the
    ''' exception is rethrown.
    ''' </summary>
    Private Function RemoveEmptySaleOrderTrackableItemVoucherMe(ByVal SaleOrderDetailID As Integer) As Boolean
        Try

            Dim LastSaleorderItemrow As DataRow
            Dim iSaleOrderItemID As Integer

            LastSaleorderItemrow = (From Row As DataRow In dtSaleOrderItem.Select("SaleOrderDetailID=" & SaleOrderDetailID) Select Row).Last
            iSaleOrderItemID = LastSaleorderItemrow("SaleOrderItemId")
            dtSaleOrderItem.Rows.Remove(LastSaleorderItemrow)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the voucher panel grid from scratch on each call. Columns are cleared first so
    ''' repeated calls do not duplicate them. With AutoGenerateColumns off, only these four columns
    ''' appear whatever the data source holds. Reference and status are shown as link-label columns.
    ''' </summary>
    Private Sub CreateVoucherPanelGrid()
        With dvgVoucherMePanel
            .Columns.Clear()
            .AllowUserToAddRows = False
            .AutoGenerateColumns = False
            .EnableHeadersVisualStyles = False
            .RowHeadersVisible = False
            .MultiSelect = False
            .BackgroundColor = Color.AliceBlue
            With .Columns

                .Add(mCommon.AddDataGridViewColumn("VoucherReference", "VoucherReference", 110, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Status", "Status", 110, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("SaleOrderItemID", "SaleOrderItemID", 110, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("SellingPrice", "SellingPrice", 110, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))

            End With

            ' Runs after the columns are added, so the shared grid setup applies to the finished
            ' column set.
            Call GridInitialize(dvgVoucherMePanel, False, 1)
        End With
    End Sub
End Class
