' Loads the connection rows of one import file from the web service, lets the user reassign a
' dealer or substitute fallback tariffs on rows in error, and sends the changed rows back for
' re-checking. The load handler fills dsImportData: table 0 holds connection rows, and table 1
' holds product rows keyed by ImportConnectionId. Both checkbox handlers edit rows in place and
' mark them with bDealerChange or bProductChange, then rebind and call RefreshDataRow, which acts
' on those flags. SetTrackingDetails separately builds dtTrackableFormat for one product. Option
' Compare Text makes the string comparisons and InStr calls here case-insensitive.
Option Compare Text
Imports Calritro.View.Common

Partial Public Class frmConnectionImportNew
    Inherits frmBase

    ''' <summary>
    ''' Rebuilds dtTrackableFormat with one row per tracking format of the product's class, and
    ''' fills each row's number from the matching column of drImport.
    ''' </summary>
    Private Sub SetTrackingDetails(ByVal iProductID As Integer, ByVal drImport As DataRow)
        Dim iCount As Integer
        Try

            ' Clone copies only the cache table's columns, so dtTrackableItem starts with no rows.
            dtTrackableFormatAll = Common.oWS.TrackableFormatList(0, cSession.DealerCode).Tables("tblTrackableFormat")
            dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem").Clone
            dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")

            ' If the product is not yet in dtProduct, the product cache is refreshed and the row
            ' is copied in from it. If the cache still lacks the product, dr(0) throws and the
            ' Catch reports it.
            Dim drProduct As DataRow() = dtProduct.Select("ProductID =" & iProductID)
            Dim iProductClassID As Int32

            If drProduct.Length > 0 Then
                iProductClassID = CType(dtProduct.Select(" ProductID =" & iProductID)(0)("ProductClassID"), Integer)
            Else
                Call UpdateProductCache(iProductID)
                Dim dr() As DataRow = cSession.dsCache.Tables("tblProduct").Select("Productid = " & iProductID)
                dtProduct.ImportRow(dr(0))
                iProductClassID = CType(dtProduct.Select(" ProductID =" & iProductID)(0)("ProductClassID"), Integer)
            End If
            ' A fresh table is created on each call, so formats from an earlier product are
            ' discarded. Columns added by name alone are string-typed.
            dtTrackableFormat = New DataTable("tblTrackableFormat")
            dtTrackableFormat.Columns.Add("TrackableFormatName")
            dtTrackableFormat.Columns.Add("TrackableFormatTypeID")
            dtTrackableFormat.Columns.Add("TrackableFormatID")
            dtTrackableFormat.Columns.Add("TrackableFormatNumber")
            If Not dtProductClassTracking Is Nothing Then
                ' If the class has no tracking rows, or the cache table is missing, the table
                ' stays empty but keeps its columns.
                If dtProductClassTracking.Select("ProductClassID =" & iProductClassID).Length > 0 Then
                    Dim drProductClassTracking As DataRow()
                    Dim drTrackableItem As DataRow
                    drProductClassTracking = dtProductClassTracking.Select("ProductClassID =" & iProductClassID)
                    For iTrackable As Integer = 0 To drProductClassTracking.Length - 1
                        drTrackableItem = drProductClassTracking(iTrackable)
                        Dim drTrackableFormat As DataRow = dtTrackableFormat.NewRow
                        drTrackableFormat("TrackableFormatName") = drTrackableItem("TrackableFormatName")
                        drTrackableFormat("TrackableFormatTypeID") = drTrackableItem("TrackableFormatTypeID")
                        drTrackableFormat("TrackableFormatID") = drTrackableItem("TrackableFormatID")
                        If drTrackableItem("TrackableFormatID") = 3 Then ' Phone number
                            ' A 10-character number gets a leading zero. For example, "7123456789"
                            ' becomes "07123456789".
                            If drImport("PhoneNumber").ToString.Trim.Length = 10 Then
                                drTrackableFormat("TrackableFormatNumber") = "0" & drImport("PhoneNumber").ToString.Trim
                            ElseIf drImport("PhoneNumber").ToString.Trim.Length = 12 Then
                                ' For a 12-character number, Mid from position 3 drops the first
                                ' two characters before the zero is added. For example,
                                ' "447123456789" gives "7123456789" and then "07123456789".
                                drTrackableFormat("TrackableFormatNumber") = "0" & Mid(drImport("PhoneNumber").ToString.Trim, 3, 12)
                            Else
                                ' Any other length, including empty, is stored trimmed but
                                ' otherwise unchanged.
                                drTrackableFormat("TrackableFormatNumber") = drImport("PhoneNumber").ToString.Trim
                            End If
                        ElseIf (drTrackableItem("TrackableFormatID") = 5) Then
                            drTrackableFormat("TrackableFormatNumber") = drImport("SimSerial").ToString.Trim
                        Else
                            ' Every format ID other than 3 and 5 takes the IMEI value.
                            drTrackableFormat("TrackableFormatNumber") = drImport("IMEI").ToString.Trim
                        End If
                        dtTrackableFormat.Rows.Add(drTrackableFormat)
                        iCount += 1
                    Next
                End If
            End If
            ' Through the view, existing numbers can be edited, but rows cannot be added or
            ' removed.
            With dtTrackableFormat.DefaultView
                .AllowDelete = False
                .AllowEdit = True
                .AllowNew = False
            End With


        Catch ex As Exception
            Call MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Resolves flagged rows. With True, dealer changes are settled locally. With False, rows
    ''' flagged for a product change are sent to the web service for re-validation and merged back.
    ''' </summary>
    Private Sub RefreshDataRow(Optional ByVal ForDealerChanges As Boolean = False)
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Pending edits are committed first, so the rows copied below with ImportRow carry
            ' Unchanged state into the outgoing tables.
            dsImportData.Tables(0).AcceptChanges()
            If ForDealerChanges = True Then
                Dim drherror As DataRow

                For Each drherror In dsImportData.Tables(0).Select("bDealerChange = 1")
                    ' The error flag is cleared only when the error text is empty or is just
                    ' "Existing connection." (case-insensitive) and a dealer is mapped. A null
                    ' MapedDealerID counts as 0 and leaves bError as it was.
                    If IsNothing(drherror("Error")) Or drherror("Error").ToString = "" Or drherror("Error").ToString.Trim = "Existing connection." Then
                        If IIf(IsDBNull(drherror("MapedDealerID")), 0, drherror("MapedDealerID")) > 0 Then drherror("bError") = False
                    Else
                        drherror("bError") = True

                    End If
                    ' Clearing the flag stops a later refresh from handling the same row again.
                    drherror("bDealerChange") = False
                Next
            Else
                Dim drTmp As DataRow
                Dim drTABImport As DataTable
                Dim drTabImportError As DataTable
                ' Clone gives empty tables with the same columns, ready to hold only the rows
                ' being sent.
                drTABImport = dsImportData.Tables(0).Clone
                drTabImportError = dsImportData.Tables(1).Clone
                ' The flag is cleared before ImportRow, so the copy sent out already carries
                ' False. Select returns an array, so removing rows during the loop does not
                ' disturb the iteration.
                For Each drTmp In dsImportData.Tables(0).Select("bProductChange = 1")
                    drTmp("bProductChange") = False
                    drTABImport.ImportRow(drTmp)
                    Dim drImportErrorRows() As DataRow = dsImportData.Tables(1).Select("ImportConnectionId =" & drTmp("ImportConnectionId"))
                    For Each drImportError As DataRow In drImportErrorRows
                        ' The product rows are sent with their error flag reset, then dropped
                        ' locally.
                        drImportError("bError") = False
                        drTabImportError.ImportRow(drImportError)
                        dsImportData.Tables(1).Rows.Remove(drImportError)
                    Next
                    dsImportData.Tables(0).Rows.Remove(drTmp)

                Next
                Dim dstmp As New DataSet
                dstmp.Merge(drTABImport)
                ' The ItemImage column is left out of the copy sent to the web service.
                dstmp.Tables(0).Columns.Remove("ItemImage")
                dstmp.Merge(drTabImportError)
                ' The result replaces dstmp. Merging it restores the rows removed above, now
                ' carrying their re-checked state.
                dstmp = Common.oWS.ConnectionImportErrorList(dstmp, FileRefNo, iNetworkID, cSession.DealerCode)

                dsImportData.Merge(dstmp)
            End If
            Call Bind_data()
        Catch ex As Exception
            Call MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmConnectionImportNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' The dealer-change option is offered only when a network ID is set.
            If iNetworkID = 0 Then chkDealerChange.Visible = False Else chkDealerChange.Visible = True
            ' The import dataset is fetched once here. Every other method in this file reads and
            ' edits this copy.
            dsImportData = Common.oWS.ConnectionImportList(FileRefNo, iNetworkID, cSession.DealerCode)

            Call Set_Data()
            Call Load_grid_Columns()
            Call Bind_data()



        Catch ex As Exception
            Call MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub ChkDealerChange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDealerChange.CheckedChanged

        Try
            Me.Cursor = Cursors.WaitCursor
            ' When checked, the dealer typed in txtDealer is looked up by NetworkDealerCode. If it
            ' is found, each row with no mapped dealer that is not a distributor connection (nulls
            ' counted as 0) is assigned that dealer. If no dealer matches, nothing changes.
            If chkDealerChange.Checked = True Then
                Dim drCustomer() As DataRow = dtCustomer.Select("NetworkDealerCode = '" & txtDealer.Text.ToString & "'")
                If drCustomer.Length > 0 Then
                    For Each drImportError As DataRow In dsImportData.Tables(0).Select("isnull(MapedDealerID,0) = 0 and isnull(bDistributorConnection,0) = 0")
                        drImportError("DealerCode") = drCustomer(0)("NetworkDealerCode")
                        drImportError("DealerName") = drCustomer(0)("OrganisationName")
                        drImportError("MapedDealerID") = drCustomer(0)("DealerID")
                        drImportError("bDealerChange") = True
                        ' Only the two dealer-code messages are removed, so other errors remain.
                        ' For example, "Dealer code is not found." becomes empty, and
                        ' RefreshDataRow(True) then clears bError because MapedDealerID is now
                        ' above zero.
                        drImportError("Error") = Replace(Replace(drImportError("Error").ToString, "Dealer code is not found.", ""), "Dealer code is Conflict.", "")
                    Next
                End If
            Else
                ' When unchecked, every row carrying the typed dealer code is reset to unmapped
                ' and put back in error.
                For Each drHanstECerror As DataRow In dsImportData.Tables(0).Select("DealerCode = '" & txtDealer.Text.ToString & "'")
                    drHanstECerror("DealerCode") = DBNull.Value
                    drHanstECerror("DealerName") = DBNull.Value
                    drHanstECerror("MapedDealerID") = 0
                    drHanstECerror("bDealerChange") = True
                    ' Trim removes the leading space when Error was empty, leaving just "Dealer
                    ' code is not found.".
                    drHanstECerror("Error") = Trim(drHanstECerror("Error") & " Dealer code is not found.")
                    drHanstECerror("bError") = True
                Next

            End If

            Call Bind_data()
            ' The refresh settles bError on the rows just flagged and then rebinds again.
            Call RefreshDataRow(True)
        Catch ex As Exception
            Call MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub chkChangeTariff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChangeTariff.CheckedChanged
        Try
            Me.Cursor = Cursors.WaitCursor
            If chkChangeTariff.Checked = True Then
                ' When checked, a fallback tariff is applied to each row that has no tariff name,
                ' is in error, and whose error mentions a tariff or a connection that could not be
                ' found to disconnect.
                For Each dr As DataRow In dsImportData.Tables(0).Select("TariffName is null and berror = 1 and (error like '%Tariff%' or error like 'Connection cannot be found to disconnect%')")
                    ' If the row's network has no mapping, the three fallback IDs keep their
                    ' values from the previous row or the previous call.
                    Dim dm() As DataRow = dtmapTariff.Select("NetworkId = " & dr("NetworkId"))
                    If dm.Length > 0 Then
                        UnknownContracMainTariffID = Val(dm(0)("UnknownContracMainTariffID").ToString)
                        UnknownContractSharerTariffID = Val(dm(0)("UnknownContractSharerTariffID").ToString)
                        UnknownUpgradeTariffID = Val(dm(0)("UnknownUpgradeTariffID").ToString)
                    End If

                    ' With no network ID, the fallback codes come from ProductCode in dtProduct;
                    ' otherwise they come from the supplier's product codes. A lookup that finds
                    ' nothing leaves the earlier code in place.
                    If iNetworkID = 0 Then
                        Dim drProduct() As DataRow = dtProduct.Select("ProductId = " & UnknownContracMainTariffID)
                        If drProduct.Length > 0 Then UnknownContracMainTariff = IIf(IsDBNull(drProduct(0)("ProductCode")), Nothing, drProduct(0)("ProductCode"))
                        drProduct = dtProduct.Select("ProductId = " & UnknownContractSharerTariffID)
                        If drProduct.Length > 0 Then UnknownContractSharerTariff = IIf(IsDBNull(drProduct(0)("ProductCode")), Nothing, drProduct(0)("ProductCode"))
                        drProduct = dtProduct.Select("ProductId = " & UnknownUpgradeTariffID)
                        If drProduct.Length > 0 Then UnknownUpgradeTariff = IIf(IsDBNull(drProduct(0)("ProductCode")), Nothing, drProduct(0)("ProductCode"))
                    Else
                        Dim drSupplierTariff As DataRow()
                        drSupplierTariff = dtProductSupplierList.Select("ProductId = " & UnknownContracMainTariffID)
                        If drSupplierTariff.Length > 0 Then UnknownContracMainTariff = IIf(IsDBNull(drSupplierTariff(0)("SupplierProductCode")), Nothing, drSupplierTariff(0)("SupplierProductCode"))
                        drSupplierTariff = dtProductSupplierList.Select("ProductId = " & UnknownContractSharerTariffID)
                        If drSupplierTariff.Length > 0 Then UnknownContractSharerTariff = IIf(IsDBNull(drSupplierTariff(0)("SupplierProductCode")), Nothing, drSupplierTariff(0)("SupplierProductCode"))
                        drSupplierTariff = dtProductSupplierList.Select("ProductId = " & UnknownUpgradeTariffID)
                        If drSupplierTariff.Length > 0 Then UnknownUpgradeTariff = IIf(IsDBNull(drSupplierTariff(0)("SupplierProductCode")), Nothing, drSupplierTariff(0)("SupplierProductCode"))

                    End If

                    Dim blnError As Boolean = False
                    ' Only "Connection cannot be found" errors can leave the row in error. A
                    ' disconnected type 5 product is checked before type 1, and that type is
                    ' passed to HandsetSimmandatory. A True result clears the flag, and if neither
                    ' type is disconnected the row stays in error.
                    If InStr(dr("Error").ToString.Trim, "Connection cannot be found", CompareMethod.Text) <> 0 Then
                        If dsImportData.Tables(1).Select("DisconnectedDate is not Null and ProductTypeID = 5 and importConnectionId = " & dr("importConnectionId")).Length > 0 Then
                            If HandsetSimmandatory(dr, 5) = True Then blnError = False Else blnError = True

                        ElseIf dsImportData.Tables(1).Select("DisconnectedDate is not Null and ProductTypeID = 1 and importConnectionId = " & dr("importConnectionId")).Length > 0 Then
                            If HandsetSimmandatory(dr, 1) = True Then blnError = False Else blnError = True
                        Else
                            blnError = True
                        End If

                    Else
                        blnError = False
                    End If
                    Call AddTariff(blnError, dr)

                    ' The flag makes RefreshDataRow(False) send this row for re-validation.
                    dr("bProductChange") = True

                Next
            Else
                ' When unchecked, the substitution is undone for every network mapping. Rows whose
                ' tariff code equals one of that network's fallback codes are returned to the
                ' invalid-tariff state.
                For Each drTariff As DataRow In dtmapTariff.Rows

                    ' Selecting on the current row's own NetworkId always matches at least that
                    ' row, so dm(0) is the first mapping for the network.
                    Dim dm() As DataRow = dtmapTariff.Select("NetworkId = " & drTariff("NetworkId"))
                    If dm.Length > 0 Then
                        UnknownContracMainTariffID = Val(dm(0)("UnknownContracMainTariffID").ToString)
                        UnknownContractSharerTariffID = Val(dm(0)("UnknownContractSharerTariffID").ToString)
                        UnknownUpgradeTariffID = Val(dm(0)("UnknownUpgradeTariffID").ToString)
                    End If

                    If iNetworkID = 0 Then
                        Dim drProduct() As DataRow = dtProduct.Select("ProductId = " & UnknownContracMainTariffID)
                        If drProduct.Length > 0 Then UnknownContracMainTariff = IIf(IsDBNull(drProduct(0)("ProductCode")), Nothing, drProduct(0)("ProductCode"))
                        drProduct = dtProduct.Select("ProductId = " & UnknownContractSharerTariffID)
                        If drProduct.Length > 0 Then UnknownContractSharerTariff = IIf(IsDBNull(drProduct(0)("ProductCode")), Nothing, drProduct(0)("ProductCode"))
                        drProduct = dtProduct.Select("ProductId = " & UnknownUpgradeTariffID)
                        If drProduct.Length > 0 Then UnknownUpgradeTariff = IIf(IsDBNull(drProduct(0)("ProductCode")), Nothing, drProduct(0)("ProductCode"))
                    Else
                        Dim drSupplierTariff As DataRow()
                        drSupplierTariff = dtProductSupplierList.Select("ProductId = " & UnknownContracMainTariffID)
                        If drSupplierTariff.Length > 0 Then UnknownContracMainTariff = IIf(IsDBNull(drSupplierTariff(0)("SupplierProductCode")), Nothing, drSupplierTariff(0)("SupplierProductCode"))
                        drSupplierTariff = dtProductSupplierList.Select("ProductId = " & UnknownContractSharerTariffID)
                        If drSupplierTariff.Length > 0 Then UnknownContractSharerTariff = IIf(IsDBNull(drSupplierTariff(0)("SupplierProductCode")), Nothing, drSupplierTariff(0)("SupplierProductCode"))
                        drSupplierTariff = dtProductSupplierList.Select("ProductId = " & UnknownUpgradeTariffID)
                        If drSupplierTariff.Length > 0 Then UnknownUpgradeTariff = IIf(IsDBNull(drSupplierTariff(0)("SupplierProductCode")), Nothing, drSupplierTariff(0)("SupplierProductCode"))
                    End If


                    For Each dr As DataRow In dsImportData.Tables(0).Select("tariffcode in ('" & UnknownContracMainTariff & "','" & UnknownContractSharerTariff & "','" & UnknownUpgradeTariff & "')")
                        dr("TariffCode") = DBNull.Value
                        dr("TariffName") = DBNull.Value
                        dr("bProductChange") = True
                        dr("Error") = "Invalid tariff code."
                        dr("bError") = True
                        ' The product rows added for the fallback tariffs are found by their
                        ' fallback product IDs and removed from table 1.
                        Dim drTmp() As DataRow = dsImportData.Tables(1).Select("importConnectionID = " & dr("importConnectionID") & " And ProductID in(" & UnknownContracMainTariffID & "," & UnknownContractSharerTariffID & "," & UnknownUpgradeTariffID & ")")
                        For Each drtmp1 As DataRow In drTmp
                            dsImportData.Tables(1).Rows.Remove(drtmp1)
                        Next

                    Next
                Next

            End If
            Call Bind_data()
            ' The cleared rows, now flagged, are sent back for re-validation.
            Call RefreshDataRow(False)
        Catch ex As Exception
            Call MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
