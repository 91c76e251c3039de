' Builds despatch detail rows for intangible sale order products. Some come from order lines that
' are not connectable; others come from the intangible components of connections.
' MergeIntangibleNotConnected selects qualifying lines from dsSaleLocal and adds one row per line
' to dsDespatch, auto-despatching the whole balance for certain product types.
' MergeIntangibleConnected_Standalone picks connections, keeps the standalone ones and hands each
' to the shared MergeIntangibleConnected_Despatched. That method adds one unit per intangible
' component and increments DispatchedQty in dtSaleOrderDetail. For other components on sale order
' type 1 it may copy a trackable item value into the connection's PhoneNumber. Every new row takes
' its ID from the shared miTempDespatchDetailID counter, which is decremented after each use.
Option Compare Text
Imports System.Windows.Forms
Imports Calritro.Reports
Imports Calritro.View.UserControls
Imports Calritro.View.Common
Imports Calritro.View.Sale
Imports Calritro.View.Customer
Imports System.Drawing.Printing
Imports System.ServiceProcess
Imports System.Runtime.InteropServices
Imports UController = Calritro.View.StaffCommission
Imports AppointmentUserController = Calritro.View.Repair

Partial Public Class frmDespatchN
    Inherits frmBase


#Region "Global Declarations"

    Private Sub MergeIntangibleNotConnected()
        Dim drDespatchIntangible() As DataRow
        Dim drFindSaleDetail() As DataRow
        Dim drNewRow As DataRow
        Dim drProduct As DataRow
        Dim drProductClass() As DataRow
        Dim strProductID As String
        Dim strStockfilter As String
        Dim drSaleOrderDetail As DataRow
        Dim drSaleOrderDetailIntangibleNotConnected() As DataRow
        Dim bNotPartofStock As Boolean

        Try
            ' Only lines with nothing picked (pick list mode) or nothing allocated qualify, and
            ' they must still have a balance. For example, Quantity 3 and DispatchedQty 1 gives 2
            ' > 0, so the line is selected.
            If mbPickListRequire = True Then
                strStockfilter = "bIsConnectable = 0 AND PickListQty = 0 AND Quantity-DispatchedQty > 0"
            Else
                strStockfilter = "bIsConnectable = 0 AND AllocatedQty = 0 AND Quantity-DispatchedQty > 0"
            End If

            ' Starts empty so the first match is written without a leading OR. If no line
            ' qualifies it stays empty and the second pass is skipped.
            strProductID = ""
            drSaleOrderDetailIntangibleNotConnected = dsSaleLocal.Tables("tblSaleOrderDetail").Select(strStockfilter)
            If drSaleOrderDetailIntangibleNotConnected.Length > 0 Then
                For Each drSaleOrderDetail In drSaleOrderDetailIntangibleNotConnected
                    ' Rows.Find searches on dtProduct's primary key and returns Nothing for an
                    ' unknown product, so such lines are ignored.
                    drProduct = dtProduct.Rows.Find(drSaleOrderDetail("ProductID"))
                    If Not IsNothing(drProduct) Then
                        drProductClass = frmDespatchNSimple.FindProductClass(CInt(drProduct("ProductClassID")), dtProductClass)
                        ' Only the first product class row returned is checked for the intangible
                        ' flag.
                        If drProductClass.Length > 0 AndAlso CBool(drProductClass(0)("bIntangible")) Then
                            ' Builds an OR list of product IDs. For products 12 and 40 the list
                            ' becomes "ProductID=12 OR ProductID=40". A product repeated on
                            ' several lines simply repeats in the list.
                            If strProductID.Length = 0 Then
                                strProductID = "ProductID=" & drSaleOrderDetail("ProductID").ToString
                            Else
                                strProductID = strProductID & " OR ProductID=" & drSaleOrderDetail("ProductID").ToString
                            End If
                        End If
                    End If
                Next
            End If

            If strProductID.Length > 0 Then
                ' The parentheses stop the OR list from binding only to the last term of the stock
                ' filter, giving "(stock filter) AND (ProductID=12 OR ProductID=40)".
                strProductID = "(" & strStockfilter & ") AND (" & strProductID & ")"

                drSaleOrderDetailIntangibleNotConnected = dsSaleLocal.Tables("tblSaleOrderDetail").Select(strProductID)
                If drSaleOrderDetailIntangibleNotConnected.Length > 0 Then
                    For Each drSaleOrderDetail In drSaleOrderDetailIntangibleNotConnected
                        ' Matches on ProductID and SaleOrderDetailID, so each order line gets at
                        ' most one despatch row.
                        drDespatchIntangible = dsDespatch.Tables("tblDespatchDetail").Select("ProductID = " & drSaleOrderDetail("ProductID").ToString & " AND SaleOrderDetailID = " & drSaleOrderDetail("SaleOrderDetailID").ToString)
                        ' A despatch row already exists for this order line, so it is left
                        ' untouched. This keeps repeated calls from adding duplicates.
                        If drDespatchIntangible.Length > 0 Then
                            Continue For
                        Else
                            ' A DBNull flag is treated as False.
                            bNotPartofStock = IIf(IsDBNull(drSaleOrderDetail("bNotPartofStock")), False, drSaleOrderDetail("bNotPartofStock"))
                            drNewRow = dsDespatch.Tables("tblDespatchDetail").NewRow
                            ' DespatchID is set only for a despatch that already has a positive
                            ' ID; otherwise the column is left unset.
                            If iDespatchID > 0 Then drNewRow("DespatchID") = iDespatchID
                            ' The same counter value fills both TempDespatchDetailID and
                            ' DespatchDetailID. Decrementing it afterwards gives the next new row
                            ' a different value, in this method and in
                            ' MergeIntangibleConnected_Despatched.
                            drNewRow("TempDespatchDetailID") = miTempDespatchDetailID
                            drNewRow("DespatchDetailID") = miTempDespatchDetailID
                            miTempDespatchDetailID -= 1
                            drNewRow("SaleOrderDetailID") = drSaleOrderDetail("SaleOrderDetailID")
                            drNewRow("ProductID") = drSaleOrderDetail("ProductID")
                            ' Starting both quantities at zero makes QtyOutstanding below the
                            ' plain order balance.
                            drNewRow("QtyDespatched") = 0
                            drNewRow("QtyDesregarded") = 0
                            drNewRow("CreatedEmployeeID") = cSession.LogedInEmployeeID
                            drNewRow("IsError") = 0

                            drNewRow("ProductCode") = drSaleOrderDetail("ProductCode")
                            drNewRow("ProductName") = drSaleOrderDetail("ProductName")
                            drNewRow("ProductCategoryName") = drSaleOrderDetail("ProductCategoryName")
                            drNewRow("ManufacturerName") = drSaleOrderDetail("ManufacturerName")
                            drNewRow("QtyOrdered") = drSaleOrderDetail("Quantity")
                            drNewRow("QtyOnBackOrder") = drSaleOrderDetail("BackOrderQty")
                            If mbPickListRequire = True Then
                                drNewRow("QtyPicked") = drSaleOrderDetail("PickListQty")
                            Else
                                drNewRow("QtyPicked") = drSaleOrderDetail("AllocatedQty")
                            End If
                            ' Example: Quantity 5, DispatchedQty 1 and CanceledQty 1 give 5 - 1 -
                            ' 1 - 0 - 0 = 3.
                            drNewRow("QtyOutstanding") = drSaleOrderDetail("Quantity") - drSaleOrderDetail("DispatchedQty") - drSaleOrderDetail("CanceledQty") - drNewRow("QtyDespatched") - drNewRow("QtyDesregarded")
                            drNewRow("bIntangible") = 1
                            drNewRow("bIsConnectable") = drSaleOrderDetail("bIsConnectable")

                            ' The line balance starts equal to the outstanding quantity. It is the
                            ' amount moved into QtyDespatched when the product type is
                            ' auto-despatched.
                            drNewRow("QtyOutstandingLine") = drNewRow("QtyOutstanding")
                            drProduct = dtProduct.Rows.Find(drSaleOrderDetail("ProductID"))
                            If Not IsNothing(drProduct) Then
                                drProductClass = frmDespatchNSimple.FindProductClass(CInt(drProduct("ProductClassID")), dtProductClass)
                                ' The whole balance is despatched at once when ProductTypeID is
                                ' 15, 6 or 8, or when it is 1 and the line is bNotPartofStock. The
                                ' class's ProductTypeID must not be DBNull. Example: an
                                ' outstanding balance of 3 becomes QtyDespatched 3, QtyOutstanding
                                ' 0 and QtyOutstandingLine 0.
                                If drProductClass.Length > 0 AndAlso Not IsDBNull(drProductClass(0)("ProductTypeID")) AndAlso (CInt(CInt(drProductClass(0)("ProductTypeID")) = 15 Or CInt(drProductClass(0)("ProductTypeID")) = 6) Or CInt(drProductClass(0)("ProductTypeID") = 1 AndAlso bNotPartofStock = True) Or CInt(CInt(drProductClass(0)("ProductTypeID")) = 8)) Then
                                    drNewRow("QtyDespatched") = drNewRow("QtyOutstandingLine")
                                    drNewRow("QtyOutstanding") -= drNewRow("QtyOutstandingLine")
                                    drNewRow("QtyOutstandingLine") = 0
                                End If
                            End If
                            dsDespatch.Tables("tblDespatchDetail").Rows.Add(drNewRow)

                            ' The matching line in dtSaleOrderDetail has its DispatchedQty raised
                            ' by the despatched amount. That amount is zero unless the
                            ' auto-despatch branch ran. Only the first match is updated.
                            drFindSaleDetail = frmDespatchNSimple.FindSaleDetail(CInt(drSaleOrderDetail("ProductID")), CInt(drSaleOrderDetail("SaleOrderDetailID")), dtSaleOrderDetail)
                            If drFindSaleDetail.Length > 0 Then
                                With drFindSaleDetail(0)
                                    .Item("DispatchedQty") += drNewRow("QtyDespatched")
                                End With
                            End If
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            ' Any failure shows a message and ends the method. Rows added before the failure stay
            ' in dsDespatch.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


    ''' <summary>
    ''' Shared, so it works only on the tables passed in plus shared members such as
    ''' miTempDespatchDetailID and iSaleOrderTypeID. It edits those tables in place for the single
    ''' connection given by ConnectionID.
    ''' </summary>
    Public Shared Function MergeIntangibleConnected_Despatched(ByVal ConnectionID As Integer, ByVal DespatchID As Integer, ByVal SaleID As Integer, ByRef dtConnection As DataTable, ByRef dtConnectionComponent As DataTable, ByRef dtProduct As DataTable, ByRef dtProductClass As DataTable, ByRef dtDespatchDetail As DataTable, ByRef dtSaleOrderDetail As DataTable, ByRef dtTrackableItemDespatch As DataTable, Optional ByVal bConnectAfterDispatch As Boolean = True, Optional ByVal bAddNonDespatchedConn As Boolean = False) As Boolean
        Dim drConnectionComponentIntangible() As DataRow
        Dim drConnectionComponentProduct As DataRow
        Dim drDespatchIntangible(), drFindConnection() As DataRow
        Dim drFindSaleDetail() As DataRow
        Dim drNewRow As DataRow
        Dim drProduct As DataRow
        Dim drProductClass() As DataRow
        Dim strMaxDateJustification As String
        Dim drFindSaleDetailConnected() As DataRow
        Dim bUsePickList As Boolean
        Dim drSelectTrackableItemDespatch() As DataRow
        Dim oColumn As DataColumn

        Try
            strMaxDateJustification = ""

            ' Reads setting 30 to choose PickListQty or AllocatedQty for QtyPicked. It falls back
            ' to True when the setting table is missing, the row is absent or Value is DBNull.
            bUsePickList = If(cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing OrElse cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=30").Length <= 0, True, IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=30")(0)("Value")), True, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=30")(0)("Value")))

            ' Only the first connection row returned is processed.
            drFindConnection = frmDespatchNSimple.FindConnection(dtConnection, ConnectionID, 0)
            If drFindConnection.Length > 0 Then

                drConnectionComponentIntangible = frmDespatchNSimple.FindConnectionComponent(CInt(drFindConnection(0)("ConnectionID")), dtConnectionComponent, -1)

                For Each drConnectionComponentProduct In drConnectionComponentIntangible
                    drProduct = dtProduct.Rows.Find(drConnectionComponentProduct("ProductID"))
                    drProductClass = frmDespatchNSimple.FindProductClass(CInt(drProduct("ProductClassID")), dtProductClass)
                    ' Intangible components take the despatch path; all others go to the trackable
                    ' item branch below.
                    If CBool(drProductClass(0)("bIntangible")) Then
                        ' Looks for the despatch row already created for this product and order
                        ' line, such as one added by MergeIntangibleNotConnected.
                        drDespatchIntangible = frmDespatchNSimple.FindDespatchDetail(CInt(drProduct("ProductID")), 0, dtDespatchDetail, CInt(drConnectionComponentProduct("SaleOrderDetailID")))

                        ' With bConnectAfterDispatch False, a component already linked to a
                        ' despatch detail is skipped completely, including the DispatchedQty
                        ' increment further down.
                        If (bConnectAfterDispatch = False AndAlso IIf(IsDBNull(drConnectionComponentProduct("DespatchDetailID")), 0, drConnectionComponentProduct("DespatchDetailID")) > 0) Then
                            Continue For
                        End If

                        ' When bAddNonDespatchedConn is True, quantities are added only for a
                        ' connection whose DespatchID is DBNull or 0. Otherwise every connection
                        ' gets them.
                        If bAddNonDespatchedConn = False OrElse (bAddNonDespatchedConn AndAlso IIf(IsDBNull(drFindConnection(0)("DespatchID")), 0, drFindConnection(0)("DespatchID")) = 0) Then
                            ' Each intangible component counts as one unit. For example, an
                            ' existing row with QtyDespatched 0 and QtyOutstanding 2 becomes 1 and
                            ' 1. The component is then linked to that row's DespatchDetailID.
                            If drDespatchIntangible.Length > 0 Then
                                With drDespatchIntangible(0)
                                    .Item("QtyDespatched") += 1
                                    .Item("QtyOutstandingLine") -= 1
                                    .Item("QtyOutstanding") -= 1
                                End With
                                drConnectionComponentProduct("DespatchDetailID") = drDespatchIntangible(0)("DespatchDetailID")
                            Else
                                drFindSaleDetailConnected = frmDespatchNSimple.FindSaleDetail(CInt(drProduct("ProductID")), CInt(drConnectionComponentProduct("SaleOrderDetailID")), dtSaleOrderDetail)
                                ' A new row is created only while the order line is not fully
                                ' despatched. Quantity 2 with DispatchedQty 2 adds nothing, and
                                ' DBNull counts as 0.
                                If IIf(IsDBNull(drFindSaleDetailConnected(0)("Quantity")), 0, drFindSaleDetailConnected(0)("Quantity")) <> IIf(IsDBNull(drFindSaleDetailConnected(0)("DispatchedQty")), 0, drFindSaleDetailConnected(0)("DispatchedQty")) Then
                                    drNewRow = dtDespatchDetail.NewRow
                                    If DespatchID > 0 Then drNewRow("DespatchID") = DespatchID
                                    drNewRow("TempDespatchDetailID") = miTempDespatchDetailID
                                    drNewRow("DespatchDetailID") = miTempDespatchDetailID
                                    miTempDespatchDetailID -= 1
                                    drNewRow("SaleOrderDetailID") = drFindSaleDetailConnected(0)("SaleOrderDetailID")
                                    drNewRow("ProductID") = drFindSaleDetailConnected(0)("ProductID")
                                    drNewRow("QtyDespatched") = 1
                                    drNewRow("QtyDesregarded") = 0
                                    drNewRow("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                    drNewRow("IsError") = 0

                                    drNewRow("ProductCode") = drFindSaleDetailConnected(0)("ProductCode")
                                    drNewRow("ProductName") = drFindSaleDetailConnected(0)("ProductName")
                                    drNewRow("ProductCategoryName") = drFindSaleDetailConnected(0)("ProductCategoryName")
                                    drNewRow("ManufacturerName") = drFindSaleDetailConnected(0)("ManufacturerName")
                                    drNewRow("QtyOrdered") = drFindSaleDetailConnected(0)("Quantity")
                                    drNewRow("QtyOnBackOrder") = drFindSaleDetailConnected(0)("BackOrderQty")
                                    If bUsePickList = True Then
                                        drNewRow("QtyPicked") = drFindSaleDetailConnected(0)("PickListQty")
                                    Else
                                        drNewRow("QtyPicked") = drFindSaleDetailConnected(0)("AllocatedQty")
                                    End If
                                    ' DispatchedQty has not been incremented yet at this point, so
                                    ' Quantity 3 with nothing dispatched or cancelled gives 3 - 0
                                    ' - 0 - 1 - 0 = 2.
                                    drNewRow("QtyOutstanding") = drFindSaleDetailConnected(0)("Quantity") - drFindSaleDetailConnected(0)("DispatchedQty") - drFindSaleDetailConnected(0)("CanceledQty") - drNewRow("QtyDespatched") - drNewRow("QtyDesregarded")
                                    drNewRow("bIntangible") = 1
                                    drNewRow("bIsConnectable") = drFindSaleDetailConnected(0)("bIsConnectable")

                                    drNewRow("QtyOutstandingLine") = drNewRow("QtyOutstanding")
                                    dtDespatchDetail.Rows.Add(drNewRow)

                                    ' TempDespatchDetailID equals the new row's DespatchDetailID,
                                    ' so the component links to this row.
                                    drConnectionComponentProduct("DespatchDetailID") = drNewRow("TempDespatchDetailID")
                                End If
                            End If
                        End If

                        ' This runs whether or not the despatch row was touched above.
                        ' DispatchedQty rises by one unless it already equals Quantity.
                        drFindSaleDetail = frmDespatchNSimple.FindSaleDetail(CInt(drProduct("ProductID")), CInt(drConnectionComponentProduct("SaleOrderDetailID")), dtSaleOrderDetail)
                        If drFindSaleDetail.Length > 0 Then
                            If IIf(IsDBNull(drFindSaleDetail(0)("Quantity")), 0, drFindSaleDetail(0)("Quantity")) <> IIf(IsDBNull(drFindSaleDetail(0)("DispatchedQty")), 0, drFindSaleDetail(0)("DispatchedQty")) Then
                                With drFindSaleDetail(0)
                                    .Item("DispatchedQty") += 1
                                End With
                            End If
                        End If
                    Else
                        ' For components that are not intangible, only sale order type 1
                        ' connections with no port number are processed.
                        If iSaleOrderTypeID = 1 Then
                            If drFindConnection(0)("ExistingPhoneNumberForPort").ToString.Trim.Length = 0 Then
                                ' The local trackable table is searched first. If nothing is found
                                ' there, the item list for this site, product, sale and dealer is
                                ' loaded from the web service and searched instead.
                                drSelectTrackableItemDespatch = frmDespatchNSimple.FindTrackableItemDespatch(CInt(drConnectionComponentProduct("TrackableItemID")), dtTrackableItemDespatch, True)

                                If drSelectTrackableItemDespatch.Length = 0 Then
                                    'load trackable item from DB
                                    With Common.oWS.TrackableItemList(cSession.LogedInSiteID, 0, CInt(drProduct("ProductID")), 0, SaleID, cSession.DealerCode)
                                        drSelectTrackableItemDespatch = frmDespatchNSimple.FindTrackableItemDespatch(CInt(drConnectionComponentProduct("TrackableItemID")), .Tables("tblTrackableItem"), True)
                                    End With
                                End If

                                ' The column list comes from dtTrackableItemDespatch but the value
                                ' is read by column name from the found row, so both tables must
                                ' share the Format column names.
                                For Each oColumn In dtTrackableItemDespatch.Columns
                                    If oColumn.ColumnName.StartsWith("Format") Then
                                        ' Object.Equals compares type as well as value, so the
                                        ' extended property must hold a boxed Integer 3 to match.
                                        If Object.Equals(oColumn.ExtendedProperties("TrackableFormatTypeID"), 3) Then
                                            strMaxDateJustification = drSelectTrackableItemDespatch(0)(oColumn.ColumnName).ToString.Trim
                                            If strMaxDateJustification.Length > 0 Then
                                                ' An existing PhoneNumber is never overwritten, and
                                                ' Option Compare Text governs the = "" test. Exit
                                                ' For keeps only the first non-blank matching Format
                                                ' value.
                                                If IsDBNull(drFindConnection(0)("PhoneNumber")) OrElse drFindConnection(0)("PhoneNumber") = "" Then
                                                    drFindConnection(0)("PhoneNumber") = strMaxDateJustification
                                                End If
                                                Exit For
                                            End If
                                        End If
                                    End If
                                Next

                            End If
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            ' Errors are shown in a message box rather than passed to the caller.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Merges intangible components for connections without a given ID, but only for connections
    ''' that IsConnectionStandalone accepts. The form's own tables and IDs are passed to the shared
    ''' method.
    ''' </summary>
    Private Function MergeIntangibleConnected_Standalone(Optional ByVal bAddNonDespatchedConn As Boolean = False) As Boolean
        Dim drFindConnection() As DataRow
        Dim drConnection As DataRow
        Dim bstand As Boolean
        Dim strMaxDateJustification As String

        Try
            strMaxDateJustification = ""

            ' On sale order type 1 the last FindConnection argument follows bConnectAfterDispatch.
            ' Every other order type always passes 0.
            If iSaleOrderTypeID = 1 Then
                If bConnectAfterDispatch Then
                    drFindConnection = frmDespatchNSimple.FindConnection(dtConnection, 0, 1)
                Else
                    drFindConnection = frmDespatchNSimple.FindConnection(dtConnection, 0, 0)
                End If
            Else
                drFindConnection = frmDespatchNSimple.FindConnection(dtConnection, 0, 0)
            End If

            If drFindConnection.Length > 0 Then

                For Each drConnection In drFindConnection
                    ' Connections that are not standalone are skipped, so their components get no
                    ' despatch rows here.
                    bstand = frmDespatchNSimple.IsConnectionStandalone(CInt(drConnection("ConnectionID")), dtConnectionComponent, dtProduct, dtProductClass)
                    If bstand = True Then
                        ' The form's bConnectAfterDispatch value and the caller's
                        ' bAddNonDespatchedConn are passed through unchanged.
                        MergeIntangibleConnected_Despatched(CInt(drConnection("ConnectionID")), iDespatchID, iSaleID, dtConnection, dtConnectionComponent, dtProduct, dtProductClass, dtDespatchDetail, dtSaleOrderDetail, dtTrackableItemDespatch, bConnectAfterDispatch, bAddNonDespatchedConn)
                    End If
                Next
            End If
        Catch ex As Exception
            ' Exceptions raised by the shared method are caught and shown there, so this handler
            ' sees only failures from the lookups in this method.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

#End Region
End Class
