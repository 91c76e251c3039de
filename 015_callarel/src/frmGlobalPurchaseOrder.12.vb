' Builds purchase order rows in the form's dataset from sale-order product rows, with text
' comparisons made case-insensitive. GeneratePOForSO turns rows that have a purchase quantity into
' detail rows through AssignPODetailsSO or AssignSOAllocationDetails, then builds the header
' through AssignPODataForSO. AssignPOData builds one PurchaseOrder header row: its totals come
' from CalculatePOTatal, its status from the authorisation limit, and its addresses from lookup
' tables and form controls. It then makes sure each channel has a PurchaseOrderChannel row.
' Form-level state spans calls: the iPODID counter, dsMain and the remembered answer to the
' authorisation prompt.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmGlobalPurchaseOrder
    Inherits ReportPageBase

#Region "Public Functions"
    ''' <summary>
    ''' The header values come from the first row only, so the rows are expected to share one
    ''' supplier, site and sale order. iPODID is a form-level counter, so detail IDs keep rising
    ''' across calls.
    ''' </summary>
    Public Sub GeneratePOForSO(ByVal drPoDetails() As DataRow, ByVal iPOID As Integer)
        ' Nothing is created unless at least one row has a PurchaseQty above zero.
        Dim b As Boolean = False
        For Each dr As DataRow In drPoDetails
            If dr("PurchaseQty") > 0 Then
                b = True
                Exit For
            End If
        Next

        If b Then
            Dim iSupplier As Integer
            Dim iSaleOrderID As Integer
            Dim iSiteID As Integer

            If (Not drPoDetails Is Nothing) AndAlso drPoDetails.Length > 0 Then
                ' A DBNull becomes 0. A zero supplier, sale order or site makes the check below
                ' skip every row, but the header call still runs.
                iSupplier = IIf(IsDBNull(drPoDetails(0)("SupplierID")), 0, drPoDetails(0)("SupplierID"))
                iSaleOrderID = IIf(IsDBNull(drPoDetails(0)("SaleOrderID")), 0, drPoDetails(0)("SaleOrderID"))
                iSiteID = IIf(IsDBNull(drPoDetails(0)("SiteID")), 0, drPoDetails(0)("SiteID"))

                ' When checked, consecutive rows for the same product are merged into one detail
                ' line. Otherwise each row gets its own line.
                If chkGenerateSinglePO.Checked Then
                    'Single po for single SO
                    Dim dr As DataRow

                    For Each dr In drPoDetails
                        If iSupplier > 0 AndAlso iSiteID <> 0 AndAlso iSaleOrderID > 0 Then
                            Dim aDispalyRow() As DataRow
                            ' Only products with a header row in the display table are used. Rows
                            ' without one are skipped.
                            aDispalyRow = dtDispalyProductDetails.Select("bHeader = 1 And ProductID =" & dr("ProductID"))
                            If aDispalyRow.Length > 0 Then

                                Dim draPurchaseOrderDetail() As DataRow
                                Dim drPOD As DataRow
                                ' Only the most recently added detail (current iPODID) is matched.
                                ' For products 5, 5, 7 the second 5 merges into detail 1 and 7
                                ' becomes detail 2. For 5, 7, 5 the last 5 finds no match and
                                ' becomes detail 3.
                                draPurchaseOrderDetail = dsMain.Tables("PurchaseOrderDetail").Select("PurchaseOrderID =" & iPOID & " And PurchaseOrderDetailID =" & iPODID & " And ProductID = " & dr("ProductID"))
                                If draPurchaseOrderDetail.Length = 0 Then
                                    iPODID = iPODID + 1
                                    AssignPODetailsSO(dr, aDispalyRow(0), iPOID, iPODID)
                                Else
                                    drPOD = draPurchaseOrderDetail(0)
                                    ' The row's purchase quantity is added to the existing line,
                                    ' and the allocation is recorded against that same detail ID.
                                    drPOD("ChosenOrderQty") = CInt(drPOD("ChosenOrderQty")) + CInt(dr("PurchaseQty"))
                                    AssignSOAllocationDetails(dr, aDispalyRow(0), iPODID)
                                End If
                            End If

                        End If
                    Next
                    ' The header is built after all detail rows exist for iPOID.
                    AssignPODataForSO(iSupplier, iSiteID, iPOID, iSaleOrderID <> 0, 0)
                Else
                    'Single po for purchased Site
                    Dim dr As DataRow
                    ' Here every qualifying row gets its own detail line, even when a product
                    ' repeats.
                    For Each dr In drPoDetails
                        If iSupplier > 0 AndAlso iSiteID <> 0 AndAlso iSaleOrderID > 0 Then
                            Dim aDispalyRow() As DataRow
                            aDispalyRow = dtDispalyProductDetails.Select("bHeader = 1 And ProductID =" & dr("ProductID"))
                            If aDispalyRow.Length > 0 Then
                                iPODID = iPODID + 1
                                AssignPODetailsSO(dr, aDispalyRow(0), iPOID, iPODID)
                            End If
                        End If
                    Next
                    AssignPODataForSO(iSupplier, iSiteID, iPOID, iSaleOrderID <> 0, 0)
                End If


            End If
        End If

    End Sub

#End Region

#Region "Private Functions"

    ''' <summary>
    ''' Creates and adds one PurchaseOrder row for iPOID. It then adds any missing channel rows.
    ''' </summary>
    Private Sub AssignPOData(ByVal iSupplierID As Integer, ByVal iSiteID As Integer, ByVal iPOID As Integer, ByVal bVATNotApplicable As Boolean)
        Dim drPO As DataRow
        Dim drChannel As DataRow
        Dim tblPO As DataTable = dsMain.Tables("PurchaseOrder")
        Dim drSite() As DataRow
        Dim iChannelIndex As Integer
        Dim draChannelPO() As DataRow

        Try
            Dim decTotalTax As Decimal = 0
            Dim decTotalAmount As Decimal = 0
            ' The totals are computed first because the approval status below depends on them.
            CalculatePOTatal(decTotalTax, decTotalAmount, iPOID)

            drPO = tblPO.NewRow

            ' Over the limit, a user allowed to authorise is asked only once per form session, and
            ' the answer is reused for later orders. A user without that right gets type 16 with a
            ' null status. Within the limit, the type is 1 and the status is iPoStatusID.
            If (decTotalAmount + decTotalTax) > decPOAuthorisationAmount Then
                If blPOAuthorisationAllowed Then
                    If bPOAuthirizationMessagePromted = False Then
                        If mCommon.MsgBox("One or more purchase order(s) over limit, Do you want to approve ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = DialogResult.Yes Then

                            ' On Yes, status 3 is kept and status 1 is raised to 2. Any other
                            ' iPoStatusID leaves both status columns unset.
                            If iPoStatusID = 3 Then
                                drPO("OrderStatusTypeID") = iPoStatusID
                                drPO("PurchaseOrderStatusID") = iPoStatusID
                            ElseIf iPoStatusID = 1 Then
                                drPO("OrderStatusTypeID") = 2
                                drPO("PurchaseOrderStatusID") = 2
                            End If
                            drPO("bComplete") = True
                            bPOAuthirizationMessagePromted = True
                            AuthirizationMessageResult = System.Windows.Forms.DialogResult.Yes
                        Else
                            ' On No, the order stays at status 1 and is marked incomplete.
                            drPO("OrderStatusTypeID") = 1
                            drPO("PurchaseOrderStatusID") = 1
                            drPO("bComplete") = False
                            bPOAuthirizationMessagePromted = True
                            AuthirizationMessageResult = System.Windows.Forms.DialogResult.No
                        End If
                    Else
                        ' After the first prompt, later orders take the same outcome from the
                        ' stored answer.
                        If AuthirizationMessageResult = System.Windows.Forms.DialogResult.Yes Then
                            If iPoStatusID = 3 Then
                                drPO("OrderStatusTypeID") = iPoStatusID
                                drPO("PurchaseOrderStatusID") = iPoStatusID
                            ElseIf iPoStatusID = 1 Then
                                drPO("OrderStatusTypeID") = 2
                                drPO("PurchaseOrderStatusID") = 2
                            End If
                            drPO("bComplete") = True
                        Else
                            drPO("OrderStatusTypeID") = 1
                            drPO("PurchaseOrderStatusID") = 1
                            drPO("bComplete") = False
                        End If
                    End If
                Else
                    drPO("OrderStatusTypeID") = 16
                    drPO("PurchaseOrderStatusID") = System.DBNull.Value
                    drPO("bComplete") = True
                End If
            Else
                drPO("OrderStatusTypeID") = 1
                drPO("PurchaseOrderStatusID") = iPoStatusID
                drPO("bComplete") = True
            End If


            drPO("PurchaseOrderID") = iPOID
            ' Combo index 0 or 1 means the order's own site is used. Any other index takes the
            ' chosen site.
            If cmbIssuingSite.SelectedIndex = 1 OrElse cmbIssuingSite.SelectedIndex = 0 Then
                drPO("SiteID") = iSiteID
            Else
                drPO("SiteID") = cmbIssuingSite.SelectedValue
            End If
            drPO("SupplierID") = iSupplierID

            ' Invoice details are filled only when iSiteID exists in tblSite.
            drSite = dsLookups.Tables("tblSite").Select("SiteID=" & iSiteID)
            If Not drSite Is Nothing AndAlso Not drSite.Length = 0 AndAlso Not IsDBNull(drSite(0)("SiteID")) Then
                ' A selected value of 0 means the site's own address is used. It is written as
                ' "FullAddress, PostCode", so a null post code leaves a trailing ", ".
                If cmbAddressInvoice.SelectedValue = 0 Then
                    Dim draInvoiceAddress() As DataRow
                    draInvoiceAddress = dsLookups.Tables("tblAddress").Select("AddressID=" & drSite(0)("AddressID"))
                    If Not draInvoiceAddress Is Nothing AndAlso Not draInvoiceAddress.Length = 0 AndAlso Not IsDBNull(draInvoiceAddress(0)("AddressID")) Then
                        drPO("InvoiceAddress") = draInvoiceAddress(0)("FullAddress").ToString & ", " & IIf(IsDBNull(draInvoiceAddress(0)("PostCode")), "", draInvoiceAddress(0)("PostCode").ToString())
                    End If
                    drPO("InvoiceSiteID") = iSiteID
                    drPO("CountryID") = drSite(0)("CountryID")
                Else
                    Dim iAddressID As Integer
                    ' A chosen address is matched to a site by AddressID to get the invoice site
                    ' and country. The address text itself comes from txtAddressInvoice.
                    iAddressID = IIf(IsNumeric(cmbAddressInvoice.SelectedValue), CInt(cmbAddressInvoice.SelectedValue), DBNull.Value)
                    If iAddressID > 0 Then
                        Dim drInvoiceSite() As DataRow
                        drInvoiceSite = dsLookups.Tables("tblSite").Select("AddressID=" & iAddressID)
                        If Not drInvoiceSite Is Nothing AndAlso Not drInvoiceSite.Length = 0 AndAlso Not IsDBNull(drInvoiceSite(0)("SiteID")) Then
                            drPO("InvoiceSiteID") = drInvoiceSite(0)("SiteID")
                            drPO("CountryID") = drInvoiceSite(0)("CountryID")
                        End If
                        drPO("InvoiceAddress") = txtAddressInvoice.Text
                    End If
                End If
            End If

            ' With purchased sites, delivery goes to the order's site and its stored address. With
            ' a specified site, the text box address and the chosen site are used. If neither
            ' option is checked, no delivery fields are set.
            If rbPurchasedSites.Checked Then
                Dim draDeliveryAddress() As DataRow
                draDeliveryAddress = dsLookups.Tables("tblSite").Select("SiteID=" & iSiteID)
                If Not draDeliveryAddress Is Nothing AndAlso Not draDeliveryAddress.Length = 0 AndAlso Not IsDBNull(draDeliveryAddress(0)("SiteID")) Then
                    Dim draAddress() As DataRow
                    draAddress = dsLookups.Tables("tblAddress").Select("AddressID=" & draDeliveryAddress(0)("AddressID"))
                    If Not draAddress Is Nothing AndAlso Not draAddress.Length = 0 AndAlso Not IsDBNull(draAddress(0)("AddressID")) Then
                        drPO("DeliveryAddress") = draAddress(0)("FullAddress").ToString & ", " & IIf(IsDBNull(draAddress(0)("PostCode")), "", draAddress(0)("PostCode").ToString())
                        ' ReceivingSiteID is set whenever the site row is found, even if its
                        ' address row is missing.
                        drPO("ReceivingSiteID") = iSiteID
                    Else
                        drPO("ReceivingSiteID") = iSiteID
                    End If
                End If
            ElseIf rbSpecifiedSite.Checked Then
                If IsNumeric(cboSpecifiedSite.SelectedValue) Then

                    Dim draSite() As DataRow
                    ' The site is looked up only to confirm it exists. The delivery text is taken
                    ' from txtAddressDelivery rather than from the lookup.
                    draSite = dsLookups.Tables("tblSite").Select("SiteID=" & cboSpecifiedSite.SelectedValue)
                    If Not draSite Is Nothing AndAlso Not draSite.Length = 0 AndAlso Not IsDBNull(draSite(0)("SiteID")) Then
                        Dim draAddress() As DataRow
                        draAddress = dsLookups.Tables("tblAddress").Select("AddressID=" & draSite(0)("AddressID"))
                        If Not draAddress Is Nothing AndAlso Not draAddress.Length = 0 AndAlso Not IsDBNull(draAddress(0)("AddressID")) Then
                            drPO("DeliveryAddress") = txtAddressDelivery.Text
                            drPO("ReceivingSiteID") = cboSpecifiedSite.SelectedValue
                        Else
                            drPO("ReceivingSiteID") = cboSpecifiedSite.SelectedValue
                        End If
                    End If

                End If
            End If

            ' The remaining fields get fixed defaults or form values, since the supplier has not
            ' yet responded.
            drPO("DeliveryTermsID") = System.DBNull.Value
            drPO("Reference") = System.DBNull.Value
            drPO("OrderDate") = dtpOrderDate.Value
            drPO("ExpiryDate") = DBNull.Value
            drPO("ExpectedDeliveryDate") = dtpDeliveryDueDate.Value
            drPO("Note") = ""
            drPO("ContactPerson") = txtContactPerson.Text
            drPO("InternalNote") = txtNote.Text
            drPO("SupplierAddress") = GetSupplierAddress(iSupplierID)

            drPO("InsertedEmployeeID") = cSession.LogedInEmployeeID


            drPO("bDeliveryCostAgreed") = 0
            drPO("DeliveryCost") = System.DBNull.Value
            drPO("SupplierRespondComments") = System.DBNull.Value
            drPO("SupplierOrderNo") = System.DBNull.Value
            drPO("DeliveryMethodID") = System.DBNull.Value
            drPO("bReserved") = False
            drPO("ReserveComments") = ""
            drPO("bRejected") = False
            drPO("SupplierRespondStatusID") = System.DBNull.Value
            drPO("SupplierConfirmedID") = System.DBNull.Value
            drPO("bSystemGenerated") = 0
            drPO("TotalTaxAmount") = decTotalTax
            drPO("TotalAmount") = decTotalAmount

            'Changes due to 2226
            drPO("SupplierRespondStatusID") = 6
            ' This and the line above replace the nulls set earlier. The later assignment is what
            ' the row keeps.
            drPO("SupplierConfirmedID") = 1

            drPO("bVATNotApplicable") = bVATNotApplicable
            ' bASNFileImport is a form-level flag, copied as it stands.
            drPO("bImportedfromASN") = bASNFileImport

            ' The row joins the table only after every column is set, so any column or constraint
            ' error surfaces here.
            tblPO.Rows.Add(drPO)

            ' A channel row is added only when no PurchaseOrderChannel row exists for that
            ' ChannelID. The check does not filter by order, so repeated calls never add a second
            ' row for the same channel.
            For Each drChannel In dsLookups.Tables("tblChannel").Rows
                iChannelIndex = dsLookups.Tables("tblChannel").Rows.IndexOf(drChannel)
                draChannelPO = dsMain.Tables("PurchaseOrderChannel").Select("ChannelID = " & drChannel("ChannelID").ToString)
                If draChannelPO.Length = 0 Then
                    Dim drChannelInsert As DataRow = dsMain.Tables("PurchaseOrderChannel").NewRow()
                    drChannelInsert("ChannelID") = drChannel("ChannelID")
                    drChannelInsert("CreatedDate") = DateTime.Now
                    drChannelInsert("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    dsMain.Tables("PurchaseOrderChannel").Rows.Add(drChannelInsert)
                End If
            Next
        Catch ex As Exception
            ' Any failure goes to the caller. If it happens in the channel loop, the PurchaseOrder
            ' row has already been added.
            Throw ex
        End Try
    End Sub

#End Region

End Class
