' Checks a sale order against live stock and runs follow-up dialogs before the sale goes on.
' ValidateProductInStockForLayaway sends the order's product and trackable item IDs to the
' ProductAvailabilityList web service, compares the returned stock with the order tables, and
' reports any shortage. Where needed it also marks lines as out of stock and reloads the cached
' inventory. IsTrackableItemExist and GetTrackableColmunName support that check,
' ValidateCashBackPaymentTerm collects a payment term for cash back lines, and HasETopups and
' GetEtopups detect and process e-top-ups. All of them read and update the form's shared sale
' order tables and the session cache.
Option Compare Text
Imports Calritro.View.Common

Partial Class frmRetailNew
    Inherits frmBase

    'Start Ref-frmSale-2009-10-11
    'End Ref-frmSale-2009-10-11

    Private Function ValidateProductInStockForLayaway() As Boolean
        ' Orders opened from a repair order skip the stock check entirely and always pass.
        If TypeOf CalritroOwner Is Calritro.View.Repair.frmRepairOrder Then
            Return True
        End If

        Try

            Dim iSQty As Integer
            Dim iSerialisedProduct As Integer()
            Dim iNonSerialisedProduct As Integer()

            Dim cr As DataRow
            ' Collects one product ID per current tangible detail line with a positive quantity,
            ' so a product on two lines is sent twice.
            For Each cr In dtSaleOrderDetail.Select("bIsIntangible=False", Nothing, DataViewRowState.CurrentRows)

                If cr("Quantity") > 0 Then
                    ReDim Preserve iSerialisedProduct(iSQty)
                    iSerialisedProduct(iSQty) = cr("ProductID")
                    iSQty = iSQty + 1
                End If

            Next

            Dim dr As DataRow

            ' The counter is reused as the next free index of the second array.
            iSQty = 0


            ' Item rows with status 2 and no discrepancy contribute their TrackableItemID to the
            ' second array.
            For Each dr In dtSaleOrderItem.Select("ItemStatusID=2", Nothing, DataViewRowState.CurrentRows)

                If Not HasDiscrepancy(dr("TrackableItemID")) Then
                    ReDim Preserve iNonSerialisedProduct(iSQty)
                    iNonSerialisedProduct(iSQty) = dr("TrackableItemID")
                    iSQty = iSQty + 1
                End If

            Next


            ' An empty list is sent as a one-element array holding the default 0, so the service
            ' always receives an array.
            If iSerialisedProduct Is Nothing Then ReDim Preserve iSerialisedProduct(0)
            If iNonSerialisedProduct Is Nothing Then ReDim Preserve iNonSerialisedProduct(0)

            Dim dsProductAvailability As DataSet
            ' The fulfilment site is used when iFullfilmentSiteID is not Nothing; otherwise the
            ' check falls back to the logged-in site.
            If Not iFullfilmentSiteID = Nothing Then
                dsProductAvailability = oWS.ProductAvailabilityList(iFullfilmentSiteID, iSerialisedProduct, iNonSerialisedProduct, iSaleOrderID, cSession.DealerCode)
            Else
                dsProductAvailability = oWS.ProductAvailabilityList(cSession.LogedInSiteID, iSerialisedProduct, iNonSerialisedProduct, iSaleOrderID, cSession.DealerCode)
            End If

            Dim bCheckStock As Boolean
            Dim sProductNotInStock As String
            ' Draws down the returned QtyInStock line by line. For example, with 5 in stock and
            ' two lines of 3, the first line leaves 2 and the second line is reported as short.
            For Each dr1 As DataRow In dsProductAvailability.Tables("tblProductAvailability").Rows
                Dim cr1 As DataRow()
                cr1 = dtSaleOrderDetail.Select("Quantity>0 and ProductID=" & dr1("ProductID"), Nothing, DataViewRowState.CurrentRows)
                For Each dr2 As DataRow In cr1
                    If dr2("Quantity") <= dr1("QtyInStock") Then
                        dr1("QtyInStock") = dr1("QtyInStock") - dr2("Quantity")
                    Else
                        sProductNotInStock = sProductNotInStock & dr2("ProductName") & vbNewLine
                        bCheckStock = True
                    End If
                Next

            Next

            Dim iProductClassID As Integer
            Dim dr3 As DataRow()
            Dim bNonSerialisedProduct As Boolean

            ' Any returned trackable item whose status is not 1 is reported, unless
            ' IsTrackableItemExist finds it more than once in the order items.
            For Each dr In dsProductAvailability.Tables("tblProductAvailability1").Select("ItemStatusID<>1")

                iProductClassID = CType(dtProduct.Select("ProductID=" & dr("ProductID"))(0).Item("ProductClassID"), Integer)
                If Not IsTrackableItemExist(dr("TrackableItemID")) Then
                    Dim drProduct As DataRow()
                    drProduct = dtSaleOrderDetail.Select("ProductID=" & dr("ProductID"), Nothing, DataViewRowState.CurrentRows)
                    dr3 = dtTrackableItem.Select("TrackableItemID=" & dr("TrackableItemID"))

                    If drProduct.Length > 0 Then
                        ' ProductTypeID 1 is labelled by its IMEI column and 5 by its serial
                        ' number column. Other types are still flagged but get no line in the
                        ' message.
                        If dr("ProductTypeID") = 1 Then
                            sProductNotInStock = sProductNotInStock & drProduct(0)("ProductName") & " - IMEI: " & dr3(0).Item(GetTrackableColmunName(1, iProductClassID)) & vbNewLine
                        ElseIf dr("ProductTypeID") = 5 Then
                            sProductNotInStock = sProductNotInStock & drProduct(0)("ProductName") & " - Serial No: " & dr3(0).Item(GetTrackableColmunName(2, iProductClassID)) & vbNewLine
                        End If
                    End If
                    ' Flags the matching order item so that other code can see it is out of stock.
                    dr3 = dtSaleOrderItem.Select("TrackableItemID=" & dr("TrackableItemID"), Nothing, DataViewRowState.CurrentRows)
                    If dr3.Length > 0 Then
                        dr3(0)("bOutOfStock") = 1
                    End If

                    bNonSerialisedProduct = True
                End If

            Next

            ' If any trackable item is unavailable, the method returns False. Quantity shortages
            ' alone let the user choose to carry on after the inventory cache has been reloaded.
            If bNonSerialisedProduct Or bCheckStock Then
                If bNonSerialisedProduct And bCheckStock Then
                    MsgBox(GetResourceString("frmSale_TrackableSoldAtOtherWorkstation") & vbNewLine & sProductNotInStock, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                    ' Clearing before the merge stops stale inventory rows from surviving
                    ' alongside the fresh list.
                    cSession.dsCache.Tables("tblInventory").Clear()
                    If Not iFullfilmentSiteID = Nothing Then
                        cSession.dsCache.Merge(oWS.InventoryList(iFullfilmentSiteID, , cSession.DealerCode))
                    Else
                        cSession.dsCache.Merge(oWS.InventoryList(cSession.LogedInSiteID, , cSession.DealerCode))
                    End If
                    dtInventory = cSession.dsCache.Tables("tblInventory")
                    Return False
                ElseIf bNonSerialisedProduct Then
                    MsgBox(GetResourceString("frmSale_TrackableSoldAtOtherWorkstation") & vbNewLine & sProductNotInStock, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                    Return False
                ElseIf bCheckStock Then
                    If MsgBox(GetResourceString("frmSale_ProductSoldAtOtherWorkstation") & vbNewLine & sProductNotInStock, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                        cSession.dsCache.Tables("tblInventory").Clear()
                        If Not iFullfilmentSiteID = Nothing Then
                            cSession.dsCache.Merge(oWS.InventoryList(iFullfilmentSiteID, , cSession.DealerCode))
                        Else
                            cSession.dsCache.Merge(oWS.InventoryList(cSession.LogedInSiteID, , cSession.DealerCode))
                        End If
                        dtInventory = cSession.dsCache.Tables("tblInventory")
                        Return True
                    Else
                        Return False
                    End If
                End If
            End If

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when more than one order item row has this ID. With zero or one match, or
    ''' a missing table, the function ends without a Return and so yields False.
    ''' </summary>
    Private Function IsTrackableItemExist(ByVal TrackableItemID As Integer) As Boolean
        Try
            If Not dtSaleOrderItem Is Nothing Then
                Dim dr As DataRow()
                dr = dtSaleOrderItem.Select("TrackableItemID=" & TrackableItemID)
                If dr.Length > 1 Then Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Finds the trackable column for a product class and format type. For example,
    ''' TrackableFormatID 3 leads to a column named Format3 whose TrackableFormatTypeID extended
    ''' property matches the type.
    ''' </summary>
    Private Function GetTrackableColmunName(ByVal iTrackableFormatTypeID As Integer, ByVal iProductClassID As Integer) As String
        Try
            Dim drFormat As DataRow()
            Dim iTrackableFormat As Integer
            drFormat = dtProductClassTracking.Select("ProductClassID=" & iProductClassID & " AND TrackableFormatTypeID=" & iTrackableFormatTypeID)

            If drFormat.Length > 0 Then
                iTrackableFormat = drFormat(0)("TrackableFormatID")
            Else
                ' With no tracking format for the class, an empty string is returned.
                Return ""
            End If

            Dim dc As DataColumn
            For Each dc In dtTrackableItem.Columns
                ' If no column matches, the loop ends without a Return and the function yields
                ' Nothing.
                If dc.ExtendedProperties.Contains("TrackableFormatTypeID") AndAlso dc.ExtendedProperties("TrackableFormatTypeID") = iTrackableFormatTypeID AndAlso dc.ColumnName = "Format" & iTrackableFormat Then
                    Return dc.ColumnName
                End If
            Next
        Catch ex As Exception
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Summary : Display Cash Back Payment term eligible for Cash Back Inconsistency fix
    ''' </summary>
    ''' <returns>Boolean</returns>
    Private Function ValidateCashBackPaymentTerm() As Boolean

        Try
            ' Connectable lines that still lack a payment term are the only candidates.
            Dim drSaleOrderDetail() As DataRow = dtSaleOrderDetail.Select("bIsConnectable=1 and bHasPaymentTerm=0")
            Dim bIsValidate As Boolean
            For Each drSoDetail As DataRow In drSaleOrderDetail
                ' A single candidate with an active cash back component is enough to require the
                ' dialog.
                Dim dr() As DataRow = dtConnectionComponent.Select("bActive=1 and CashBack>0 and ProductID=" & drSoDetail("ProductID"))
                If dr.Length > 0 Then
                    bIsValidate = True
                End If
            Next
            If bIsValidate Then
                Dim frmCashBackPaymentTerm As New frmCashBackPaymentTerm(dtConnectionComponent)
                frmCashBackPaymentTerm.CalritroOwner = Me
                frmCashBackPaymentTerm.StartPosition = FormStartPosition.CenterParent
                frmCashBackPaymentTerm.DisplayPaymentTerm(dtSaleOrderDetail)
                If frmCashBackPaymentTerm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' After OK, every candidate line is marked as having a payment term, including
                    ' candidates without cash back, so they are not asked about again.
                    For Each dr As DataRow In drSaleOrderDetail
                        dr("bHasPaymentTerm") = 1
                    Next
                    frmCashBackPaymentTerm.Dispose()
                    Return True
                Else
                    ' A cancelled dialog falls through and the function returns False. When no
                    ' line is eligible, it returns True straight away.
                    frmCashBackPaymentTerm.Dispose()
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
#Region "ETopup Change E-Top-up Change Ref-E-Top-up Change March 2009"
    ''' <summary>
    ''' Checks the table passed in, not the form's own dtSaleOrderDetail field.
    ''' </summary>
    Private Function HasETopups(ByVal dtSaleOrderDetail As DataTable) As Boolean
        Dim iETopUpQty As Integer = 0
        Dim iProductClassID As Integer
        Dim iProductCalssEBusinessProcessID As Integer
        For Each odr As DataRow In dtSaleOrderDetail.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
            ' Only lines with ProductTypeID 21 are checked. Their product class and business
            ' process are read from the session cache, with DBNull values treated as 0.
            If odr("ProductTypeID") = 21 Then
                iProductClassID = IIf(IsDBNull(cSession.dsCache.Tables("tblProduct").Select("ProductID=" & odr("ProductID"))(0).Item("ProductClassID")) = True, 0, cSession.dsCache.Tables("tblProduct").Select("ProductID=" & odr("ProductID"))(0).Item("ProductClassID"))
                iETopUpQty = IIf(IsDBNull(odr("Quantity")) = True, 0, odr("Quantity"))
                iProductCalssEBusinessProcessID = IIf(IsDBNull(cSession.dsCache.Tables("tblProductClass").Select("ProductClassID=" & CStr(iProductClassID))(0).Item("EBusinessProcessID")) = True, 0, cSession.dsCache.Tables("tblProductClass").Select("ProductClassID=" & CStr(iProductClassID))(0).Item("EBusinessProcessID"))

                ' Stops at the first line whose class has EBusinessProcessID 10 and a positive
                ' quantity.
                If iProductCalssEBusinessProcessID = 10 And iETopUpQty > 0 Then
                    Return True
                End If
            End If

        Next
        Return False
    End Function


    Private Function GetEtopups(ByVal dtSaleOrderDetailETopup As DataTable) As DataTable
        Try

            ''Start Ref-frmSale-2009-10-11
            Dim drSite As DataSet = cSession.LoggedInSite
            ' The voucher option is passed as True only when its panel is visible and its box is
            ' ticked. The site address and postcode are joined with a comma.
            Dim frmETopupProgress As New frmETopupProgress(dtSaleOrderDetail, IIf(pnlETopupVoucher.Visible = True AndAlso chkETopupVoucher.Checked = True, True, False), cSession.CompanyData.Tables("tblCompany").Rows(0)("TradingName").ToString, drSite.Tables("tblSite").Rows(0)("SiteAddress") + ", " + drSite.Tables("tblSite").Rows(0)("PostCode"), txtSORef.Text, iSaleOrderID)
            frmETopupProgress.StartPosition = FormStartPosition.CenterParent
            frmETopupProgress.ShowDialog()
            ' The receipt list is copied before Dispose, while the dialog object is still
            ' available.
            lstETopupSuccessReceiptList = frmETopupProgress.ETopupSuccessReceiptList
            frmETopupProgress.Dispose()

        Catch ex As Exception

            Throw ex
        End Try
    End Function
#End Region

End Class
