' Backs the consumer return form with inventory reservation and audit bookkeeping, record
' navigation, selection and validation of connection rows, and auto-return of manually added
' tariff components. InventoryReserve changes the reserved quantity in dtInventoryUpdate, logs the
' same change in dtInventoryClone, and then calls InventoryAuditAdd, which merges it into
' dtInventoryAudit. The previous and next buttons move the shared index miCurrentElement through
' either iConnectionIDs or strSelectedInvoiceReference, and SetNavigationButton enables the
' buttons from that same index. Option Compare Text makes every string comparison here
' case-insensitive, including the link-label name test and the empty-string checks.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmConsumerReturn
    Inherits frmBase

#Region " Global Declarations "

    ''' <summary>
    ''' this variable declear public bacause other module wnat to chk it 
    ''' </summary>
    ''' <remarks></remarks>
#If False Then ' repeat of a member built from its fuller copy in another piece
    Public Property InvoiceReferenceFromSaleSearch


    Public Property strSelectedInvoiceReference() As String()
#End If


#End Region

#Region " Inventory "

    ''' <summary>
    ''' Applies a signed reservation change for one product. With bUndo False, iQty is added to
    ''' QtyReserved. With bUndo True, iQty is subtracted. A zero quantity, or a product that has no
    ''' unlocated inventory row, changes nothing and writes no audit.
    ''' </summary>
    Private Sub InventoryReserve(ByVal iProductID As Integer, _
                              ByVal iQty As Integer, _
                              ByVal iSaleOrderID As Integer, _
                              ByVal iTrackableItemID As Integer, _
                              ByVal bUndo As Boolean)

        Try
            ' Optimisations
            If iQty <> 0 Then ' If Quantity zero then we have nothing to update

                ' Only rows with no location count, and sorting IsDefault descending puts a
                ' default row first, so index 0 is the row that gets updated.
                Dim drsInventory() As DataRow = dtInventoryUpdate.Select("ProductID=" & iProductID & " and LocationID is null", "IsDefault DESC")

                If drsInventory.Length > 0 Then

                    Dim drCloneInventory As DataRow

                    ' The clone row records only this change, not the running total, so each call
                    ' adds its own row to dtInventoryClone.
                    drCloneInventory = dtInventoryClone.NewRow
                    drCloneInventory("SiteID") = cSession.LogedInSiteID
                    drCloneInventory("LocationID") = drsInventory(0)("LocationID")
                    drCloneInventory("ProductID") = drsInventory(0)("ProductID")

                    If Not bUndo Then

                        drCloneInventory("QtyReserved") = iQty

                        ' A null QtyReserved is set to 0 first so the addition below has a number
                        ' to work with.
                        If drsInventory(0)("QtyReserved") Is DBNull.Value Then drsInventory(0)("QtyReserved") = 0
                        drsInventory(0)("QtyReserved") = drsInventory(0)("QtyReserved") + iQty

                    Else

                        ' On undo the logged change is negative. For example, iQty 3 logs -3, and
                        ' a reserved total of 3 falls back to 0.
                        drCloneInventory("QtyReserved") = iQty * -1

                        If drsInventory(0)("QtyReserved") Is DBNull.Value Then drsInventory(0)("QtyReserved") = 0
                        drsInventory(0)("QtyReserved") = drsInventory(0)("QtyReserved") - iQty

                    End If

                    drCloneInventory("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    drCloneInventory("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    dtInventoryClone.Rows.Add(drCloneInventory)

                    ' Reserving writes an audit moving status 1 to 2 with a positive quantity;
                    ' undoing writes status 2 to 1 with the negated quantity. Location 0 makes the
                    ' audit row's location null.
                    If Not bUndo Then
                        ' If Not New Return Order then this method will automatically undo the reserve
                        InventoryAuditAdd(iProductID, 0, drCloneInventory("QtyReserved"), iObjectTypeID, iSaleOrderID, 1, 2, iTrackableItemID)
                    Else
                        InventoryAuditAdd(iProductID, 0, drCloneInventory("QtyReserved"), iObjectTypeID, iSaleOrderID, 2, 1, iTrackableItemID)
                    End If
                End If

            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Merges one stock movement into dtInventoryAudit. A row that matches on site, location,
    ''' product, object and status pair takes the extra quantity; otherwise a new row is added. A
    ''' non-zero trackable item also adds a detail row that links to the audit row.
    ''' </summary>
    Private Function InventoryAuditAdd(ByVal iProductID As Integer, _
                                       ByVal iLocationID As Integer, _
                                       ByVal iLocationQty As Integer, _
                                       ByVal iObjectTypeID As Integer, _
                                       ByVal iObjectID As Integer, _
                                       ByVal iOldStatusID As Integer, _
                                       ByVal iNewStatusID As Integer, _
                                       Optional ByVal iTrackableItemID As Integer = 0) As Boolean

        Try
            Dim drAudit As DataRow
            Dim drsAudit() As DataRow
            Dim drAuditDetail As DataRow

            ' Null location and null old status are matched as 0. This lines up with the
            ' zero-to-DBNull mapping applied when a row is written below, so repeat calls find the
            ' same row.
            drsAudit = dtInventoryAudit.Select("OriginalSiteID = " & cSession.LogedInSiteID & _
                                               " and isnull(OriginalLocationID,0) = " & IIf(iLocationID = 0, 0, iLocationID) & _
                                               " and ProductID = " & iProductID & _
                                               " and ObjectTypeID = " & iObjectTypeID & _
                                               " and ObjectID = " & iObjectID & _
                                               " and isnull(OldStatusID,0) = " & IIf(iOldStatusID = 0, 0, iOldStatusID) & _
                                               " and NewStatusID = " & iNewStatusID)

            If drsAudit IsNot Nothing AndAlso drsAudit.Length > 0 Then
                drAudit = drsAudit(0)
            Else
                drAudit = dtInventoryAudit.NewRow
            End If

            drAudit("OriginalSiteID") = cSession.LogedInSiteID
            ' A zero location or old status is stored as DBNull rather than 0.
            drAudit("OriginalLocationID") = IIf(iLocationID = 0, DBNull.Value, iLocationID)
            drAudit("ProductID") = iProductID
            drAudit("ObjectTypeID") = iObjectTypeID
            drAudit("ObjectID") = iObjectID
            drAudit("OldStatusID") = IIf(iOldStatusID = 0, DBNull.Value, iOldStatusID)
            drAudit("NewStatusID") = iNewStatusID
            drAudit("EventDate") = DateTime.Now
            drAudit("EmployeeID") = cSession.LogedInEmployeeID
            drAudit("CreatedEmployeeID") = cSession.LogedInEmployeeID

            ' Quantities add up on a matched row. For example, two reserves of 2 and 3 for the
            ' same order and status pair leave one audit row with Quantity 5.
            If drsAudit IsNot Nothing AndAlso drsAudit.Length > 0 Then
                drAudit("Quantity") = drAudit("Quantity") + iLocationQty
            Else
                drAudit("Quantity") = iLocationQty
            End If

            ' The new audit row is added before the detail row reads InventoryAuditID, so any
            ' value the table assigns when the row is added is already there.
            If drsAudit Is Nothing OrElse drsAudit.Length = 0 Then
                dtInventoryAudit.Rows.Add(drAudit)
            End If

            If iTrackableItemID <> 0 Then
                drAuditDetail = dtInventoryAuditDetailUpdate.NewRow
                drAuditDetail("InventoryAuditID") = drAudit("InventoryAuditID")
                drAuditDetail("TrackableItemID") = iTrackableItemID
                dtInventoryAuditDetailUpdate.Rows.Add(drAuditDetail)
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Function


#End Region


#Region " Navigation Functionality "

    ''' <summary>
    ''' Steps back one record. At index 0 it exits with nothing changed. In connection mode it loads
    ''' the previous return order ID and calls LoadData.
    ''' </summary>
    Private Sub btnNavigatePrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNavigatePrevious.Click

        Try
            If strSelectedInvoiceReference Is Nothing Then
                Me.Cursor = Cursors.WaitCursor

                If miCurrentElement = 0 Then
                    Exit Sub
                Else
                    miCurrentElement = miCurrentElement - 1
                    iReturnOrderID = iConnectionIDs(miCurrentElement)
                    LoadData()

                End If
            Else
                Me.Cursor = Cursors.WaitCursor
                If miCurrentElement = 0 Then
                    Exit Sub
                Else
                    miCurrentElement = miCurrentElement - 1
                    ' In invoice-reference mode, a Nothing entry becomes an empty string. With
                    ' Option Compare Text, an empty entry also compares equal to Nothing here.
                    InvoiceReferenceFromSaleSearch = IIf(strSelectedInvoiceReference(miCurrentElement) = Nothing, "", strSelectedInvoiceReference(miCurrentElement))
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Steps forward one record. The highest index reached is Length - 2, so for an array of length
    ''' 5 the cursor stops at index 3.
    ''' </summary>
    Private Sub btnNavigateNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNavigateNext.Click

        Try
            If strSelectedInvoiceReference Is Nothing Then
                Me.Cursor = Cursors.WaitCursor

                If miCurrentElement = iConnectionIDs.Length - 2 Then
                    Exit Sub
                Else
                    miCurrentElement = miCurrentElement + 1
                    iReturnOrderID = iConnectionIDs(miCurrentElement)
                    LoadData()

                End If
            Else
                If miCurrentElement = strSelectedInvoiceReference.Length - 2 Then
                    Exit Sub
                Else
                    miCurrentElement = miCurrentElement + 1
                    InvoiceReferenceFromSaleSearch = IIf(strSelectedInvoiceReference(miCurrentElement) = Nothing, "", strSelectedInvoiceReference(miCurrentElement))
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Enables or disables the buttons from the position in iConnectionIDs. Length 2 gives a single
    ''' reachable index, so both buttons are off. For longer arrays, index 0 enables only Next,
    ''' index Length - 2 enables only Previous, and any index in between enables both. A null array
    ''' or a length of 1 leaves the buttons as they are.
    ''' </summary>
    Private Sub SetNavigationButton()
        Try
            If iConnectionIDs IsNot Nothing Then
                If iConnectionIDs.Length > 1 Then
                    If iConnectionIDs.Length = 2 Then
                        btnNavigateNext.Enabled = False
                        btnNavigatePrevious.Enabled = False
                    Else
                        If miCurrentElement = 0 Then
                            btnNavigateNext.Enabled = True
                            btnNavigatePrevious.Enabled = False
                        ElseIf miCurrentElement = iConnectionIDs.Length - 2 Then
                            btnNavigateNext.Enabled = False
                            btnNavigatePrevious.Enabled = True
                        Else
                            btnNavigateNext.Enabled = True
                            btnNavigatePrevious.Enabled = True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

#Region " Connection Grid "


    ''' <summary>
    ''' One handler serves both links. The sender's name decides whether every original invoice row
    ''' is ticked or cleared.
    ''' </summary>
    Private Sub lnkSelectConnection_LinkClicked(ByVal sender As System.Object, _
                                            ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
                                Handles lnkSelectAll.LinkClicked, _
                                        lnkSelectNone.LinkClicked

        Try

            If dtOriginalInvoice IsNot Nothing AndAlso dtOriginalInvoice.Rows.Count > 0 Then

                Dim drSelected As DataRow

                For Each drSelected In dtOriginalInvoice.Rows
                    ' Because Option Compare Text is on, the name test ignores case.
                    drSelected("bSelect") = IIf(DirectCast(sender, LinkLabel).Name = "lnkSelectAll", True, False)
                Next

            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when nothing is selected. Otherwise it checks only the selected rows flagged
    ''' bIsConnectable and stops at the first failure, so at most one message is shown.
    ''' </summary>
    Private Function validateConnectedItem() As Boolean

        If dtOriginalInvoice IsNot Nothing AndAlso dtOriginalInvoice.Select("bSelect=1").Length > 0 Then
            Dim i As Integer
            Dim drConnectedToBeReturn() As DataRow

            drConnectedToBeReturn = dtOriginalInvoice.Select("bSelect=1 and bIsConnectable=1")
            For i = 0 To drConnectedToBeReturn.Length - 1
                Dim drSelected As DataRow = drConnectedToBeReturn(i)
                Dim result As Boolean = validateConnectedItemSub(drSelected)
                If result = False Then
                    Return False
                End If
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' A null ConnectionStatusID passes. Any other status must equal 3, or the user is told and the
    ''' row fails.
    ''' </summary>
    Private Function validateConnectedItemSub(ByVal drSelected As DataRow) As Boolean
        If IsDBNull(drSelected("ConnectionStatusID")) Then

        Else
            If drSelected("ConnectionStatusID") <> 3 Then
                MessageBox.Show("Connection should be connected before returning", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        End If
        Return True
    End Function

    ' Supplied Product ID, This function locates and returns the associated Business Type (Connection/Equipment/Services) 
    ' By locating the Product ID from the Product Table. Then using the PruductClassID the Business Type is returhed.
    Private Shared Function GetBusinessType(ByVal iProductID As Integer, ByRef dtProduct As DataTable, ByRef dtProductClass As DataTable) As Integer
        Try

            ' Rows.Find searches by primary key, so the product and class tables need keys on
            ' ProductID and ProductClassID. The product's class ID then gives the class's
            ' BusinessTypeID.
            Dim iClassID As Integer = dtProduct.Rows.Find(iProductID).Item("ProductClassID")

            Dim iBusinessType As Integer = dtProductClass.Rows.Find(iClassID).Item("BusinessTypeID")

            Return iBusinessType

        Catch ex As Exception
            ' On any failure, such as a missing product, the message is shown and the function
            ' returns the Integer default, 0.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function


    ''' <summary>
    ''' Handling this event, even with an empty body, replaces the grid's default data-error dialog,
    ''' so cell data errors are silently ignored.
    ''' </summary>
    Private Sub dgvPrimary_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvPrimary.DataError

    End Sub

#End Region

#Region "Auto Return Tariff For Manually Added Tariff "
    ''' <summary>
    ''' This private methode refers to auto return a CC When Tariff is being returned which was added manually
    ''' In edit mode on existing a connection. This commissio would not be returned.
    ''' </summary>
    ''' <param name="drTariffCCToBeReturned"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AutoReturnTariffForManuallyAddedTariff(ByVal drTariffCCToBeReturned As DataRow) As Boolean
        ' Builds a new return component from a tariff component and retires the original. It then
        ' recalculates exchange price, commission and cash back through frmConsumerReturnOptions.
        ' It returns True on success and False after any exception.
        Try
            Dim drCC As DataRow
            Dim drp As DataRow
            Dim intExistingConnectionID As Integer

            If IsNothing(drTariffCCToBeReturned) Then Return False

            If bRetailReturn Then
                ' For retail returns the ExistingComponentID column is created on demand so the
                ' row below can point back to the component being returned.
                If Not dtReturnConnectionComponent.Columns.Contains("ExistingComponentID") Then

                    Dim dcExistingComponentID = New DataColumn("ExistingComponentID", System.Type.GetType("System.Int32"))
                    dtReturnConnectionComponent.Columns.Add(dcExistingComponentID)

                End If
            End If

            drCC = dtReturnConnectionComponent.NewRow

            ' A retail return links the new row to the original component's ID; any other return
            ' stores 0.
            If bRetailReturn Then
                drCC.Item("ExistingComponentID") = drTariffCCToBeReturned.Item("ConnectionComponentID")
            Else
                drCC.Item("ExistingComponentID") = 0
            End If
            drCC.Item("ConnectionID") = drTariffCCToBeReturned.Item("ConnectionID")
            drCC.Item("ProductID") = drTariffCCToBeReturned.Item("ProductID")
            drCC.Item("SaleOrderDetailID") = drTariffCCToBeReturned.Item("SaleOrderDetailID")

            ' The new component starts with zero commission and cash back, so nothing owed on the
            ' original moves across unless the voucher branch below copies it.
            drCC.Item("Quantity") = 1
            drCC.Item("TotalCommissionDue") = 0
            drCC.Item("TotalCommissionPaid") = 0
            drCC.Item("ActivatedDate") = drTariffCCToBeReturned.Item("ActivatedDate")
            drCC.Item("bActive") = True
            drCC.Item("TotalCashBackDue") = 0
            drCC.Item("TotalCashBackPaid") = 0
            drCC.Item("CommissionProviderID") = drTariffCCToBeReturned.Item("CommissionProviderID")
            drCC.Item("CreatedDate") = DateTime.Now
            drCC.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID

            drCC.Item("CashBackPaymentTermID") = drTariffCCToBeReturned.Item("CashBackPaymentTermID")
            drCC.Item("ConnectionDefinitionID") = drTariffCCToBeReturned.Item("ConnectionDefinitionID")
            drCC.Item("MainConnectionID") = drTariffCCToBeReturned.Item("MainConnectionID")

            drCC.Item("DealerPrice") = drTariffCCToBeReturned.Item("DealerPrice")

            ' A null voucher reference is treated as empty. Only a non-empty reference moves the
            ' cash-back figures to the new row, and the reference is then cleared on the original,
            ' so it stays only on the new row.
            If IIf(IsDBNull(drTariffCCToBeReturned.Item("CashBackVoucherRefference")) = True, "", drTariffCCToBeReturned.Item("CashBackVoucherRefference")) <> "" Then
                drCC.Item("bRemainExistingCashBack") = 1
                drCC.Item("CashBackVoucherRefference") = drTariffCCToBeReturned.Item("CashBackVoucherRefference")
                drCC.Item("TotalCashBackDue") = drTariffCCToBeReturned.Item("CashBack")
                drCC.Item("CashBack") = drTariffCCToBeReturned.Item("CashBack")
                drCC.Item("TotalCashBackPaid") = drTariffCCToBeReturned.Item("TotalCashBackPaid")
                drTariffCCToBeReturned.Item("CashBackVoucherRefference") = DBNull.Value
                drTariffCCToBeReturned.Item("bRemainExistingCashBack") = 1
            End If

            ' The new row points back to the original. The original is then marked manually
            ' removed, returned and inactive, with today's date as its disconnection date.
            drCC.Item("ReturnConnectionComponentID") = drTariffCCToBeReturned.Item("ConnectionComponentID")
            drTariffCCToBeReturned.Item("bManuallyRemoved") = 1
            drTariffCCToBeReturned.Item("bManuallyAdded") = DBNull.Value
            drTariffCCToBeReturned.Item("DisconnectedDate") = Now
            drTariffCCToBeReturned.Item("bActive") = 0
            drTariffCCToBeReturned.Item("bReturned") = 1


            drCC.Item("TotalCommissionDueForGP") = drTariffCCToBeReturned.Item("TotalCommissionDueForGP")
            drCC.Item("TotalNonSaleStaffCommissionForGP") = drTariffCCToBeReturned.Item("TotalNonSaleStaffCommissionForGP")

            ' Cost comes from the product's CostPrice only when the product is found. Otherwise
            ' Cost is left unset.
            drp = dtProduct.Rows.Find(drTariffCCToBeReturned.Item("ProductID"))
            If drp IsNot Nothing AndAlso drp.ItemArray.Length > 0 Then
                drCC.Item("Cost") = drp.Item("CostPrice")

            End If

            ' When charging back when a customer cancells or fraud, we need to retain KitFund and exsisting devices.
            If dtReturnConnectionComponent.Columns.Contains("KitFundAmount") Then
                drCC.Item("KitFundAmount") = drTariffCCToBeReturned.Item("KitFundAmount")
            End If

            ' The manually-added flag moves from the original, which was cleared above, to the new
            ' row.
            drCC.Item("bManuallyAdded") = 1
            dtReturnConnectionComponent.Rows.Add(drCC)

            intExistingConnectionID = 0

            If Not IsNothing(drCC) Then
                intExistingConnectionID = drCC.Item("ConnectionID")
            End If

            ' The connection ID copied onto the new row is passed so the recalculation works on
            ' that connection's components.
            frmConsumerReturnOptions.CalculateExchangePriceCommissionCashBack(drTariffCCToBeReturned("ProductID"), intExistingConnectionID, _
                                                     dtReturnConnectionComponent, dtOriginalConnectionComponent, _
                                                     dtReturnOrderDetail, dtProduct, dtProductClass, _
                                                     bExcludeVat)
            Return True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Shows the disconnect-all and return-all boxes, disabled, only when the logged-in site has an
    ''' active channel with ChannelID 3. Otherwise both boxes are hidden.
    ''' </summary>
    Private Sub ShowHideDisplayAllReturnAll()
        Dim dt As DataTable = New DataTable
        dt = cSession.dsSiteChannels.Tables("tblSiteChannel")
        Dim iLogedInSiteID As Integer = cSession.LogedInSiteID
        ' FRD-149
        Dim dr As DataRow() = dt.Select("SiteID=" & iLogedInSiteID & " and ChannelID = 3 and bActive= 1")
        ' Any matching row is enough. With no match, the boxes' Enabled state is left unchanged.
        If dr.Count > 0 Then
            chkDisconnectAll.Visible = True
            chkDisconnectAll.Enabled = False
            chkReturnAll.Visible = True
            chkReturnAll.Enabled = False
        Else
            chkDisconnectAll.Visible = False
            chkReturnAll.Visible = False
        End If
    End Sub

End Class
