' Prepares data for a connection-import form. One routine loads lookup tables and adds working
' columns to the import and product-mapping tables. The other writes a commission component for a
' connection and then fetches or builds its commission line before merging it into dsConnection.
' That routine reads dtProduct, which Set_Data fills from the session cache, and both routines
' report any exception in a critical message box without rethrowing. Option Compare Text makes
' plain VB string comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.Common

Partial Public Class frmConnectionImportNew
    Inherits frmBase



#Region "Functions"

#Region "Generic"

    ''' <summary>
    ''' Reuses the first product-type-16 row in dsConnection.Tables(1) for this connection, or else
    ''' adds a new row to dtComponent. Commission, Margin and Rule are used only when the service
    ''' returns no existing commission rows for the component.
    ''' </summary>
    Private Sub BindConnectionComponentCommission(ByVal ConnectionID As Integer, ByVal dtComponent As DataTable, ByVal iAdditionalCommisionProductID As Integer, ByVal ConnectedDate As Date, ByVal DealerID As Integer, ByVal Margin As Integer, ByVal Commission As Integer, ByVal Rule As Integer, ByVal comRef As String)
        Try
            Dim ConnectionComponentID As Integer
            ' Check if Comission component exists
            Dim ipad() As DataRow = dsConnection.Tables(1).Select("ProductTypeID = 16 and ConnectionID = " & ConnectionID)
            ' A matching row is overwritten in place rather than duplicated, and only the first
            ' match is touched.
            If ipad.Length > 0 Then
                ipad(0)("ConnectionID") = ConnectionID
                ipad(0)("ProductID") = iAdditionalCommisionProductID
                ipad(0)("ProductTypeID") = 16
                ipad(0)("Quantity") = 1
                ipad(0)("CommissionProviderID") = iServiceProviderID
                ipad(0)("ActivatedDate") = ConnectedDate
                ipad(0)("CreatedEmployeeID") = cSession.LogedInEmployeeID
                ipad(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                ipad(0)("bActive") = 1
                ipad(0)("bReturned") = 0
                ipad(0)("CommissionReference") = comRef
                ConnectionComponentID = ipad(0)("ConnectionComponentID")
            Else
                Dim dr As DataRow = dtComponent.NewRow
                dr("ConnectionID") = ConnectionID
                dr("ProductID") = iAdditionalCommisionProductID
                dr("ProductTypeID") = 16
                dr("Quantity") = 1
                dr("CommissionProviderID") = iServiceProviderID
                dr("ActivatedDate") = ConnectedDate
                dr("CreatedEmployeeID") = cSession.LogedInEmployeeID
                dr("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                dr("bActive") = 1
                dr("bReturned") = 0
                dr("CommissionReference") = comRef
                ' The ID is read before the row is added, so it is whatever default the table's
                ' column gives a fresh row, not a key returned by the database.
                ConnectionComponentID = dr("ConnectionComponentID")
                dtComponent.Rows.Add(dr)
            End If
            ' Indexing (0) throws if the product is missing from dtProduct. The Catch then ends
            ' the method after the component row has already been written.
            Dim ProductCatetoryID As Integer = dtProduct.Select("ProductID =" & iAdditionalCommisionProductID)(0)("ProductCategoryID")

            Dim iRefConid As Integer
            ' The commission lookup key comes from dtComponent only. If no row there matches both
            ' product and connection, -1 is sent to the service.
            If dtComponent.Select("ProductID =" & iAdditionalCommisionProductID & " and ConnectionID = " & ConnectionID).Length > 0 Then
                iRefConid = dtComponent.Select("ProductID =" & iAdditionalCommisionProductID & " and ConnectionID = " & ConnectionID)(0)("ConnectionComponentID")
            Else
                iRefConid = -1
            End If

            Dim dt As DataTable = oWS.ConnectionComponentCommissionListForComponent(iRefConid, cSession.DealerCode).Tables("tblConnectionComponentCommission")
            ' Existing commission rows are merged as they are. A new line is built only when the
            ' service returns no table or an empty one.
            If Not (dt IsNot Nothing AndAlso dt.Rows.Count > 0) Then
                Dim ds As DataSet = oWS.ProductCategoryCommissionDetailList(cSession.LogedInCountryID, iServiceProviderID, ProductCatetoryID, ConnectedDate, False, cSession.DealerCode)

                ' Only the first commission-detail row is used. An empty result throws and is
                ' reported by the Catch.
                Dim dtR As DataTable = oWS.ProductCategoryCommissionElementList(ds.Tables("tblProductCategoryCommission").Rows(0)("ProductCategoryCommissionID"), cSession.DealerCode).Tables("tblProductCategoryCommissionElement")
                If dtR IsNot Nothing Then
                    ' The first element flagged bUsed = 1 supplies the element name, its ID and
                    ' the payment-day offsets. If none is flagged, no line is added.
                    Dim drC() As DataRow = dtR.Select("bUsed =1")
                    If drC.Length > 0 Then
                        Dim drComp As DataRow = dt.NewRow
                        dt.Rows.Add(drComp)
                        drComp("ConnectionComponentID") = ConnectionComponentID
                        drComp("ElementName") = drC(0)("Name")
                        drComp("CommissionDue") = Commission
                        drComp("ConnectionComponentID") = iRefConid
                        drComp("SupplierID") = iServiceProviderID
                        drComp("ProductCategoryCommissionElementID") = drC(0)("ProductCategoryCommissionElementID")
                        drComp("IsAgreed") = 1
                        drComp("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        drComp("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        drComp("Margin") = Margin
                        drComp("ProductCategoryCommissionRuleID") = Rule
                        ' The due date is ConnectedDate plus PaymentDay days, and a null offset
                        ' means the same day. For example, 1 March with PaymentDay 30 gives 31
                        ' March.
                        drComp("CommissionDueDate") = DateAdd(DateInterval.Day, IIf(IsDBNull(drC(0)("PaymentDay")), 0, drC(0)("PaymentDay")), ConnectedDate)
                        ' The dealer due date is filled only for a positive DealerID. Otherwise
                        ' that column is left unset.
                        If DealerID > 0 Then
                            drComp("DealerCommissionDueDate") = DateAdd(DateInterval.Day, IIf(IsDBNull(drC(0)("DealerPaymentDay")), 0, drC(0)("DealerPaymentDay")), ConnectedDate)
                        End If
                        ' Rule 2 subtracts the margin as an amount, with nulls counted as 0.
                        ' CommissionDue 100 and Margin 20 give a dealer share of 80.
                        If drComp("ProductCategoryCommissionRuleID") = 2 Then ' back to back
                            drComp("DealerCommissionDue") = IIf(IsDBNull(drComp("CommissionDue")), 0, drComp("CommissionDue")) - IIf(IsDBNull(drComp("Margin")), 0, drComp("Margin"))
                        ElseIf drComp("ProductCategoryCommissionRuleID") = 3 Then 'percentage
                            ' Rule 3 treats the margin as a percentage kept back, so 250 with
                            ' Margin 10 gives 250 * 90 / 100 = 225. Any other rule leaves
                            ' DealerCommissionDue unset.
                            drComp("DealerCommissionDue") = IIf(IsDBNull(drComp("CommissionDue")), 0, drComp("CommissionDue")) * (100 - IIf(IsDBNull(drComp("Margin")), 0, drComp("Margin"))) / 100
                        End If
                        drComp("DealerCommissionAdjustment") = 0
                    End If
                End If
            End If
            ' merge commission to newly created dataset from connection details
            dsConnection.Merge(dt)
        Catch ex As Exception
            ' The error is shown and swallowed, so callers get no signal. Any rows written before
            ' the failure stay in place.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub
    ''' <summary>
    ''' Fills the form's lookup tables from the session cache and web-service calls scoped to the
    ''' dealer code. It then adds working columns to dsImportData.Tables(0) and dtMapProduct.
    ''' </summary>
    Private Sub Set_Data()
        Try
            ' The product table is copied, so edits to dtProduct leave the cached table alone. The
            ' three definition tables below share the cached instances.
            dtProduct = cSession.dsCache.Tables("tblProduct").Copy
            dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
            dtConnectionDefinitionComponentProductClass = cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
            dtConnectionDefinitionComponent = cSession.dsCache.Tables("tblConnectionDefinitionComponent")
            dtProductSupplierList = oWS.ProductSupplierList(0, (cSession.DealerCode)).Tables(0).Copy
            dsDealerNetwork = oWS.DealerNetworkList(cSession.DealerCode, 0)
            dtNetworkSelect = oWS.NetworkSelect(0, cSession.DealerCode).Tables(0)
            dtProductClass = oWS.ProductClassList(0, False, 0, (cSession.DealerCode)).Tables(0)
            dtCustomer = oWS.SelectNetworkDealerForImport(cSession.DealerCode).Tables(0)
            Dim dtNetwork As DataTable = oWS.NetworkSelect(iNetworkID, cSession.DealerCode).Tables(0)
            ' And evaluates both sides, so the row count is read even when iNetworkID is 0. The
            ' default provider is taken only for a positive ID that returns at least one row.
            If dtNetwork.Rows.Count > 0 And iNetworkID > 0 Then
                NetworkServiceProvider = dtNetwork.Rows(0)("defaultServiceProviderID")
            End If
            Dim oDataColumn As DataColumn
            oDataColumn = New DataColumn("ItemImage")
            oDataColumn.DataType = Type.GetType("System.Object")
            ' The column is non-null with a default image, so every import row carries this icon
            ' until something sets another.
            oDataColumn.AllowDBNull = False
            oDataColumn.DefaultValue = WinResourceFile.ss_sub_disconnected_clawback_16
            ' Columns.Add throws DuplicateNameException when the name already exists, so this
            ' routine can add columns only once per table instance. A second run stops here in the
            ' Catch, leaving the later columns and dtmapTariff unset.
            dsImportData.Tables(0).Columns.Add(oDataColumn)
            dsImportData.Tables(0).Columns.Add("Note")

            oDataColumn = New DataColumn("bProductChange")
            oDataColumn.DataType = Type.GetType("System.Boolean")
            oDataColumn.AllowDBNull = True
            oDataColumn.DefaultValue = False
            dsImportData.Tables(0).Columns.Add(oDataColumn)

            dtMapProduct.Columns.Add("ProductCode")
            dtMapProduct.Columns.Add("NewProductCode")
            dtMapProduct.Columns.Add("ProductName")
            ' ProductId, ProductTypeId, Duration and NetworkId default to DBNull. A new mapping
            ' row therefore has no product, type, duration or network until one is assigned.
            oDataColumn = New DataColumn("ProductId")
            oDataColumn.DataType = Type.GetType("System.Int32")
            oDataColumn.AllowDBNull = True
            oDataColumn.DefaultValue = DBNull.Value
            dtMapProduct.Columns.Add(oDataColumn)

            oDataColumn = New DataColumn("Upgrade")
            oDataColumn.DataType = Type.GetType("System.Boolean")
            oDataColumn.AllowDBNull = True
            oDataColumn.DefaultValue = False
            dtMapProduct.Columns.Add(oDataColumn)
            oDataColumn = New DataColumn("Minutes")
            oDataColumn.DataType = Type.GetType("System.Int32")
            oDataColumn.AllowDBNull = True
            oDataColumn.DefaultValue = False
            dtMapProduct.Columns.Add(oDataColumn)
            oDataColumn = New DataColumn("Shearer")
            oDataColumn.DataType = Type.GetType("System.Boolean")
            oDataColumn.AllowDBNull = True
            oDataColumn.DefaultValue = False
            dtMapProduct.Columns.Add(oDataColumn)

            oDataColumn = New DataColumn("ProductTypeId")
            oDataColumn.DataType = Type.GetType("System.Int32")
            oDataColumn.AllowDBNull = True
            oDataColumn.DefaultValue = DBNull.Value
            dtMapProduct.Columns.Add(oDataColumn)
            oDataColumn = New DataColumn("Duration")
            oDataColumn.DataType = Type.GetType("System.Int32")
            oDataColumn.AllowDBNull = True
            oDataColumn.DefaultValue = DBNull.Value
            dtMapProduct.Columns.Add(oDataColumn)

            oDataColumn = New DataColumn("NetworkId")
            oDataColumn.DataType = Type.GetType("System.Int32")
            oDataColumn.AllowDBNull = True
            oDataColumn.DefaultValue = DBNull.Value
            dtMapProduct.Columns.Add(oDataColumn)
            If iNetworkID <> 0 Then
                ' The Value of setting 29 is used as a DealerId to find that dealer's code on the
                ' chosen network. A missing setting or dealer clears the dealer box.
                Dim RowsNet() As DataRow = cSession.SystemSettings.Tables(0).Select("SystemSettingID = 29")
                If RowsNet.Length > 0 Then
                    Dim DealerRowsNet() As DataRow = dtCustomer.Select("DealerId =" & RowsNet(0)("Value") & " and NetworkID = " & iNetworkID)
                    If DealerRowsNet.Length > 0 Then
                        txtDealer.Text = DealerRowsNet(0)("NetworkDealerCode").ToString
                    Else
                        txtDealer.Text = ""
                    End If
                Else
                    txtDealer.Text = ""
                End If
            End If
            ' Tariff mapping settings for iNetworkID are loaded last, so any earlier exception
            ' leaves dtmapTariff as it was.
            dtmapTariff = oWS.ConnectionImportSettingList(iNetworkID, cSession.DealerCode).Tables(0)


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub
#End Region

#End Region

End Class
