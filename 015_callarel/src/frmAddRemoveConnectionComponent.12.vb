' Lets a user change which tariff options and services a connection carries, then saves the result
' through the web service. SaveChanges drives the flow: it turns the checked list items into new
' or kept component rows, deactivates active rows whose product is no longer checked, updates the
' connection row, and optionally adds a commission row. It then merges the pending changes of the
' connection, component and commission tables into one DataSet for SaveConnection. A tariff change
' also sets a renewal date before saving. The other routines read the form's shared tables to find
' suppliers, tooltips and connection-definition details. Option Compare Text makes the string
' comparisons here case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Sale
Imports System.Web
Imports Calritro.View.UserControls
Partial Public Class frmAddRemoveConnectionComponent
    Inherits frmBase

#Region " Variables "
#End Region

#Region " Functions and Subs "

    ''' <summary>
    ''' Reads the checked lists and turns them into row changes. Nothing reaches the server until
    ''' SaveConnection runs near the end.
    ''' </summary>
    Private Sub SaveChanges()
        Dim udtProduct As Product
        Try
            ' Product type 4 rows come from chkTariffOptions. A checked product that already has
            ' an active row for this connection keeps that row, with only its commission reference
            ' refreshed. Otherwise a new row is built and added.
            For Each iIndex As Integer In chkTariffOptions.CheckedIndices
                udtProduct = DirectCast(chkTariffOptions.Items(iIndex), cListItems).ItemData
                Dim drArray As DataRow()
                drArray = dtConnectionComponent.Select("isnull(bActive,0) =1 and ProductTypeID=4 and ProductID=" & udtProduct.pProductID & " and ConnectionID=" & iConnectionID)
                If Not drArray Is Nothing AndAlso drArray.Length > 0 Then
                    ' The returned row is already in the table, so the return value is not needed
                    ' here.
                    AddConnectionCommponentRow(udtProduct, drArray(0))
                Else
                    dtConnectionComponent.Rows.Add(AddConnectionCommponentRow(udtProduct, Nothing))
                End If
            Next
            ' The row-state filter leaves out Added rows, so the rows just created above are never
            ' considered for removal. Deleted rows are also skipped. Rows are visited in
            ' ConnectionComponentID order.
            For Each drConnectionComponent As DataRow In dtConnectionComponent.Select("isnull(bActive,0) =1 and ProductTypeID=4 and ConnectionID=" & iConnectionID, "ConnectionComponentID", DataViewRowState.Unchanged Or DataViewRowState.ModifiedCurrent Or DataViewRowState.ModifiedOriginal)
                Dim bSaved As Boolean = False
                For Each iIndex As Integer In chkTariffOptions.CheckedIndices
                    udtProduct = DirectCast(chkTariffOptions.Items(iIndex), cListItems).ItemData
                    ' Linear scan of the checked items; a match means the product is still wanted
                    ' on the connection.
                    If drConnectionComponent("ProductID") = udtProduct.pProductID Then
                        bSaved = True
                        Exit For
                    End If
                Next
                ' An unchecked product is deactivated in place rather than deleted, so its history
                ' is kept and the change travels as a modification. bReturned is set only when
                ' miDealerID is positive.
                If Not bSaved Then
                    If miDealerID > 0 Then
                        drConnectionComponent("bReturned") = 1
                    End If
                    drConnectionComponent("bManuallyRemoved") = 1
                    drConnectionComponent("DisconnectedDate") = dtpEffectiveDate.Value.Date
                    drConnectionComponent("bActive") = 0
                End If
            Next
            ' Same add-or-keep pass as above, for service products (type 6) from chkServices.
            For Each iIndex As Integer In chkServices.CheckedIndices
                udtProduct = DirectCast(chkServices.Items(iIndex), cListItems).ItemData
                Dim drArray As DataRow()
                drArray = dtConnectionComponent.Select("isnull(bActive,0) =1 and  ProductTypeID=6 and ProductID=" & udtProduct.pProductID & " and ConnectionID=" & iConnectionID)
                If Not drArray Is Nothing AndAlso drArray.Length > 0 Then
                    AddConnectionCommponentRow(udtProduct, drArray(0))
                Else
                    dtConnectionComponent.Rows.Add(AddConnectionCommponentRow(udtProduct, Nothing))
                End If
            Next

            ' Same removal pass as for tariff options, limited to type 6 rows.
            For Each drConnectionComponent As DataRow In dtConnectionComponent.Select("isnull(bActive,0) =1 and ProductTypeID=6 and ConnectionID=" & iConnectionID, "ConnectionComponentID", DataViewRowState.Unchanged Or DataViewRowState.ModifiedCurrent Or DataViewRowState.ModifiedOriginal)
                Dim bSaved As Boolean = False
                For Each iIndex As Integer In chkServices.CheckedIndices
                    udtProduct = DirectCast(chkServices.Items(iIndex), cListItems).ItemData
                    If drConnectionComponent("ProductID") = udtProduct.pProductID Then
                        bSaved = True
                        Exit For
                    End If
                Next
                If Not bSaved Then
                    If miDealerID > 0 Then
                        drConnectionComponent("bReturned") = 1
                    End If
                    drConnectionComponent("bManuallyRemoved") = 1
                    drConnectionComponent("DisconnectedDate") = dtpEffectiveDate.Value.Date
                    drConnectionComponent("bActive") = 0
                End If
            Next


            'Validations

            If Not dtConnection Is Nothing Then
                If Not dtConnection.Rows.Count = 0 Then
                    Dim drConnectionRows() As DataRow
                    ' Only the first matching connection row is updated. Stamping UpdatedDate here
                    ' normally marks that row as changed, which the bprepay lookup further down
                    ' depends on.
                    drConnectionRows = dtConnection.Select("ConnectionID=" & iConnectionID)
                    If Not IsNothing(drConnectionRows) AndAlso drConnectionRows.Length > 0 Then
                        drConnectionRows(0)("PhoneNumber") = txtPhoneNumber.Text.Trim()
                        drConnectionRows(0)("UpdatedDate") = Now
                        drConnectionRows(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    End If
                End If
            End If

            '' Validations ends
            If miDealerID <= 0 Then
                ' Leaving here keeps all the row edits made above in the in-memory tables,
                ' unsaved, so they are still pending on the next save.
                If ValidateCashBackPaymentTerm() = False Then Exit Sub
            End If
            ' A positive selected value means an additional commission product was chosen. It is
            ' stored as a product type 16 row with quantity 1, and the service provider is its
            ' commission provider.
            If cmdAddtionalCommission.SelectedValue > 0 Then

                udtProduct = New Product()
                udtProduct.pProductID = cmdAddtionalCommission.SelectedValue
                udtProduct.pProductTypeID = 16
                udtProduct.pCommissionProviderID = iServiceProviderID
                udtProduct.pQty = 1
                udtProduct.pCommissionreference = txtCommissionreference.Text.Trim
                Dim drArray As DataRow()
                drArray = dtConnectionComponent.Select("isnull(bActive,0) =1 and  ProductTypeID=16 and ProductID=" & udtProduct.pProductID & " and ConnectionID=" & iConnectionID)
                If Not drArray Is Nothing AndAlso drArray.Length > 0 Then
                    AddConnectionCommponentRow(udtProduct, drArray(0))
                Else
                    dtConnectionComponent.Rows.Add(AddConnectionCommponentRow(udtProduct, Nothing))
                End If
            End If
            ' GetChanges returns Nothing when a table has no pending edits. Only non-empty change
            ' sets are merged, and bChangesMade records whether anything is pending at all.
            dsChanges = New DataSet()
            Dim bChangesMade As Boolean = False
            If Not dtConnection.GetChanges() Is Nothing Then
                bChangesMade = True
                dsChanges.Merge(dtConnection.GetChanges())
            End If
            If Not dtConnectionComponent.GetChanges() Is Nothing Then
                bChangesMade = True
                dsChanges.Merge(dtConnectionComponent.GetChanges())
            End If
            If Not dtConnectionComponentCommission Is Nothing AndAlso Not dtConnectionComponentCommission.GetChanges() Is Nothing Then
                bChangesMade = True
                dsChanges.Merge(dtConnectionComponentCommission.GetChanges())
            End If

            ' For a tariff change the save happens even if bChangesMade is false.
            ' Tables("tblConnection").Rows(0) below expects the connection's change set to have
            ' been merged under that table name.
            If bTariffChanged Then
                'save renewal date 
                'save renewal date taken from tariff selection form 
                If dsChanges.Tables("tblConnection").Rows(0)("bprepay") = False Then
                    Dim iProductClassID As Integer
                    Dim iConnectionDurationInMonths As Integer
                    Dim renewalDate As DateTime
                    Dim drConnectionDetails As DataRow
                    Dim iNetworkID As Integer
                    Dim iConnectionTypeID As Integer
                    ' The renewal date is ActivatedDate plus the product class's
                    ' connectionduration in months. The class is found from the first selected
                    ' product. With a duration of 24 the renewal is ActivatedDate plus 24 months.
                    iProductClassID = cSession.dsCache.Tables("tblproduct").Select("productid = " & iSelectedProductIDs(0))(0)("productclassid")
                    iConnectionDurationInMonths = cSession.dsCache.Tables("tblproductclass").Select("productclassid = " & iProductClassID)(0)("connectionduration")
                    renewalDate = DateAdd(DateInterval.Month, iConnectionDurationInMonths, dsChanges.Tables("tblConnection").Rows(0)("ActivatedDate"))
                    drConnectionDetails = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)

                    ' DBNull network or connection type values become 0, so they match no specific
                    ' type.
                    iNetworkID = IIf(IsDBNull(drConnectionDetails("NetworkID")), 0, drConnectionDetails("NetworkID"))
                    iConnectionTypeID = IIf(IsDBNull(dsChanges.Tables("tblConnection").Rows(0)("ConnectionTypeID")), 0, dsChanges.Tables("tblConnection").Rows(0)("ConnectionTypeID"))

                    If iConnectionTypeID = EnumConnectionType.PrePay Then
                        Dim Days As Object
                        Days = Calritro.View.Common.mCommon.GetConnectionRemainingDays(iCustomerID, txtPhoneNumber.Text, iNetworkID, dsChanges.Tables("tblConnection").Rows(0)("ActivatedDate"), dsChanges.Tables("tblConnection").Rows(0)("ConnectionID"))
                        ' For a PrePay connection type, the remaining days returned by
                        ' GetConnectionRemainingDays are added on top. For example, 24 months plus
                        ' 10 days.
                        renewalDate = DateAdd(DateInterval.Day, Days, renewalDate)
                    End If

                    dsChanges.Tables("tblConnection").Rows(0)("RenewalDate") = renewalDate
                End If
                ' SaveConnection replaces dsReturn only when the web service call returns. If
                ' dsReturn is still the same object afterwards, the save failed and already showed
                ' its message, so the form state is left alone.
                Dim dsBeforeSave As DataSet = dsReturn
                SaveConnection(dsChanges)
                If dsReturn Is dsBeforeSave Then Exit Sub
                bTariffChanged = False
                If TypeOf CalritroOwner Is frmConnectionView Then
                    CType(CalritroOwner, frmConnectionView).LoadDetails()
                End If
                ' Reloads the connection. iSaleOrderID is then reset to -1 and the tariff button
                ' is enabled again for another change.
                SetConnection(iConnectionID, Nothing)
                iSaleOrderID = -1
                btnChangeTarrif.Enabled = True
            Else
                If bChangesMade Then
                    SaveConnection(dsChanges)
                    If TypeOf CalritroOwner Is frmConnectionView Then
                        CType(CalritroOwner, frmConnectionView).LoadDetails()
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Runs only for a tariff change with pending component edits. It stamps the effective date
    ''' onto component rows tied to order details with a negative ID.
    ''' </summary>
    Private Sub SetEffectiveDates()
        Try
            If bTariffChanged Then
                If Not dtConnectionComponent.GetChanges() Is Nothing Then

                    For Each drConnectionComponent As DataRow In dtConnectionComponent.Rows
                        ' ElseIf means a row with any ReturnOrderDetailID is never checked for
                        ' SaleOrderDetailID. A return link takes priority over a sale link.
                        If Not IsDBNull(drConnectionComponent("ReturnOrderDetailID")) Then
                            If drConnectionComponent("ReturnOrderDetailID") < 0 Then
                                drConnectionComponent("DisconnectedDate") = dtpEffectiveDate.Value.Date
                            End If
                        ElseIf Not IsDBNull(drConnectionComponent("SaleOrderDetailID")) Then
                            If drConnectionComponent("SaleOrderDetailID") < 0 Then
                                drConnectionComponent("ActivatedDate") = dtpEffectiveDate.Value.Date
                            End If
                        End If
                    Next

                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message.ToString(), MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Sends the change set to the web service and reloads the form from the returned DataSet. A
    ''' Nothing change set does nothing.
    ''' </summary>
    Private Sub SaveConnection(ByVal dsChanges As DataSet, Optional ByVal ForDisconnet As Boolean = False)
        Try
            If dsChanges Is Nothing Then
                Exit Sub
            End If
            dsReturn = Common.oWS.SaveConnectionOnly(dsChanges, cSession.DealerCode)
            If Not dsReturn.Tables("tblConnection") Is Nothing AndAlso dsReturn.Tables("tblConnection").Rows.Count > 0 Then
                ' The returned connection row supplies the ID for later saves. When no connection
                ' row comes back the ID falls to -1.
                iConnectionID = dsReturn.Tables("tblConnection").Rows(0)("ConnectionID")
            Else
                iConnectionID = -1
            End If
            SetConnection(iConnectionID, dsReturn)
            ' The success message is shown only after SetConnection returns without throwing. Any
            ' failure goes to the Catch instead.
            MsgBox(GetResourceString("FreeTextInv_SaveSuccess"), MsgBoxStyle.Information, "calritro connect")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when no active row with CashBack above 0 lacks a payment term, or when the user
    ''' confirms the payment-term dialog with OK. A cancelled dialog falls through to the function's
    ''' default of False, and so does an exception.
    ''' </summary>
    Private Function ValidateCashBackPaymentTerm() As Boolean
        Try
            Dim drConnectionComponent() As DataRow
            ' CurrentRows includes rows added or modified in this session, so newly created
            ' cashback rows are checked too.
            drConnectionComponent = dtConnectionComponent.Select("bActive=1 and CashBack > 0 and isnull(PaymentTermID,0) = 0", Nothing, DataViewRowState.CurrentRows)
            If drConnectionComponent.Length > 0 Then

                ' The dialog receives the component table itself so it can fill in the missing
                ' terms directly.
                Dim frmCashBak As New frmCashBackPaymentTerm(dtConnectionComponent)
                frmCashBak.CalritroOwner = Me
                frmCashBak.StartPosition = FormStartPosition.CenterParent


                frmCashBak.DisplayPaymentTerm()
                If frmCashBak.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    frmCashBak.Dispose()
                    Return True
                End If
                frmCashBak.Dispose()
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' With no existing row it builds a fully populated new row but does not add it to the table;
    ''' the caller does that. With an existing row it only updates CommissionReference. Any
    ''' exception returns Nothing.
    ''' </summary>
    Private Function AddConnectionCommponentRow(ByVal udtProduct As Product, ByVal ComponentRow As DataRow) As DataRow
        AddConnectionCommponentRow = Nothing
        Dim drConnectionComponent As DataRow
        Try
            If ComponentRow Is Nothing Then
                drConnectionComponent = dtConnectionComponent.NewRow()
                ' The product type comes from the dtProduct lookup, not from
                ' udtProduct.pProductTypeID, so the product must exist in dtProduct.
                drConnectionComponent("ProductTypeID") = dtProduct.Select("ProductID =" & udtProduct.pProductID)(0)("ProductTypeID")
                drConnectionComponent("ConnectionID") = iConnectionID
                drConnectionComponent("ProductID") = udtProduct.pProductID
                drConnectionComponent("Quantity") = udtProduct.pQty
                drConnectionComponent("CommissionProviderID") = udtProduct.pCommissionProviderID
                drConnectionComponent("ActivatedDate") = dtpEffectiveDate.Value.Date
                drConnectionComponent("bActive") = 1
                ' When miDealerID is positive, no payment term is stored on the new row.
                If miDealerID > 0 Then
                    drConnectionComponent("PaymentTermID") = DBNull.Value
                Else
                    drConnectionComponent("PaymentTermID") = udtProduct.PaymentTermID
                End If
                drConnectionComponent("CreatedEmployeeID") = cSession.LogedInEmployeeID
                drConnectionComponent("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                drConnectionComponent("bReturned") = 0
                drConnectionComponent("bManuallyAdded") = 1
                drConnectionComponent("bManuallyRemoved") = 0
                drConnectionComponent("CommissionReference") = udtProduct.pCommissionreference
            Else
                drConnectionComponent = ComponentRow
                drConnectionComponent("CommissionReference") = udtProduct.pCommissionreference
            End If

            Return drConnectionComponent
        Catch ex As Exception

        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Finds the supplier for a product from the connection-definition component of the same
    ''' product type. The chosen supplier must pass ShowProductSupplierScreen, and a 0 result from
    ''' it yields 0. dCommission is passed through ByRef for the screen to set. Any failure,
    ''' including a missing lookup row, returns 0.
    ''' </summary>
    Private Function GetRestrictedSupplier(ByVal iProductID As Int32, Optional ByRef dCommission As Decimal = 0, Optional ByVal iTrackableItemID As Integer = 0) As Int32
        Dim iSupplierID As Int32
        Dim iProductClassID As Integer
        Dim iProductTypeID As Integer
        Dim aryDrConnectionComponent() As DataRow
        Dim aryDrTrackableItems() As DataRow
        Try
            iProductClassID = dtProduct.Select("ProductID=" & iProductID)(0)("ProductClassID")
            iProductTypeID = dtProductClass.Select("ProductClassID=" & iProductClassID)(0)("ProductTypeID")

            aryDrConnectionComponent = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID & " and ProductTypeID=" & iProductTypeID)
            If IsDBNull(aryDrConnectionComponent(0)("SupplierID")) Then
                ' When the service provider pays commission, it becomes the supplier whether or
                ' not a SupplierID is configured.
                If aryDrConnectionComponent(0)("bCommissionPaidByServiceProvider") Then
                    iSupplierID = iServiceProviderID
                Else
                    If iTrackableItemID = 0 Then
                        ' With no trackable item, the screen's own result is returned directly
                        ' with no preset supplier.
                        Return ShowProductSupplierScreen(iProductID, 0, dCommission)
                    Else
                        aryDrTrackableItems = dtTrackableItem.Select("TrackableItemID=" & iTrackableItemID)
                        If aryDrTrackableItems.Length > 0 Then
                            ' A trackable item with no matching row leaves iSupplierID at 0 before
                            ' the screen is shown.
                            iSupplierID = aryDrTrackableItems(0)("SupplierID")
                        End If
                    End If
                End If
                If ShowProductSupplierScreen(iProductID, iSupplierID, dCommission) = 0 Then
                    Return 0
                Else
                    Return iSupplierID
                End If
            Else
                If aryDrConnectionComponent(0)("bCommissionPaidByServiceProvider") Then
                    iSupplierID = iServiceProviderID
                Else
                    iSupplierID = aryDrConnectionComponent(0)("SupplierID")
                End If
                If ShowProductSupplierScreen(iProductID, iSupplierID, dCommission) = 0 Then
                    Return 0
                Else
                    Return iSupplierID
                End If
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Prefers an active component row for this product and connection, then falls back to any row,
    ''' including inactive ones. It returns the commission provider and sets dCommission. It returns
    ''' -1 when no row exists and 0 when reading the row throws, so callers can tell the two apart.
    ''' </summary>
    Private Function GetSupplier(ByVal iProductID As Integer, Optional ByRef dCommission As Decimal = 0) As Integer
        Dim drConnectionComponent() As DataRow
        Try
            'First try to get the connectionCompononent supplier if the item is active

            drConnectionComponent = dtConnectionComponent.Select("isnull(bActive,0)=1 and ProductID=" & iProductID & " and ConnectionID=" & iConnectionID)
            If drConnectionComponent.Length > 0 Then
                dCommission = drConnectionComponent(0)("Commission")
                Return drConnectionComponent(0)("CommissionProviderID")
            Else
                drConnectionComponent = dtConnectionComponent.Select("ProductID=" & iProductID & " and ConnectionID=" & iConnectionID)
                If Not drConnectionComponent.Length = 0 Then
                    dCommission = drConnectionComponent(0)("Commission")
                    Return drConnectionComponent(0)("CommissionProviderID")
                Else
                    Return -1
                End If
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Sets sTitile to the product name and returns the description for the tooltip. A missing or
    ''' empty description yields a single space, and so does an exception.
    ''' </summary>
    Private Function GetToolTip(ByVal ProductID As Integer, ByRef sTitile As String) As String
        Try
            Dim drProduct() As DataRow = dtProduct.Select("ProductID=" & ProductID)
            If drProduct.Length > 0 Then
                sTitile = drProduct(0)("Name")
                Return IIf(IsDBNull(drProduct(0)("Description")) Or drProduct(0)("Description") = "", " ", drProduct(0)("Description"))

            End If
        Catch ex As Exception
            Return " "
        End Try

    End Function

    ''' <summary>
    ''' Loads the definition's provider, network, connection type and mobile flag into the form's
    ''' fields, then lists its service items. It returns False when the definition is not found. An
    ''' exception shows a message and also ends with the default False.
    ''' </summary>
    Private Function SetConnectionDefinitionDetail(ByVal ConnectionDefinitionID As Int32) As Boolean
        Try
            Dim drArray() As DataRow
            drArray = dtConnectionDefinition.Select("ConnectionDefinitionID=" & ConnectionDefinitionID)
            If drArray.Length > 0 Then
                txtServiceProvider.Text = drArray(0)("ServiceProviderName")
                iNetworkID = drArray(0)("NetworkID")
                ' The network name is fetched from the web service, using the first row of the
                ' first returned table.
                txtNetwork.Text = Common.oWS.NetworkSelect(iNetworkID, cSession.DealerCode).Tables(0).Rows(0)("Name")
                iConnectionTypeID = drArray(0)("ConnectionTypeID")
                iServiceProviderID = drArray(0)("ServiceProviderID")
                bNonMobileConnection = drArray(0)("bNonMobileConnection")
                ListServiceItem(ConnectionDefinitionID)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

#End Region

End Class
