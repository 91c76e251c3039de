' Supports a goods-receipt form that receives stock against a purchase order. It fills ordered
' quantities and tax fields on GRN detail rows, finds default receive and return locations and
' containers, and validates and saves the receipt. Saving runs SaveChanges, then IsValidate, then
' SaveExternalGRN. SaveExternalGRN prepares rows, takes the change set, checks a server timestamp
' for concurrent edits, checks invoiced quantities, sends the compressed dataset and reloads the
' form from the reply. The methods share mdsReceivableProduct (tables tblGRNDetail, tblProductList
' and tblTrackableItem), a lazily loaded mdsProductSiteContainer, iGRNID and tsOriginalTimeStamp.
' Most failures are shown in message boxes, so callers see the function's default value (False, 0
' or Nothing).
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports callarel.mCommon

Partial Public Class frmGRN
    Inherits callarel.frmBase


    ''' <summary>
    ''' For external receives only, copies each product's ordered quantity onto its detail row and
    ''' chooses that row's tax. When mbVATRule is on, it first sums the Total of products whose type
    ''' appears in the session's VAT-rule product types. If the sum reaches AmountThreshold, those
    ''' rows take the session tax and keep their previous rate and group in ProductVATRate and
    ''' ProductVATGroupID; below the threshold, rows flagged earlier are restored. Errors are shown,
    ''' not thrown.
    ''' </summary>
    Public Function SetOrderQTY()

        Try

            If Me.bIsInternalReceive = False Then
                ' The column is added only when absent, so the method can run many times over the
                ' same dataset.
                If Me.mdsReceivableProduct.Tables("tblGRNDetail").Columns("OrderedQTY") Is Nothing Then
                    Dim col As New DataColumn("OrderedQTY", Type.GetType("System.Int32"))
                    Me.mdsReceivableProduct.Tables("tblGRNDetail").Columns.Add(col)
                End If

                Dim grndetailtablerow As DataRow
                Dim prductid As Integer
                Dim dlProduct() As DataRow
                Dim sngTotal As Single = 0

                'to get grand total of the product

                If mbVATRule Then
                    For Each grndetailtablerow In Me.mdsReceivableProduct.Tables("tblGRNDetail").Rows
                        If (Not grndetailtablerow("ProductID") Is DBNull.Value) Then
                        prductid = grndetailtablerow("ProductID")
                        ' ProductID is concatenated into the filter. Only the first matching
                        ' product row is used here and below.
                        dlProduct = Me.mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & prductid)

                        ' Detail rows whose product is missing from tblProductList add nothing to
                        ' the total.
                        If Not dlProduct.Length = 0 AndAlso cSession.VATRuleProductType.Tables(0).Select("ProductTypeID =" & dlProduct(0)("ProductTypeID") & "").Length > 0 Then
                            sngTotal += dlProduct(0)("Total")
                        End If
                        End If
                    Next
                End If

                For Each grndetailtablerow In Me.mdsReceivableProduct.Tables("tblGRNDetail").Rows
                    If (Not grndetailtablerow("ProductID") Is DBNull.Value) Then
                        prductid = grndetailtablerow("ProductID")
                        dlProduct = Me.mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & prductid)
                        If Not dlProduct.Length = 0 Then

                            grndetailtablerow("OrderedQTY") = dlProduct(0)("OrderQuantity")
                            If mbVATRule Then
                                ' The threshold test uses the single total, so all qualifying rows
                                ' switch together or none do. Products of other types fall to the
                                ' restore branch.
                                If sngTotal >= Convert.ToSingle(cSession.AmountThreshold) AndAlso cSession.VATRuleProductType.Tables(0).Select("ProductTypeID =" & dlProduct(0)("ProductTypeID") & "").Length > 0 Then
                                    ' A null flag counts as False. Rows already flagged are
                                    ' skipped, so running again does not overwrite the saved
                                    ' pre-rule rate with the session rate.
                                    If IIf(IsDBNull(grndetailtablerow.Item("bAppliedReverseVATRule")) = True, False, grndetailtablerow("bAppliedReverseVATRule")) = False Then
                                        ' The saved group and rate prefer a value already on the
                                        ' product row and fall back to its current TaxGroupID and
                                        ' TaxRate, which keeps the pre-rule tax for a later
                                        ' restore.
                                        grndetailtablerow.Item("ProductVATGroupID") = IIf(IsDBNull(dlProduct(0).Item("ProductVATGroupID")), dlProduct(0).Item("TaxGroupID"), dlProduct(0).Item("ProductVATGroupID"))
                                        grndetailtablerow.Item("ProductVATRate") = IIf(IsDBNull(dlProduct(0).Item("ProductVATRate")), dlProduct(0).Item("TaxRate"), dlProduct(0).Item("ProductVATRate"))
                                        grndetailtablerow.Item("TaxRate") = cSession.TaxRate
                                        grndetailtablerow.Item("TaxGroupID") = cSession.TaxGroupID
                                        grndetailtablerow.Item("TaxCode") = cSession.TaxCode
                                        grndetailtablerow.Item("bAppliedReverseVATRule") = True
                                        ' The product list row is changed as well, so later reads
                                        ' of tblProductList, such as the fallbacks in the restore
                                        ' branch, see the session tax.
                                        dlProduct(0).Item("TaxRate") = cSession.TaxRate
                                        dlProduct(0).Item("TaxGroupID") = cSession.TaxGroupID
                                    End If
                                Else
                                    ' Restores a row flagged earlier, because the total dropped
                                    ' below the threshold or the type no longer qualifies. The
                                    ' saved values are used, or the product list values when the
                                    ' saved ones are null.
                                    If IIf(IsDBNull(grndetailtablerow.Item("bAppliedReverseVATRule")) = True, False, grndetailtablerow("bAppliedReverseVATRule")) = True Then
                                        grndetailtablerow.Item("bAppliedReverseVATRule") = False
                                        grndetailtablerow.Item("TaxRate") = IIf(IsDBNull(grndetailtablerow.Item("ProductVATRate")), dlProduct(0).Item("TaxRate"), grndetailtablerow.Item("ProductVATRate"))
                                        grndetailtablerow.Item("TaxGroupID") = IIf(IsDBNull(grndetailtablerow.Item("ProductVATGroupID")), dlProduct(0).Item("TaxGroupID"), grndetailtablerow.Item("ProductVATGroupID"))
                                        ' The product list row gets the same restored values as
                                        ' the detail row, so both tables agree again.
                                        dlProduct(0).Item("TaxRate") = IIf(IsDBNull(grndetailtablerow.Item("ProductVATRate")), dlProduct(0).Item("TaxRate"), grndetailtablerow.Item("ProductVATRate"))
                                        dlProduct(0).Item("TaxGroupID") = IIf(IsDBNull(grndetailtablerow.Item("ProductVATGroupID")), dlProduct(0).Item("TaxGroupID"), grndetailtablerow.Item("ProductVATGroupID"))
                                    Else
                                        ' A row that was never flagged takes its tax directly from
                                        ' the product list.
                                        grndetailtablerow("TaxRate") = dlProduct(0)("TaxRate")
                                        grndetailtablerow("TaxGroupID") = dlProduct(0)("TaxGroupID")
                                    End If

                                End If

                            Else
                                ' With the VAT rule off, tax always comes straight from the
                                ' product list.
                                grndetailtablerow("TaxRate") = dlProduct(0)("TaxRate")
                                grndetailtablerow("TaxGroupID") = dlProduct(0)("TaxGroupID")
                            End If

                        End If
                    End If


                Next
            End If

        Catch Excep As Exception
            MessageBox.Show(Excep.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Requires dgvDetails to hold at least one row.
    ''' </summary>
    Private Sub SelectFirstProduct()
        Me.dgvDetails.Rows(0).Selected = True
    End Sub

    ''' <summary>
    ''' Uses the cached mdsLocation when it is loaded, otherwise asks the web service for the site's
    ''' locations. Stores the first location flagged isDefaultGRNReturn in iDefaultReturnLocationID
    ''' and returns True. With no such location it warns that rejecting and over-receiving are
    ''' blocked and returns False. An exception also gives False.
    ''' </summary>
    Public Function CheckDefaultReturnLocation() As Boolean
        Try
            Dim locationRows() As DataRow
            Dim dsLocations As New DataSet

            If mdsLocation Is Nothing Then
                dsLocations.Merge(oWS.SiteLocationList(LogedInSiteID, True, False, False, False, cSession.DealerCode))

            Else
                dsLocations.Merge(Me.mdsLocation)

            End If

            ' If several locations carry the flag, the first row returned wins.
            locationRows = dsLocations.Tables("tblLocation").Select("isDefaultGRNReturn  = 1")

            If locationRows.Length > 0 Then
                Me.iDefaultReturnLocationID = locationRows(0)("LocationID")
                Return True
            Else
                MessageBox.Show("A Default Return Location is not set." & vbNewLine & "You cannot Reject or Over Receive items.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch Excep As Exception
            MessageBox.Show(Excep.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Returns the location to receive a product into. With mbExpandBinBulk on, a product-specific
    ''' location from the site container list takes priority over the site's default receive
    ''' location. Returns -1 when the site has no locations or no default receive location, and 0
    ''' after an exception.
    ''' </summary>
    Public Function GetSiteDefaultLocationID(ByVal ProductID As Integer) As Integer
        Try
            Dim locationRows() As DataRow
            Dim dsLocations As New DataSet
            Dim iProductLocationID As Integer
            If mdsLocation Is Nothing Then
                dsLocations.Merge(oWS.SiteLocationList(LogedInSiteID, True, False, False, False, cSession.DealerCode))
            Else
                dsLocations.Merge(Me.mdsLocation)
            End If

            If dsLocations.Tables("tblLocation").Rows.Count <= 0 Then
                MessageBox.Show("Site does not have any locations.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return -1
            End If

            If mbExpandBinBulk Then

                iProductLocationID = 0
                ' The container list is fetched once, for the supplier held in lblSupplier.Tag,
                ' and then cached on the form. GetDefaultContainerID reuses it.
                If Me.mdsProductSiteContainer Is Nothing OrElse Me.mdsProductSiteContainer.Tables("tblProductSiteContainer") Is Nothing Then
                    Me.mdsProductSiteContainer = New DataSet
                    Me.mdsProductSiteContainer.Merge(oWS.ProductSiteContainerListForGRN(CInt(Me.lblSupplier.Tag), 0, cSession.LogedInSiteID, cSession.DealerCode))
                End If
                If Not Me.mdsProductSiteContainer.Tables("tblProductSiteContainer") Is Nothing Then
                    If (Me.mdsProductSiteContainer.Tables("tblProductSiteContainer").Select("ProductID =" & ProductID).Length > 0) Then
                        iProductLocationID = Me.mdsProductSiteContainer.Tables("tblProductSiteContainer").Select("ProductID =" & ProductID)(0)("LocationID")
                    End If
                End If
                ' A LocationID of 0 means no product-specific location. Example: product 42 with a
                ' container row whose LocationID is 7 returns 7; with no row, the
                ' isDefaultGRNReceive location is used.
                If Not iProductLocationID = 0 Then
                    Return iProductLocationID
                End If

            End If

            locationRows = dsLocations.Tables("tblLocation").Select("isDefaultGRNReceive = 1")

            If locationRows.Length > 0 Then
                Return locationRows(0)("LocationID")
            Else
                MessageBox.Show("Default location is not set.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return -1
            End If

        Catch Excep As Exception
            MessageBox.Show(Excep.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' Prefers the StoreContainerID already on the GRN detail row for this purchase order line. The
    ''' site container list is consulted only when no such detail row exists, so a detail row with a
    ''' null container gives 0. Returns 0 when no container is found. Unlike the other methods here,
    ''' exceptions go to the caller.
    ''' </summary>
    Private Function GetDefaultContainerID(ByVal PurchaseOrderDetailID As Integer, ByVal ProductID As Integer) As Integer
        Try

            Dim iContainerID As Integer
            Dim aryGRNDetail() As DataRow
            Dim rowProductSiteContainer As DataRow

            iContainerID = 0

            aryGRNDetail = Me.mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & PurchaseOrderDetailID)

            If Not aryGRNDetail.Length = 0 Then
                iContainerID = IIf(IsDBNull(aryGRNDetail(0)("StoreContainerID")) = True, 0, aryGRNDetail(0)("StoreContainerID"))

            Else

                If Me.mdsProductSiteContainer Is Nothing OrElse Me.mdsProductSiteContainer.Tables("tblProductSiteContainer") Is Nothing Then
                    Me.mdsProductSiteContainer = New DataSet
                    Me.mdsProductSiteContainer.Merge(oWS.ProductSiteContainerListForGRN(CInt(Me.lblSupplier.Tag), 0, cSession.LogedInSiteID, cSession.DealerCode))
                End If
                If Not Me.mdsProductSiteContainer.Tables("tblProductSiteContainer") Is Nothing Then
                    If (Me.mdsProductSiteContainer.Tables("tblProductSiteContainer").Select("ProductID =" & ProductID).Length > 0) Then

                        rowProductSiteContainer = Me.mdsProductSiteContainer.Tables("tblProductSiteContainer").Select("ProductID =" & ProductID)(0)
                        iContainerID = IIf(IsDBNull(rowProductSiteContainer("ContainerID")) = True, 0, rowProductSiteContainer("ContainerID"))
                    End If
                End If
            End If

            Return iContainerID

        Catch Excep As Exception
            Throw Excep
        End Try
    End Function

    ''' <summary>
    ''' Entry point for saving. Validation must pass first. External receives are saved by
    ''' SaveExternalGRN. Internal receives and failed validation return False, the Boolean default.
    ''' </summary>
    Private Function SaveChanges() As Boolean
        Try

            If IsValidate() = True Then
                If Me.bIsInternalReceive = True Then
                    Exit Function
                Else
                    Return SaveExternalGRN()
                End If

            End If

        Catch Excep As Exception
            MessageBox.Show(Excep.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Checks run in order and stop at the first failure, which returns False by default: a
    ''' purchase order must be chosen; when the PO tag is -1 the product list needs rows; the
    ''' logged-in site must be the receiving site. Then the received value, with the currency symbol
    ''' removed, must parse as Decimal and pass DBLengthRestrictionPass. Example: "$1,234.50"
    ''' becomes "1,234.50" and parses as 1234.50.
    ''' </summary>
    Private Function IsValidate() As Boolean
        Try

            If Me.lblPO.Tag Is Nothing Then
                MessageBox.Show("Please select a valid Purchase Order.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Function
            ElseIf Me.lblPO.Tag = -1 AndAlso Me.mdsReceivableProduct.Tables("tblProductList").Rows.Count <= 0 Then
                MessageBox.Show("Please select atleast one product to generate GRN.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Function
            ElseIf LogedInSiteID <> ReceivingSite Then
                MessageBox.Show("Cannot receive at this site.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            ElseIf lblReceivedValue.Text.Length > 0 Then
                Dim dTmp As Decimal
                If Not Decimal.TryParse(lblReceivedValue.Text.Replace(cSession.CurrencySymbol, ""), dTmp) Then
                    MsgBox("This total value is not supported by the system.", MsgBoxStyle.Exclamation, "calritro connect")
                    Return False
                End If
                If Not DBLengthRestrictionPass(dTmp, True) Then Return False
            End If

            Return True

        Catch Excep As Exception
            MessageBox.Show(Excep.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' A blank delivery reference is accepted only when the session flag
    ''' bWithoutGRNDeliveryReference is true.
    ''' </summary>
    Private Function ValidateDeliveryReference() As Boolean
        Try
            If Convert.ToBoolean(cSession.bWithoutGRNDeliveryReference) Then
            Else
                If txtDeliveryRef.Text = "" Then
                    MessageBox.Show("Delivery reference cannot be blank.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            End If
            Return True

        Catch Excep As Exception
            MessageBox.Show(Excep.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Saves an external GRN. The order matters: rows are completed and stamped before GetChanges,
    ''' so those edits are in the change set. The concurrency check runs before anything is sent. On
    ''' success the form switches to the saved GRN.
    ''' </summary>
    Private Function SaveExternalGRN() As Boolean
        Try
            ' Cancelled GRNs skip the check of newly entered products and, further down, the
            ' invoiced-quantity check.
            If Not Me.bCancelled Then
                If Not ValidateNewlyEnteredProducts() Then
                    Return False
                End If
            End If

            If CheckPOStatus() = False Then
                Return False
            End If

            SetValues()

            AssignItemReceiveDateAndActualCost()

            Dim mdsChanges As DataSet
            If Not Me.mdsReceivableProduct Is Nothing Then
                ' Effective quantities are set before GetChanges so that they travel with the
                ' change set.
                SetQtysEffectedNow()
                mdsChanges = Me.mdsReceivableProduct.GetChanges
            End If

            ' With a real purchase order ID the PO dataset is not sent. Otherwise the PO row built
            ' on the form is marked closed and sent with the GRN.
            If Me.iPurchaseOrderID > 0 Then
                mdsPurchaseOrder = Nothing
            Else
                With Me.mdsPurchaseOrder.Tables("PurchaseOrder").Rows(0)
                    .BeginEdit()
                    .Item("OrderStatusTypeID") = 9  'CLOSED
                    .EndEdit()
                End With
            End If

            ''Save GRN
            Dim mbytCompressedData As Byte()
            Dim mintOrgSize As Integer
            Dim mdsReturned As DataSet

            ' Runs only when a timestamp was captured by an earlier load or save. Each byte of the
            ' server's current timestamp is compared with the stored one; any difference means
            ' someone else changed the GRN.
            If Not IsNothing(tsOriginalTimeStamp) Then
                If tsOriginalTimeStamp.Length > 0 Then
                    Dim tsCurrentTimeStamp As Byte()
                    tsCurrentTimeStamp = oWS.ConcurrencyCheckGetLastUpdate(8, Me.iGRNID, cSession.DealerCode)
                    Dim index As Integer = 0
                    For index = 0 To tsCurrentTimeStamp.Length - 1

                        If tsCurrentTimeStamp(index) <> Me.tsOriginalTimeStamp(index) Then

                            MsgBox(mCommon.GetResourceString("ConcurrencyErr_Msg"), MsgBoxStyle.Information, "calritro connect")
                            ' iGRNID is kept across Undo so that OpenGRN reloads the same GRN with
                            ' the other user's changes.
                            Dim intTmpID As Integer = iGRNID
                            Undo()
                            iGRNID = intTmpID
                            Me.OpenGRN()
                            Return False

                        End If

                    Next

                    ' When the timestamps match, the server marker is updated before the save is
                    ' sent.
                    oWS.ConcurrencyCheckUpdateLastUpdate(8, Me.iGRNID, "Reference", cSession.DealerCode)
                End If
            End If
            If Not Me.bCancelled Then

                Dim drProduct As DataRow
                Dim intProductID As Integer
                Dim drfinal() As DataRow

                ' Copies the supplier invoice reference and invoiced quantity from product rows in
                ' the change set. A detail row whose product row is unchanged finds no match and
                ' keeps its own values.
                For Each drProduct In mdsChanges.Tables("tblGRNDetail").Rows
                    If (Not drProduct("ProductID") Is DBNull.Value) Then
                        intProductID = drProduct("ProductID")
                        drfinal = mdsChanges.Tables("tblProductList").Select("ProductID = " & intProductID)
                        If Not drfinal.Length = 0 Then
                            drProduct("SupplierInvoiceReference") = drfinal(0)("SupplierInvoiceReference")
                            drProduct("InvoicedQty") = drfinal(0)("InvoicedQty")

                        End If

                    End If
                Next

                Dim drsProduct() As DataRow
                ' Nulls count as 0. Example: received 5 and disregarded 2 give 7, so an invoiced
                ' quantity of 8 is rejected and 7 passes.
                drsProduct = mdsChanges.Tables("tblGRNDetail").Select("IsNull(QTYReceived, 0) + IsNull(QtyDisregarded, 0) < IsNull(InvoicedQty, 0)")

                If drsProduct.Length > 0 Then
                    MessageBox.Show("Invoiced qty cannot be greater than the sum of received and disregard qty.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False

                End If
            End If

            Dim strError As String = ""
            mdsReturned = New DataSet
            Dim Req_mdsGRN As DataSet
            Req_mdsGRN = New DataSet
            ' The request holds the GRN header dataset merged with the change set. It is
            ' compressed for GRNSaveByte, and the reply is decompressed into mdsReturned.
            Req_mdsGRN.Merge(Me.mdsGRN)
            Req_mdsGRN.Merge(mdsChanges)

            mbytCompressedData = CompressDataset(Req_mdsGRN)
            mdsReturned = DecompressDataSet(oWS.GRNSaveByte(mbytCompressedData, Me.mdsPurchaseOrder, strError, cSession.DealerCode), mintOrgSize)
            ' The timestamp is re-read after the save call, once the GRN ID is known, so the
            ' next save compares against the server's current state.

            If strError.Length > 0 Then
                Me.tsOriginalTimeStamp = oWS.ConcurrencyCheckGetLastUpdate(8, Me.iGRNID, cSession.DealerCode)
                strError = strError.Replace(";", vbNewLine)
                strError = "Cannot save GRN. Following trackable numbers are already exist in the system." & strError
                MessageBox.Show(strError, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            ' The returned dataset replaces mdsGRN. iGRNID is read from it, which gives a new GRN
            ' its ID before the timestamp is re-read for the next save.
            Me.mdsGRN = mdsReturned
            Me.iCurrentMode = 2

            Me.ChangeMode()
            Me.ShowData()
            Me.iGRNID = mdsGRN.Tables("tblGRN").Rows(0)("GRNID")
            Me.tsOriginalTimeStamp = oWS.ConcurrencyCheckGetLastUpdate(8, Me.iGRNID, cSession.DealerCode)

            Me.bIsSaved = True
            Return True

        Catch Excp As Exception
            ' The message is lower-cased before the search, so "Concurrency" in any case gets the
            ' reload prompt. Either way the function returns False.
            If Excp.Message.ToLower.Contains("concurrency") Then
                MessageBox.Show("Concurrency violation was identified while updating. Please reload the GRN.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show(Excp.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End Try
    End Function

    ''' <summary>
    ''' Stamps trackable items with no ID (null or ≤ 0) with the received date, actual cost from the
    ''' product's ProductPrice, supplier and despatch date. For an existing GRN whose dates were
    ''' edited, tax and ordered quantities are then refreshed. Errors are shown, not thrown.
    ''' </summary>
    Private Sub AssignItemReceiveDateAndActualCost()

        Try
            Dim drTracekItem As DataRow
            Dim dtRecord As DataRow

            Dim i As Integer

            If Not IsNothing(Me.mdsReceivableProduct) Then
                If Me.mdsReceivableProduct.Tables("tblTrackableItem").Select("ISNULL(TrackableItemID,0) <=0 ").Length > 0 Then
                    Dim drItems() As DataRow
                    drItems = Me.mdsReceivableProduct.Tables("tblTrackableItem").Select("ISNULL(TrackableItemID,0) <=0 ")
                    For i = 0 To drItems.Length - 1 Step 1
                        drTracekItem = drItems(i)
                        If Not drTracekItem.RowState = DataRowState.Deleted Then
                            drTracekItem("ReceivedDate") = Me.dtpReceived.Value
                            ' Uses the first product list row for the item's ProductID.
                            drTracekItem("ActualCost") = Me.mdsReceivableProduct.Tables("tblProductList").Select("ProductID=" & drTracekItem("ProductID"))(0)("ProductPrice")
                            drTracekItem("SupplierID") = Me.lblSupplier.Tag
                            drTracekItem("DespatchedDate") = Me.dtpDespatchedDate.Value

                        End If

                    Next
                End If
            End If

            If iGRNID > 0 Then
                ' Runs only when either date differs from the value held when the GRN was loaded.
                If Not Me.dReceivedDate = Me.dtpReceived.Value Or Not Me.dDespatchedDate = Me.dtpDespatchedDate.Value Then
                    For Each dtRecord In Me.mdsReceivableProduct.Tables("tblGRNDetail").Rows
                        ' SetOrderQTY runs once for each detail row, and each run walks every
                        ' detail row itself.
                        SetOrderQTY()

                    Next
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
