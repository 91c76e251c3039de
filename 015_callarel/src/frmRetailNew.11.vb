' Resolves a scanned string on the retail sale screen to a product or a specific stock item,
' trying the product code first, then the barcode, then the serial/IMEI format columns of in-stock
' trackable items, and finally layaway reservations. The function returns the product ID only when
' the match is an ordinary non-trackable product or an allowed VoucherMe product. It returns 0
' whenever the scan was handled here, through the prepay, connection, trackable-picker or
' serial-pickup flows, or was cancelled. The fields sTrackableNo, miConnectabilityTypeID,
' miProductID and bDirectRetailConnectionSale are shared with the connection flow: each branch
' clears them, and they are set only just before ShowNetworkSelection is called. Option Compare
' Text makes the VB string comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View
Imports Calritro.Model
Imports Calritro.Model.DTO
Imports Calritro.Model.BLL
Imports Calritro.Model.BLL.ConnectionBLL
Imports Calritro.View.Stock
Imports Calritro.View.Customer
Imports Calritro.Model.BLL.SimBLL
Imports System.IO.Ports
Imports Calritro.Reports
Imports CrystalDecisions.CrystalReports.Engine
Imports Calritro.View.UserControls


Partial Public Class frmRetailNew
    Inherits frmBase

#Region "Private/Public funtions"
    ''' <summary>
    ''' Paths that leave through Exit Try or reach the end of the Try block return the Integer
    ''' default of 0. So 0 covers cancelled scans, failed checks and handled scans alike, while a
    ''' non-zero result is always a product ID taken from dtProduct or dtProductBarcode.
    ''' </summary>
    Private Function ScanItem(ByVal sScanItem As String) As Integer


        ' iCount and iArr record the product IDs matched during this single call; both start empty
        ' on each scan because they are locals.
        Dim iCount As Integer
        Dim iArr() As Integer

        ' Holds the result of Array.BinarySearch on iArr, where a negative value means the ID is
        ' not yet in the array.
        Dim iIndex As Integer

        ' Exit Try abandons the scan without an exception after a failed cache refresh, a failed
        ' quantity check or a refused right or prompt.
        Try
            Dim drNew() As DataRow
            ' Set when the user declines the prepay-connection prompt. It short-circuits every
            ' later "connect this item" question, so that question is treated as answered No.
            Dim bHasPerpayItems As Boolean = False
            ' Apostrophes are doubled so the scanned text stays inside the DataTable.Select string
            ' literal; for example AB'1 becomes 'AB''1'.
            drNew = dtProduct.Select("ProductCode='" & Replace(sScanItem, "'", "''") & "'")
            If drNew.Length <> 0 Then
                ' Clears connection state left over from an earlier scan before this product is
                ' evaluated.
                sTrackableNo = ""
                miConnectabilityTypeID = 0
                miProductID = 0
                bDirectRetailConnectionSale = False

                Dim iProductID As Integer

                ' Only the first matching row is used if several rows share the code.
                iProductID = drNew(0).Item("ProductID")

                ' iArr is sized to one slot, and the ID goes into slot 0 because iCount is still
                ' 0.
                ReDim Preserve iArr(0)
                iArr.SetValue(drNew(0).Item("ProductID"), iCount)

                iCount = iCount + 1
                Dim producttypeid = CInt(drNew(0).Item("producttypeid"))
                ' An allowed VoucherMe product returns its ID straight away, before any cache
                ' refresh or prompt, with its type kept in tempScanProductTypeId.
                If IsVoucherMeAllowed AndAlso producttypeid = eProductTypes.VoucherMe Then
                    tempScanProductTypeId = producttypeid
                    Return iProductID
                End If
                ' Refreshes the cache for this product from the selected fulfilment site when one
                ' is set (non-zero), otherwise through the default refresh. A False result
                ' abandons the scan.
                If iFullfilmentSiteID <> 0 Then
                    If Not mCommon.UpdateProductCacheFulfillmentSite(iProductID, iFullfilmentSiteID) Then Exit Try
                Else
                    If Not mCommon.UpdateProductCache(iProductID) Then Exit Try
                End If
                ' GetBaseInfo runs after the refresh, and dtProduct is then queried again by ID so
                ' the rows used below are read after the refresh rather than taken from the
                ' earlier select.
                GetBaseInfo()

                drNew = dtProduct.Select("ProductID=" & CStr(iProductID))
                Dim iProductClassID As Integer = CInt(drNew(0).Item("ProductClassID"))


                Dim sProductDetails As String
                ' Display text passed to the trackable picker; for example, code X1 and name Phone
                ' give "X1 - Phone".
                sProductDetails = drNew(0).Item("ProductCode") & " - " & drNew(0).Item("Name")

                ' For a prepay connection product, Yes records format type 2 and hands over to
                ' AddPrePayConnection. No sets bHasPerpayItems and continues with normal handling.
                If IsPrepayConnection(drNew(0), ePrepayProductSubClassID.Connection, 0) Then

                    If MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("Do you want to add a prepay connection ?", String.Empty), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        iPrePayTrackableFormatTypeID = 2
                        AddPrePayConnection()
                        Return 0
                    Else
                        bHasPerpayItems = True
                    End If
                ElseIf IsPrePayHandSet(drNew(0)) Then

                    ' For a prepay handset, Yes adds it to the existing prepay connection with
                    ' format type 1, then clears the scan box and the prepay details. No falls
                    ' through to normal handling.
                    If MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("Do you want to add the handset for the existing prepay connection ?", String.Empty), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        iPrePayTrackableFormatTypeID = 1
                        AddPrePayHandset(drNew(0))
                        txtProductScan.Text = ""
                        ClearPrePayDetails()
                        Return 0
                    End If
                End If

                Dim iConnectabilityTypeID As Integer
                iConnectabilityTypeID = CInt(drNew(0).Item("ConnectabilityTypeID"))
                ' On the product-code path, type 2 is treated as a connection sale whether or not
                ' the product is trackable. Declining, or a prior prepay refusal, clears the state
                ' and returns 0 without adding the item at all.
                If iConnectabilityTypeID = 2 Then

                    If bHasPerpayItems OrElse MessageBox.Show("Would you like to connect this item ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        sTrackableNo = ""
                        miConnectabilityTypeID = 0
                        bDirectRetailConnectionSale = False
                        miProductID = 0
                        Return 0
                    End If

                    ' The connection fields are filled before ShowNetworkSelection is called, and
                    ' every cancel path below clears them again.
                    bDirectRetailConnectionSale = True
                    sTrackableNo = ""
                    miConnectabilityTypeID = iConnectabilityTypeID
                    miProductID = CInt(drNew(0).Item("ProductID"))

                    Dim bInterCarrierMatch As Boolean
                    ' A trackable product must have a stock item chosen in the picker first. If
                    ' the picker returns False, the state is reset and network selection is
                    ' skipped.
                    bInterCarrierMatch = drNew(0).Item("bTrackable")

                    If bInterCarrierMatch Then
                        If ShowTrackableItemScreen(iProductID, iProductClassID, sProductDetails) Then
                            ShowNetworkSelection(Nothing, False, Nothing)
                            Return 0
                        Else
                            sTrackableNo = ""
                            miConnectabilityTypeID = 0
                            miProductID = 0
                            bDirectRetailConnectionSale = False
                            Return 0
                        End If
                    Else
                        ' A non-trackable connection product goes straight to network selection
                        ' with no trackable number.
                        sTrackableNo = ""
                        ShowNetworkSelection(Nothing, False, Nothing)
                        Return 0
                    End If
                End If


                ' Products that are not type 2 split here. A trackable product goes through the
                ' picker and always returns 0, while a non-trackable one returns its ID.
                If CBool(drNew(0).Item("bTrackable")) Then
                    ' Type 3 makes the connection optional. Declining still sells the item through
                    ' the picker as a plain trackable line, and accepting runs the picker followed
                    ' by network selection.
                    If iConnectabilityTypeID = 3 Then
                        If bHasPerpayItems OrElse MessageBox.Show("Would you like to connect this item ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

                            sTrackableNo = ""
                            miConnectabilityTypeID = 0
                            miProductID = 0
                            bDirectRetailConnectionSale = False

                            If ShowTrackableItemScreen(iProductID, iProductClassID, sProductDetails) Then
                                txtProductScan.Text = ""
                                ' The sale buttons are enabled only once dvSOD holds at least one
                                ' row.
                                If dvSOD.Count > 0 Then
                                    ChangeButtonState(True, True, True, True)
                                End If
                            End If

                        Else
                            sTrackableNo = ""
                            miConnectabilityTypeID = iConnectabilityTypeID
                            miProductID = CInt(drNew(0).Item("ProductID"))
                            bDirectRetailConnectionSale = True
                            If ShowTrackableItemScreen(iProductID, iProductClassID, sProductDetails) Then
                                ShowNetworkSelection(Nothing, False, Nothing)

                                Return 0

                            Else
                                sTrackableNo = ""
                                miConnectabilityTypeID = 0
                                miProductID = 0
                                bDirectRetailConnectionSale = False
                                Return 0
                            End If
                        End If

                    Else

                        If ShowTrackableItemScreen(iProductID, iProductClassID, sProductDetails) Then
                            txtProductScan.Text = ""
                            If dvSOD.Count > 0 Then
                                ChangeButtonState(True, True, True, True)
                            End If
                        End If

                    End If
                    ' Every trackable outcome returns 0, whatever the picker result.
                    Return 0
                Else
                    Return iProductID
                End If
            End If

            ' Barcode lookup. It is reached only when no product code matched, because every path
            ' in the product-code branch returns or exits.
            drNew = dtProductBarcode.Select("Barcode='" & Replace(sScanItem, "'", "''") & "'")
            If drNew.Length <> 0 Then
                sTrackableNo = ""
                miConnectabilityTypeID = 0
                miProductID = 0

                Dim iProductID As Integer

                iProductID = drNew(0).Item("ProductID")
                ' BinarySearch runs only when iArr has been created, and otherwise iIndex keeps
                ' its previous value.
                If Not iArr Is Nothing Then
                    iIndex = Array.BinarySearch(iArr, iProductID)
                End If

                If iIndex < 0 Then
                    ReDim Preserve iArr(iCount)
                    iArr.SetValue(drNew(0).Item("ProductID"), iCount)
                    iCount = iCount + 1
                End If
                ' Uses the same cache refresh and GetBaseInfo re-read as the product-code path.
                If iFullfilmentSiteID <> 0 Then
                    If Not mCommon.UpdateProductCacheFulfillmentSite(iProductID, iFullfilmentSiteID) Then Exit Try
                Else
                    If Not mCommon.UpdateProductCache(iProductID) Then Exit Try
                End If
                GetBaseInfo()

                drNew = dtProduct.Select("ProductID=" & CStr(iProductID))
                Dim iProductClassID As Integer = CInt(drNew(0).Item("ProductClassID"))
                Dim sProductDetails As String
                sProductDetails = drNew(0).Item("ProductCode") & " - " & drNew(0).Item("Name")

                If IsPrepayConnection(drNew(0), ePrepayProductSubClassID.Connection, 0) Then

                    If MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("Do you want to add a prepay connection ?", String.Empty), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        iPrePayTrackableFormatTypeID = 2
                        AddPrePayConnection()
                        Return 0
                    Else
                        bHasPerpayItems = True
                    End If
                ElseIf IsPrePayHandSet(drNew(0)) Then

                    If MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("Do you want to add the handset for the existing prepay connection ?", String.Empty), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        iPrePayTrackableFormatTypeID = 1
                        AddPrePayHandset(drNew(0))
                        txtProductScan.Text = ""
                        ClearPrePayDetails()
                        Return 0
                    End If
                End If

                Dim iConnectabilityTypeID As Integer = CInt(drNew(0).Item("ConnectabilityTypeID"))
                ' On the barcode path, type 2 counts as a connection only when the product is also
                ' trackable. A non-trackable type-2 barcode item falls to the final Else and
                ' returns its ID.
                If CBool(drNew(0).Item("bTrackable") And iConnectabilityTypeID = 2) Then

                    If bHasPerpayItems OrElse MessageBox.Show("Would you like to connect this item ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        sTrackableNo = ""
                        miConnectabilityTypeID = 0
                        miProductID = 0
                        bDirectRetailConnectionSale = False
                        Return 0
                    Else

                        sTrackableNo = ""
                        miConnectabilityTypeID = iConnectabilityTypeID
                        miProductID = CInt(drNew(0).Item("ProductID"))
                        bDirectRetailConnectionSale = True

                        ' After the user accepts, the picker must succeed before network selection
                        ' runs; a cancelled picker resets all the connection fields.
                        If ShowTrackableItemScreen(iProductID, iProductClassID, sProductDetails) Then
                            ShowNetworkSelection(Nothing, False, Nothing)
                            Return 0
                        Else
                            sTrackableNo = ""
                            miConnectabilityTypeID = 0
                            miProductID = 0
                            bDirectRetailConnectionSale = False
                            Return 0
                        End If
                    End If

                ElseIf CBool(drNew(0).Item("bTrackable")) Then

                    ' Type 3 follows the same rules as on the product-code path: decline means the
                    ' item is sold through the picker, and accept means picker then network
                    ' selection.
                    If iConnectabilityTypeID = 3 Then
                        If bHasPerpayItems OrElse MessageBox.Show("Would you like to connect this item ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                            sTrackableNo = ""
                            miConnectabilityTypeID = 0
                            miProductID = 0
                            bDirectRetailConnectionSale = False

                            If ShowTrackableItemScreen(iProductID, iProductClassID, sProductDetails) Then
                                txtProductScan.Text = ""
                                If dvSOD.Count > 0 Then
                                    ChangeButtonState(True, True, True, True)
                                End If
                            End If

                        Else
                            sTrackableNo = ""
                            miConnectabilityTypeID = iConnectabilityTypeID
                            miProductID = CInt(drNew(0).Item("ProductID"))
                            bDirectRetailConnectionSale = True
                            If ShowTrackableItemScreen(iProductID, iProductClassID, sProductDetails) Then
                                ShowNetworkSelection(Nothing, False, Nothing)
                                Return 0
                            Else
                                sTrackableNo = ""
                                miConnectabilityTypeID = 0
                                miProductID = 0
                                bDirectRetailConnectionSale = False
                                Return 0
                            End If
                        End If

                    Else

                        If ShowTrackableItemScreen(iProductID, iProductClassID, sProductDetails) Then
                            txtProductScan.Text = ""
                            If dvSOD.Count > 0 Then
                                ChangeButtonState(True, True, True, True)
                            End If
                        End If

                    End If

                    ' Every trackable barcode outcome returns 0, and only non-trackable products
                    ' return the ID.
                    Return 0
                Else
                    Return iProductID
                End If


            End If


            'Check the trackable table for the serial no/IMEI
            Dim drTrackable As DataRow
            Dim bFound As Boolean = False
            ' Serial search site: the fulfilment site is used only when it is set and differs from
            ' the logged-in site, otherwise the logged-in site is used. For example,
            ' iFullfilmentSiteID 5 with FulfillmentSiteID 5 and logged-in site 3 gives 5, while
            ' iFullfilmentSiteID 0 gives 3.
            Dim iSiteID As Integer = CInt(IIf(iFullfilmentSiteID > 0 And FulfillmentSiteID <> cSession.LogedInSiteID, iFullfilmentSiteID, cSession.LogedInSiteID))
            ' Only items with ItemStatusID 1 at that site are compared against the scan.
            For Each drTrackable In dtTrackableItem.Select("ItemStatusID=1 And SiteID =" & iSiteID)
                sTrackableNo = ""
                miConnectabilityTypeID = 0
                miProductID = 0

                ' bFound is set only when the serial matched but its location is not available for
                ' sale; it stops the search and also skips the layaway check below.
                If bFound Then Exit For

                ' The default view of dtProductClassTracking is filtered to the trackable formats
                ' of this item's product class, and that view drives the inner loop.
                drNew = dtProduct.Select("ProductID=" & drTrackable("ProductID"))
                Dim iProductClassID As Integer
                If drNew.Length <> 0 Then
                    iProductClassID = CInt(drNew(0).Item("ProductClassID"))
                    dtProductClassTracking.DefaultView.RowFilter = "ProductClassID=" & iProductClassID
                End If
                Dim dvTrackableInFormat As DataRowView
                For Each dvTrackableInFormat In dtProductClassTracking.DefaultView


                    Dim sSerialNo As String
                    ' Each format ID names a column on the trackable row; for example, format ID 2
                    ' reads column Format2. A DBNull value is compared as an empty string.
                    sSerialNo = IIf(IsDBNull(drTrackable("Format" & dvTrackableInFormat("TrackableFormatID"))), "", drTrackable("Format" & dvTrackableInFormat("TrackableFormatID")))

                    ' Because of Option Compare Text, the serial match ignores case.
                    If sSerialNo = sScanItem Then
                        'Check whether the item is added to the grid
                        Dim iQuantity As Integer
                        ' The quantity already on the order for this product is 0 when there is no
                        ' line, otherwise it is the first line's Quantity. ValidateQTY then checks
                        ' that quantity plus one; for example, 2 on the order validates 3.
                        If dtSaleOrderDetail.Rows.Count = 0 Or dtSaleOrderDetail.Select("ProductID=" & drTrackable("ProductID")).Length = 0 Then
                            ' The item does not exist
                            iQuantity = 0
                        Else
                            iQuantity = CInt(dtSaleOrderDetail.Select("ProductID=" & drTrackable("ProductID"))(0).Item("Quantity"))
                        End If

                        'Check user quantity rights
                        Dim blnValidated As Boolean = ValidateQTY(CInt(drTrackable("ProductID")), iQuantity + 1, False, True)
                        If Not blnValidated Then Exit Try

                        Dim locationId As Integer
                        locationId = CInt(drTrackable("Locationid"))
                        Dim blnIsAvailableForsale As Boolean
                        ' Sellability comes from the session location list, using the first row
                        ' whose locationid matches the item's location.
                        blnIsAvailableForsale = CBool(cSession.LocationList.Tables(0).Select("locationid = " & locationId)(0)("isavailableforsale"))
                        If Not blnIsAvailableForsale Then
                            ' A matching serial in an unsellable location ends the search; the
                            ' scan then reaches the not-found message at the end.
                            bFound = True
                            Exit For
                        End If

                        Dim iProductID As Integer
                        iProductID = CInt(drTrackable("ProductID"))
                        If Not iArr Is Nothing Then
                            iIndex = Array.BinarySearch(iArr, iProductID)
                        End If

                        If iIndex < 0 Then

                            ReDim Preserve iArr(iCount)
                            iArr.SetValue(drNew(0).Item("ProductID"), iCount)

                        End If
                        ' Refreshes the product cache and base data before the product row is read
                        ' again below.
                        If iFullfilmentSiteID <> 0 Then
                            If Not mCommon.UpdateProductCacheFulfillmentSite(iProductID, iFullfilmentSiteID) Then Exit Try
                        Else
                            If Not mCommon.UpdateProductCache(iProductID) Then Exit Try
                        End If
                        GetBaseInfo()

                        'Check if there are other older handsets
                        Dim iStockAge As Integer
                        Dim dt As DataSet = cSession.ChannelList
                        ' The older-stock check applies only when channel 1 has
                        ' bSellOlderStockFirst set.
                        Dim drChannel As DataRow() = dt.Tables("tblChannel").Select("bSellOlderStockFirst=1 and ChannelID=1")
                        If drChannel.Length > 0 Then

                            If iFullfilmentSiteID <> 0 Then
                                ' Filters to sellable status-1 units of the same product at the
                                ' site and sorts by StockAgeValue descending, so row 0 holds the
                                ' highest age. This filter and sort stay on
                                ' dtTrackableItem.DefaultView after the method returns.
                                dtTrackableItem.DefaultView.RowFilter = " ProductID=" & iProductID & " and ItemStatusID=1 and SiteID=" & iFullfilmentSiteID & " and isAvailableForSale=True"
                            Else
                                dtTrackableItem.DefaultView.RowFilter = " ProductID=" & iProductID & " and ItemStatusID=1 and SiteID=" & cSession.LogedInSiteID & " and isAvailableForSale=True"
                            End If

                            dtTrackableItem.DefaultView.Sort = "StockAgeValue DESC"
                            iStockAge = dtTrackableItem.DefaultView.Item(0)("StockAgeValue")

                            ' A scanned unit younger than the oldest one triggers the prompt; for
                            ' example, a scanned age of 10 against an oldest age of 40. The
                            ' default button is No, which abandons the scan, and Yes still
                            ' requires the AllowPickupNewStockItem right.
                            If Int32.Parse(drTrackable("StockAgeValue")) < iStockAge Then

                                Select Case MessageBox.Show("Older handsets exist in the stock." & Environment.NewLine & "Do you want to pick up the newer handset?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

                                    Case Windows.Forms.DialogResult.No
                                        Exit Try

                                    Case Windows.Forms.DialogResult.Yes
                                        If Not frmUserRightsValidate.VerifyUserRight(UserRights.AllowPickupNewStockItem, 2, cSession.LogedInEmployeeID, True) Then
                                            Exit Try
                                        End If
                                End Select


                            End If

                        End If
                        ' The product row is read again after GetBaseInfo, by ID.
                        drNew = dtProduct.Select("ProductID=" & CStr(iProductID))

                        iProductClassID = CInt(drNew(0).Item("ProductClassID"))

                        Dim sProductDetails As String
                        sProductDetails = drNew(0).Item("ProductCode") & " - " & drNew(0).Item("Name")

                        If IsPrepayConnection(drNew(0), ePrepayProductSubClassID.Connection, 0) Then

                            If MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("Do you want to add a prepay connection ?", String.Empty), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                ' Looks for a SerialNo-type tracking format on the product class.
                                ' When none is found, the new prepay connection is also opened for
                                ' editing through OnEditConnectionClick. In both cases the
                                ' trackable item, the matched format type and the scanned serial
                                ' are recorded first.
                                drNew = dtProductClassTracking.Select("TrackableFormatTypeID=" & ePrepayTrackableType.SerialNo & "AND ProductClassID=" & iProductClassID)
                                If drNew.Length = 0 Then
                                    iPrepayTrackableItemID = CInt(drTrackable("TrackableItemID"))
                                    iPrePayTrackableFormatTypeID = CInt(dvTrackableInFormat("TrackableFormatTypeID"))
                                    strPrepaySerialNo = sScanItem
                                    AddPrePayConnection()
                                    OnEditConnectionClick(iConnectionID)
                                Else
                                    iPrepayTrackableItemID = CInt(drTrackable("TrackableItemID"))
                                    iPrePayTrackableFormatTypeID = CInt(dvTrackableInFormat("TrackableFormatTypeID"))
                                    strPrepaySerialNo = sScanItem
                                    AddPrePayConnection()
                                End If
                                Return 0
                            Else
                                bHasPerpayItems = True
                            End If
                        ElseIf IsPrePayHandSet(drNew(0)) Then

                            If MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("Do you want to add the handset for the existing prepay connection ?", String.Empty), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                ' A prepay handset scanned by serial carries its TrackableItemID
                                ' into AddPrePayHandset.
                                iPrepayTrackableItemID = CInt(drTrackable("TrackableItemID"))
                                iPrePayTrackableFormatTypeID = 1
                                AddPrePayHandset(drNew(0))
                                txtProductScan.Text = ""
                                ClearPrePayDetails()
                                Return 0
                            End If
                        End If

                        Dim iConnectabilityTypeID As Integer
                        iConnectabilityTypeID = CInt(drNew(0).Item("ConnectabilityTypeID"))

                        ' The serial is already known here, so type 2 skips the picker:
                        ' sTrackableNo takes the scanned value and network selection opens
                        ' directly.
                        If iConnectabilityTypeID = 2 Then

                            If bHasPerpayItems OrElse MessageBox.Show("Would you like to connect this item ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                                sTrackableNo = ""
                                miConnectabilityTypeID = 0
                                miProductID = 0
                                bDirectRetailConnectionSale = False
                                Return 0
                            End If

                            sTrackableNo = sScanItem
                            miConnectabilityTypeID = iConnectabilityTypeID
                            miProductID = CInt(drNew(0).Item("ProductID"))
                            bDirectRetailConnectionSale = True
                            ShowNetworkSelection(Nothing, False, Nothing)
                            Return 0
                        End If

                        ' For type 3, declining falls through to the normal pickup below, while
                        ' accepting goes to network selection with the scanned serial.
                        If iConnectabilityTypeID = 3 Then
                            If bHasPerpayItems OrElse MessageBox.Show("Would you like to connect this item ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                                sTrackableNo = ""
                                miConnectabilityTypeID = 0
                                miProductID = 0
                                bDirectRetailConnectionSale = False
                            Else
                                sTrackableNo = sScanItem
                                miConnectabilityTypeID = iConnectabilityTypeID
                                miProductID = CInt(drNew(0).Item("ProductID"))
                                bDirectRetailConnectionSale = True
                                ShowNetworkSelection(Nothing, False, Nothing)
                                Return 0

                            End If
                        End If
                        'Picks up the item
                        Dim iTrackableItemID(0) As Integer
                        ' The picked unit is passed on as a one-element ID array.
                        iTrackableItemID(0) = CInt(drTrackable("TrackableItemID"))

                        'Verify user rights to pickup the item based on the stock age days
                        If Not bVerifiedUserRights Then
                            If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Rows.Count > 0 AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & CInt(eSystemSetting.PickupNewStockItemAfterDays)).Length > 0 Then
                                Dim PickupNewStockItemAfterDays As Integer = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & CInt(eSystemSetting.PickupNewStockItemAfterDays))(0).Item("Value"))
                                ' A setting of 0 or less disables the check. With a setting of 30
                                ' days, an item aged 45 needs the
                                ' AllowPickupNewStockItemAfterXDays right, while an item aged 20
                                ' does not.
                                If PickupNewStockItemAfterDays > 0 Then
                                    For Each iTrackableItemIDLoc As Integer In iTrackableItemID
                                        If dtTrackableItem.Select("ItemStatusID=1 AND TrackableItemID=" & iTrackableItemIDLoc.ToString()).Length > 0 Then
                                            Dim iStockAgeValue As Integer = CInt(dtTrackableItem.Select("ItemStatusID=1 AND TrackableItemID=" & iTrackableItemIDLoc.ToString())(0).Item("StockAgeValue"))
                                            If iStockAgeValue > PickupNewStockItemAfterDays Then
                                                If Not frmUserRightsValidate.VerifyUserRight(UserRights.AllowPickupNewStockItemAfterXDays, 2, cSession.LogedInEmployeeID, True) Then
                                                    ' Refusing the right abandons the pickup and returns
                                                    ' 0.
                                                    Return 0
                                                Else
                                                    bVerifiedUserRights = True
                                                End If
                                            End If
                                        End If
                                    Next
                                End If
                            End If
                        End If

                        ' The picked ID goes to the SelectedTrackableItemIDs property, whose
                        ' setter takes two False arguments.
                        SelectedTrackableItemIDs(False, False) = iTrackableItemID

                        txtProductScan.Text = ""
                        If dvSOD.Count > 0 Then
                            ChangeButtonState(True, True, True, True)
                        End If

                        Return 0
                    End If

                Next
            Next

            ' This check is reached only when no sellable in-stock serial matched, and it runs
            ' only when the SysSetFotTrackablesForErroMsg flag is set. A serial found among the
            ' layaway-reserved trackables gets its own message.
            If SysSetFotTrackablesForErroMsg Then

                ' Select with no filter or sort and CurrentRows returns every row except deleted
                ' ones.
                For Each row As DataRow In TrackablesForErroMsg.Tables(0).Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                    If bFound Then
                        Exit For
                    End If
                    drNew = dtProduct.Select("ProductID=" & row("ProductID"))
                    If drNew.Length <> 0 Then
                        Dim iProductClassID As Integer = CInt(drNew(0).Item("ProductClassID"))
                        dtProductClassTracking.DefaultView.RowFilter = "ProductClassID=" & iProductClassID
                    End If
                    Dim dvTrackableInFormat As DataRowView
                    For Each dvTrackableInFormat In dtProductClassTracking.DefaultView
                        Dim sSerialNo As String
                        ' Reads the serial the same way as the stock search, using the
                        ' Format-plus-ID column with DBNull treated as empty.
                        sSerialNo = IIf(IsDBNull(row("Format" & dvTrackableInFormat("TrackableFormatID"))), "", row("Format" & dvTrackableInFormat("TrackableFormatID")))

                        If sSerialNo = sScanItem Then
                            mCommon.MsgBox("The product you entered is reserved in layaway", MsgBoxStyle.Information, "calritro connect")
                            Exit Try
                        End If
                    Next
                Next
            End If

            ' Shown when nothing matched, and also after a serial matched in a location that is
            ' not available for sale.
            mCommon.MsgBox(mCommon.GetResourceString("frmRetail_trackable_ItemNotFound"), MsgBoxStyle.Information, "calritro connect")
        Catch ex As Exception
            ' The exception is rethrown to the caller, so a failure here propagates out of
            ' ScanItem.
            Throw ex
        End Try
    End Function

#End Region

End Class
