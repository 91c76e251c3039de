Option Compare Text

Imports callarel.mCommon
Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports Calritro.View.Interface
Imports System.Collections.Generic
Imports callarel.SearchCriteria
Imports Calritro.View.UserControls
Imports BelraTix
Imports SalestarWebservice = callarel.salestarWebservice
Imports System.Management

Partial Public Class frmSaleReturn
    Inherits frmBase

    'Required by the Windows Form Designer

    Private Function BuildConnectionDetailView(ByVal drConnectionComponent() As DataRow, ByVal sSelectedProduct As String)
        ' For each given connection component row, fills Description with sSelectedProduct and
        ' PhoneNo from tblConnection, and builds Connection, IMEI and SIMSerial by walking every
        ' component of the same connection; it returns no value, so callers only see the changes
        ' made to mdsExistingSaleOder.
        Try
            Dim dcDescription As New DataColumn("Description", Type.GetType("System.String"))
            Dim dcConnection As New DataColumn("Connection", Type.GetType("System.String"))
            Dim dcIMEI As New DataColumn("IMEI", Type.GetType("System.String"))
            Dim dcSIMSerial As New DataColumn("SIMSerial", Type.GetType("System.String"))
            Dim dcPhoneNo As New DataColumn("PhoneNo", Type.GetType("System.String"))
            Dim dcSelect As New DataColumn("Select", Type.GetType("System.Boolean"))
            ' dcSelect and dcItemSelect are separate DataColumn objects with the same name because
            ' a DataColumn can belong to only one table; one goes to tblConnectionComponent and
            ' the other to tblSaleOrderDetail.
            Dim dcItemSelect As New DataColumn("Select", Type.GetType("System.Boolean"))
            With dcItemSelect
                .AllowDBNull = False
                ' The Integer 0 default is converted to the column's Boolean type, so new rows
                ' start unselected, and with AllowDBNull False the flag is never null.
                .DefaultValue = 0
                .ReadOnly = False
            End With
            With dcSelect
                .AllowDBNull = False
                .DefaultValue = 0
                .ReadOnly = False
            End With
            ' Existing columns with these names are dropped first, so the method can run again on
            ' the same DataSet without Columns.Add failing on a duplicate name; any values those
            ' columns held are discarded.
            If (Not mdsExistingSaleOder.Tables("tblConnectionComponent").Columns("Description") Is Nothing) Then
                mdsExistingSaleOder.Tables("tblConnectionComponent").Columns.Remove("Description")
            End If
            If (Not mdsExistingSaleOder.Tables("tblConnectionComponent").Columns("Connection") Is Nothing) Then
                mdsExistingSaleOder.Tables("tblConnectionComponent").Columns.Remove("Connection")
            End If

            If (Not mdsExistingSaleOder.Tables("tblConnectionComponent").Columns("IMEI") Is Nothing) Then
                mdsExistingSaleOder.Tables("tblConnectionComponent").Columns.Remove("IMEI")
            End If
            If (Not mdsExistingSaleOder.Tables("tblConnectionComponent").Columns("SIMSerial") Is Nothing) Then
                mdsExistingSaleOder.Tables("tblConnectionComponent").Columns.Remove("SIMSerial")
            End If
            If (Not mdsExistingSaleOder.Tables("tblConnectionComponent").Columns("PhoneNo") Is Nothing) Then
                mdsExistingSaleOder.Tables("tblConnectionComponent").Columns.Remove("PhoneNo")
            End If
            If (Not mdsExistingSaleOder.Tables("tblConnectionComponent").Columns("Select") Is Nothing) Then
                mdsExistingSaleOder.Tables("tblConnectionComponent").Columns.Remove("Select")
            End If
            If (Not mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns("Select") Is Nothing) Then
                mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Remove("Select")
            End If
            ' Select is added between IMEI and SIMSerial, which fixes the column order seen by
            ' anything bound to the table.
            mdsExistingSaleOder.Tables("tblConnectionComponent").Columns.Add(dcDescription)
            mdsExistingSaleOder.Tables("tblConnectionComponent").Columns.Add(dcConnection)
            mdsExistingSaleOder.Tables("tblConnectionComponent").Columns.Add(dcIMEI)
            mdsExistingSaleOder.Tables("tblConnectionComponent").Columns.Add(dcSelect)
            mdsExistingSaleOder.Tables("tblConnectionComponent").Columns.Add(dcSIMSerial)
            mdsExistingSaleOder.Tables("tblConnectionComponent").Columns.Add(dcPhoneNo)

            mdsExistingSaleOder.Tables("tblSaleOrderDetail").Columns.Add(dcItemSelect)

            ' The rows written below must come from tblConnectionComponent, since only that table
            ' gains the Description, PhoneNo, Connection, IMEI and SIMSerial columns.
            For Each drConnectionItem As DataRow In drConnectionComponent

                Dim intConnectionId As Integer = drConnectionItem("ConnectionID")
                Dim intComponentId As Integer = drConnectionItem("ConnectionComponentID")
                ' Sibling components are found by ConnectionID, so the summary text reflects the
                ' whole connection and not just the row being filled.
                Dim drAllItemsInConnection As DataRow() = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionID = " & intConnectionId)
                ' The first tblConnection row for the connection supplies the phone number; if
                ' there is no match, indexing the empty result throws and the Catch rethrows.
                Dim strPhoneNumber As String = mdsExistingSaleOder.Tables("tblConnection").Select("ConnectionID = " & intConnectionId)(0)("PhoneNumber")
                Dim strHandSetName As String = ""
                Dim strTariff As String = ""
                Dim strIMEI As String = ""
                Dim strSIM As String = ""
                ' bOnlySim stays True until a handset (ProductTypeID 1) appears among the
                ' siblings, and it then decides whether Connection shows the tariff alone.
                Dim bOnlySim As Boolean = True

                For Each drCon As DataRow In drAllItemsInConnection

                    ' Find searches dtProduct by its primary key; on a miss the product is fetched
                    ' from the web service, merged in and looked up again, so later rows with the
                    ' same product need no further call.
                    Dim drProduct As DataRow = dtProduct.Rows.Find(drCon("ProductID"))
                    If (drProduct Is Nothing) Then
                        Dim dsProduct As DataSet = Common.oWS.SaleReturnProductList(cSession.LogedInCountryID, 0, drCon("ProductID"), False, cSession.DealerCode)
                        dtProduct.Merge(dsProduct.Tables("tblProduct"))
                        drProduct = dtProduct.Rows.Find(drCon("ProductID"))
                    End If
                    drConnectionItem("Description") = sSelectedProduct
                    drConnectionItem("PhoneNo") = strPhoneNumber
                    ' Type 1 adds the handset name, the IMEI and possibly the SIM; type 2 adds the
                    ' tariff name; type 5 adds a SIM serial; any other type leaves the accumulated
                    ' strings unchanged.
                    If (drProduct("ProductTypeID") = 1) Then
                        bOnlySim = False
                        strHandSetName = drProduct("Name")
                        ' The IMEI column is the format type 1 column defined for this product
                        ' class; for example, a class whose type 1 format has TrackableFormatID 9
                        ' maps to column Format9.
                        Dim sTrackableItemColumn As String = GetTrackableColmunName(1, drProduct("ProductClassID"))
                        Dim drProducts As DataRow() = dtTrackableItem.Select("TrackableItemID='" & drCon("TrackableItemID") & "'")
                        If (drProducts.Length = 0) Then
                            ' A missing trackable item triggers a web-service load for the whole
                            ' connection, merged into cSession.dsCache; the next line reads
                            ' dtTrackableItem again and takes the first match, so it expects the
                            ' merged rows to appear there.
                            cSession.dsCache.Merge(oWS.TrackableItemListForConnection(0, 0, 0, 0, drCon("ConnectionID"), cSession.DealerCode).Tables("tblTrackableItem"))
                        End If

                        drConnectionItem("IMEI") = dtTrackableItem.Select("TrackableItemID='" & drCon("TrackableItemID") & "'")(0)(sTrackableItemColumn)
                        ' Only the first SIM value found is kept; the handset's format type 2
                        ' column is read only when the product class defines one and the cell is
                        ' not DBNull.
                        If (strSIM.Length = 0) Then
                            sTrackableItemColumn = GetTrackableColmunName(2, drProduct("ProductClassID"))
                            If (Not sTrackableItemColumn.Length = 0) Then
                                If (Not dtTrackableItem.Select("TrackableItemID='" & drCon("TrackableItemID") & "'")(0)(sTrackableItemColumn) Is DBNull.Value) Then
                                    strSIM = dtTrackableItem.Select("TrackableItemID='" & drCon("TrackableItemID") & "'")(0)(sTrackableItemColumn).ToString
                                End If
                            End If
                        End If
                    ElseIf (drProduct("ProductTypeID") = 2) Then
                        strTariff = drProduct("Name")
                    ElseIf (drProduct("ProductTypeID") = 5) Then
                        ' A SIM product uses the first dtTrackableItem column tagged with format
                        ' type 2, whatever its product class, and is skipped when its trackable
                        ' item is not loaded.
                        Dim sSimColumn As String = GetTrackableColmunName(2)
                        Dim drProducts1 As DataRow() = dtTrackableItem.Select("TrackableItemID='" & drCon("TrackableItemID") & "'")
                        If (Not drProducts1.Length = 0) Then
                            strSIM = dtTrackableItem.Select("TrackableItemID='" & drCon("TrackableItemID") & "'")(0)(sSimColumn).ToString
                        End If
                    End If
                    ' Connection text is recomputed after every sibling from the accumulated
                    ' names, so the final text does not depend on sibling order: handset X with
                    ' tariff T gives X/T, and handset X alone gives X.
                    If Not strHandSetName.Length = 0 Then
                        strIMEI = strHandSetName
                        If Not strTariff.Length = 0 And Not strIMEI.Length = 0 Then
                            strIMEI = strIMEI & "/" & strTariff
                        End If
                    End If
                    drConnectionItem("Connection") = strIMEI
                    drConnectionItem("SIMSerial") = strSIM
                    ' With no handset in the connection, Connection falls back to the tariff name,
                    ' so a SIM plus tariff T shows T; with neither, it stays empty.
                    If (bOnlySim = True) Then
                        If (Not strTariff.Length = 0) Then
                            drConnectionItem("Connection") = strTariff
                        End If
                    End If
                Next

            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Function HideScanItem(ByVal bHide As Boolean)
        ' The Try block is empty, so calling this changes nothing, whatever bHide is.
        Try
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Overloads Function GetTrackableColmunName(ByVal iTrackableFormatTypeID As Integer) As String
        ' Returns the name of the first dtTrackableItem column whose TrackableFormatTypeID
        ' extended property equals the argument; if no column matches, the loop ends without a
        ' Return and the result is Nothing.
        Try
            Dim dcProductClassTracking As DataColumn
            For Each dcProductClassTracking In dtTrackableItem.Columns
                ' Contains is tested first, and AndAlso stops there, so columns without the
                ' property are skipped rather than compared.
                If (dcProductClassTracking.ExtendedProperties.Contains("TrackableFormatTypeID") = True AndAlso dcProductClassTracking.ExtendedProperties("TrackableFormatTypeID") = iTrackableFormatTypeID) Then
                    Return (dcProductClassTracking.ColumnName)
                End If
            Next
        Catch ex As Exception
            ' Errors are shown to the user in a message box, and the function then returns
            ' Nothing.
            MsgBox(ex.Message)
        End Try
    End Function
    Private Overloads Function GetTrackableColmunName(ByVal iTrackableFormatTypeID As Integer, ByVal iProductClassID As Integer) As String
        ' Narrows the lookup to one product class: the class's tracking row gives a
        ' TrackableFormatID, and the column must both carry the requested format type and be named
        ' Format followed by that ID.
        Try


            ' Only the first matching tracking row is used; when the class defines no format of
            ' this type, the result is the empty string.
            Dim dsProductClassTracking As DataRow() = dtProductClassTracking.Select("ProductClassID=" & iProductClassID & " AND TrackableFormatTypeID=" & iTrackableFormatTypeID)
            Dim iTrackableFormatID As Integer
            If dsProductClassTracking.Length > 0 Then
                iTrackableFormatID = dsProductClassTracking(0)("TrackableFormatID")
            Else
                Return ("")
            End If
            Dim dcProductClassTracking As DataColumn
            For Each dcProductClassTracking In dtTrackableItem.Columns
                ' If no column matches, the loop ends and the function returns Nothing, not the
                ' empty string returned when no tracking row exists.
                If (dcProductClassTracking.ExtendedProperties.Contains("TrackableFormatTypeID") = True AndAlso dcProductClassTracking.ExtendedProperties("TrackableFormatTypeID") = iTrackableFormatTypeID AndAlso dcProductClassTracking.ColumnName = "Format" & iTrackableFormatID) Then
                    Return (dcProductClassTracking.ColumnName)
                End If
            Next
        Catch ex As Exception
            ' Any error yields the empty string, so a caller cannot tell a failed lookup from a
            ' class that lacks this format.
            Return ("")
        End Try
    End Function

    Private Function CheckRerurnPolicy(ByVal iReturnItemID As Integer, ByVal bConnectedItem As Boolean, Optional ByVal iConnectionID As Integer = 0, Optional ByRef iDisconnectConnection As Integer = 0, Optional ByVal isIntangible As Boolean = False, Optional ByRef bAutoReturn As Boolean = False, Optional drReturningRow As DataRow = Nothing) As Boolean
        ' Returns False when the user declines a disconnection prompt or fails a user-right check,
        ' and True otherwise; bReturn is only ever set to True, so every False comes from an early
        ' Return. iDisconnectConnection is set to 1 through ByRef when the connection is to be
        ' disconnected, and otherwise keeps the value passed in.
        Try
            ' The grid's current row index is used directly as a row index into tblInvoiceSearch,
            ' so the grid must show that table's rows in their stored order.
            Dim drInvoiceSearchResult As DataRow = mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Rows(dgSearchresult.CurrentRowIndex)
            Dim iReturnType As Integer = drInvoiceSearchResult("ReturnTypeID")
            ' The invoice's ReturnTypeID selects the CustomerReturnPolicy row; if there is no
            ' match, indexing the empty result throws and the Catch rethrows.
            Dim drCustomerReturnPolicy As DataRow = mdsSaleReturn.Tables("CustomerReturnPolicy").Select("CustomerReturnPolicyID = " & iReturnType)(0)
            Dim iConnectabilityType As Integer = drInvoiceSearchResult("ConnectabilityTypeID")
            Dim iPeriod As Integer 'Return period for normal return
            Dim iReturnRefundPeriod As Integer 'Return period for refund
            Dim strMsg As String
            Dim bReturn As Boolean = True
            Dim drItemDetail As DataRow()
            Dim sMsg As String
            Dim bIsHandSet As Boolean = False

            ' Connected items need drReturningRow, because its ItemType is read at once.
            If (bConnectedItem = True) Then 'Checking for warranty period of handset.

                ' Only ItemType 1 rows load the component detail that the Else branch below reads.
                If (drReturningRow("ItemType") = 1) Then
                    drItemDetail = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionComponentID =" & drReturningRow("ConnectionComponentID"))
                End If

                ' When CheckConnectionDefinitionForReturn is True, the disconnect warning is
                ' raised unless BuildMsgForConnectedItemDisconnect returns Nothing and
                ' CheckForActiveConnOnlyWithHandSetAndTariff returns True; in that case the
                ' connection is marked for disconnection with no prompt.
                If (CheckConnectionDefinitionForReturn(iConnectionID, iReturnItemID, False) = True) Then

                    sMsg = BuildMsgForConnectedItemDisconnect(iConnectionID)
                    If sMsg Is Nothing Then
                        If (CheckForActiveConnOnlyWithHandSetAndTariff(iConnectionID) = False) Then
                            strMsg = "One or more selected items are mandatory for the connections. By returning this, all the other components in the connections will also be disconnected." & vbCrLf & vbCrLf & "Do you want to proceed? "
                        End If
                    Else
                        strMsg = "One or more selected items are mandatory for the connections. By returning this, all the other components in the connections will also be disconnected." & vbCrLf & vbCrLf & "Do you want to proceed? "
                    End If
                    If Not strMsg Is Nothing Then
                        ' Once the user has agreed to a disconnection, later calls skip the prompt
                        ' and mark the connection straight away for as long as
                        ' bDisconnectionMessageHasSet stays True.
                        If bDisconnectionMessageHasSet = True Then
                            iDisconnectConnection = 1
                            bDisconnectionMessageHasSet = True
                            Return True
                        End If

                        Dim drResult As DialogResult
                        ' When the whole connection is being returned, a different confirmation
                        ' names the selected item: ProductTypeID 1 reads handset, 2 or 3 reads
                        ' tariff, 5 reads SIM, and any other type names nothing.
                        If mbReturnEntireConnection Then

                            If (MessageBox.Show("You are about to return the connection for the selected " + IIf(CInt(drvSelected("ProductTypeID")) = 1, "handset", _
                            IIf(CInt(drvSelected("ProductTypeID")) = 2 Or CInt(drvSelected("ProductTypeID")) = 3, "tariff", IIf(CInt(drvSelected("ProductTypeID")) = 5, "SIM", ""))) + vbCrLf + "Do you want to continue?", _
                                "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes) Then
                                drResult = DialogResult.Yes

                            Else
                                ' Declining clears Select on the invoice-search rows of each
                                ' component in the selected connection that has no
                                ' ReturnOrderDetailID yet, then refuses the return.
                                If Not IsDBNull(drvSelected("ConnectionID")) Then
                                    Dim drBasketItems As DataRow() = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionID =" & drvSelected("ConnectionID"))
                                    For Each drItem As DataRow In drBasketItems
                                        Dim drConnectionItem As DataRow() = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionComponentID =" & drItem("ConnectionComponentID"))
                                        If drConnectionItem(0)("ReturnOrderDetailID") Is DBNull.Value Then
                                            Dim drItemSElect As DataRow() = mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Select("ConnectionComponentID =" & drItem("ConnectionComponentID"))
                                            If Not drItemSElect.Length = 0 Then
                                                drItemSElect(0)("Select") = 0
                                            End If
                                        End If
                                    Next
                                End If
                                Return False
                            End If
                        Else
                            drResult = MessageBox.Show(strMsg, "salestar connect", MessageBoxButtons.YesNo)

                        End If

                        ' Yes marks the connection for disconnection and remembers the answer; No
                        ' refuses the return.
                        If drResult = System.Windows.Forms.DialogResult.Yes Then
                            iDisconnectConnection = 1
                            bDisconnectionMessageHasSet = True
                            bReturn = True
                        Else
                            Return False
                        End If
                    Else
                        iDisconnectConnection = 1
                        bReturn = True
                    End If
                Else
                    ' Here the question is reversed, asking whether to keep the connection active,
                    ' and it is only asked for handset (1) or SIM (5) components.
                    Dim iProductType As Integer = GetProductType(drItemDetail(0)("ProductID"))
                    If iProductType = 1 Or iProductType = 5 Then
                        sMsg = BuildMsgForConnectedItemDisconnect(iConnectionID)
                        If sMsg Is Nothing Then
                            If (CheckForActiveConnOnlyWithHandSetAndTariff(iConnectionID) = False) Then
                                strMsg = "This item is already connected. Do you want to keep the connection active ?"
                            End If
                        Else
                            strMsg = "This item is already connected. Do you want to keep the connection active ?"
                        End If
                    End If
                    If Not strMsg Is Nothing Then
                        If bDisconnectionMessageHasSet = True Then
                            iDisconnectConnection = 1
                            bDisconnectionMessageHasSet = True
                            Return True
                        End If
                        Dim drResult As DialogResult
                        If mbReturnEntireConnection Then
                            If (MessageBox.Show("You are about to return the connection for the selected " + IIf(CInt(drvSelected("ProductTypeID")) = 1, "handset", _
                             IIf(CInt(drvSelected("ProductTypeID")) = 2 Or CInt(drvSelected("ProductTypeID")) = 3, "tariff", IIf(CInt(drvSelected("ProductTypeID")) = 5, "SIM", ""))) + vbCrLf + "Do you want to continue?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes) Then
                                ' Confirming the whole-connection return is mapped to No, because
                                ' answering No to the keep-active question is what disconnects.
                                drResult = DialogResult.No
                            Else
                                If Not IsDBNull(drvSelected("ConnectionID")) Then
                                    Dim drBasketItems As DataRow() = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionID =" & drvSelected("ConnectionID"))
                                    For Each drItem As DataRow In drBasketItems
                                        Dim drConnectionItem As DataRow() = mdsExistingSaleOder.Tables("tblConnectionComponent").Select("ConnectionComponentID =" & drItem("ConnectionComponentID"))
                                        If drConnectionItem(0)("ReturnOrderDetailID") Is DBNull.Value Then
                                            Dim drItemSElect As DataRow() = mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Select("ConnectionComponentID =" & drItem("ConnectionComponentID"))
                                            If Not drItemSElect.Length = 0 Then
                                                drItemSElect(0)("Select") = 0
                                            End If
                                        End If
                                    Next
                                End If
                                Return False
                            End If
                        Else
                            drResult = MessageBox.Show(strMsg, "salestar connect", MessageBoxButtons.YesNo)

                        End If
                        ' Yes keeps the connection and leaves iDisconnectConnection unchanged, and
                        ' the return still goes on to the refund checks below.
                        If drResult = System.Windows.Forms.DialogResult.No Then
                            iDisconnectConnection = 1
                            bDisconnectionMessageHasSet = True
                            bReturn = True
                        End If
                    End If


                End If

            Else
                ' A non-connected call with no row passes at once and skips the refund checks.
                If drReturningRow Is Nothing Then
                    Return True
                End If
                ' ItemType 0 is a plain sale order line, found by SaleOrderDetailID, and only
                ' product type 7 is checked against the authorisation price.
                If drReturningRow("ItemType") = 0 Then
                    Dim drSaleOrderDetail() As DataRow = mdsExistingSaleOder.Tables("tblSaleOrderDetail").Select("SaleOrderDetailID =" & drReturningRow("SaleOrderDetailID"))
                    If Not drSaleOrderDetail Is Nothing Then
                        Dim iProductType As Integer = GetProductType(drSaleOrderDetail(0)("ProductID"))
                        If iProductType = 7 Then

                            ' A null or zero AuthorizationSellingPrice turns the check off;
                            ' otherwise a selling price above it, such as 150 against 100, needs
                            ' user right 1017 with read-write access.
                            If Not drCustomerReturnPolicy("AuthorizationSellingPrice") Is DBNull.Value Then
                                If Not drCustomerReturnPolicy("AuthorizationSellingPrice") = 0 Then
                                    Dim authorizarionSellingPrice As Decimal = drCustomerReturnPolicy("AuthorizationSellingPrice")
                                    If drSaleOrderDetail(0)("SellingPrice") > authorizarionSellingPrice Then
                                        If (frmUserRightsValidate.VerifyUserRight(1017, cAccessRight.RW, cSession.LogedInEmployeeID, True)) Then
                                            bReturn = True
                                            ' The success is stored in a field, so the refund
                                            ' check below does not ask for right 1017 a second
                                            ' time.
                                            bReturnPolicyOverrideSucess = True
                                        Else
                                            Return False
                                        End If
                                    End If
                                End If
                            End If

                        End If
                    End If
                End If
            End If
            'Checking for warranty period of accessossories.
            If drCustomerReturnPolicy("bRefund") = 0 Then ' Dealer normally cannot return money. User need to overide the policy to return money.
                ' With bRefund 0 the policy allows no refund, so right 1017 is required unless it
                ' was already granted above.
                If Not bReturnPolicyOverrideSucess Then
                    If frmUserRightsValidate.VerifyUserRight(1017, cAccessRight.RW, cSession.LogedInEmployeeID, True) Then
                        bReturn = True
                    Else
                        Return (False)
                    End If
                End If
            ElseIf drCustomerReturnPolicy("bRefundReturnPeriod") Then
                ' The refund window ends RefundReturnPeriod days after SaleDate; with 14 days, a
                ' return 15 days after the sale gives DateDiff -1 and needs right 1016, while day
                ' 14 gives 0 and passes.
                iReturnRefundPeriod = drCustomerReturnPolicy("RefundReturnPeriod")

                Dim dtReturnTypeDate As Date = drInvoiceSearchResult("SaleDate")
                Dim strReturnTypeDate As Date = DateAdd(DateInterval.Day, iReturnRefundPeriod, dtReturnTypeDate)
                If (DateDiff(DateInterval.Day, Today(), DateAdd(DateInterval.Day, iReturnRefundPeriod, dtReturnTypeDate)) < 0) Then
                    If frmUserRightsValidate.VerifyUserRight(1016, cAccessRight.RW, cSession.LogedInEmployeeID, True) Then
                        bReturn = True
                    Else
                        Return (False)
                    End If
                Else
                    bReturn = True
                End If


            End If

            ' Reaching this line always returns True, since no path sets bReturn to False.
            Return (bReturn)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
