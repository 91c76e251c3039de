' Handlers on the consumer return form that start an exchange and a disconnect, plus helpers that
' stage trackable-item format data for an exchange. Each button handler reads the selected grid
' row and runs a chain of guard checks that exit early. It then opens frmConsumerReturnOptions
' modally, passing a numeric mode and the form's shared datasets. After the dialog closes, the
' handler reloads the return order with PopulateReturnOrder. TaxRuleID is form state:
' btnExchange_Click sets it from the selected row's channel, and every handler copies it into the
' shared frmConsumerReturnOptions.TaxRuleID before showing the dialog. Option Compare Text makes
' the string = and <> comparisons here case-insensitive.
Option Compare Text

Imports Salestar.Reports
Imports Calritro.View
Imports Calritro.View.Common
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Calritro.View.UserControls
Imports System
Imports System.Drawing.Printing

Imports System.Windows.Forms
Imports System.Windows.Forms.MessageBox

Imports System.ComponentModel
Imports System.Web.HttpUtility


Partial Public Class frmConsumerReturn
    Inherits frmBase

    ''' <summary>
    ''' Exchanges a line from the original order shown in dgvPrimary. When no row is selected, it
    ''' returns without a message. Each later guard either exits silently or shows a message and
    ''' exits, so the dialog opens only when every check passes.
    ''' </summary>
    Private Sub btnExchange_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExchange.Click
        Dim drSelection, drRelatedSecondary() As DataRow
        Try
            drSelection = GetSelectedProduct(Me.BindingContext, Me.dgvPrimary)
            If IsNothing(drSelection) Then
                Exit Sub
            End If

            'raise invoice on connected date check

            Dim dsChannels As DataSet = cSession.ChannelList
            Dim drFiltered As Object
            Dim drChannel() As DataRow
            Dim iSelectedChannelId As Integer = drSelection("ChannelID")

            ' ChannelID is concatenated as an Integer, which keeps the filter expression numeric.
            ' validateConnectedItemSub runs only for channels whose bRaiseInvoiceOnConnectedDate
            ' is 1.
            drFiltered = dsChannels.Tables("tblChannel").Select("bRaiseInvoiceOnConnectedDate=1 and ChannelID=" & iSelectedChannelId)
            If drFiltered.Length > 0 Then
                If Not validateConnectedItemSub(drSelection) Then
                    Exit Sub
                End If
            End If

            ' When the channel row's TaxRuleID is null, 2 is used. When no channel row matches,
            ' TaxRuleID keeps the value left by an earlier selection.
            drChannel = dsChannels.Tables("tblChannel").Select("ChannelID = " & iSelectedChannelId)
            If drChannel.Length > 0 Then
                TaxRuleID = IIf(IsDBNull(drChannel(0)("TaxRuleID")), 2, drChannel(0)("TaxRuleID"))
            End If

            Dim iSelectedLineID As Integer = drSelection("LineID")
            Dim iSelectedSaleOrderDetailID As Integer = drSelection("SaleOrderDetailID")
            Dim strSelectedProductName As String = drSelection("ProductName")
            ' A null TrackableItemID becomes 0, so every later "> 0" test treats the row as
            ' non-trackable.
            Dim iSelectedTrackableID As Integer = IIf(IsDBNull(drSelection("TrackableItemID")), 0, drSelection("TrackableItemID"))
            Dim bIsStock As Integer = 0


            'check whether there is a reason for not returning this item due to the selection in the grid.
            Dim bHasNoReturnReason As Boolean
            ' Every nullable column is mapped to 0 or False so the AndAlso chain can compare it,
            ' and all five conditions must hold to block. Example: trackable 15, connection 3,
            ' component 7, status 6 and bClawBack True is blocked; the same row with bClawBack
            ' False goes on.
            bHasNoReturnReason = (iSelectedTrackableID > 0 AndAlso IIf(IsDBNull(drSelection("ConnectionID")), 0, drSelection("ConnectionID")) > 0 AndAlso _
                                                  IIf(IsDBNull(drSelection("ConnectionComponentID")), 0, drSelection("ConnectionComponentID")) > 0 AndAlso _
                                                  IIf(IsDBNull(drSelection("ConnectionStatusID")), 0, drSelection("ConnectionStatusID")) = 6 AndAlso _
                                                  IIf(IsDBNull(drSelection("bClawBack")), False, drSelection("bClawBack")) = True)
            If bHasNoReturnReason Then
                MessageBox.Show("Disconnected Component(s) cannot be exchanged.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' A True result from CheckForReturnedItem means the line is already handled, so the
            ' exchange stops.
            If CheckForReturnedItem(iSelectedLineID, bIsStock, strSelectedProductName) Then
                Exit Sub
            End If

            If Not CheckReturnPolicyForExchangePassed(drSelection, False) Then
                Exit Sub
            End If

            ' For each component of the original connection that ConnectionDefinitionnCheckFailed
            ' flags, the full table behind dgvSecondary's DataView is searched, not only the
            ' visible rows. A row there with the same connection and product and a null
            ' ExchangeOrderDetailID means that component was returned without an exchange, so the
            ' exchange is refused. Example: connection 3, flagged product 40, and a secondary row
            ' (3, 40, null) blocks the exchange.
            If Not IsDBNull(drSelection("ConnectionID")) Then
                'grab the connections
                drRelatedSecondary = dtOriginalConnectionComponent.Select("ConnectionID = " & _
                                                                          drSelection("ConnectionID"))
                Dim i As Integer
                For i = 0 To drRelatedSecondary.Length - 1
                    Dim dr As DataRow
                    dr = drRelatedSecondary(i)
                    If ConnectionDefinitionnCheckFailed(drSelection("ConnectionID"), dr("productID"), True) Then
                        Dim drExistingMandatory() As DataRow
                        drExistingMandatory = DirectCast(dgvSecondary.DataSource, DataView).Table.Select("ExchangeOrderDetailID is null and ConnectionID = " & _
                                                                                              drSelection("ConnectionID") & " and ProductID = " & dr("productID"))
                        If drExistingMandatory.Length > 0 Then
                            Dim msg As String = ""
                            msg = "Item '" & strSelectedProductName & "' cannot be exchanged." + vbCrLf + "Mandatory components have already returned."
                            MsgBox(msg, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                            Exit Sub
                        End If
                    End If
                Next
            End If

            Dim frmChild As frmConsumerReturnOptions

            Dim iConnectionDefinitionID As Integer


            ' Mode 2 is passed with no selected row and a final ID of 0; btnExchangeReturned_Click
            ' instead passes mode 5, the row and the existing detail ID.
            frmChild = New frmConsumerReturnOptions(iSelectedLineID, iSelectedSaleOrderDetailID, _
                                                   iSelectedTrackableID, bIsStock, _
                                                   True, dsReturnOrder, dsLookups, dsOriginalInvoice, _
                                                 dsOriginalSaleOrder, dtTrackableItem, dtInventory, 2, Nothing, _
                                                 dtInventoryContainer, False, 0)
            frmChild.SalestarOwner = Me
            frmChild.StartPosition = FormStartPosition.CenterScreen

            ' A null ConnectionDefinitionID is passed to the dialog as 0.
            iConnectionDefinitionID = IIf(IsDBNull(drSelection("ConnectionDefinitionID")), 0, drSelection("ConnectionDefinitionID"))
            frmChild.ConnectionDefinition = iConnectionDefinitionID
            frmChild.ConnectionDefinitionComponent = dtConnectionDefinitionComponent
            frmChild.ConnectionDefinitionProductClass = dtConnectionDefinitionComponentProductClass
            frmChild.bFromRetailReturn = bRetailReturn
            ' ExcludeVat is set only when the original sale order has at least one row; it comes
            ' from the first row, and null is treated as False.
            If Not dtOriginalSaleOrder Is Nothing AndAlso dtOriginalSaleOrder.Rows.Count > 0 Then
                frmChild.ExcludeVat = IIf(IsDBNull(dtOriginalSaleOrder.Rows(0)("bWithoutVat")), False, dtOriginalSaleOrder.Rows(0)("bWithoutVat"))
            End If
            ' TaxRuleID is assigned on the class, not on frmChild, so it must be set before
            ' ShowDialog for the dialog to see the current value.
            frmConsumerReturnOptions.TaxRuleID = TaxRuleID
            frmChild.ShowDialog()
            'reload ReturnOrder in case of now item is sent for swap
            frmChild.Dispose()
            ' ShowDialog blocks until the dialog closes. The dialog received dsReturnOrder, so the
            ' grids are rebuilt from it afterwards.
            PopulateReturnOrder()

            ' Rebinding loses the current row, so the same LineID is reselected.
            SetSelectedProduct(iSelectedLineID, Me.BindingContext, Me.dgvPrimary)
            If iSelectedTrackableID > 0 Then
                MakeSwapCheckBoxEnable(iSelectedTrackableID)
            End If
        Catch ex As Exception
            ' Any failure in the handler is shown as a message and not rethrown, so changes made
            ' before the failure remain.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only for ItemType 1, after staging format rows; ItemType 0 or greater than 1
    ''' returns False. The invoice must hold a tblInvoiceSearch row for the SaleOrderDetailID,
    ''' because index 0 is read before ItemType is tested.
    ''' </summary>
    Private Function SendForExchange(ByVal drSelectedRows As DataRow) As Boolean
        Try
            Dim drRelatedInvoiceItems() As DataRow
            Dim drRelatedSaleOrderItem() As DataRow
            drRelatedInvoiceItems = dsOriginalInvoice.Tables("tblInvoiceSearch").Select("SaleOrderDetailID = " & drSelectedRows("SaleOrderDetailID"))
            Dim drInvoiceItem As DataRow = drRelatedInvoiceItems(0)

            If drSelectedRows("ItemType") = 0 Then
                Return False
            End If

            If drSelectedRows("ItemType") = 1 Then
                drRelatedSaleOrderItem = dsOriginalSaleOrder.Tables("tblConnectionComponent").Select("ConnectionComponentID =" & drSelectedRows("ConnectionComponentID"))
                ' The array is sized to the number of matching components, and drFiltered(0) is
                ' read after the loop, so at least one component row must match.
                Dim drFiltered(drRelatedSaleOrderItem.Length - 1) As DataRow

                Dim i As Integer
                For i = 0 To drRelatedSaleOrderItem.Length - 1

                    Dim drReturnedSaleorderItem() As DataRow
                    ' This filter does not depend on i, so every pass gets the same result. Either
                    ' all passes go on, or the first one shows "already Exchanged" and returns
                    ' False.
                    drReturnedSaleorderItem = dsReturnOrder.Tables("tblConnectionComponent").Select("ConnectionComponentID = " & drSelectedRows("ConnectionComponentID"))

                    If drReturnedSaleorderItem.Length = 0 Then
                        ' Each of the five columns is removed if present and then re-added. This
                        ' avoids the duplicate-name error from Columns.Add and leaves the columns
                        ' empty on every row.
                        If Not dsReturnOrder.Tables("tblSaleOrderDetail").Columns("ReturnItemStatus") Is Nothing Then
                            dsReturnOrder.Tables("tblSaleOrderDetail").Columns.Remove("ReturnItemStatus")
                        End If
                        Dim rtstatus As DataColumn = New DataColumn("ReturnItemStatus", Type.GetType("System.Int32"))
                        dsReturnOrder.Tables("tblSaleOrderDetail").Columns.Add(rtstatus)

                        If Not dsReturnOrder.Tables("tblSaleOrderDetail").Columns("ReturnLocationID") Is Nothing Then
                            dsReturnOrder.Tables("tblSaleOrderDetail").Columns.Remove("ReturnLocationID")
                        End If
                        Dim rtSMID As DataColumn = New DataColumn("ReturnLocationID", Type.GetType("System.Int32"))
                        dsReturnOrder.Tables("tblSaleOrderDetail").Columns.Add(rtSMID)

                        If Not dsReturnOrder.Tables("tblSaleOrderDetail").Columns("ReturnLocationName") Is Nothing Then
                            dsReturnOrder.Tables("tblSaleOrderDetail").Columns.Remove("ReturnLocationName")
                        End If
                        Dim rtSMName As DataColumn = New DataColumn("ReturnLocationName", Type.GetType("System.String"))
                        dsReturnOrder.Tables("tblSaleOrderDetail").Columns.Add(rtSMName)

                        If Not dsReturnOrder.Tables("tblSaleOrderDetail").Columns("ReturnStatusID") Is Nothing Then
                            dsReturnOrder.Tables("tblSaleOrderDetail").Columns.Remove("ReturnStatusID")
                        End If
                        Dim rtstatusid As DataColumn = New DataColumn("ReturnStatusID", Type.GetType("System.Int32"))
                        dsReturnOrder.Tables("tblSaleOrderDetail").Columns.Add(rtstatusid)

                        If Not dsReturnOrder.Tables("tblSaleOrderDetail").Columns("RANumber") Is Nothing Then
                            dsReturnOrder.Tables("tblSaleOrderDetail").Columns.Remove("RANumber")
                        End If
                        Dim dtRANumber As DataColumn = New DataColumn("RANumber", Type.GetType("System.String"))
                        dsReturnOrder.Tables("tblSaleOrderDetail").Columns.Add(dtRANumber)

                        ' The row is taken from a copy, so setting IsTrackable changes only dsTemp
                        ' and not dsOriginalSaleOrder.
                        Dim dsTemp As DataSet = dsOriginalSaleOrder.Copy
                        dsTemp = dsOriginalSaleOrder.Copy
                        ' The filter needs the component's product, the invoice line's
                        ' SaleOrderDetailID and a positive Quantity, and dr(0) needs at least one
                        ' match.
                        Dim dr() As DataRow = dsTemp.Tables("tblSaleOrderDetail").Select("ProductID =" & drRelatedSaleOrderItem(i)("ProductID") & " AND SaleOrderDetailID = " & drInvoiceItem("SaleOrderDetailID") & " AND Quantity > 0")
                        Dim drNew As DataRow = dr(0)
                        If Not drRelatedSaleOrderItem(i)("TrackableItemID") Is DBNull.Value Then
                            drNew("IsTrackable") = 1
                        End If

                        drFiltered(i) = drNew
                    Else
                        MessageBox.Show("Selected item has already Exchanged.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                Next

                ' Rows.Find requires dtProduct to have a primary key on ProductID.
                Dim prdRow As DataRow = dtProduct.Rows.Find(drFiltered(0)("ProductID"))
                Dim pcRow() As DataRow = dtProductClass.Select("ProductClassID = " & prdRow("ProductClassID"))
                If pcRow.Length <> 0 Then
                    Dim bIsIntangible As Boolean = pcRow(0)("bIntangible")
                End If

                Dim no_Of_Exchange_Trackable_Formats As Integer
                ' The format count comes back ByRef. The rows themselves go into
                ' dtExchangeTrackableFormatList, which is form state.
                CreateExchangeTrackableFormatList(drSelectedRows, no_Of_Exchange_Trackable_Formats)

                Return True
            End If

            ' The final Return False also covers paths that fall through here.
            If drSelectedRows("ItemType") > 1 Then
                Return False
            End If
        Catch ex As Exception
            ' Errors are rethrown to the caller, which decides how to report them.
            Throw ex
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Adds one row to dtExchangeTrackableFormatList for each non-empty Format column of the
    ''' selected trackable item. The function has no return type and never assigns a result, so
    ''' callers get Nothing. Its outputs are NumberOfFormats and the added table rows.
    ''' </summary>
    Private Function CreateExchangeTrackableFormatList(ByVal drSelected As DataRow, ByRef NumberOfFormats As Integer)
        Try
            Dim no_formats As Integer = 0
            ' When TrackableItemID is null, no rows are added and NumberOfFormats keeps the
            ' caller's value.
            If Not IsDBNull(drSelected("TrackableItemID")) Then

                ' When the company's bWithLargeStock is set and the item is missing from
                ' dtTrackableItem, it is loaded through oWS.ListWithNumber and merged in.
                ' Otherwise the item must already be present, because dt(0) is read below.
                If IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")), False, cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")) = True Then
                    If dtTrackableItem.Select("TrackableItemID = " & drSelected("TrackableItemID")).Length = 0 Then
                        Dim ds As DataSet
                        'load the item
                        ds = oWS.ListWithNumber(drSelected("TrackableItemID"), 0, 0, 0, cSession.DealerCode)
                        dtTrackableItem.Merge(ds.Tables(0))
                    End If
                End If
                Dim dt() As DataRow = dtTrackableItem.Select("TrackableItemID=" & drSelected("TrackableItemID"))
                ' The form-level iSaleOrderItemID takes the first tblSaleOrderItem row for this
                ' trackable item, and each new format row copies it.
                iSaleOrderItemID = dsOriginalSaleOrder.Tables("tblSaleOrderItem").Select("TrackableItemID=" & drSelected("TrackableItemID"))(0)("SaleOrderItemID")


                Dim column As DataColumn
                Dim format As String

                For Each column In dt(0).Table.Columns
                    If column.ColumnName.StartsWith("Format") Then
                        format = column.ColumnName
                        ' A null value becomes "", so both null and empty formats are skipped.
                        If Not IIf(IsDBNull(dt(0)(format)), "", dt(0)(format)) = "" Then
                            Dim drNew As DataRow = dtExchangeTrackableFormatList.NewRow
                            drNew("OldTrackableItemID") = drSelected("TrackableItemID")
                            ' The format ID is the column name without its prefix: "Format12"
                            ' gives "12".
                            drNew("TrackableFormatID") = format.Replace("Format", "")
                            ' The format type is read from the column's ExtendedProperties on
                            ' dtTrackableItem.
                            drNew("TrackableFormatTypeID") = dtTrackableItem.Columns(format).ExtendedProperties("TrackableFormatTypeID")
                            drNew("OldTrackableItemData") = dt(0)(format)
                            drNew("SaleOrderItemID") = iSaleOrderItemID

                            dtExchangeTrackableFormatList.Rows.Add(drNew)
                            no_formats = no_formats + 1
                        End If
                    End If
                Next
                NumberOfFormats = no_formats
                ' For ProducttypeID other than 1, the count is zeroed, but the rows already added
                ' stay. Example: three formats with ProducttypeID 2 add three rows and return 0.
                If drSelected("ProducttypeID") <> 1 Then
                    NumberOfFormats = 0
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Exchanges a row that is already on the return, taken from dgvSecondary, by opening the
    ''' dialog in mode 5 with the row itself. Unlike btnExchange_Click, it does not reselect the row
    ''' after reloading.
    ''' </summary>
    Private Sub btnExchangeReturned_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExchangeReturned.Click

        Dim drSelection As DataRow
        Try
            drSelection = GetSelectedProduct(Me.BindingContext, Me.dgvSecondary)
            If IsNothing(drSelection) Then
                Exit Sub
            End If


            Dim iPreviousExchangeOrderDetailID As Integer
            Dim iExchangeOrderDetailID As Integer
            Dim iSwapOutReturnOrderDetailID As Integer
            Dim iSelectedLineID As Integer = drSelection("LineID")
            Dim iSelectedSaleOrderDetailID As Integer = drSelection("SaleOrderDetailID")
            iExchangeOrderDetailID = drSelection("ExistingSaleOrderDetailID")
            Dim strSelectedProductName As String = drSelection("ProductName")
            Dim iSelectedTrackableID As Integer = IIf(IsDBNull(drSelection("TrackableItemID")), 0, drSelection("TrackableItemID"))

            ' The absolute Quantity is stored here and passed in the dialog's fourth constructor
            ' slot. Example: -2 gives 2.
            iPreviousExchangeOrderDetailID = Math.Abs(drSelection("Quantity"))

            iSwapOutReturnOrderDetailID = drSelection("ExistingSaleOrderDetailID")


            If Not CanExchangeAlreadyReturned(drSelection, False) Then
                Exit Sub
            End If


            Dim drInvoice() As DataRow
            ' The return policy is checked against the original invoice item found by LineID, not
            ' against the grid row, so drInvoice must contain at least one row.
            drInvoice = frmConsumerReturnOptions.FindOriginalInvoiceItemL(iSelectedLineID, dtOriginalInvoice)

            If Not CheckReturnPolicyForExchangePassed(drInvoice(0), False) Then
                Exit Sub
            End If

            ' This is the same mandatory-component check as in btnExchange_Click: a flagged
            ' component already returned without an exchange blocks the action.
            If Not IsDBNull(drSelection("ConnectionID")) Then
                'grab the connections
                Dim drRelatedSecondary() As DataRow
                drRelatedSecondary = dtOriginalConnectionComponent.Select("ConnectionID = " & _
                                                                          drSelection("ConnectionID"))
                Dim i As Integer
                For i = 0 To drRelatedSecondary.Length - 1
                    Dim dr As DataRow
                    dr = drRelatedSecondary(i)
                    If ConnectionDefinitionnCheckFailed(drSelection("ConnectionID"), dr("productID"), True) Then
                        Dim drExistingMandatory() As DataRow
                        drExistingMandatory = DirectCast(dgvSecondary.DataSource, DataView).Table.Select("ExchangeOrderDetailID is null and ConnectionID = " & _
                                                                                              drSelection("ConnectionID") & " and ProductID = " & dr("productID"))
                        If drExistingMandatory.Length > 0 Then
                            Dim msg As String = ""
                            msg = "Item '" & strSelectedProductName & "' cannot be exchanged." + vbCrLf + "Mandatory components have already returned."
                            MsgBox(msg, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                            Exit Sub
                        End If
                    End If
                Next
            End If


            Dim frmChild As frmConsumerReturnOptions
            frmChild = New frmConsumerReturnOptions(iSelectedLineID, iSelectedSaleOrderDetailID, _
                                                   iSelectedTrackableID, iPreviousExchangeOrderDetailID, _
                                                   False, dsReturnOrder, dsLookups, dsOriginalInvoice, _
                                                   dsOriginalSaleOrder, dtTrackableItem, dtInventory, 5, drSelection, _
                                                   dtInventoryContainer, False, iExchangeOrderDetailID)
            frmChild.SalestarOwner = Me
            frmChild.StartPosition = FormStartPosition.CenterScreen
            frmChild.bFromRetailReturn = bRetailReturn
            If Not dtOriginalSaleOrder Is Nothing AndAlso dtOriginalSaleOrder.Rows.Count > 0 Then
                frmChild.ExcludeVat = IIf(IsDBNull(dtOriginalSaleOrder.Rows(0)("bWithoutVat")), False, dtOriginalSaleOrder.Rows(0)("bWithoutVat"))
            End If
            ' The value is whatever btnExchange_Click last set; this handler does not read it from
            ' the channel.
            frmConsumerReturnOptions.TaxRuleID = TaxRuleID
            frmChild.ShowDialog()
            'reload ReturnOrder in case of now item is sent for swap
            frmChild.Dispose()
            PopulateReturnOrder()

            If iSelectedTrackableID > 0 Then
                MakeSwapCheckBoxEnable(iSelectedTrackableID)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Needs no selection: every ID argument is 0 through dummyRef, the mode is 3 and the row is
    ''' Nothing. bFromRetailReturn is always False here, whatever bRetailReturn holds.
    ''' </summary>
    Private Sub btnDisconnect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDisconnect.Click

        Dim dummyRef As Integer = 0
        Try
            Dim frmChild As frmConsumerReturnOptions
            frmChild = New frmConsumerReturnOptions(dummyRef, dummyRef, dummyRef, _
                                                   dummyRef, False, dsReturnOrder, dsLookups, dsOriginalInvoice, _
                                                   dsOriginalSaleOrder, dtTrackableItem, dtInventory, 3, Nothing, _
                                                   dtInventoryContainer, False, 0)
            frmChild.SalestarOwner = Me
            frmChild.StartPosition = FormStartPosition.CenterScreen
            frmChild.bFromRetailReturn = False
            If Not dtOriginalSaleOrder Is Nothing AndAlso dtOriginalSaleOrder.Rows.Count > 0 Then
                frmChild.ExcludeVat = IIf(IsDBNull(dtOriginalSaleOrder.Rows(0)("bWithoutVat")), False, dtOriginalSaleOrder.Rows(0)("bWithoutVat"))
            End If
            frmConsumerReturnOptions.TaxRuleID = TaxRuleID
            frmChild.ShowDialog()
            'reload ReturnOrder in case of now item is sent for swap
            frmChild.Dispose()

            ' The return order is rebuilt because the dialog worked on dsReturnOrder.
            PopulateReturnOrder()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

End Class
