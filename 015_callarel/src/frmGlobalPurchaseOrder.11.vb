' Builds purchase orders from the product lines shown on the form and submits them through the web
' service. GeneratePOForSO loads the purchase-order dataset and uses FillUniqSupplierAndSiteIDs or
' FillUniqSupplierAndSOIDs to group dtDispalyProductDetails into unique suppliers, sites or
' supplier/sale-order pairs. For each group it calls a per-PO builder, then submits dsMain only if
' its PurchaseOrder table ended up with rows. ValidateInputs checks the form first, and GeneratePO
' assembles one order from a row set. The code shares the dsMain, dtDispalyProductDetails,
' dtSelectedSaleOrders and iPODID members, and Option Compare Text makes string comparisons here
' case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmGlobalPurchaseOrder
    Inherits ReportPageBase

#Region "Declarations"

#End Region

#Region "Methods"
    ''' <summary>
    ''' Picks one of four paths from two options: whether to generate one PO per supplier or one per
    ''' supplier and sale order, and whether a receiving site was specified. It returns the service
    ''' result, or an empty DataSet after a message when no PurchaseOrder rows were built. If a
    ''' row-count guard fails, dsPO is never assigned and Nothing is returned.
    ''' </summary>
    Private Function GeneratePOForSO() As DataSet

        dsMain = New DataSet
        ' The builders called below add their rows to this dataset, and it is what gets submitted.
        dsMain = Common.oWS.PurchaseOrderSelectForMail(-1, cSession.DealerCode)
        Dim dtUniqSupProduct As New DataTable
        ' Receives one row per distinct positive SupplierID, filled by the helper methods.
        Dim dc5 As New DataColumn("SupplierID", Type.GetType("System.Int64"))
        dtUniqSupProduct.Columns.Add(dc5)

        ' Receives one row per distinct sale order and supplier pair, with the site of the first
        ' line seen for that pair.
        Dim dtUniqSupIDAndSOIDWithID As New DataTable
        Dim dc6 As New DataColumn("SaleOrderID", Type.GetType("System.Int64"))
        dtUniqSupIDAndSOIDWithID.Columns.Add(dc6)
        Dim dc11 As New DataColumn("SiteID", Type.GetType("System.Int64"))
        dtUniqSupIDAndSOIDWithID.Columns.Add(dc11)
        Dim dc12 As New DataColumn("SupplierID", Type.GetType("System.Int64"))
        dtUniqSupIDAndSOIDWithID.Columns.Add(dc12)


        ' Receives one row per distinct positive SiteID, filled only on the single-PO path.
        Dim dtUniqSiteID As New DataTable
        Dim dc8 As New DataColumn("SiteID", Type.GetType("System.Int64"))
        dtUniqSiteID.Columns.Add(dc8)


        ' The table is named so that merging it into dsMain adds a table called SupplierProduct
        ' that travels with the submitted data.
        Dim dtSupplierProducts As New DataTable("SupplierProduct")
        Dim dc1 As New DataColumn("SupplierID", Type.GetType("System.Int64"))
        Dim dc2 As New DataColumn("ProductID", Type.GetType("System.Int64"))
        Dim dc3 As New DataColumn("SupplierCost", Type.GetType("System.Decimal"))
        dtSupplierProducts.Columns.Add(dc1)
        dtSupplierProducts.Columns.Add(dc2)
        dtSupplierProducts.Columns.Add(dc3)

        Dim iPONumberCount As Integer = 0
        Dim dsPO As DataSet
        ' Resets the shared iPODID field before any builder runs in this call.
        iPODID = 0


        If chkGenerateSinglePO.Checked = True Then
            ' The helper must fill the three tables before the merge, because Merge copies the
            ' rows present at that moment.
            FillUniqSupplierAndSiteIDs(dtUniqSupProduct, dtUniqSiteID, dtSupplierProducts)
            dsMain.Merge(dtSupplierProducts)
            Dim drSOrders() As DataRow = dtSelectedSaleOrders.Select("bSelect=1")
            ' The specified-site path needs at least one row in dtSelectedSaleOrders, whether
            ' selected or not. Otherwise the non-specified path is used.
            If rbSpecifiedSite.Checked = True AndAlso dtSelectedSaleOrders.Rows.Count > 0 Then
                If dtUniqSupProduct.Rows.Count > 0 AndAlso dtUniqSiteID.Rows.Count > 0 AndAlso dtSupplierProducts.Rows.Count > 0 Then
                    For Each drUniqSupProduct As DataRow In dtUniqSupProduct.Rows
                        ' The running count is passed as the PO number. With suppliers 7 and 9,
                        ' supplier 7 gets 1 and supplier 9 gets 2.
                        iPONumberCount += 1
                        ' On this path, header rows are included in the supplier's line set,
                        ' unlike the path below that filters on bHeader = 0.
                        Dim drRows3() As DataRow = dtDispalyProductDetails.Select("SupplierID =" & drUniqSupProduct("SupplierID"))
                        Dim drSuppProducts() As DataRow = dtSupplierProducts.Select("SupplierID =" & drUniqSupProduct("SupplierID"))
                        GeneratePOForSpecifiedSiteSOForGenerateSinglePO(drRows3, iPONumberCount, drSuppProducts)

                    Next
                    ' Nothing is submitted unless the builders produced at least one PurchaseOrder
                    ' row.
                    If dsMain.Tables("PurchaseOrder").Rows.Count > 0 Then
                        dsPO = Common.oWS.GlobalPurchaseOrderpdate(dsMain, cSession.LogedInWorkstationID, cSession.DealerCode)
                    Else
                        mCommon.MsgBox("No product(s) found with positive purchased quantities. Purchase order(s) not generated.", MsgBoxStyle.Information, "calritro connect")
                        Return New DataSet()
                    End If

                End If

            Else

                If dtUniqSupProduct.Rows.Count > 0 AndAlso dtUniqSiteID.Rows.Count > 0 Then
                    For Each drUniqSupProduct As DataRow In dtUniqSupProduct.Rows
                        iPONumberCount += 1
                        ' Only non-header lines for this supplier are passed, so the builder sees
                        ' the sale-order lines rather than product totals.
                        Dim drRows3() As DataRow = dtDispalyProductDetails.Select("bHeader = 0 And SupplierID =" & drUniqSupProduct("SupplierID"))
                        GeneratePOForSO(drRows3, iPONumberCount)

                    Next
                    If dsMain.Tables("PurchaseOrder").Rows.Count > 0 Then
                        'below code is to pass all sos
                        dsPO = Common.oWS.GlobalPurchaseOrderpdate(dsMain, cSession.LogedInWorkstationID, cSession.DealerCode)
                    Else
                        mCommon.MsgBox("No product(s) found with positive purchased quantities. Purchase order(s) not generated.", MsgBoxStyle.Information, "calritro connect")
                        Return New DataSet()
                    End If

                End If
            End If


        Else
            ' On the per-sale-order path, the supplier costs are also kept per sale order, so each
            ' pair can be priced from its own lines.
            Dim dtSupplierProductsSO As New DataTable("SupplierProductSO")
            Dim dc9 As New DataColumn("SaleOrderID", Type.GetType("System.Int64"))
            Dim dc7 As New DataColumn("SupplierID", Type.GetType("System.Int64"))
            Dim dc4 As New DataColumn("ProductID", Type.GetType("System.Int64"))
            Dim dc10 As New DataColumn("SupplierCost", Type.GetType("System.Decimal"))
            dtSupplierProductsSO.Columns.Add(dc9)
            dtSupplierProductsSO.Columns.Add(dc7)
            dtSupplierProductsSO.Columns.Add(dc4)
            dtSupplierProductsSO.Columns.Add(dc10)
            ' This helper fills the pair table and the per-sale-order product table in one pass
            ' over the display rows.
            FillUniqSupplierAndSOIDs(dtUniqSupProduct, dtUniqSupIDAndSOIDWithID, dtSupplierProducts, dtSupplierProductsSO)
            dsMain.Merge(dtSupplierProducts)
            Dim drSOrders() As DataRow = dtSelectedSaleOrders.Select("bSelect=1")
            If rbSpecifiedSite.Checked = True AndAlso dtSelectedSaleOrders.Rows.Count > 0 Then
                If dtUniqSupProduct.Rows.Count > 0 AndAlso dtUniqSupIDAndSOIDWithID.Rows.Count > 0 AndAlso dtSupplierProducts.Rows.Count > 0 Then
                    ' One PO is built per pair. Sale orders 12 and 13 that both use supplier 7
                    ' give two POs, numbered 1 and 2.
                    For Each drUniqsupSOIDWithID As DataRow In dtUniqSupIDAndSOIDWithID.Rows
                        iPONumberCount += 1
                        Dim drRows3() As DataRow = dtDispalyProductDetails.Select("SupplierID =" & drUniqsupSOIDWithID("SupplierID") & "And SaleOrderID =" & drUniqsupSOIDWithID("SaleOrderID"))
                        ' Selects only the supplier product rows belonging to this sale order and
                        ' supplier pair.
                        Dim drSuppProducts() As DataRow = dtSupplierProductsSO.Select("SupplierID =" & drUniqsupSOIDWithID("SupplierID") & "And SaleOrderID =" & drUniqsupSOIDWithID("SaleOrderID"))
                        GeneratePOForSpecifiedSiteSO(drRows3, iPONumberCount, drSuppProducts)
                    Next
                    If dsMain.Tables("PurchaseOrder").Rows.Count > 0 Then
                        dsPO = Common.oWS.GlobalPurchaseOrderpdate(dsMain, cSession.LogedInWorkstationID, cSession.DealerCode)
                    Else
                        mCommon.MsgBox("No product(s) found with positive purchased quantities. Purchase order(s) not generated.", MsgBoxStyle.Information, "calritro connect")
                        Return New DataSet()
                    End If

                End If
            Else

                If dtUniqSupProduct.Rows.Count > 0 AndAlso dtUniqSupIDAndSOIDWithID.Rows.Count > 0 Then
                    For Each drUniqsupSOIDWithID As DataRow In dtUniqSupIDAndSOIDWithID.Rows
                        iPONumberCount += 1
                        Dim drRows3() As DataRow = dtDispalyProductDetails.Select("SupplierID =" & drUniqsupSOIDWithID("SupplierID") & "And SaleOrderID =" & drUniqsupSOIDWithID("SaleOrderID"))
                        GeneratePOForSO(drRows3, iPONumberCount)

                    Next
                    If dsMain.Tables("PurchaseOrder").Rows.Count > 0 Then
                        dsPO = Common.oWS.GlobalPurchaseOrderpdate(dsMain, cSession.LogedInWorkstationID, cSession.DealerCode)
                    Else
                        mCommon.MsgBox("No product(s) found with positive purchased quantities. Purchase order(s) not generated.", MsgBoxStyle.Information, "calritro connect")
                        Return New DataSet()
                    End If

                End If
            End If
        End If
        Return dsPO

    End Function

    ''' <summary>
    ''' Runs the checks in order and stops at the first failure, showing a message and returning
    ''' False. On an exception it shows the error text and returns False, because the function
    ''' result is never set to True.
    ''' </summary>
    Private Function ValidateInputs() As Boolean
        Try
            Dim bFlag As Boolean = False
            For Each drCurr As DataRow In dtDispalyProductDetails.Select("bHeader = 1")
                ' Fails when a product header row has a positive purchase quantity but no
                ' supplier, or a supplier ID below 1. Rows with no quantity or zero quantity may
                ' stay without a supplier.
                If (drCurr("SupplierID") Is DBNull.Value OrElse drCurr("SupplierID") < 1) AndAlso (Not IsDBNull(drCurr("PurchaseQty")) AndAlso CInt(drCurr("PurchaseQty")) > 0) Then
                    bFlag = True
                    Exit For
                End If
            Next
            If bFlag = True Then
                mCommon.MsgBox("Please select a supplier for all selected product(s).", MsgBoxStyle.Information, "calritro connect")
                ValidateInputs = False
                Exit Function
            End If
            ' The issuing site is required only when the form is creating orders for a site.
            If IsCreateForSite = True Then
                If IsNumeric(cmbIssuingSite.SelectedValue) = False Then
                    mCommon.MsgBox("Please select the Issuing Site.", MsgBoxStyle.Information, "calritro connect")
                    cmbIssuingSite.Focus()
                    ValidateInputs = False
                    Exit Function
                End If
            End If
            If (rbSpecifiedSite.Checked = True) Then
                If IsNumeric(cboSpecifiedSite.SelectedValue) = False Then
                    mCommon.MsgBox("Please select the receiving site.", MsgBoxStyle.Information, "calritro connect")
                    cboSpecifiedSite.Focus()
                    ValidateInputs = False
                    Exit Function
                End If
            End If
            ' Both dates are rebuilt without the time of day. A delivery at 09:00 and an order at
            ' 15:00 on the same day therefore pass the check.
            Dim dtDeliveryDueDate As New Date(dtpDeliveryDueDate.Value.Year, dtpDeliveryDueDate.Value.Month, dtpDeliveryDueDate.Value.Day)
            Dim dtOrderDate As New Date(dtpOrderDate.Value.Year, dtpOrderDate.Value.Month, dtpOrderDate.Value.Day)
            If dtDeliveryDueDate < dtOrderDate Then
                mCommon.MsgBox("Delivery due date cannot be prior to order date.", MsgBoxStyle.Information, "calritro connect")
                dtpDeliveryDueDate.Focus()
                ValidateInputs = False
                Exit Function
            End If
            ' The check fails both when the channel lookup table is missing and when it is empty.
            If Not (dsLookups Is Nothing) AndAlso Not (dsLookups.Tables("tblChannel") Is Nothing) Then
                If dsLookups.Tables("tblChannel").Rows.Count = 0 Then
                    mCommon.MsgBox("Atleast one channel needed.", MsgBoxStyle.Information, "calritro connect")
                    ValidateInputs = False
                    Exit Function
                End If
            Else
                mCommon.MsgBox("Atleast one channel needed.", MsgBoxStyle.Information, "calritro connect")
                ValidateInputs = False
                Exit Function
            End If

            ValidateInputs = True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Makes one pass over every display row, header and non-header, and fills all three tables
    ''' passed in.
    ''' </summary>
    Private Sub FillUniqSupplierAndSiteIDs(ByRef dtUniqSupplierIDs As DataTable, ByRef dtUniqSiteIDs As DataTable, ByRef dtSupplierProducts As DataTable)
        For Each drCurr As DataRow In dtDispalyProductDetails.Rows
            ' A null supplier becomes -1, which keeps the filter expression valid and is then
            ' rejected by the positive check.
            Dim sSupplierID As String = "-1"
            If Not IsDBNull(drCurr("SupplierID")) Then
                sSupplierID = drCurr("SupplierID").ToString

            End If
            Dim drExists() As DataRow = dtUniqSupplierIDs.Select("SupplierID =" & sSupplierID)
            ' The empty Then branch means the row is skipped when its supplier is already listed
            ' or is not positive. Only new positive IDs are added.
            If drExists Is Nothing OrElse drExists.Length > 0 OrElse CInt(sSupplierID) <= 0 Then
            Else
                Dim drSupp As DataRow = dtUniqSupplierIDs.NewRow
                drSupp("SupplierID") = drCurr("SupplierID")
                dtUniqSupplierIDs.Rows.Add(drSupp)
            End If
            Dim drExists1() As DataRow = dtUniqSiteIDs.Select("SiteID =" & drCurr("SiteID"))
            ' Sites are deduplicated the same way, and a SiteID of zero or below is ignored.
            If drExists1 Is Nothing OrElse drExists1.Length > 0 OrElse Not drCurr("SiteID") > 0 Then
            Else
                Dim drSupp As DataRow = dtUniqSiteIDs.NewRow
                drSupp("SiteID") = drCurr("SiteID")
                dtUniqSiteIDs.Rows.Add(drSupp)
            End If

            ' Supplier products come only from header rows, one row per header row, with no
            ' deduplication.
            If drCurr("bHeader") = True Then
                Dim dr4 As DataRow = dtSupplierProducts.NewRow
                dr4("SupplierID") = drCurr("SupplierID")
                dr4("ProductID") = drCurr("ProductID")
                dr4("SupplierCost") = drCurr("SupplierCost")
                dtSupplierProducts.Rows.Add(dr4)

            End If
        Next
    End Sub

    ''' <summary>
    ''' Works like FillUniqSupplierAndSiteIDs but groups by sale order and supplier instead of by
    ''' site. It also collects per-sale-order supplier products from non-header lines.
    ''' </summary>
    Private Sub FillUniqSupplierAndSOIDs(ByRef dtUniqSupplierIDs As DataTable, ByRef dtUniqSOIDs As DataTable, ByRef dtSupplierProducts As DataTable, _
                                         ByRef dtSupplierProductsSO As DataTable)
        For Each drCurr As DataRow In dtDispalyProductDetails.Rows
            Dim sSupplierID As String = "-1"
            If Not IsDBNull(drCurr("SupplierID")) Then
                sSupplierID = drCurr("SupplierID").ToString

            End If
            Dim drExists() As DataRow = dtUniqSupplierIDs.Select("SupplierID =" & sSupplierID)
            If drExists Is Nothing OrElse drExists.Length > 0 OrElse CInt(sSupplierID) <= 0 Then
            Else
                Dim drSupp As DataRow = dtUniqSupplierIDs.NewRow
                drSupp("SupplierID") = drCurr("SupplierID")
                dtUniqSupplierIDs.Rows.Add(drSupp)
            End If
            'dtsopolink
            Dim drExists4() As DataRow = dtUniqSOIDs.Select("SaleOrderID =" & drCurr("SaleOrderID") & " and SupplierID =" & sSupplierID)
            ' Pairs with a non-positive sale order or supplier are skipped. The SiteID stored is
            ' the one from the first line seen for the pair.
            If drExists4 Is Nothing OrElse drExists4.Length > 0 OrElse Not drCurr("SaleOrderID") > 0 OrElse CInt(sSupplierID) <= 0 Then
            Else
                Dim drSupp As DataRow = dtUniqSOIDs.NewRow
                drSupp("SaleOrderID") = drCurr("SaleOrderID")
                drSupp("SiteID") = drCurr("SiteID")
                drSupp("SupplierID") = drCurr("SupplierID")
                dtUniqSOIDs.Rows.Add(drSupp)
            End If

            If drCurr("bHeader") = True Then
                Dim dr4 As DataRow = dtSupplierProducts.NewRow
                dr4("SupplierID") = drCurr("SupplierID")
                dr4("ProductID") = drCurr("ProductID")
                dr4("SupplierCost") = drCurr("SupplierCost")
                dtSupplierProducts.Rows.Add(dr4)

            End If

            ' Non-header lines are deduplicated by sale order, supplier and product. Two lines for
            ' product 5 on sale order 12 with supplier 7 produce one row, costed from the first
            ' line.
            If drCurr("bHeader") = False Then
                Dim drSoSupCounts() As DataRow = dtSupplierProductsSO.Select("SaleOrderID =" & drCurr("SaleOrderID") & " and SupplierID =" & sSupplierID & " and ProductID =" & drCurr("ProductID"))
                If drSoSupCounts Is Nothing OrElse drSoSupCounts.Length > 0 OrElse Not drCurr("SaleOrderID") > 0 OrElse CInt(sSupplierID) <= 0 OrElse Not drCurr("ProductID") > 0 Then
                Else
                    Dim drSupp As DataRow = dtSupplierProductsSO.NewRow
                    drSupp("SaleOrderID") = drCurr("SaleOrderID")
                    drSupp("SupplierID") = drCurr("SupplierID")
                    drSupp("ProductID") = drCurr("ProductID")
                    drSupp("SupplierCost") = drCurr("SupplierCost")
                    dtSupplierProductsSO.Rows.Add(drSupp)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds one order from a set of lines. It does nothing unless at least one line has a
    ''' PurchaseQty above zero.
    ''' </summary>
    Public Sub GeneratePO(ByVal drPoDetails() As DataRow, ByVal iPOID As Integer)
        Dim bFound As Boolean = False
        For Each drCurr As DataRow In drPoDetails
            If (drCurr("PurchaseQty") > 0) Then
                bFound = True
                Exit For
            End If
        Next

        If bFound = True Then
            Dim iSupplierID As Integer
            Dim iSiteID As Integer
            Dim bVATNotApplicable As Boolean
            If Not (drPoDetails Is Nothing OrElse drPoDetails.Length <= 0) Then

                ' The supplier, site and VAT flag for the whole order are taken from the first
                ' line, and nulls become 0 or False.
                iSupplierID = CInt(IIf(IsDBNull(drPoDetails(0)("SupplierID")), 0, drPoDetails(0)("SupplierID")))
                iSiteID = CInt(IIf(IsDBNull(drPoDetails(0)("SiteID")), 0, drPoDetails(0)("SiteID")))
                bVATNotApplicable = CBool(IIf(IsDBNull(drPoDetails(0)("bVATNotApplicable")), 0, drPoDetails(0)("bVATNotApplicable")))


                For Each dr1 As DataRow In drPoDetails

                    ' Detail lines are added only when both the supplier and the site are
                    ' positive. AssignPOData below is still called either way.
                    If iSupplierID > 0 AndAlso iSiteID > 0 Then
                        ' Each line is paired with the header row for the same product, and lines
                        ' without a matching header are skipped.
                        Dim drp() As DataRow = dtDispalyProductDetails.Select("bHeader = 1 And ProductID =" & dr1("ProductID"))
                        If drp.Length > 0 Then
                            AssignPODetails(dr1, drp(0), iPOID)

                        End If

                    End If


                Next
                ' Writes the order header once, after all detail lines for iPOID have been
                ' handled.
                AssignPOData(iSupplierID, iSiteID, iPOID, bVATNotApplicable)
            End If

        End If
    End Sub
#End Region

End Class
