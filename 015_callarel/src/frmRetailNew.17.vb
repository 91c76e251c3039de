' Runs the checks the retail sale form makes before it completes a sale, and prepares repair
' orders for saving. Zero-cost products are checked for users with right 1010, and a margin below
' the minimum needs approval under right 1050. A sale date after today is rejected. Stock is
' checked against the web service's availability for the fulfilment site, or the logged-in site
' when none is set. Each check returns a Boolean and shows its own message box. On a repair order,
' new detail rows and their new child rows are given matching negative IDs.
Option Compare Text

Imports Calritro.View.UserControls
Imports Calritro.Reports
Imports Calritro.View.Common
Imports System.Windows
Imports System.Windows.Controls
Imports Microsoft.Office.Interop.Word
Imports System.Runtime.InteropServices
Imports System.Printing
Imports BelraTix
Imports System.Management
Imports CalritroWorkstationSetup.Common
Imports CalritroWorkstationSetup

Partial Public Class frmRetailNew
    Inherits frmBase

#Region "Form Variables"

    'Variables to store Datatables from POS Object Component

#End Region

#Region " finalize Sale and check zero cost price"
    ''' <summary>
    ''' Returns False to stop the sale when a voucher price is negative or missing, or when the user
    ''' chooses Yes to define costs for zero-cost products first. It returns True when nothing is
    ''' listed, when the user answers No, or when the user lacks the cost right. Any exception also
    ''' returns False.
    ''' </summary>
    Private Function ValidateProductCost() As Boolean

        Try
            Dim ProductTypeID As Integer
            Dim strMessage As String = ""
            Dim strProducts As String = ""
            Dim dsEmployeeFunction As New DataSet
            dsEmployeeFunction = cSession.EmployeeFunction
            Dim allowToChangeCost As Boolean = False
            ' When CheckUserRight returns False, the whole check is skipped and the sale may go
            ' ahead.
            Dim userAllowToChangeCost As Boolean = mCommon.CheckUserRight(1010, allowToChangeCost, False)
            If userAllowToChangeCost Then

                Dim intPos As Integer = 0
                Dim drProduct As DataRow()
                ' Only current rows with a positive quantity are checked, so lines with zero or
                ' negative quantity never block the sale.
                drProduct = dtSaleOrderDetail.Select("Quantity>0", Nothing, DataViewRowState.CurrentRows)
                For Each drR As DataRow In drProduct
                    Dim iProductID As Integer = drR.Item("ProductID")
                    Dim bIsConnectable As Boolean = drR.Item("bIsConnectable")
                    Dim bIsintangible As Boolean = drR.Item("bIsintangible")
                    Dim proName As String = drR.Item("ProductName")
                    ProductTypeID = drR.Item("ProductTypeId")
                    ' strProducts holds IDs as "12,7,". Prefixing a comma gives ",12,7,", so
                    ' searching ",7," finds position 4 and the product is not listed twice, while
                    ' ",2," gives 0. This keeps ID 2 from matching inside 12.
                    intPos = InStr("," & strProducts, "," & iProductID & ",", CompareMethod.Text)

                    ' Type 20 rows, which the messages call vouchers, must have a positive selling
                    ' price when IsVoucherMeAllowed is on. A null price counts as 0 and is
                    ' reported as not specified.
                    If ProductTypeID = 20 AndAlso IsVoucherMeAllowed Then
                        If IIf(IsDBNull(drR.Item("SellingPrice")), 0.0, drR.Item("SellingPrice")) < 0 Then
                            mCommon.MsgBox("Voucher amount is not valid", MsgBoxStyle.Critical, "calritro connect")
                            Return False
                        ElseIf IIf(IsDBNull(drR.Item("SellingPrice")), 0.0, drR.Item("SellingPrice")) = 0 Then
                            mCommon.MsgBox("Voucher amount is not specified", MsgBoxStyle.Critical, "calritro connect")
                            Return False
                        End If

                    End If

                    ' Connectable or not, a tangible product whose cost is null or 0 adds its name
                    ' to the message and its ID to strProducts. Intangible products are never
                    ' listed.
                    If intPos = 0 AndAlso Not (ProductTypeID = 20 AndAlso IsVoucherMeAllowed) Then
                        If Not bIsintangible Then
                            If bIsConnectable Then
                                If (IIf(IsDBNull(drR.Item("CostPrice")), 0.0, drR.Item("CostPrice"))) = 0 Then
                                    strMessage = strMessage & vbCrLf & proName
                                    strProducts = strProducts & iProductID & ","
                                End If
                            Else
                                If (IIf(IsDBNull(drR.Item("CostPrice")), 0.0, drR.Item("CostPrice"))) = 0 Then
                                    strMessage = strMessage & vbCrLf & proName
                                    strProducts = strProducts & iProductID & ","
                                End If
                            End If
                        End If
                    End If

                Next

                ' Allowed vouchers are kept off the list in the loop above, so only a list with
                ' no products leaves the message empty.
                If strProducts = "" Then
                    strMessage = ""
                End If

                If strMessage.Trim = "" Then
                    Return True
                End If

                ' Answering Yes means the user wants to enter costs first, so the function returns
                ' False and the sale is not finalised. Answering No lets it continue.
                Dim msgResult As Integer = mCommon.MsgBox("The following Products has zero cost value. " & vbCrLf & vbCrLf & strMessage & vbCrLf & vbCrLf & "Do you want to define cost values for these products before complete this sale?", CType(MsgBoxStyle.YesNo + MsgBoxStyle.Information, MsgBoxStyle), "calritro connect")

                If msgResult = vbYes Then
                    Return False
                Else
                    Return True
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try


    End Function

#End Region

#Region "check minimum GP rate"
    ''' <summary>
    ''' Compares the sale's dMargin with strMinGP converted to Decimal. If the string cannot be
    ''' converted, the exception is rethrown to the caller. A minimum of 0 or less turns the check
    ''' off.
    ''' </summary>
    Private Function ValidateGPMargin() As Boolean

        Try
            Dim dMinMargin As Decimal = 0
            dMinMargin = CType(strMinGP, Decimal)
            If dMinMargin > 0 AndAlso dMargin < dMinMargin Then
                Dim results() As String = New String(0) {}
                Dim msg As String = ""
                ' The currency symbol goes into the format pattern, so a minimum of 12.5 formats
                ' as the symbol followed by "12.50". That text is the single argument passed to
                ' the MinimumMargin_Msg resource.
                results(0) = Format$(dMinMargin, Calritro.View.Common.cSession.CurrencySymbol & "#0.00")
                ' msg is still empty here, so the IIf adds no prefix and msg becomes just the
                ' resource text.
                msg = IIf(msg.Trim = "", "", msg & vbCrLf) & mCommon.GetResourceString("MinimumMargin_Msg", results)

                ' If the user answers No, no Return runs, so the function returns its default
                ' value, False.
                If mCommon.MsgBox(msg & vbCrLf & mCommon.GetResourceString("Confirm_Approval_msg"), CType(MsgBoxStyle.YesNo + MsgBoxStyle.Question, MsgBoxStyle), "calritro connect") = System.Windows.Forms.DialogResult.Yes Then
                    ' On Yes, the result depends on VerifyUserRight for right 1050, called with
                    ' the logged-in employee.
                    Return frmUserRightsValidate.VerifyUserRight(1050, 2, Calritro.View.Common.cSession.LogedInEmployeeID, True)
                End If
            Else
                Return True
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "Sale Date Validation"

    ''' <summary>
    ''' bSaleDateValidated is True only while this check runs. The Finally block resets it on every
    ''' exit, including the early return and a rethrown exception.
    ''' </summary>
    Private Function SaleDate_Validated() As Boolean
        bSaleDateValidated = True
        Try
            ' Only the date parts are compared, so any time today passes and only a later calendar
            ' date fails. On failure the picker text is reset and the picker gets focus.
            If SaleOrderDate.Date > Now.Date Then
                MessageBox.Show("Sale order cannot be for a future date", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.dtpSaleOrderDate.ResetText()
                Me.dtpSaleOrderDate.Focus()
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Throw ex
        Finally
            bSaleDateValidated = False
        End Try
    End Function

#End Region

#Region " Audit Trails"

    ''' <summary>
    ''' Applies only when the first sale order row is a Repair order. Each detail row in the Added
    ''' state gets the next negative ID: -1, then -2, and so on. For example, new details 5 and 8
    ''' become -1 and -2.
    ''' </summary>
    Private Sub RemapDatasetTemporyIDs()
        Try
            Dim pricePlansList As DataRow()
            Dim connectionsList As DataRow()
            Dim dR As DataRow
            Dim iTmpID As Integer = 0
            Dim iPlaceHolderID As Integer = 0

            If Not dtSaleOrder Is Nothing AndAlso dtSaleOrder.Rows.Count > 0 AndAlso dtSaleOrder.Rows(0).Item("SaleOrderTypeID") = SaleOrderTypes.Repair Then

                If Not dtSaleOrderDetail Is Nothing AndAlso dtSaleOrderDetail.Rows.Count > 0 Then
                    For Each dR In dtSaleOrderDetail.Rows
                        If dR.RowState = DataRowState.Added Then
                            iTmpID = iTmpID - 1
                            ' The child rows are found by the detail row's current ID. That is why
                            ' they are rewritten before the detail row itself at the end of this
                            ' block. Changing the parent first would make both Selects miss.
                            pricePlansList = dtSaleOrderItem.Select("SaleOrderDetailID = " & dR.Item("SaleOrderDetailID"))
                            If (Not pricePlansList Is Nothing AndAlso pricePlansList.Length > 0) Then
                                For Each itemdR As DataRow In pricePlansList
                                    ' Only child rows that are also Added are moved to the new ID.
                                    ' Rows already in the database keep their SaleOrderDetailID.
                                    If (itemdR.RowState = DataRowState.Added) Then itemdR.Item("SaleOrderDetailID") = iTmpID
                                Next
                            End If

                            connectionsList = dtConnectionComponent.Select("SaleOrderDetailID = " & dR.Item("SaleOrderDetailID"))
                            If (Not connectionsList Is Nothing AndAlso connectionsList.Length > 0) Then
                                For Each itemdR As DataRow In connectionsList
                                    If (itemdR.RowState = DataRowState.Added) Then itemdR.Item("SaleOrderDetailID") = iTmpID
                                Next
                            End If

                            dR.Item("SaleOrderDetailID") = iTmpID
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region " Product Availability "

    ''' <summary>
    ''' Returns False when stock is short and the sale should stop. It returns True when everything
    ''' is available, or when the user accepts a non-trackable shortfall and the inventory cache has
    ''' been reloaded.
    ''' </summary>
    Private Function ValidateProductInStock() As Boolean
        ' If it is a repair order exit the control
        If TypeOf CalritroOwner Is Calritro.View.Repair.frmRepairOrder Then Return True
        Try
            Dim indexSO As Integer
            Dim dsAvailablity As DataSet
            Dim deOrder() As DataRow
            Dim ProductIDList() As Integer
            Dim TrackableItemIDList() As Integer
            Dim drList() As DataRow

            ' Only tangible current lines with a positive quantity are sent. A product on several
            ' lines is sent once per line.
            deOrder = dtSaleOrderDetail.Select("bIsIntangible=False", Nothing, DataViewRowState.CurrentRows)

            For Each drSaleOrder As DataRow In deOrder
                If drSaleOrder.Item("Quantity") > 0 Then
                    ReDim Preserve ProductIDList(indexSO)
                    ProductIDList(indexSO) = drSaleOrder.Item("ProductID")
                    indexSO = indexSO + 1
                End If
            Next

            indexSO = 0

            ' Only sale order items with status 3 and no discrepancy are sent as trackable IDs.
            Dim deOrderItem1() As DataRow = dtSaleOrderItem.Select("ItemStatusID=3", Nothing, DataViewRowState.CurrentRows)

            For Each drSaleOrderItem As DataRow In deOrderItem1
                If Not HasDiscrepancy(drSaleOrderItem.Item("TrackableItemID")) Then
                    ReDim Preserve TrackableItemIDList(indexSO)
                    TrackableItemIDList(indexSO) = drSaleOrderItem.Item("TrackableItemID")
                    indexSO = indexSO + 1
                End If
            Next

            ' ReDim of an empty array gives a one-element array holding 0, so the service always
            ' receives two non-null arrays.
            If ProductIDList Is Nothing Then
                ReDim Preserve ProductIDList(0)
            End If

            If TrackableItemIDList Is Nothing Then
                ReDim Preserve TrackableItemIDList(0)
            End If

            If iFullfilmentSiteID <> 0 Then
                dsAvailablity = oWS.ProductAvailabilityList(iFullfilmentSiteID, ProductIDList, TrackableItemIDList, iSaleOrderID, cSession.DealerCode)
            Else
                dsAvailablity = oWS.ProductAvailabilityList(cSession.LogedInSiteID, ProductIDList, TrackableItemIDList, iSaleOrderID, cSession.DealerCode)
            End If
            Dim OutOfStockItem As String
            Dim blnItemStaus As Boolean
            Dim blnTrackableStatus As Boolean

            For Each drQty As DataRow In dsAvailablity.Tables("tblProductAvailability").Rows
                drList = dtSaleOrderDetail.Select("Quantity>0 and ProductID=" & drQty("ProductID"), Nothing, DataViewRowState.CurrentRows)

                For Each drSaleOrderDetail As DataRow In drList
                    ' Stock is drawn down line by line, so several lines for one product share a
                    ' single figure. With 5 in stock and two lines of 3, the first line leaves 2
                    ' and the second is reported as out of stock.
                    If drSaleOrderDetail("Quantity") <= drQty("QtyInStock") Then
                        drQty("QtyInStock") -= drSaleOrderDetail("Quantity")
                    Else
                        OutOfStockItem = OutOfStockItem & drSaleOrderDetail("ProductName") & vbNewLine
                        blnItemStaus = True
                    End If
                Next
                Dim dr() As DataRow
                ' The product must be in the cached tblProduct table. Otherwise dr(0) throws and
                ' the exception is rethrown.
                dr = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & drQty("ProductID"))
                Dim intProductType As Integer = dr(0).Item("ProductTypeID")
                ' For an allowed voucher, both flags are cleared. This also clears flags set by
                ' rows processed earlier.
                If IsVoucherMeAllowed AndAlso intProductType = EnumProductType.Voucher Then
                    blnItemStaus = False
                    blnTrackableStatus = False
                End If
            Next

            ' Availability rows with a status other than 1 are out of stock only when
            ' IsTrackableItemExist returns False for their item.
            For Each drTrackable As DataRow In dsAvailablity.Tables("tblProductAvailability1").Select("ItemStatusID<>1")
                Dim intProductClassId As Integer = dtProduct.Select("ProductID=" & drTrackable("ProductID"))(0).Item("ProductClassID")
                If IsTrackableItemExist(drTrackable.Item("TrackableItemID")) = False Then
                    Dim drtmpSaleOrderDetail() As DataRow = dtSaleOrderDetail.Select("ProductID=" & drTrackable("ProductID"), Nothing, DataViewRowState.CurrentRows)
                    Dim drTrackableItem() As DataRow = dtTrackableItem.Select("TrackableItemID=" & drTrackable("TrackableItemID"))
                    If drtmpSaleOrderDetail.Length > 0 Then
                        ' Product type 1 is reported with its IMEI column and type 5 with its
                        ' serial-number column. Both column names come from GetTrackableColmunName
                        ' for the product's class. Other types mark the item without adding text.
                        If drTrackable.Item("ProductTypeID") = 1 Then
                            OutOfStockItem = OutOfStockItem & drtmpSaleOrderDetail(0).Item("ProductName") & " - IMEI: " & drTrackableItem(0).Item(GetTrackableColmunName(ProductTrackable.IMEI, intProductClassId)) & vbCrLf
                        ElseIf drTrackable.Item("ProductTypeID") = 5 Then
                            OutOfStockItem = OutOfStockItem & drtmpSaleOrderDetail(0).Item("ProductName") & " - Serial No: " & drTrackableItem(0).Item(GetTrackableColmunName(ProductTrackable.SerialNumber, intProductClassId)) & vbCrLf
                        End If
                    End If
                    drList = dtSaleOrderItem.Select("TrackableItemID=" & drTrackable("TrackableItemID"), Nothing, DataViewRowState.CurrentRows)
                    If drList.Length > 0 Then
                        ' The matching sale order item is flagged bOutOfStock so it can be
                        ' identified after the message.
                        drList(0).Item("bOutOfStock") = 1
                    End If
                    blnTrackableStatus = True
                End If
                If IsVoucherMeAllowed AndAlso drTrackable.Item("ProductTypeID") = EnumProductType.Voucher Then
                    blnItemStaus = False
                    blnTrackableStatus = False
                End If
            Next

            ' A trackable shortfall always returns False. When both kinds of shortage occur, the
            ' inventory cache is also cleared, refilled from InventoryList and rebound to
            ' dtInventory. A shortfall of plain items only lets the user choose between continuing
            ' with a refreshed cache and stopping.
            If blnTrackableStatus Or blnItemStaus Then
                If blnTrackableStatus And blnItemStaus Then
                    mCommon.MsgBox(GetResourceString("frmSale_TrackableSoldAtOtherWorkstation") & vbNewLine & OutOfStockItem, MsgBoxStyle.Information, "calritro connect")
                    cSession.dsCache.Tables("tblInventory").Clear()
                    If iFullfilmentSiteID <> 0 Then
                        cSession.dsCache.Merge(oWS.InventoryList(iFullfilmentSiteID, 0, cSession.DealerCode))
                    Else
                        cSession.dsCache.Merge(oWS.InventoryList(cSession.LogedInSiteID, 0, cSession.DealerCode))
                    End If
                    dtInventory = cSession.dsCache.Tables("tblInventory")
                    Return False
                ElseIf blnTrackableStatus Then
                    mCommon.MsgBox(GetResourceString("frmSale_TrackableSoldAtOtherWorkstation") & vbNewLine & OutOfStockItem, MsgBoxStyle.Information, "calritro connect")
                    Return False
                ElseIf blnItemStaus Then
                    If mCommon.MsgBox(GetResourceString("frmSale_ProductSoldAtOtherWorkstation") & vbNewLine & OutOfStockItem, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect") = System.Windows.Forms.DialogResult.Yes Then
                        cSession.dsCache.Tables("tblInventory").Clear()
                        If iFullfilmentSiteID <> 0 Then
                            cSession.dsCache.Merge(oWS.InventoryList(iFullfilmentSiteID, 0, cSession.DealerCode))
                        Else
                            cSession.dsCache.Merge(oWS.InventoryList(cSession.LogedInSiteID, 0, cSession.DealerCode))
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

#End Region

End Class
