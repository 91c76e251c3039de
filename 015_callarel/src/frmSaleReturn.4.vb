' Loads a sale return's working data and shows it in three grids. LoadSaleReturnWithLookUps fills
' mdsSaleReturn from the web service, takes lookup tables from the session cache and adds
' client-side columns. LoadEmptySaleReturnOrder empties mdsSaleReturn and copies its schema into
' mdsExchangeItem. ExistingSaleOrderList loads an earlier order into mdsExistingSaleOder with
' matching extra columns. BindSearchResult reads mdsSaleInvoiceSearch, mdsSaleReturn and
' mdsExchangeItem, so those must already hold their tables. Option Compare Text makes string
' comparisons in this file ignore case.
Option Compare Text
#Region " Imports "

Imports Calritro.View.Common
Imports System.Data.SqlClient
Imports System.Web

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports Calritro.View.Common.Common
#End Region
Partial Public Class frmSaleReturn
    Inherits frmBase


#Region " Web Form Designer Generated Code "

#End Region

#Region " declare components "
#End Region

#Region " Binding Methods "

    ''' <summary>
    ''' Builds the column styles for the invoice search, returned items and exchanged items grids,
    ''' then fills the invoice header boxes from the search result. It can be called again, because
    ''' each grid's styles are cleared before new ones are added.
    ''' </summary>
    Private Function BindSearchResult()

        Try

            ' A grid cannot hold two table styles with the same MappingName, so a second bind
            ' without this clear would throw when the style is added.
            dgSearchresult.TableStyles.Clear()

            Dim ts As DataGridTableStyle = AddGridTableStyle("tblInvoiceSearch")
            ' This uses the table's shared DefaultView, so the Allow settings below apply to every
            ' other binding of that default view as well.
            dvInvoiceSearch = mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").DefaultView
            With dvInvoiceSearch
                .AllowNew = False
                .AllowDelete = False
                ' Editing stays on so that the Select check box can be ticked. Rows can't be added
                ' or deleted from the grid.
                .AllowEdit = True
            End With
            With ts.GridColumnStyles
                ' The Select column is column index 0, and UnlockColumns depends on that position.
                .Add(AddGridColumnStyle("Select", "Select", 50, HorizontalAlignment.Center, True, GridColumnType.BoolColumn, "", Nothing, False))
                .Add(AddGridColumnStyle("Product Code", "ProductCode", 100, HorizontalAlignment.Left, True, GridColumnType.ColoredTextColumn, "", Nothing, False))
                .Add(AddGridColumnStyle("Name", "ProductName", 200, HorizontalAlignment.Left, True, GridColumnType.ColoredTextColumn, "", Nothing, False))
                .Add(AddGridColumnStyle("Return Type", "customerReturnPolicy", 135, HorizontalAlignment.Left, True, GridColumnType.ColoredTextColumn, "", Nothing, False))
                .Add(AddGridColumnStyle("Quantity", "Quantity", 60, HorizontalAlignment.Center, True, GridColumnType.ColoredTextColumn, "", Nothing, False))
                ' The "###.#0" format always shows two decimals and drops a leading zero, so 12.5
                ' shows as "12.50" and 0.5 as ".50".
                .Add(AddGridColumnStyle("Price", "SellingPrice", 75, HorizontalAlignment.Right, True, GridColumnType.ColoredTextColumn, "###.#0", Nothing, False))
                .Add(AddGridColumnStyle("Discount", "DiscountAmount", 75, HorizontalAlignment.Right, True, GridColumnType.ColoredTextColumn, "###.#0", Nothing, False))
                .Add(AddGridColumnStyle("Phone Number", "PhoneNumber", 100, HorizontalAlignment.Left, True, GridColumnType.ColoredTextColumn, "", Nothing, False))
                .Add(AddGridColumnStyle("Trackable Details", "TrackableDetails", 300, HorizontalAlignment.Left, True, GridColumnType.ColoredTextColumn, "", Nothing, False))

            End With
            With dgSearchresult
                .SelectionBackColor = Color.Aqua
                .SelectionForeColor = Color.Red
            End With

            dgSearchresult.TableStyles.Add(ts)
            GridStyling(dgSearchresult, "Sale Order Items")

            ' All header fields come from the first search row only. An empty result clears the
            ' boxes instead.
            If mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Rows.Count <> 0 Then
                txtInvReference.Text = mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Rows(0)("InvoiceReference")
                ' The sale date is shown as a two-digit day, an abbreviated month name and a
                ' four-digit year, in the current culture.
                txtSoldDate.Text = Format(mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Rows(0)("SaleDate"), "dd-MMM-yyyy")
                txtSalePerson.Text = mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Rows(0)("SaleEmployee")
            Else
                txtInvReference.Text = ""
                txtSoldDate.Text = ""
                txtSalePerson.Text = ""
            End If

            'binding returned items
            dgReturn.TableStyles.Clear()
            ' The mapping name must equal the bound table's name, "tblSaleOrderDetail", or the
            ' grid ignores this style and shows default columns.
            Dim ts1 As DataGridTableStyle = AddGridTableStyle("tblSaleOrderDetail")
            ' A new DataView, unlike DefaultView, keeps these read-only settings from touching
            ' other views of the same table. Returned rows are changed only through code.
            dvSaleReturn = New DataView(mdsSaleReturn.Tables("tblSaleOrderDetail"))
            With dvSaleReturn
                .AllowNew = False
                .AllowDelete = False
                .AllowEdit = False
            End With
            With ts1.GridColumnStyles
                .Add(AddGridColumnStyle("Product Code", "ProductCode", 120, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))
                .Add(AddGridColumnStyle("Product Name", "ProductName", 150, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))
                .Add(AddGridColumnStyle("Quantity", "Quantity", 80, HorizontalAlignment.Right, True, GridColumnType.TextColumn, "", Nothing, False))
                .Add(AddGridColumnStyle("Selling Price", "dSellingPrice", 80, HorizontalAlignment.Right, True, GridColumnType.TextColumn, "###.#0", Nothing, False))
                ' The tax column header follows sVATText, so its label changes with that variable.
                .Add(AddGridColumnStyle(sVATText, "TotalTax", 80, HorizontalAlignment.Right, True, GridColumnType.TextColumn, "###.#0", Nothing, False))
                .Add(AddGridColumnStyle("Price", "Total", 80, HorizontalAlignment.Right, True, GridColumnType.TextColumn, "###.#0", Nothing, False))
                .Add(AddGridColumnStyle("Return Location", "ReturnLocationName", 150, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))
            End With
            dgReturn.TableStyles.Add(ts1)
            GridStyling(dgReturn, "Returned Items")
            ' The data source is set after the style is added, so the grid picks up the style at
            ' binding time.
            dgReturn.DataSource = dvSaleReturn

            'binding Exchanged items
            dgExchanged.TableStyles.Clear()
            Dim ts2 As DataGridTableStyle = AddGridTableStyle("tblSaleOrderDetail")
            ' mdsExchangeItem is a copy of mdsSaleReturn made in LoadEmptySaleReturnOrder, so it
            ' has the same tblSaleOrderDetail schema. This grid shows it without the
            ' return-location column.
            dvSaleExchange = New DataView(mdsExchangeItem.Tables("tblSaleOrderDetail"))
            With dvSaleExchange
                .AllowNew = False
                .AllowDelete = False
                .AllowEdit = False
            End With
            With ts2.GridColumnStyles
                .Add(AddGridColumnStyle("Product Code", "ProductCode", 120, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))
                .Add(AddGridColumnStyle("Product Name", "ProductName", 150, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))
                .Add(AddGridColumnStyle("Quantity", "Quantity", 80, HorizontalAlignment.Right, True, GridColumnType.TextColumn, "", Nothing, False))
                .Add(AddGridColumnStyle("Selling Price", "dSellingPrice", 80, HorizontalAlignment.Right, True, GridColumnType.TextColumn, "###.#0", Nothing, False))
                .Add(AddGridColumnStyle(sVATText, "TotalTax", 80, HorizontalAlignment.Right, True, GridColumnType.TextColumn, "###.#0", Nothing, False))
                .Add(AddGridColumnStyle("Price", "Total", 80, HorizontalAlignment.Right, True, GridColumnType.TextColumn, "###.#0", Nothing, False))
            End With
            dgExchanged.TableStyles.Add(ts2)
            GridStyling(dgExchanged, "Exchange Items")
            dgExchanged.DataSource = dvSaleExchange

        Catch ex As Exception
            ' Exceptions go to the caller unchanged in type.
            Throw ex
        End Try

    End Function


    ''' <summary>
    ''' Makes the Select check box column of the search grid editable. It looks up the style by the
    ''' name BindSearchResult gives it, so it works only after that method has run; otherwise the
    ''' lookup returns nothing and the property access throws.
    ''' </summary>
    Private Function UnlockColumns(ByVal iRowNo As Integer)
        Try
            Dim ts As DataGridTableStyle = dgSearchresult.TableStyles("tblInvoiceSearch")
            ts.GridColumnStyles(0).ReadOnly = False
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region " Load data methods "


    ''' <summary>
    ''' Creates a fresh mdsSaleReturn from the service, points the form's lookup tables at the
    ''' session cache, and adds the client-only columns that later return and exchange steps write
    ''' to. It ends by resetting the header through CreateNew.
    ''' </summary>
    Private Function LoadSaleReturnWithLookUps()

        Try
            mdsSaleReturn = New DataSet
            ' Merging into a new DataSet replaces whatever an earlier load left in mdsSaleReturn.
            mdsSaleReturn.Merge(oWS.SaleReturnLoadWithLookUps(cSession.DealerCode))
            ' The location list is fetched only when the cache lacks it. The cache lives in the
            ' session, so later loads reuse it.
            If cSession.dsCache.Tables("tblLocation") Is Nothing Then cSession.dsCache.Merge(oWS.SiteLocationList(cSession.LogedInSiteID, True, False, False, False, cSession.DealerCode))

            dtProduct = cSession.dsCache.Tables("tblProduct")
            dtProductPrice = cSession.dsCache.Tables("tblProductPrice")
            dtProductBarcode = cSession.dsCache.Tables("tblProductBarcode")
            dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
            dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")
            dtConnectionDefinitionComponentProductClass = cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
            dtSiteLocation = cSession.dsCache.Tables("tblLocation")
            ' Clone copies only the inventory table's columns and constraints, giving an empty
            ' table with the right schema. The fetched rows are thrown away.
            dtInventory = oWS.InventoryList(cSession.LogedInSiteID, 0, cSession.DealerCode).Tables("tblInventory").Clone
            ' The session user name and password are put on the service proxy before the
            ' connection list calls below.
            Dim objAuthenticationValue As New ws.cCalritroAuthentication
            objAuthenticationValue.UserName = cSession.UserName
            objAuthenticationValue.Password = cSession.Password
            oWS.cCalritroAuthenticationValue = objAuthenticationValue

            dtConnection = oWS.ConnectionList(-1, cSession.DealerCode).Tables("tblConnection")
            dtConnectionComponent = oWS.ConnectionComponentList(-1, cSession.DealerCode).Tables("tblConnectionComponent")

            dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
            dtConnectionDefinitionComponent = cSession.dsCache.Tables("tblConnectionDefinitionComponent")

            dtProductClass = cSession.dsCache.Tables("tblProductClass")

            dtExchangeTrackableFormatList = oWS.SaleExchangeTrackableItemList(cSession.DealerCode).Tables("tblExchangeTrackableFormatList")


            ' bRefund and bConnectionActive are nullable booleans that default to DBNull, so rows
            ' start as "not yet decided" rather than False.
            Dim dcReturnedflag As New DataColumn

            With dcReturnedflag
                .ReadOnly = False
                .ColumnName = "bRefund"
                .DataType = System.Type.GetType("System.Boolean")
                .AllowDBNull = True
                .DefaultValue = DBNull.Value
            End With
            mdsSaleReturn.Tables("tblSaleOrderDetail").Columns.Add(dcReturnedflag)

            Dim dcConnectionActiveflag As New DataColumn
            With dcConnectionActiveflag
                .ReadOnly = False
                .ColumnName = "bConnectionActive"
                .DataType = System.Type.GetType("System.Boolean")
                .AllowDBNull = True
                .DefaultValue = DBNull.Value

            End With
            mdsSaleReturn.Tables("tblSaleOrderDetail").Columns.Add(dcConnectionActiveflag)

            Dim dcExchangeLinkID As New DataColumn
            With dcExchangeLinkID
                .ReadOnly = False
                .ColumnName = "ExchangeLinkID"
                .DataType = System.Type.GetType("System.Int32")
                .AllowDBNull = True
                .DefaultValue = DBNull.Value

            End With
            mdsSaleReturn.Tables("tblSaleOrderDetail").Columns.Add(dcExchangeLinkID)

            ' A DataColumn can belong to only one table, so tblSaleOrderItem needs its own
            ' ExchangeLinkID column object. Reusing the one above would throw.
            Dim dcExchangeLinkID1 As New DataColumn
            With dcExchangeLinkID1
                .ReadOnly = False
                .ColumnName = "ExchangeLinkID"
                .DataType = System.Type.GetType("System.Int32")
                .AllowDBNull = True
                .DefaultValue = DBNull.Value

            End With
            mdsSaleReturn.Tables("tblSaleOrderItem").Columns.Add(dcExchangeLinkID1)

            Dim dcTrackableItemID As New DataColumn

            With dcTrackableItemID
                .ReadOnly = False
                .ColumnName = "TrackableItemID"
                .DataType = System.Type.GetType("System.Int64")
                .AllowDBNull = True
                .DefaultValue = DBNull.Value
            End With
            mdsSaleReturn.Tables("tblSaleOrderDetail").Columns.Add(dcTrackableItemID)

            ' Columns made with this constructor allow nulls and default to DBNull, like the
            ' explicit ones above. These mirror the columns ExistingSaleOrderList adds to
            ' mdsExistingSaleOder.
            Dim dcReturnLocationID As New DataColumn("ReturnLocationID", System.Type.GetType("System.Int32"))
            mdsSaleReturn.Tables("tblSaleOrderDetail").Columns.Add(dcReturnLocationID)

            Dim dcReturnLocationName As New DataColumn("ReturnLocationName", System.Type.GetType("System.String"))
            mdsSaleReturn.Tables("tblSaleOrderDetail").Columns.Add(dcReturnLocationName)

            Dim dcReturnStatusID As New DataColumn("ReturnStatusID", System.Type.GetType("System.Int32"))
            mdsSaleReturn.Tables("tblSaleOrderDetail").Columns.Add(dcReturnStatusID)

            Dim dcDisconnectResult As New DataColumn("DisconnectMsgResult", System.Type.GetType("System.Int32"))
            mdsSaleReturn.Tables("tblSaleOrderDetail").Columns.Add(dcDisconnectResult)

            ' This is a second column object for the same reason as ExchangeLinkID:
            ' tblConnectionComponent cannot share the detail table's column.
            Dim dcGetResult As New DataColumn("DisconnectMsgResult", System.Type.GetType("System.Int32"))
            mdsSaleReturn.Tables("tblConnectionComponent").Columns.Add(dcGetResult)

            ' Resets the date-time and sales person boxes for a new return.
            CreateNew()


        Catch ex As Exception
            Throw ex
        Finally
        End Try

    End Function

    ''' <summary>
    ''' Empties every working table of mdsSaleReturn while keeping its schema, including the added
    ''' columns, then copies that empty shape into mdsExchangeItem. It needs
    ''' LoadSaleReturnWithLookUps to have filled mdsSaleReturn first.
    ''' </summary>
    Private Function LoadEmptySaleReturnOrder()
        Try
            Dim drConnectioncomponent As DataRow, drSale As DataRow, drsaleorder As DataRow, drsaleorderitem As DataRow, drsaleorderdetail As DataRow
            ' Child tables are cleared before tblSaleOrder. Delete only marks unchanged rows, and
            ' the AcceptChanges call below removes them for good.
            For Each drConnectioncomponent In mdsSaleReturn.Tables("tblConnectionComponent").Rows
                drConnectioncomponent.Delete()
            Next
            For Each drSale In mdsSaleReturn.Tables("tblSaleOrderItem").Rows
                drSale.Delete()
            Next
            For Each drsaleorderdetail In mdsSaleReturn.Tables("tblSaleOrderDetail").Rows
                drsaleorderdetail.Delete()
            Next
            For Each drsaleorder In mdsSaleReturn.Tables("tblSaleOrder").Rows
                drsaleorder.Delete()
            Next
            ' After AcceptChanges the deleted rows are gone and no pending changes remain, so a
            ' later save starts from a clean state.
            mdsSaleReturn.AcceptChanges()
            mdsExchangeItem = New DataSet
            ' Copy takes schema and data, and the data is now empty, so the exchange set starts
            ' blank but column-compatible with returns.
            mdsExchangeItem = mdsSaleReturn.Copy
            ' ExistingComponentID is added after the copy, so only the exchange set has it and
            ' mdsSaleReturn does not.
            Dim existingcomponentid As New DataColumn("ExistingComponentID", System.Type.GetType("System.Int32"))
            mdsExchangeItem.Tables("tblConnectionComponent").Columns.Add(existingcomponentid)
        Catch ex As Exception
            Throw ex
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Stamps the current date and time into txtDateTime as a string in the current culture, and
    ''' blanks the sales person.
    ''' </summary>
    Private Function CreateNew()

        Try
            txtDateTime.Text = Now
            txtSalePerson.Text = ""

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Loads the sale order being returned against into mdsExistingSaleOder, adds the same return
    ''' columns used by mdsSaleReturn plus ReplacementComponentID and RANumber, caches that order's
    ''' trackable items, and records whether the order was VAT exempt. It finishes by fetching the
    ''' order's active connection components.
    ''' </summary>
    Private Function ExistingSaleOrderList(ByVal iSaleOderID As Integer)

        Try
            ' Both datasets are recreated, so choosing another order drops the previous order's
            ' data.
            mdsExistingSaleOder = New DataSet
            mdsOriginalConnection = New DataSet
            mdsExistingSaleOder.Merge(oWS.SaleReturnListExistingSaleOrder(iSaleOderID, cSession.DealerCode))

            Dim dcReplacementComponentID As New DataColumn("ReplacementComponentID", System.Type.GetType("System.Int32"))
            ' Each added column is a new object per table, because a DataColumn cannot be shared
            ' between tables.
            mdsExistingSaleOder.Tables("tblConnectionComponent").Columns.Add(dcReplacementComponentID)

            Dim dcReturnLocationID As New DataColumn("ReturnLocationID", System.Type.GetType("System.Int32"))
            mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcReturnLocationID)

            Dim dcReturnLocationName As New DataColumn("ReturnLocationName", System.Type.GetType("System.String"))
            mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcReturnLocationName)

            Dim dcReturnStatusID As New DataColumn("ReturnStatusID", System.Type.GetType("System.Int32"))
            mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcReturnStatusID)

            Dim dcDisconnectResult As New DataColumn("DisconnectMsgResult", System.Type.GetType("System.Int32"))
            mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcDisconnectResult)

            Dim dcGetResult As New DataColumn("DisconnectMsgResult", System.Type.GetType("System.Int32"))
            mdsExistingSaleOder.Tables("tblConnectionComponent").Columns.Add(dcGetResult)


            Dim dcRANumber As New DataColumn("RANumber", System.Type.GetType("System.String"))
            mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcRANumber)

            'TrackableItemList
            Dim dtTrackableItemList As DataTable = oWS.TrackableItemList(0, 0, 0, 0, iSaleOderID, cSession.DealerCode).Tables("tblTrackableItem")

            ' Merge matches rows by primary key when the cached table has one and appends
            ' otherwise, so the session cache grows with each order looked up.
            cSession.dsCache.Merge(dtTrackableItemList)

            Dim dsfetchitems As New DataSet
            ' The reference is taken again after the merge, because the merge creates the cached
            ' table when it was missing.
            dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")

            ' bExcludeVat comes from the first sale order row. A null flag counts as False, and
            ' the flag is left as it was when no order row exists.
            If mdsExistingSaleOder IsNot Nothing AndAlso mdsExistingSaleOder.Tables("tblSaleOrder").Rows.Count > 0 Then
                bExcludeVat = IIf(IsDBNull(mdsExistingSaleOder.Tables("tblSaleOrder").Rows(0)("bMarkAsVatExempt")), False, mdsExistingSaleOder.Tables("tblSaleOrder").Rows(0)("bMarkAsVatExempt"))
            End If

            'fetch active connections
            FetchRelevantActiveConnectionsComponents()

        Catch ex As Exception
            ' The error reaches the caller before the connection fetch if any load step fails.
            Throw ex
        End Try

    End Function

#End Region

End Class
