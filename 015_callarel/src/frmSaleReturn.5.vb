' Builds the set of invoice lines ticked for return, checks each one against the return policy and
' the current return list, and hands them to frmSaleReturnOptions as a modal dialog. Ticked rows
' are sorted by ProductTypeID and handled by ItemType: 0 for accessory lines, 1 for connection
' components, and above 1 for trackable items not tied to a connection. Each produces a detail row
' taken from a fresh copy of mdsExistingSaleOder, so quantity edits do not touch the loaded sale
' order. A duplicate, a failed policy check or a spent returnable quantity ends the call with
' Nothing before the dialog opens. When the dialog returns a dataset, its rows are merged into
' mdsAlreadyReturnedItems and passed to AddItemsToReturnOrder; Option Compare Text makes string
' comparisons in the file ignore case.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.comms

Imports Guifreaks.NavigationBar
Imports Calritro.View.Common.DataGridSearch
Imports Calritro.StockCheck
Imports Calritro.View.Common.CalritroFunctions
Imports Calritro.Reports.rptWarrantyRegistrationForm
Imports Spire.Pdf
Imports System.Drawing.Printing

Imports Calritro.cardtransaction
Imports Calritro.View.Common.cSession
Imports BelraTix

Partial Public Class frmSaleReturn
    Inherits frmBase

#Region " Send for Return "
    ''' <summary>
    ''' No return type is declared and every exit yields Nothing, so results show only as side
    ''' effects: the return order via AddItemsToReturnOrder, mdsAlreadyReturnedItems, the Select
    ''' ticks and the accessory fields. It expects tblInvoiceSearch to be filled and
    ''' mdsExistingSaleOder to hold the sale being returned.
    ''' </summary>
    Private Function SendForReturnOptions()

        ' Starts as False and is only passed into CheckRerurnPolicy for connection components.
        Dim bSkipChechReturnPolicy As Boolean
        ' Running total of quantities already returned for the accessory product; it is declared
        ' once per call and is not reset inside the loops.
        Dim iReturnedCount As Integer

        Try
            ' The dialog is given its lookup tables and flags before ShowDialog is called.
            Dim frmSaleReturnOptions As New frmSaleReturnOptions

            frmSaleReturnOptions.dtReturnReason = mdsSaleReturn.Tables("tblReturnReason")
            frmSaleReturnOptions.dtSupplierReturnReason = mdsSaleReturn.Tables("tblSupplierReturnReason")
            frmSaleReturnOptions.dtInvoiceSearchresult = mdsSaleInvoiceSearch.Tables("tblInvoiceSearch")
            frmSaleReturnOptions.dtCustomerReturnPolicy = mdsSaleReturn.Tables("CustomerReturnPolicy")

            frmSaleReturnOptions.dtSiteLocation = Me.dtSiteLocation
            frmSaleReturnOptions.dtProduct = Me.dtProduct

            If mdsExistingSaleOder IsNot Nothing AndAlso mdsExistingSaleOder.Tables("tblSaleOrder").Rows.Count > 0 Then
                ' VAT exemption is read from the first sale order row; a DBNull flag counts as not
                ' exempt.
                frmSaleReturnOptions.ExcludeVat = CBool(Microsoft.VisualBasic.IIf(IsDBNull(mdsExistingSaleOder.Tables("tblSaleOrder").Rows(0)("bMarkAsVatExempt")), _
                                                             False, mdsExistingSaleOder.Tables("tblSaleOrder").Rows(0)("bMarkAsVatExempt")))
            End If

            'Adding columns for save initial values
            If (Not mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns("ConnectionComponentID") Is Nothing) Then
                mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Remove("ConnectionComponentID")
            End If
            ' Each of the three helper columns is dropped if present and then added again, so
            ' every call starts with empty ConnectionComponentID, TrackableItemID and bIntangible
            ' values on all detail rows, and the copies taken later carry these columns.
            Dim dcConnectionComponentID As New DataColumn("ConnectionComponentID", Type.GetType("System.Int32"))
            mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcConnectionComponentID)

            If (Not mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns("TrackableItemID") Is Nothing) Then
                mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Remove("TrackableItemID")
            End If
            Dim dcTrackableItemID As New DataColumn("TrackableItemID", Type.GetType("System.Int32"))
            mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcTrackableItemID)

            If (Not mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns("bIntangible") Is Nothing) Then
                mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Remove("bIntangible")
            End If
            Dim dcTBIntangible As New DataColumn("bIntangible", Type.GetType("System.Boolean"))
            mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcTBIntangible)

            Dim dcPk() As DataColumn
            dcPk = mdsExistingSaleOder.Tables("tblSaleOrderDetail").PrimaryKey
            ' Only the first slot of the key array is cleared to Nothing before the array is
            ' assigned back; a table with no key is left as it is.
            If (dcPk.Length <> 0) Then
                Array.Clear(dcPk, 0, 1)
                mdsExistingSaleOder.Tables("tblSaleOrderDetail").PrimaryKey = dcPk
            End If

            ' The grid's current row is resolved through the form's BindingContext; Select(...)(0)
            ' raises an exception if no tblInvoiceSearch row has that SaleOrderDetailID.
            Dim cmSearchResult As CurrencyManager = CType(Me.BindingContext(dgSearchresult.DataSource), CurrencyManager)
            Dim drvCurrentResult As DataRowView = CType(cmSearchResult.Current, DataRowView)

            Dim drSearchResult As DataRow = mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Select("SaleOrderDetailID = " & drvCurrentResult("SaleOrderDetailID"))(0)

            Dim drSearchResults() As DataRow

            'order search result according to ProductTypeID
            drSearchResults = mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Select("Select = 1", "ProductTypeID")
            ' One slot per ticked search row. iAllItemsCount moves on after each row whatever its
            ' ItemType, so a negative ItemType leaves its slot Nothing. Example: three ticked rows
            ' fill slots 0, 1 and 2 in ProductTypeID order.
            Dim drSearchResultsNew(drSearchResults.Length - 1) As DataRow
            Dim iAllItemsCount As Integer = 0

            For Each dr As DataRow In drSearchResults
                ' Accessory lines. If several detail rows match one SaleOrderDetailID, each writes
                ' to the same slot, so the last one that passes is kept.
                If (dr("ItemType") = 0) Then
                    ' for accessories
                    If (Not mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns("ReturnItemStatus") Is Nothing) Then
                        mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Remove("ReturnItemStatus")
                    End If
                    ' ReturnItemStatus is recreated empty for every search row of any ItemType,
                    ' dropping whatever the previous iteration or call left in it.
                    Dim dc As New DataColumn("ReturnItemStatus", Type.GetType("System.Int32"))
                    mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dc)

                    Dim drAccessory() As DataRow = mdsExistingSaleOder.Tables("tblSaleOrderDetail").Select("SaleOrderDetailID = " & dr("SaleOrderDetailID"))

                    For i As Integer = 0 To drAccessory.Length - 1

                        Dim iSelectedProductID As Object = drAccessory(i)("ProductID")
                        ' A product already on the return order for this sale line ends the whole
                        ' call with Nothing, so no partial list reaches the dialog.
                        Dim drReturnSelected() As DataRow = mdsSaleReturn.Tables("tblSaleOrderDetail").Select("ProductID = " & iSelectedProductID & _
                                                                                " AND SaleOrderDetailID = " & dr("SaleOrderDetailID"))
                        If (drReturnSelected.Length <> 0) Then
                            MessageBox.Show("Selected item has already added to the return list.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Function
                        End If
                        ' The copy holds the same rows and data, so rows picked from it can be
                        ' edited without changing quantities in mdsExistingSaleOder.
                        Dim dsExsistingSaleOder As DataSet = mdsExistingSaleOder.Copy

                        ' Accessories pass no connection data: inactive, connection 0, message
                        ' result 0, not intangible and no skip flag.
                        If (CheckRerurnPolicy(drAccessory(i)("ProductID"), False, _
                                              0, 0, False, False, dr)) Then
                            Dim drReturnSelectedNew() As DataRow = dsExsistingSaleOder.Tables("tblSaleOrderDetail").Select("ProductID = " & _
                                                             iSelectedProductID & " AND SaleOrderDetailID = " & dr("SaleOrderDetailID"))

                            'Check whether all selected accessories has already return
                            If (dr("ReturnableQTY") <= 0) Then
                                MessageBox.Show("One or more selected products have already been returned.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Return Nothing
                            End If

                            ' The sale is treated as accessory-only only when a single line is
                            ' ticked. The returnable quantity then excludes earlier returns of the
                            ' same product. Example: ReturnableQTY 5 with earlier returns of 2 and
                            ' 1 gives 5 - 3 = 2.
                            If (drSearchResults.Length = 1) Then
                                bAccessoryOnlySale = True 'Flag for return options to indicate this is an accessory only sale
                                iAccessoryReturnableQty = CInt(dr("ReturnableQTY"))
                                If (Not mdsAlreadyReturnedItems Is Nothing) Then
                                    If (Not mdsAlreadyReturnedItems.Tables("tblSaleOrderDetail") Is Nothing) Then

                                        'Get all the related order details
                                        Dim drSOD As DataRow() = mdsAlreadyReturnedItems.Tables("tblSaleOrderDetail").Select("ProductID=" & drAccessory(i)("ProductID"))
                                        For Each dtItem As DataRow In drSOD
                                            ' Sums Quantity over every earlier returned detail row
                                            ' with this ProductID, whichever sale line it came
                                            ' from.
                                            iReturnedCount += dtItem("Quantity") 'Count all previous return quantities
                                        Next

                                        'Calculate the remaining returnable quantities
                                        iAccessoryReturnableQty = iAccessoryReturnableQty - iReturnedCount

                                    End If
                                End If
                            End If

                            ' The copied row carries the full returnable quantity and the search
                            ' row's intangible flag into the dialog.
                            drReturnSelectedNew(0)("Quantity") = dr("ReturnableQTY")
                            drReturnSelectedNew(0)("bIntangible") = dr("bIntangible")

                            drSearchResultsNew(iAllItemsCount) = drReturnSelectedNew(0)

                        Else
                            Exit Function
                        End If

                    Next
                    ' The dialog's intangible flag is read from slot 0, not from the slot just
                    ' filled. Each search row sets it again, so the last row processed decides the
                    ' value, always from the first entry's product class. With no matching class
                    ' row, the previous value stays.
                    Dim drProduct As DataRow = dtProduct.Rows.Find(drSearchResultsNew(0)("ProductID"))

                    Dim drProductClass() As DataRow = dtProductClass.Select("ProductClassID = " & drProduct("ProductClassID"))

                    If drProductClass.Length <> 0 Then
                        Dim bIntangible As Boolean = CBool(drProductClass(0)("bIntangible"))
                        frmSaleReturnOptions.IsIntangible = bIntangible
                    End If


                ElseIf (dr("ItemType") = 1) Then
                    ' Connection lines: every component row with the search row's
                    ' ConnectionComponentID is processed.
                    Dim drConnectioncomponent() As DataRow = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionComponentID =" & _
                                                                                    dr("ConnectionComponentID"))
                    ' Starts at -1, is passed into CheckRerurnPolicy and is then stored in
                    ' DisconnectMsgResult of the returned row.
                    Dim iMsgResult As Integer = -1

                    If (Not mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns("ReturnItemStatus") Is Nothing) Then
                        mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Remove("ReturnItemStatus")
                    End If
                    Dim dc As New DataColumn("ReturnItemStatus", Type.GetType("System.Int32"))
                    mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dc)


                    For i As Integer = 0 To drConnectioncomponent.Length - 1

                        Dim drReturnConnectioncomponent() As DataRow = mdsSaleReturn.Tables("tblConnectionComponent").Select("ConnectionComponentID = " & _
                                                                              drConnectioncomponent(i)("ConnectionComponentID"))

                        ' A component already present in the return dataset's
                        ' tblConnectionComponent ends the call after a message.
                        If (drReturnConnectioncomponent.Length = 0) Then
                            Dim dsExsistingSaleOder As DataSet = mdsExistingSaleOder.Copy

                            Dim bActive As Boolean = CBool(drConnectioncomponent(i)("bActive"))

                            ' Stays False when the product has no matching product class row.
                            Dim bIntangible As Boolean
                            Dim drProduct As DataRow = dtProduct.Rows.Find(drConnectioncomponent(i)("ProductID"))
                            Dim drProductClass() As DataRow = dtProductClass.Select("ProductClassID = " & drProduct("ProductClassID"))

                            If drProductClass.Length <> 0 Then
                                bIntangible = CBool(drProductClass(0)("bIntangible"))
                            End If


                            If (CheckRerurnPolicy(drConnectioncomponent(i)("ProductID"), _
                                                  bActive, drConnectioncomponent(i)("ConnectionID"), _
                                                  iMsgResult, bIntangible, bSkipChechReturnPolicy, dr)) Then

                                ' A second copy is taken after the policy check, so the edited row
                                ' reflects mdsExistingSaleOder as it stands once that call has
                                ' finished.
                                dsExsistingSaleOder = mdsExistingSaleOder.Copy

                                ' Only detail rows with Quantity above 0 qualify. Each component
                                ' is returned as exactly one unit, tagged with its component, its
                                ' trackable item and the disconnect choice.
                                Dim drRow() As DataRow = dsExsistingSaleOder.Tables("tblSaleOrderDetail").Select("ProductID =" & drConnectioncomponent(i)("ProductID") & _
                                                                                " AND Quantity > 0" & _
                                                                                " AND SaleOrderDetailID = " & drConnectioncomponent(i)("SaleOrderDetailID"))
                                drRow(0)("Quantity") = 1
                                drRow(0)("DisconnectMsgResult") = iMsgResult

                                drRow(0)("ConnectionComponentID") = drConnectioncomponent(i)("ConnectionComponentID")
                                drRow(0)("TrackableItemID") = drConnectioncomponent(i)("TrackableItemID")

                                Dim drSProduct As DataRow = dtProduct.Rows.Find(drConnectioncomponent(i)("ProductID"))

                                Dim drSProductClass() As DataRow = dtProductClass.Select("ProductClassID = " & drSProduct("ProductClassID"))

                                If (drSProductClass.Length <> 0) Then
                                    drRow(0)("bIntangible") = drSProductClass(0)("bIntangible")
                                End If

                                drSearchResultsNew(iAllItemsCount) = drRow(0)
                            Else
                                Exit Function
                            End If
                        Else
                            MessageBox.Show("Selected item has already added to the return list.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Function
                        End If

                        ' The cash-back check calls the web service once per component with the
                        ' dealer code; it only warns and does not stop the return.
                        If Common.oWS.SaleReturnCachBackPaidCheck(drConnectioncomponent(i)("ConnectionID"), DealerCode) Then
                            MessageBox.Show("Cash Back already paid for this connection.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If

                    Next

                    Dim drProduct1 As DataRow = dtProduct.Rows.Find(drSearchResultsNew(0)("ProductID"))

                    Dim drProductClass1() As DataRow = dtProductClass.Select("ProductClassID = " & drProduct1("ProductClassID"))

                    If drProductClass1.Length <> 0 Then
                        Dim bIntangible As Boolean = CBool(drProductClass1(0)("bIntangible"))
                        frmSaleReturnOptions.IsIntangible = bIntangible
                    End If

                    ' The RA number rule comes from the definition of the connection that owns the
                    ' first component; DBNull or False makes it optional. It needs at least one
                    ' component and a matching tblConnection row, or the indexer raises.
                    Dim drExistingConnection As DataRow = mdsExistingSaleOder.Tables("tblConnection").Select("ConnectionID = " & drConnectioncomponent(0)("ConnectionID"))(0)
                    Dim drConnectionDefinition As DataRow = dtConnectionDefinition.Rows.Find(drExistingConnection("ConnectionDefinitionID"))

                    If (drConnectionDefinition("bRANoCompulsory") Is DBNull.Value) Then
                        frmSaleReturnOptions.IsRANumberMandatory = False
                    ElseIf CBool(drConnectionDefinition("bRANoCompulsory")) Then
                        frmSaleReturnOptions.IsRANumberMandatory = True
                    Else
                        frmSaleReturnOptions.IsRANumberMandatory = False
                    End If


                ElseIf (dr("ItemType") > 1) Then
                    ' Trackable items not attached to a connection, found by
                    ' NonConnectedTrackableItemID.
                    Dim drTrackableItem() As DataRow = dtTrackableItem.Select("TrackableItemID =" & _
                                                                                    dr("NonConnectedTrackableItemID"))
                    If (Not mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns("ReturnItemStatus") Is Nothing) Then
                        mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Remove("ReturnItemStatus")
                    End If
                    Dim dc As New DataColumn("ReturnItemStatus", Type.GetType("System.Int32"))
                    mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dc)

                    ' for non-connection based products with TrackableItems
                    For i As Integer = 0 To drTrackableItem.Length - 1

                        ' Duplicates are detected here in tblSaleOrderItem by TrackableItemID, not
                        ' in the detail table.
                        Dim drReturnTBI() As DataRow = mdsSaleReturn.Tables("tblSaleOrderItem").Select( _
                                                            "TrackableItemID = " & drTrackableItem(i)("TrackableItemID"))

                        If (drReturnTBI.Length = 0) Then
                            Dim dsExsistingSaleOder As DataSet = mdsExistingSaleOder.Copy

                            ' Passes Nothing as the search row, unlike the other two branches.
                            If (CheckRerurnPolicy(drTrackableItem(i)("ProductID"), _
                                                  False, _
                                              0, 0, False, False, Nothing)) Then
                                Dim drReturnNonConnectedBased() As DataRow = dsExsistingSaleOder.Tables("tblSaleOrderDetail").Select( _
                                                              "ProductID = " & drTrackableItem(i)("ProductID") & _
                                                              " AND SaleOrderDetailID = " & dr("SaleOrderDetailID"))
                                ' One unit per trackable item; IsTrackable is set only when the
                                ' item row carries a TrackableItemID.
                                drReturnNonConnectedBased(0)("Quantity") = 1
                                drReturnNonConnectedBased(0)("TrackableItemID") = dr("NonConnectedTrackableItemID")
                                If drTrackableItem(i)("TrackableItemID") IsNot DBNull.Value Then
                                    drReturnNonConnectedBased(0)("IsTrackable") = 1
                                End If

                                ' The product class comes from the search row's ProductID, not
                                ' from the trackable item's.
                                Dim drProductSelected As DataRow = dtProduct.Rows.Find(CType(dr("ProductID"), Object))

                                Dim drSProductClass() As DataRow = dtProductClass.Select("ProductClassID = " & drProductSelected("ProductClassID"))

                                If (drSProductClass.Length <> 0) Then
                                    drReturnNonConnectedBased(0)("bIntangible") = drSProductClass(0)("bIntangible")
                                End If

                                drSearchResultsNew(iAllItemsCount) = drReturnNonConnectedBased(0)
                            Else
                                Exit Function
                            End If
                        Else
                            MessageBox.Show("Selected item has already added to the return list.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Function
                        End If

                    Next
                    Dim drProduct As DataRow = dtProduct.Rows.Find(drSearchResultsNew(0)("ProductID"))

                    Dim drProductClass() As DataRow = dtProductClass.Select("ProductClassID = " & drProduct("ProductClassID"))

                    If drProductClass.Length <> 0 Then
                        Dim bIntangible As Boolean = CBool(drProductClass(0)("bIntangible"))
                        frmSaleReturnOptions.IsIntangible = bIntangible
                    End If

                End If

                iAllItemsCount = iAllItemsCount + 1

            Next

            ' The array may contain Nothing slots for ItemType values that matched no branch.
            frmSaleReturnOptions.drReturnItems = drSearchResultsNew
            frmSaleReturnOptions.StartPosition = FormStartPosition.CenterScreen
            frmSaleReturnOptions.AccessoryOnlySale = bAccessoryOnlySale
            frmSaleReturnOptions.AccessoryReturnableQty = iAccessoryReturnableQty
            ' Modal: execution resumes only after the dialog closes.
            frmSaleReturnOptions.ShowDialog()

            ' The disconnection message flag is cleared whatever the user chose in the dialog.
            bDisconnectionMessageHasSet = False

            ' The output is read before Dispose; Nothing means no items were confirmed.
            Dim dsOutput As DataSet = frmSaleReturnOptions.mdsReturnItems
            frmSaleReturnOptions.Dispose()

            If dsOutput Is Nothing Then
                ' On cancel, every component of the selected connection that is not yet linked to
                ' a return order detail has its search row unticked. This uses drvSelected, not
                ' the grid row read at the start.
                If Not IsDBNull(drvSelected("ConnectionID")) Then
                    Dim drExistingConnectionCom() As DataRow = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionID =" & drvSelected("ConnectionID"))
                    For Each drCon As DataRow In drExistingConnectionCom
                        Dim drExistConnection() As DataRow = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionComponentID =" & drCon("ConnectionComponentID"))

                        If (drExistConnection(0)("ReturnOrderDetailID") Is DBNull.Value) Then

                            Dim drr() As DataRow = mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Select("ConnectionComponentID =" & drCon("ConnectionComponentID"))
                            If (drr.Length <> 0) Then
                                drr(0)("Select") = 0
                            End If
                        End If
                    Next
                End If
                Return Nothing
            End If

            ' With preserveChanges True, current values in mdsAlreadyReturnedItems win where rows
            ' match by key; the accessory quantity calculation reads this dataset on the next
            ' call.
            mdsAlreadyReturnedItems.Merge(dsOutput, True)

            ' The detail rows are copied into an array in table order before being added to the
            ' return order.
            Dim drOutput(dsOutput.Tables("tblSaleOrderDetail").Rows.Count - 1) As DataRow
            Dim count As Integer

            For count = 0 To dsOutput.Tables("tblSaleOrderDetail").Rows.Count - 1
                drOutput(count) = dsOutput.Tables("tblSaleOrderDetail").Rows(count)
            Next
            If Not drOutput Is Nothing Then
                AddItemsToReturnOrder(drOutput, -1, False)
            End If
        Catch ex As Exception
            ' Any exception, including those from empty Select(...)(0) or Find lookups, is passed
            ' on to the caller.
            Throw ex
        End Try

    End Function

#End Region

End Class
