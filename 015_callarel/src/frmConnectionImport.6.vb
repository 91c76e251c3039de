' Turns imported connection records into rows of dtConnection and dtConnectionComponent for the
' grid and the later save. SetConnectionData builds the connection row for one import record and
' resolves its connection definition, leaving the service provider in the shared
' iServiceProviderID. SetConnectionComponentData then reads that field and finds the same
' connection row in dtConnection by ConnectionId, so it must run after SetConnectionData for the
' same record. Component data comes from dsImportData.Tables(1), joined on importConnectionID, and
' existing server rows are fetched through Common.oWS. Option Compare Text makes every string
' comparison here case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.ws

Partial Public Class frmConnectionImport
    Inherits frmBase

    ''' <summary>
    ''' Builds one dtConnection row from an import row. isConnected chooses between an active row
    ''' with status 3 and an inactive row with status 6 that carries the disconnect date. Any
    ''' exception is shown in a message box and not rethrown, so the caller continues as if the call
    ''' had returned normally.
    ''' </summary>
    Private Sub SetConnectionData(ByVal isConnected As Boolean, ByVal drImport As DataRow)
        Dim drConnection As DataRow = Nothing
        Try
            Dim drConnectionDefinition As DataRow
            Dim drImportComponet As DataRow
            Dim colComponentRows() As DataRow
            Dim iConnectionDefinitionID As Integer
            Dim importComponet As Integer
            drConnection = dtConnection.NewRow()
            drConnection("ConnectionID") = drImport("ConnectionID")
            ' When ConnectionID is 0 or negative, the import DisconnectedDate is also kept in
            ' TmpDisConnectionDate, whatever isConnected is.
            If Not drImport("ConnectionID") > 0 Then drConnection("TmpDisConnectionDate") = drImport("DisconnectedDate")
            ' The row is added before its fields are filled. Later assignments still land on it,
            ' and it is taken out of dtConnection again if a later step throws.
            dtConnection.Rows.Add(drConnection)
            drConnection("SaleOrderID") = DBNull.Value
            ' Cleared for each record so a provider found for an earlier import row is not reused;
            ' SetConnectionComponentData writes this value into CommissionProviderID.
            iServiceProviderID = 0
            ' Val of the text gives 0 for DBNull (empty text) or non-numeric input, and that sends
            ' the code into the component search below.
            iConnectionDefinitionID = Val(drImport("ConnectionDefinitionID").ToString)

            If iConnectionDefinitionID <= 0 Then
                colComponentRows = dsImportData.Tables(1).Select("importConnectionID =" & drImport("importConnectionID"))
                For j = 0 To colComponentRows.Length - 1
                    drImportComponet = colComponentRows(j)
                    importComponet = Val(drImportComponet("ProductID").ToString)
                    If importComponet > 0 Then
                        ' IIf evaluates both branches, and DBNull is read as 0. Only the first
                        ' component with a positive ProductID and product type 2 or 3 asks the
                        ' user, through ShowServiceProviderScreen, for a definition; Exit For
                        ' stops the search there.
                        If IIf(IsDBNull(drImportComponet("ProductTypeID")), 0, drImportComponet("ProductTypeID")) = 2 Or _
                           IIf(IsDBNull(drImportComponet("ProductTypeID")), 0, drImportComponet("ProductTypeID")) = 3 Then
                            iConnectionDefinitionID = ShowServiceProviderScreen(importComponet, iNetworkID)
                            Exit For
                        End If
                    End If

                Next
            End If
            If iConnectionDefinitionID > 0 Then
                ' Select(...)(0) throws when no definition matches. The Catch below then removes
                ' the half-built row.
                drConnectionDefinition = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                iServiceProviderID = drConnectionDefinition("ServiceProviderID")

            End If

            drConnection("DealerID") = drImport("MapedDealerId")
            drConnection("ConnectionDefinitionID") = drConnectionDefinition("ConnectionDefinitionID")
            drConnection("ConnectionTypeID") = drConnectionDefinition("ConnectionTypeID")
            drConnection("bPrePay") = drConnectionDefinition("bPrePay")
            drConnection("CustomerID") = DBNull.Value
            drConnection("SiteID") = cSession.LogedInSiteID
            drConnection("EmployeeID") = cSession.LogedInEmployeeID
            ' Connected rows get status 3. Disconnected rows get status 6, the same status
            ' SetConnectionComponentData gives to connections it disconnects.
            If isConnected Then
                drConnection("bActive") = 1
                drConnection("ConnectionStatusID") = 3
            Else
                drConnection("bActive") = 0
                drConnection("DisconnectedDate") = drImport("DisconnectedDate")
                drConnection("ConnectionStatusID") = 6
            End If
            drConnection("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            drConnection("CreditCheckReference") = ""
            drConnection("Reference") = drImport("ReferenceNo")
            drConnection("AlternativeReference") = ""
            ' The 10-character test uses the untrimmed text and the 12-character test uses the
            ' trimmed text. For example, "1234567890" becomes "01234567890", and "121234567890"
            ' loses its first two characters to give "01234567890". Any other length is copied as
            ' it is.
            If drImport("PhoneNumber").ToString.Length = 10 Then
                drConnection("PhoneNumber") = "0" + drImport("PhoneNumber").ToString

            ElseIf drImport("PhoneNumber").ToString.Trim.Length = 12 Then
                drConnection("PhoneNumber") = "0" & Mid(drImport("PhoneNumber").ToString.Trim, 3, 12)
            Else
                drConnection("PhoneNumber") = drImport("PhoneNumber")
            End If
            drConnection("ExistingPhoneNumberForPort") = ""
            drConnection("PACNumber") = ""
            drConnection("PACExpiryDate") = DBNull.Value
            drConnection("PortEstimatedActivationDate") = DBNull.Value
            drConnection("ExistingPhoneNumberForUpgrade") = ""
            drConnection("UserName") = drImport("UserName").ToString
            ' Prepay definitions get no renewal date. Otherwise Duration months are added to
            ' ConnectedDate; an empty Duration gives 0 months. DateAdd clamps to the month's end,
            ' so 31 January plus 1 month gives the last day of February.
            If drConnectionDefinition("bPrePay") Then
                drConnection("RenewalDate") = DBNull.Value
            Else
                drConnection("RenewalDate") = DateAdd(DateInterval.Month, Val(drImport("Duration").ToString), CDate(drImport("ConnectedDate")))
            End If

            ' Billing starts three days after ConnectedDate. CDate throws on DBNull, which leads
            ' to the Catch.
            drConnection("BillingDate") = DateAdd(DateInterval.Day, 3, CDate(drImport("ConnectedDate")))
            drConnection("RegisteredDate") = DBNull.Value
            drConnection("ActivatedDate") = drImport("ConnectedDate")
            drConnection("MainTariffID") = DBNull.Value
            drConnection("Note") = ""
        Catch ex As Exception
            ' A row that failed before Rows.Add is still Detached, and Rows.Remove would throw on
            ' it. Only an attached row is taken out again.
            If drConnection IsNot Nothing AndAlso drConnection.RowState <> DataRowState.Detached Then dtConnection.Rows.Remove(drConnection)
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Handles the component rows of one import record in two passes. Rows with bError = 1 only add
    ''' text to the connection's Note. Rows with bError = 0 become component rows, either as updated
    ''' copies of existing server rows or as new rows. Exceptions are shown in a message box and end
    ''' the remaining processing.
    ''' </summary>
    Private Function SetConnectionComponentData(ByVal drImport As DataRow) As DataRow

        Try
            Dim colExistingConnectionComponent() As DataRow
            Dim drImportDisConnection As DataRow
            Dim drConnectionComponent As DataRow
            Dim colComponentRows() As DataRow
            Dim oSalestarAuthentication As cSalestarAuthentication
            Dim drComponent As DataRow
            Dim dtComponents As DataTable

            Dim colDisconnectComponents() As DataRow
            ' First pass: rows flagged as errors.
            colComponentRows = dsImportData.Tables(1).Select("importConnectionID = " & drImport("importConnectionID") & " and bError = 1")

            For i = 0 To colComponentRows.Length - 1
                drImportDisConnection = colComponentRows(i)
                ' Depends on SetConnectionData having added this connection to dtConnection. If no
                ' row is found, the (0) index throws and the rest of the method is skipped.
                colExistingConnectionComponent = dtConnection.Select("ConnectionId = " & drImport("ConnectionId"))
                ' Each unmatched product code is added to the Note. Codes "A1" then "B2" give
                ' "Unidentified Product Code(s) - A1 - B2".
                If IIf(IsDBNull(drImportDisConnection("ProductID")), 0, drImportDisConnection("ProductID")) = 0 Then
                    If drImportDisConnection("ProductCode").ToString <> "" Then
                        If colExistingConnectionComponent(0)("Note").ToString = "" Then
                            colExistingConnectionComponent(0)("Note") = "Unidentified Product Code(s) - " & drImportDisConnection("ProductCode").ToString
                        Else
                            colExistingConnectionComponent(0)("Note") = colExistingConnectionComponent(0)("Note") & " - " & drImportDisConnection("ProductCode").ToString
                        End If

                    End If
                End If
            Next

            ' Second pass: valid rows. The For Each below keeps this array even though
            ' colComponentRows is reassigned inside the loop.
            colComponentRows = dsImportData.Tables(1).Select("importConnectionID = " & drImport("importConnectionID") & " and bError = 0")

            For Each drImportDisConnection In colComponentRows
                ' A new row is prepared on every pass, but it is added to the table only in the
                ' branch where no matching server component exists.
                drConnectionComponent = dtConnectionComponent.NewRow()
                ' Product types 1 and 5 may move an item off another connection and may need a
                ' trackable item created.
                If drImportDisConnection("ProductTypeid") = 1 Or drImportDisConnection("ProductTypeid") = 5 Then

                    ' A missing bConnect is written back into the import row as True. Later checks
                    ' for this record therefore see True, not DBNull.
                    If IsDBNull(drImport("bConnect")) Then drImport("bConnect") = True

                    If drImport("bConnect") = True Then
                        ' A non-empty CurrentConnectionID means the item is on another connection.
                        ' That connection is fetched, marked inactive with status 6 and
                        ' disconnected on this component's activation date, then copied into
                        ' dtConnection.
                        If drImportDisConnection("CurrentConnectionID").ToString <> "" Then
                            ' The credentials are put on the shared service object before the
                            ' calls that follow.
                            oSalestarAuthentication = New cSalestarAuthentication
                            oSalestarAuthentication.UserName = cSession.UserName
                            oSalestarAuthentication.Password = cSession.Password
                            Common.oWS.cSalestarAuthenticationValue = oSalestarAuthentication
                            colDisconnectComponents = Common.oWS.ConnectionListByConnectionID(0, drImportDisConnection("CurrentConnectionID"), cSession.DealerCode).Tables(0).Select()
                            If colDisconnectComponents.Length > 0 Then
                                ' The shared iConnectionID is set to the ID of the connection
                                ' being disconnected.
                                iConnectionID = colDisconnectComponents(0)("ConnectionID")
                                colDisconnectComponents(0)("bActive") = 0
                                colDisconnectComponents(0)("DisconnectedDate") = drImportDisConnection("ActivatedDate")
                                colDisconnectComponents(0)("ConnectionStatusID") = 6
                                dtConnection.ImportRow(colDisconnectComponents(0))


                                ' Every component of the old connection is marked inactive and
                                ' returned and is copied into dtConnectionComponent, keeping the
                                ' old connection's ID.
                                dtComponents = Common.oWS.ConnectionComponentList(drImportDisConnection("CurrentConnectionID"), cSession.DealerCode).Tables(0)
                                For Each drComponent In dtComponents.Rows
                                    drComponent("ConnectionId") = drImportDisConnection("CurrentConnectionID")
                                    drComponent("DisconnectedDate") = drImportDisConnection("ActivatedDate")
                                    drComponent("bActive") = 0
                                    drComponent("bReturned") = 1
                                    dtConnectionComponent.ImportRow(drComponent)
                                Next

                            End If
                        End If
                    End If

                    ' No trackable item yet, so one is created. NewTrackableID is reset first and
                    ' read only after updateNewHandsetTrackable has run; if either table is empty
                    ' or missing, the component keeps no trackable ID.
                    If drImportDisConnection("TrackableItemID").ToString = "" Then
                        NewTrackableID = 0
                        WriteTrackingDetails(drImportDisConnection("Productid"), drImport)
                        mdsHandsetTrackableDetail.Merge(dtTrackableItem)
                        If dtTrackableItem.Rows.Count > 0 Then
                            If Not IsNothing(dtTrackableNumber) Then
                                mdsHandsetTrackableDetail.Merge(dtTrackableNumber)
                                updateNewHandsetTrackable()
                                drConnectionComponent("TrackableItemID") = NewTrackableID
                            End If
                        End If

                    Else
                        drConnectionComponent("TrackableItemID") = drImportDisConnection("TrackableItemID")
                    End If
                End If

                ' Tariff types 2 and 3 set the connection's MainTariffID. If there are several,
                ' the last one processed wins.
                If drImportDisConnection("ProductTypeid") = 2 Or drImportDisConnection("ProductTypeid") = 3 Then
                    colExistingConnectionComponent = dtConnection.Select("ConnectionId = " & drImport("ConnectionId"))
                    If colExistingConnectionComponent.Length > 0 Then
                        colExistingConnectionComponent(0)("MainTariffID") = drImportDisConnection("ProductId")
                    End If
                End If

                ' Looks for an active server component on this connection, by TrackableItemID when
                ' it is positive and otherwise by ProductID.
                If IIf(IsDBNull(drImportDisConnection("TrackableItemID")), 0, drImportDisConnection("TrackableItemID")) > 0 Then

                    colComponentRows = Common.oWS.ConnectionComponentList(drImport("ConnectionID"), cSession.DealerCode).Tables(0).Select("TrackableItemID = " & drImportDisConnection("TrackableItemID") & " and bactive = 1")
                Else
                    colComponentRows = Common.oWS.ConnectionComponentList(drImport("ConnectionID"), cSession.DealerCode).Tables(0).Select("ProductID = " & drImportDisConnection("ProductId") & " and bactive = 1")
                End If
                ' A match is updated and copied in with ImportRow. Otherwise the row prepared
                ' above is filled and added.
                If colComponentRows.Length > 0 Then
                    colComponentRows(0)("ConnectionID") = drImport("ConnectionId")
                    colComponentRows(0)("ProductID") = drImportDisConnection("ProductId")
                    colComponentRows(0)("Quantity") = 1
                    colComponentRows(0)("CommissionProviderID") = iServiceProviderID
                    colComponentRows(0)("ActivatedDate") = drImportDisConnection("ActivatedDate")
                    ' For an existing connection (ConnectionId > 0) a plain item stays active, and
                    ' a returned item becomes inactive and returned. An exchanged item that is not
                    ' returned keeps the status fields it had on the server.
                    If drImport("ConnectionId") > 0 Then
                        If IIf(IsDBNull(drImportDisConnection("bReturn")), False, drImportDisConnection("bReturn")) = False Then
                            If IIf(IsDBNull(drImportDisConnection("bExchange")), False, drImportDisConnection("bExchange")) = False Then
                                colComponentRows(0)("bActive") = 1
                                colComponentRows(0)("bReturned") = 0
                                colComponentRows(0)("isClawBack") = 0
                                colComponentRows(0)("DisconnectedDate") = DBNull.Value
                            End If
                        Else
                            colComponentRows(0)("bActive") = 0
                            colComponentRows(0)("bReturned") = 1
                            ' Clawback is 1 only when bConnect is present and equal to 0; DBNull
                            ' and any other value give 0.
                            If IsDBNull(drImport("bConnect")) Then colComponentRows(0)("isClawBack") = 0 Else If drImport("bConnect") = 0 Then colComponentRows(0)("isClawBack") = 1 Else colComponentRows(0)("isClawBack") = 0
                            colComponentRows(0)("DisconnectedDate") = drImportDisConnection("DisconnectedDate")
                        End If
                    Else
                        ' A new connection (ConnectionId of 0 or less) always gets active,
                        ' unreturned components.
                        colComponentRows(0)("bActive") = 1
                        colComponentRows(0)("bReturned") = 0
                        colComponentRows(0)("isClawBack") = 0
                        colComponentRows(0)("DisconnectedDate") = DBNull.Value
                    End If
                    colComponentRows(0)("CashBack") = DBNull.Value
                    colComponentRows(0)("PaymentTermID") = DBNull.Value
                    colComponentRows(0)("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    colComponentRows(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    ' ImportRow adds a copy, so later changes to the fetched row do not reach
                    ' dtConnectionComponent.
                    dtConnectionComponent.ImportRow(colComponentRows(0))
                Else
                    drConnectionComponent("ConnectionID") = drImport("ConnectionId")
                    drConnectionComponent("ProductID") = drImportDisConnection("ProductId")
                    drConnectionComponent("Quantity") = 1
                    drConnectionComponent("CommissionProviderID") = iServiceProviderID
                    drConnectionComponent("ActivatedDate") = drImportDisConnection("ActivatedDate")
                    If drImport("ConnectionId") > 0 Then
                        If IIf(IsDBNull(drImportDisConnection("bReturn")), False, drImportDisConnection("bReturn")) = False Then
                            If IIf(IsDBNull(drImportDisConnection("bExchange")), False, drImportDisConnection("bExchange")) = False Then
                                drConnectionComponent("bActive") = 1
                                drConnectionComponent("bReturned") = 0
                                drConnectionComponent("isClawBack") = 0
                                drConnectionComponent("DisconnectedDate") = DBNull.Value
                            Else
                                drConnectionComponent("bActive") = 1
                                drConnectionComponent("bReturned") = 0
                                drConnectionComponent("isClawBack") = 0
                                drConnectionComponent("DisconnectedDate") = DBNull.Value
                                ' If the replaced component is not yet in dtConnectionComponent,
                                ' it is fetched, marked returned without clawback and copied in.
                                ' If it is already there, only the link is set.
                                If dtConnectionComponent.Select("ConnectionComponentID =" & drImportDisConnection("ReturnedComponentID")).Length <= 0 Then
                                    colComponentRows = Common.oWS.ConnectionComponentList(drImport("ConnectionID"), cSession.DealerCode).Tables(0).Select("ConnectionComponentID =" & drImportDisConnection("ReturnedComponentID"))
                                    If colComponentRows IsNot Nothing AndAlso colComponentRows.Length > 0 Then
                                        colComponentRows(0)("bActive") = 0
                                        colComponentRows(0)("bReturned") = 1
                                        colComponentRows(0)("isClawBack") = 0
                                        colComponentRows(0)("DisconnectedDate") = drImportDisConnection("DisconnectedDate")
                                        drConnectionComponent("ReturnComponentID") = drImportDisConnection("ReturnedComponentID")
                                        dtConnectionComponent.ImportRow(colComponentRows(0))
                                    End If
                                Else
                                    drConnectionComponent("ReturnComponentID") = drImportDisConnection("ReturnedComponentID")
                                End If
                            End If
                        Else
                            ' A returned item on an existing connection is recorded as inactive
                            ' and returned. Its clawback follows the same bConnect rule as the
                            ' server-row branch.
                            drConnectionComponent("bActive") = 0
                            drConnectionComponent("bReturned") = 1
                            If IsDBNull(drImport("bConnect")) Then
                                drConnectionComponent("isClawBack") = 0
                            Else
                                If drImport("bConnect") = 0 Then drConnectionComponent("isClawBack") = 1 Else drConnectionComponent("isClawBack") = 0
                            End If
                            drConnectionComponent("DisconnectedDate") = drImportDisConnection("DisconnectedDate")
                        End If
                    Else
                        drConnectionComponent("bActive") = 1
                        drConnectionComponent("bReturned") = 0
                        drConnectionComponent("isClawBack") = 0
                        drConnectionComponent("DisconnectedDate") = DBNull.Value
                    End If
                    drConnectionComponent("CashBack") = DBNull.Value
                    drConnectionComponent("PaymentTermID") = DBNull.Value
                    drConnectionComponent("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    drConnectionComponent("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    ' Only this branch adds drConnectionComponent itself; in the other branches
                    ' the prepared row is dropped.
                    dtConnectionComponent.Rows.Add(drConnectionComponent)
                End If

            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

#Region "Form Events"

    ''' <summary>
    ''' All four filter radio buttons share this handler. Rebinding waits until import data has been
    ''' loaded.
    ''' </summary>
    Private Sub radAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radAll.CheckedChanged, radReadyToImport.CheckedChanged, radDiscrepancies.CheckedChanged, radDirectConnection.CheckedChanged
        If Not IsNothing(dsImportData) Then
            Bind_data()
        End If

    End Sub

    Private Sub btnImpot_Click(sender As System.Object, e As System.EventArgs) Handles btnImpot.Click
        Try


        Catch ex As Exception
            Me.Cursor = Cursors.Default
        End Try

    End Sub

#End Region

End Class
