' Sends the current purchase order to a supplier over the integration service and then shows the
' supplier's reply on the form. The order's stored supplier response status decides whether the
' order is placed, amended or only checked. The reply is read back from the "tblSupWebParameters"
' table in dsMain. It then goes to DisplaySupplierResponse, which sets the label text and the
' confirmed flag iSupConfirmedID that the caller tests next. Totals are recalculated afterwards.
' Option Compare Text makes every string "=" and "<>" here case-insensitive, including the
' comment-duplicate check.
Option Compare Text

Imports System.Data.SqlClient
Imports Calritro.View.Common


Partial Public Class frmPurchaseOrder
    Inherits ReportPageBase

    ''' <summary>
    ''' Returns True once the supplier call and the recalculation of totals both finish. Any
    ''' exception shows a message box and leaves the default False. The supplier's status code is
    ''' passed back through iResponseStatusID; it stays 0 for stored statuses outside 0 to 6,
    ''' because no branch then sets iResponseStatus.
    ''' </summary>
    Private Function sendOrderToTpointSupplier(Optional ByRef iResponseStatusID As Int16 = 0) As Boolean
        Try
            Dim objCustomer As New wsi.CustomerDetails
            Dim objDelivery As New wsi.DeliveryAddress
            Dim iResponseStatus As Int16
            Dim strServiceAttributes As String = ""

            ' The integration calls read the service code from row 0 of a "DeliveryMethod" table,
            ' so a one-row table is created the first time. Later calls reuse it and only
            ' overwrite the value.
            If dsMain.Tables.Contains("DeliveryMethod") = False Then
                Dim oDeliveryTable As New DataTable("DeliveryMethod")
                oDeliveryTable.Columns.Add(New DataColumn("ServiceCode", GetType(String)))
                Dim oDeliveryRow As DataRow
                oDeliveryRow = oDeliveryTable.NewRow
                oDeliveryTable.Rows.Add(oDeliveryRow)
                dsMain.Tables.Add(oDeliveryTable)
            End If
            If bVirtualSite = True Then
                dsMain.Tables("DeliveryMethod").Rows(0).Item("ServiceCode") = "DELINTCOLL"
            Else
                ' A DBNull supplier product code is sent as an empty string, so the column never
                ' holds DBNull after this line.
                dsMain.Tables("DeliveryMethod").Rows(0).Item("ServiceCode") = IIf(IsDBNull(CType(cmbDeliveryMethod.SelectedItem, DataRowView).Row.Item("SupplierProductCode")) = True, "", CType(cmbDeliveryMethod.SelectedItem, DataRowView).Row.Item("SupplierProductCode"))
            End If

            ' Integrated suppliers keep the cost list they already have. When no supplier is
            ' selected, or the supplier is not integrated, the latest supplier product costs are
            ' fetched again for the selected supplier and dealer.
            If CType(cmbSupplier.SelectedItem IsNot Nothing, Boolean) = True AndAlso _
                CBool(CType(cmbSupplier.SelectedItem, DataRowView).Row.Item("IsPOIntegratedSupplier")) = True Then

            Else
                mdsProductSupplierCost = Common.oWS.LatestSupplierProductCostList(0, cmbSupplier.SelectedValue, cSession.DealerCode)
            End If

            ' The stored SupplierRespondStatusID selects the action below. An order with no header
            ' row or a DBNull status is treated as 0 (never sent), which places a new order.
            Dim ipoStatus As Short
            If dsMain.Tables.Item("PurchaseOrder").Rows.Count = 0 Then
                ipoStatus = 0
            Else
                ipoStatus = IIf(IsDBNull(dsMain.Tables.Item("PurchaseOrder").Rows.Item(0).Item("SupplierRespondStatusID")) = True, 0, dsMain.Tables.Item("PurchaseOrder").Rows.Item(0).Item("SupplierRespondStatusID"))
            End If
            ' Val(... & "") turns an empty selection into 0, so the filter stays valid. Any
            ' matching Saturday-delivery method adds the "SATURDAY" service attribute to placed
            ' orders.
            Dim dr() As DataRow = mdsDeliverymethod.Tables.Item(0).Select("bSaturdayDelivery = 1 and DeliverymethodID = " & Val(cmbDeliveryMethod.SelectedValue & ""))
            If dr.Length > 0 Then strServiceAttributes = "SATURDAY"

            Select Case ipoStatus
                Case 0
                    ' Placing an order fills tblSupWebParameters with the reply. The supplier's
                    ' order number is kept in strSupOrderNo, and case 5 uses it later to choose
                    ' between amending and placing again.
                    owInt.PlaceOrder(dsMain, lblReference.Text, False, SetCustomerDetails(), SetDeliveryAddress(), strServiceAttributes, wsi.OrderType.PurchersOrder, "", mUserName, mPassWord, mURL, "", "", cSession.DealerCode)
                    iResponseStatus = dsMain.Tables.Item("tblSupWebParameters").Rows.Item(0).Item("SupRespondStatus")
                    strSupOrderNo = dsMain.Tables.Item("tblSupWebParameters").Rows.Item(0).Item("SupOrderNo")
                Case 1
                    ' Status 1 is amended only when some selected line's chosen quantity differs
                    ' from what the supplier allocated plus back-ordered. For example, 10 chosen
                    ' against 6 allocated and 3 back-ordered triggers an amendment. Otherwise no
                    ' call is made and the status stays 1.
                    If dsMain.Tables.Item("PurchaseOrderDetail").Select("ChosenOrderQty <> SupplierAllocatedQty + SupplierBackOrderQty And bActionSelect = True").Length > 0 Then
                        owInt.AmendOrder(dsMain, lblReference.Text, wsi.OrderType.PurchersOrder, "", mUserName, mPassWord, mURL, "", "", cSession.DealerCode)
                        iResponseStatus = dsMain.Tables.Item("tblSupWebParameters").Rows.Item(0).Item("SupRespondStatus")
                    Else
                        iResponseStatus = ipoStatus
                    End If


                Case 2
                    owInt.AmendOrder(dsMain, lblReference.Text, wsi.OrderType.PurchersOrder, "", mUserName, mPassWord, mURL, "", "", cSession.DealerCode)
                    iResponseStatus = dsMain.Tables.Item("tblSupWebParameters").Rows.Item(0).Item("SupRespondStatus")

                Case 3
                    ' Status 3 sends no changes and only asks the supplier for the current state
                    ' of the order.
                    owInt.CheckOrderStatus(lblReference.Text, dsMain, wsi.OrderType.PurchersOrder, "", mUserName, mPassWord, mURL, cSession.DealerCode)
                    iResponseStatus = dsMain.Tables.Item("tblSupWebParameters").Rows.Item(0).Item("SupRespondStatus")

                Case 4
                    owInt.AmendOrder(dsMain, lblReference.Text, wsi.OrderType.PurchersOrder, "", mUserName, mPassWord, mURL, "", "", cSession.DealerCode)
                    iResponseStatus = dsMain.Tables.Item("tblSupWebParameters").Rows.Item(0).Item("SupRespondStatus")

                Case 5
                    ' A rejected order (5) is amended if the supplier already gave it an order
                    ' number. Without one it is placed as a new order.
                    If Not strSupOrderNo = "" Then
                        owInt.AmendOrder(dsMain, lblReference.Text, wsi.OrderType.PurchersOrder, "", mUserName, mPassWord, mURL, "", "", cSession.DealerCode)
                        iResponseStatus = dsMain.Tables.Item("tblSupWebParameters").Rows.Item(0).Item("SupRespondStatus")
                    Else
                        owInt.PlaceOrder(dsMain, lblReference.Text, False, SetCustomerDetails(), SetDeliveryAddress(), strServiceAttributes, wsi.OrderType.PurchersOrder, "", mUserName, mPassWord, mURL, "", "", cSession.DealerCode)
                        iResponseStatus = dsMain.Tables.Item("tblSupWebParameters").Rows.Item(0).Item("SupRespondStatus")
                        strSupOrderNo = dsMain.Tables.Item("tblSupWebParameters").Rows.Item(0).Item("SupOrderNo")
                    End If
                Case 6
                    owInt.PlaceOrder(dsMain, lblReference.Text, False, SetCustomerDetails(), SetDeliveryAddress(), strServiceAttributes, wsi.OrderType.PurchersOrder, "", mUserName, mPassWord, mURL, "", "", cSession.DealerCode)
                    iResponseStatus = dsMain.Tables.Item("tblSupWebParameters").Rows.Item(0).Item("SupRespondStatus")
                    strSupOrderNo = dsMain.Tables.Item("tblSupWebParameters").Rows.Item(0).Item("SupOrderNo")

            End Select
            ' The comments are cleared first so that text from an earlier call never carries over.
            ' They are set only when the reply row holds a non-empty value.
            strSupRespondComments = ""
            If dsMain.Tables.Item("tblSupWebParameters") IsNot Nothing Then
                If IIf(IsDBNull(dsMain.Tables.Item("tblSupWebParameters").Rows.Item(0).Item("SupRespondComments")) = True, "", dsMain.Tables.Item("tblSupWebParameters").Rows.Item(0).Item("SupRespondComments")) <> "" Then
                    strSupRespondComments = dsMain.Tables.Item("tblSupWebParameters").Rows.Item(0).Item("SupRespondComments")
                End If
            End If
            iResponseStatusID = iResponseStatus
            ' Statuses 0 and 6 leave the response labels untouched. Every other status goes to
            ' DisplaySupplierResponse, which runs before the next test so that iSupConfirmedID
            ' reflects this reply.
            If iResponseStatus = 6 Or iResponseStatus = 0 Then

            Else
                DisplaySupplierResponse(iResponseStatus, strSupRespondComments)
                ' For virtual sites, a confirmed, allocated, stock-rejected or numbered order also
                ' needs a zero-value warehouse order. This block fills the supplier and site codes
                ' that that call reads from tblSupWebParameters.
                If (iSupConfirmedID = 4 Or iResponseStatus = 1 Or iResponseStatus = 2 Or strSupOrderNo & "" <> "") And bVirtualSite = True Then

                    If dsMain.Tables.Contains("tblSupWebParameters") Then

                        'Add column only if it's not exist
                        If Not (dsMain.Tables.Item("tblSupWebParameters").Columns.Contains("SupplierName")) Then
                            dsMain.Tables.Item("tblSupWebParameters").Columns.Add("SupplierName", GetType(System.String))
                        End If

                        'Add column only if it's not exist
                        If Not (dsMain.Tables.Item("tblSupWebParameters").Columns.Contains("SiteGenCode")) Then
                            dsMain.Tables.Item("tblSupWebParameters").Columns.Add("SiteGenCode", GetType(System.String))
                        End If

                        'Add column only if it's not exist
                        If Not (dsMain.Tables.Item("tblSupWebParameters").Columns.Contains("SupplierGenCode")) Then
                            dsMain.Tables.Item("tblSupWebParameters").Columns.Add("SupplierGenCode", GetType(System.String))
                        End If

                        'Add column only if it's not exist
                        If Not (dsMain.Tables.Item("tblSupWebParameters").Columns.Contains("SupRespondStatus")) Then
                            dsMain.Tables.Item("tblSupWebParameters").Columns.Add("SupRespondStatus", GetType(System.Int32))
                        End If

                        ' Row 0 must exist before the assignments below, because they index it
                        ' directly.
                        If dsMain.Tables.Item("tblSupWebParameters").Rows.Count <= 0 Then
                            dsMain.Tables.Item("tblSupWebParameters").Rows.Add(dsMain.Tables.Item("tblSupWebParameters").NewRow())
                        End If
                        dsMain.Tables.Item("tblSupWebParameters").Rows.Item(0).Item("SupplierName") = CType(cmbSupplier.SelectedItem, DataRowView).Row.Item("Name")
                        dsMain.Tables.Item("tblSupWebParameters").Rows.Item(0).Item("SiteGenCode") = CType(cmbReceivingSite.SelectedItem, DataRowView).Row.Item("GenericSiteCode")
                        dsMain.Tables.Item("tblSupWebParameters").Rows.Item(0).Item("SupplierGenCode") = CType(cmbSupplier.SelectedItem, DataRowView).Row.Item("GenericsupplierCode")


                        If dsMain.Tables.Item("PurchaseOrder").Rows.Count > 0 Then
                            ' If a fulfilment supplier order number already exists, the zero-value
                            ' order is amended. Otherwise it is placed for the first time.
                            If Not IsDBNull(dsMain.Tables.Item("PurchaseOrder").Rows.Item(0).Item("FulfillmentSupplierPurchaseOrderNO")) AndAlso _
                                Not dsMain.Tables.Item("PurchaseOrder").Rows.Item(0).Item("FulfillmentSupplierPurchaseOrderNO") = "" Then
                                owInt.AmendZeroValueOrder(dsMain, lblReference.Text, wsi.OrderType.PurchersOrder, "WHPURCHASE", mUserName, mPassWord, "", "", cSession.DealerCode)
                            Else
                                owInt.PlaceZeroValuePurchaseOrderPlacing(dsMain, lblReference.Text, False, SetCustomerDetails(), SetDeliveryAddress(), strServiceAttributes, wsi.OrderType.PurchersOrder, "WHPURCHASE", mUserName, mPassWord, "", "", cSession.DealerCode)

                            End If

                        End If

                    End If
                End If

            End If

            ' Prices are refreshed before the line totals, and the line totals before the order
            ' and grand totals, because each step reads the one before it. mbVATRule chooses which
            ' order-total routine runs.
            UpdateProductSupplierPrices()
            CalculatePoLineTotal()
            If mbVATRule = True Then
                CalculatePOTotalByVATRule()
            Else
                CalculatePOTotal()
            End If
            CalculateGrandTotal()
            Return True

        Catch EX As Exception
            MsgBox(EX.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Maps a supplier status code to the label text and to iSupConfirmedID. Codes 1–4 and 10 (10
    ''' only for virtual sites) set it to 4, meaning confirmed. Codes 5 and 6 set it to 2. The other
    ''' codes leave it as it was. The code is also stored in iSupResponseID.
    ''' </summary>
    Private Sub DisplaySupplierResponse(ByVal intSuppRespondID As Integer, ByVal SupplierRespondComments As String)
        iSupResponseID = intSuppRespondID
        Dim iGenSupID As Integer = GetTpointSupplierID()
        Select Case intSuppRespondID
            Case 0
                ' Codes 0, 7 and 8 change the labels only for a virtual site whose selected
                ' supplier is not the one GetTpointSupplierID returns. Codes 1–6 set the text but
                ' never make the labels visible.
                If bVirtualSite = True And cmbSupplier.SelectedValue <> iGenSupID Then
                    lblSupplierRespondedStatus.Visible = True
                    lblSupResStatus.Visible = True
                    lblSupplierRespondedStatus.Text = "Not responded"
                End If
            Case 1
                iSupConfirmedID = 4
                lblSupplierRespondedStatus.Text = "Confirmed and allocated"
            Case 2
                lblSupplierRespondedStatus.Text = "Rejected due to insufficient stock"
                iSupConfirmedID = 4
            Case 3
                lblSupplierRespondedStatus.Text = "Confirmed and credit stop"
                iSupConfirmedID = 4
            Case 4
                lblSupplierRespondedStatus.Text = "Confirmed and credit stop and back order"
                iSupConfirmedID = 4
            Case 5
                lblSupplierRespondedStatus.Text = "Rejected"
                iSupConfirmedID = 2
            Case 6
                lblSupplierRespondedStatus.Text = "Not sent"
                iSupConfirmedID = 2
            Case 7
                If bVirtualSite = True And cmbSupplier.SelectedValue <> iGenSupID Then
                    lblSupplierRespondedStatus.Visible = True
                    lblSupResStatus.Visible = True
                    lblSupplierRespondedStatus.Text = "Purchase order accepted"
                Else

                End If
            Case 8
                If bVirtualSite = True And cmbSupplier.SelectedValue <> iGenSupID Then
                    lblSupplierRespondedStatus.Visible = True
                    lblSupResStatus.Visible = True
                    lblSupplierRespondedStatus.Text = "Purchase order declined"
                Else

                End If
            Case 9
                If bVirtualSite = True Then
                    lblSupplierRespondedStatus.Visible = True
                    lblSupResStatus.Visible = True
                    lblSupplierRespondedStatus.Text = "Purchase Order Cancelled"
                End If
            Case 10
                If bVirtualSite = True Then
                    lblSupplierRespondedStatus.Visible = True
                    lblSupResStatus.Visible = True
                    lblSupplierRespondedStatus.Text = "Despatched from Supplier"
                    iSupConfirmedID = 4
                End If
        End Select

        ' The confirmed checkbox follows iSupConfirmedID even when the code matched no case, so an
        ' earlier confirmation still shows. Its CheckState is copied to Tag, and
        ' SetSubStatusCheckBoxColour then recolours the status panel.
        If iSupConfirmedID = 4 Then
            chkStatusSupplierConfirmed.Checked = True
        Else
            chkStatusSupplierConfirmed.Checked = False
        End If
        chkStatusSupplierConfirmed.Tag = chkStatusSupplierConfirmed.CheckState
        SetSubStatusCheckBoxColour(pnlStatusDisplay)

        If SupplierRespondComments <> "" Then
            ' Line breaks are removed and the text is split on full stops. For "No stock.No
            ' stock.", the split gives "No stock", "No stock" and "". The first two pieces match,
            ' so only "No stock" is shown. Empty comments leave the label unchanged.
            Dim strComents() As String = Split(SupplierRespondComments.Replace(Chr(10), "").Replace(Chr(13), ""), ".")

            If strComents.Length > 1 AndAlso strComents(0) = strComents(1) Then
                lblSupplierResComments.Text = strComents(0).Replace(Chr(13), "").Replace(Chr(10), "")
            Else
                lblSupplierResComments.Text = SupplierRespondComments.Replace(Chr(10), "").Replace(Chr(13), "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Computes the order net total into POTotal and its VAT into POTax. It sums the selected lines
    ''' in PurchaseOrderDetail and adds the delivery cost. On error it shows a message and leaves
    ''' both totals as they were.
    ''' </summary>
    Private Sub CalculatePOTotal()
        Try

            Dim mdcLineTotal As Decimal = 0
            Dim mdcLineVATTotal As Decimal = 0
            Dim decLineTotal As Decimal = 0
            Dim strFilter As String = ""
            ' With a current grid cell, every selected row with that row's ProductID is left out
            ' of the dataset sum. Only the grid's current row is added back from its cell values,
            ' so an edit not yet committed still counts. A current row with no ProductID instead
            ' leaves out rows whose ProductID is null.
            If IsNothing(dgvDetails.CurrentCell) Then
                strFilter = "bActionSelect = 1"
            Else
                Dim strCurProductID As String = dgvDetails.CurrentCell.OwningRow.Cells("ProductID").Value & ""
                If strCurProductID = "" Then
                    strFilter = "bActionSelect = 1 AND ProductID IS NOT NULL"
                Else
                    strFilter = "bActionSelect = 1 AND ProductID <> " & strCurProductID
                End If
            End If

            Dim drArr() As DataRow = dsMain.Tables.Item("PurchaseOrderDetail").Select(strFilter)

            For Each dr As DataRow In drArr
                ' DBNull quantity, price or tax rate counts as 0. For example, 3 units at 10.00
                ' with a 20 rate add 30.00 to the total and 6.00 to the VAT.
                decLineTotal = CDec(IIf(IsDBNull(dr.Item("ChosenOrderQty")), 0, dr.Item("ChosenOrderQty"))) * CDec(IIf(IsDBNull(dr.Item("ProductPrice")), 0, dr.Item("ProductPrice")))
                mdcLineTotal += decLineTotal
                mdcLineVATTotal += decLineTotal * CDec(IIf(IsDBNull(dr.Item("TaxRate")), 0, dr.Item("TaxRate"))) / 100
            Next
            If IsNothing(dgvDetails.CurrentCell) = False Then
                If CBool(dgvDetails.CurrentCell.OwningRow.Cells("bActionSelect").Value) = True Then
                    decLineTotal = CDec(IIf(IsDBNull(dgvDetails.CurrentCell.OwningRow.Cells("ChosenOrderQty").Value), 0, dgvDetails.CurrentCell.OwningRow.Cells("ChosenOrderQty").Value)) * _
                            CDec(IIf(IsDBNull(dgvDetails.CurrentCell.OwningRow.Cells("ProductPrice").Value), 0, dgvDetails.CurrentCell.OwningRow.Cells("ProductPrice").Value))
                    mdcLineTotal += decLineTotal
                    mdcLineVATTotal += (decLineTotal * CDec(IIf(IsDBNull(dgvDetails.CurrentCell.OwningRow.Cells("TaxRate").Value), 0, dgvDetails.CurrentCell.OwningRow.Cells("TaxRate").Value)) / 100)
                End If
            End If
            ' A non-numeric delivery cost is ignored. A numeric one is always added to the total,
            ' but it only gains VAT when decDeliveryVATRate is above zero. For example, 5.00 at 20
            ' adds 1.00 of VAT.
            If IsNumeric(txtDeliveryCost.Text) Then
                mdcLineTotal += CDec(txtDeliveryCost.Text)
                If decDeliveryVATRate > 0 Then
                    mdcLineVATTotal += (CDec(txtDeliveryCost.Text) * decDeliveryVATRate / 100)
                End If
            End If
            POTotal = mdcLineTotal
            POTax = mdcLineVATTotal

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


End Class
