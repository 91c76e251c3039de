' Turns the component rows of one imported connection into rows of a connection-component table,
' deciding for each one whether to add a new active row, record a return or exchange, or reject
' the whole import row. SetConnectionComponentData walks the import's components and either edits
' rows already in dtComponent, adds a returned row itself, or hands the component to
' AddConnectionCommponentRow to build a new row. The two functions share the form-level
' ErrDescription, and AddConnectionCommponentRow shares NewTrackableID and the trackable tables
' with the tracking helpers it calls. Rejections are written onto the import row as bError and
' Error. Exceptions are shown in a message box and reported as False.
Option Compare Text
Imports Calritro.View.Common

Partial Public Class frmConnectionImportNew
    Inherits frmBase
    ''' <summary>
    ''' Builds the row detached and adds it to dtComponent only as the last step, so every early
    ''' Return False leaves dtComponent without the new row. Flags on drImport, other import rows
    ''' and the trackable dataset may already have changed by then. Returns True only when the row
    ''' was added.
    ''' </summary>
    Private Function AddConnectionCommponentRow(ByRef dtComponent As DataTable, ByVal drImportComponent As DataRow, ByVal drImport As DataRow, Optional ByVal bManuallyAdded As Boolean = False) As Boolean
        Dim drComponent As DataRow = dtComponent.NewRow
        Try
            drComponent("ConnectionID") = drImport("ConnectionID")
            drComponent("ProductID") = drImportComponent("ProductID")
            drComponent("Quantity") = 1
            drComponent("CommissionProviderID") = iServiceProviderID
            drComponent("ActivatedDate") = drImportComponent("ActivatedDate")
            ' A null bConnect counts as 1, so the duplicate check below runs only when bConnect is
            ' explicitly 0.
            If IIf(IsDBNull(drImport("bConnect")), 1, drImport("bConnect")) = 0 Then
                ErrDescription = ""
                ' Rejects a second active component of the same kind on an existing connection.
                ' Example: ConnectionId 55, ProductTypeID 5, not an exchange, no DisconnectedDate,
                ' and dtComponent already holds a row with bActive 1 and ProductTypeID 5 gives the
                ' sim error. A null ProductTypeID becomes 0 here and never matches 1, 2, 3 or 5.
                ' The Select needs a ProductTypeID column in dtComponent.
                If drImport("ConnectionId") > 0 And (IIf(IsDBNull(drImportComponent("ProductTypeID")), 0, drImportComponent("ProductTypeID")) = 1 Or IIf(IsDBNull(drImportComponent("ProductTypeID")), 0, drImportComponent("ProductTypeID")) = 2 Or IIf(IsDBNull(drImportComponent("ProductTypeID")), 0, drImportComponent("ProductTypeID")) = 3 Or IIf(IsDBNull(drImportComponent("ProductTypeID")), 0, drImportComponent("ProductTypeID")) = 5) And (IIf(IsDBNull(drImportComponent("bExchange")), False, drImportComponent("bExchange")) = False And IsDBNull(drImportComponent("DisconnectedDate"))) And dtComponent.Select("bActive =1 and ProductTypeID =" & IIf(IsDBNull(drImportComponent("ProductTypeID")), 0, drImportComponent("ProductTypeID"))).Length > 0 Then
                    Select Case drImportComponent("ProductTypeID")
                        Case 1 : ErrDescription = "Invaid no of handset component."
                        Case 2, 3 : ErrDescription = "Invaid no of tariff component."
                        Case 5 : ErrDescription = "Invaid no of sim component."
                    End Select
                    drImport("bError") = 1
                    drImport("Error") = ErrDescription
                    Return False
                Else
                    drComponent("bActive") = 1
                    drComponent("bReturned") = 0
                End If
            Else
                ' With bConnect null or non-zero there is no duplicate check. A DisconnectedDate
                ' alone decides whether the new row is active or already returned.
                If IsDBNull(drImportComponent("DisconnectedDate")) Then
                    drComponent("bActive") = 1
                    drComponent("bReturned") = 0
                Else
                    drComponent("bActive") = 0
                    drComponent("bReturned") = 1
                    drComponent("DisconnectedDate") = drImportComponent("DisconnectedDate")
                    ' Only handset or SIM types (1, 5) can match this filter. The first import
                    ' component of the same import connection and type that is not marked bReturn
                    ' gets bManuallyAdded = 1.
                    Dim drImportComponentData As DataRow() = dsImportData.Tables(1).Select("ImportConnectionId = " & drImportComponent("ImportConnectionId") & " and ProductTypeId = " & drImportComponent("ProductTypeId") & " and ProductTypeId In (1,5) and isnull(bReturn,0) = 0")
                    If drImportComponentData.Length > 0 Then
                        drImportComponentData(0)("bManuallyAdded") = 1
                    End If
                End If
            End If
            drComponent("CashBack") = DBNull.Value
            drComponent("PaymentTermID") = DBNull.Value

            ' Handsets (1) and SIMs (5) need a trackable item. When the import gives none, one is
            ' created through WriteTrackingDetails and updateNewHandsetTrackable, and the new ID
            ' is read back from NewTrackableID.
            If drImportComponent("ProductTypeID") = 1 Or drImportComponent("ProductTypeID") = 5 Then 'Handset
                If IsDBNull(drImportComponent("TrackableItemID")) Then
                    ErrDescription = ""
                    ' Reset so that an ID left over from an earlier component cannot pass the
                    ' check below.
                    NewTrackableID = 0
                    WriteTrackingDetails(drImportComponent("Productid"), drImportComponent, drImportComponent("ProductTypeID"))
                    dsHandsetTrackableDetail.Merge(dtTrackableItem)
                    If dtTrackableItem.Rows.Count > 0 Then
                        If IsNothing(dtTrackableNumber) = False Then
                            dsHandsetTrackableDetail.Merge(dtTrackableNumber)
                            updateNewHandsetTrackable()
                            drComponent("TrackableItemID") = NewTrackableID
                        End If
                    End If
                    ' Still 0 means no trackable row was produced, dtTrackableNumber was Nothing,
                    ' or the update set no ID. The component is then rejected, and callers copy
                    ' whatever ErrDescription now holds.
                    If NewTrackableID = 0 Then Return False
                Else
                    drComponent("TrackableItemID") = drImportComponent("TrackableItemID")
                End If
            End If

            drComponent("CreatedEmployeeID") = cSession.LogedInEmployeeID
            drComponent("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            ' The column is written only when True, so otherwise it keeps the table's default.
            If bManuallyAdded Then drComponent("bManuallyAdded") = 1
            dtComponent.Rows.Add(drComponent)
            Return True
        Catch ex As Exception
            ' After the message box control falls through to Return False, and the row is not
            ' added.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Returns True only when every qualifying component of drImport was processed. The first
    ''' failure stops the loop, and changes already made to dtComponent and dtConnection stay in
    ''' place.
    ''' </summary>
    Private Function SetConnectionComponentData(ByRef dtComponent As DataTable, ByVal drImport As DataRow, ByRef dtConnection As DataTable) As Boolean
        Dim drImportComponent As DataRow
        ' This local hides the form field of the same name, which is why Me.ErrDescription is read
        ' after AddConnectionCommponentRow fails.
        Dim ErrDescription As String
        Try
            ' Components already in error are skipped. In a DataTable sort DBNull counts as the
            ' lowest value, so descending order handles disconnected components before
            ' still-connected ones. Returns are therefore applied before new active rows are
            ' checked.
            Dim drImportComponentData As DataRow() = dsImportData.Tables(1).Select("ImportConnectionId = " & drImport("ImportConnectionId") & " and bError = 0", "DisconnectedDate Desc")
            For iI As Integer = 0 To drImportComponentData.Length - 1
                drImportComponent = drImportComponentData(iI)
                ' A trackable component still assigned to a different connection is taken off that
                ' one first. Example: CurrentConnectionID 40, import ConnectionId 55 and
                ' TrackableItemId 9 disconnect connection 40, dated at the component's
                ' ActivatedDate. The call is made before the validation below, so a later
                ' rejection does not reverse it.
                If Not IIf(IsDBNull(drImportComponent("CurrentConnectionID")), 0, drImportComponent("CurrentConnectionID")) = drImport("ConnectionId") And IIf(IsDBNull(drImport("bConnect")), True, drImport("bConnect")) And IIf(IsDBNull(drImportComponent("TrackableItemId")), 0, drImportComponent("TrackableItemId")) > 0 And IIf(IsDBNull(drImportComponent("CurrentConnectionID")), 0, drImportComponent("CurrentConnectionID")) > 0 Then 'Hand set component to return/exchange
                    If IsDBNull(drImportComponent("DisconnectedDate")) Then
                        oWS.ConnectionDisconnect(True, drImportComponent("CurrentConnectionID"), drImportComponent("ActivatedDate"), 0, "", cSession.LogedInEmployeeID, Date.Now, cSession.DealerCode)
                    End If
                End If
                ' Same duplicate rule as in AddConnectionCommponentRow, but applied whatever the
                ' value of bConnect.
                If drImport("ConnectionId") > 0 And (IIf(IsDBNull(drImportComponent("ProductTypeID")), 0, drImportComponent("ProductTypeID")) = 1 Or IIf(IsDBNull(drImportComponent("ProductTypeID")), 0, drImportComponent("ProductTypeID")) = 2 Or IIf(IsDBNull(drImportComponent("ProductTypeID")), 0, drImportComponent("ProductTypeID")) = 3 Or IIf(IsDBNull(drImportComponent("ProductTypeID")), 0, drImportComponent("ProductTypeID")) = 5) And (IIf(IsDBNull(drImportComponent("bExchange")), False, drImportComponent("bExchange")) = False And IsDBNull(drImportComponent("DisconnectedDate"))) And dtComponent.Select("bActive =1 and ProductTypeID =" & IIf(IsDBNull(drImportComponent("ProductTypeID")), 0, drImportComponent("ProductTypeID"))).Length > 0 Then
                    Select Case drImportComponent("ProductTypeID")
                        Case 1 : ErrDescription = "Invaid no of handset component."
                        Case 2, 3 : ErrDescription = "Invaid no of tariff component."
                        Case 5 : ErrDescription = "Invaid no of sim component."
                    End Select
                    drImport("bError") = 1
                    drImport("Error") = ErrDescription
                    Return False
                End If
                ' Tariffs (2, 3) set the connection's MainTariffID when still connected, or in any
                ' case when bConnect is explicitly False. Each match overwrites the last, so the
                ' last qualifying tariff in the sort order wins.
                If (drImportComponent("ProductTypeid") = 2 Or drImportComponent("ProductTypeid") = 3) And (IsDBNull(drImportComponent("DisconnectedDate")) Or IIf(IsDBNull(drImport("bConnect")), True, drImport("bConnect")) = False) Then
                    Dim drConnectionData As DataRow() = dtConnection.Select("ConnectionId = " & drImport("ConnectionId"))
                    If drConnectionData.Length > 0 Then drConnectionData(0)("MainTariffID") = drImportComponent("ProductId")
                End If

                ' A null bConnect means changing an existing connection: a return, an exchange or
                ' a manual add. Each needs ConnectionID above 0.
                If IsDBNull(drImport("bConnect")) Then
                    If drImport("ConnectionID") > 0 Then
                        If IIf(IsDBNull(drImportComponent("bReturn")), False, drImportComponent("bReturn")) Then
                            Dim drConnectionComponentData As DataRow()
                            ' Handsets and SIMs are matched by trackable item, other products by
                            ' ProductID. A null key becomes 0.
                            If (IIf(IsDBNull(drImportComponent("ProductTypeID")), 0, drImportComponent("ProductTypeID")) = 1 Or IIf(IsDBNull(drImportComponent("ProductTypeID")), 0, drImportComponent("ProductTypeID")) = 5) Then 'handset(5=simcard)
                                drConnectionComponentData = dtComponent.Select("TrackableItemID = " & IIf(IsDBNull(drImportComponent("TrackableItemID")), 0, drImportComponent("TrackableItemID")))
                            Else
                                drConnectionComponentData = dtComponent.Select("ProductID = " & IIf(IsDBNull(drImportComponent("ProductID")), 0, drImportComponent("ProductID")))
                            End If

                            If drConnectionComponentData.Length > 0 Then
                                Dim drConnectionComponent As DataRow
                                ' Every matching row that is still active is marked returned, with
                                ' no clawback.
                                For Each drConnectionComponent In drConnectionComponentData
                                    If drConnectionComponent("bActive") Then
                                        drConnectionComponent("bActive") = 0
                                        drConnectionComponent("bReturned") = 1
                                        drConnectionComponent("isClawBack") = 0
                                        drConnectionComponent("DisconnectedDate") = drImportComponent("DisconnectedDate")
                                    End If
                                Next
                            Else
                                ' When no existing row matches, a returned row is added directly
                                ' so the return is still recorded. This path skips the tracking
                                ' and duplicate checks in AddConnectionCommponentRow.
                                Dim drComponent As DataRow = dtComponent.NewRow
                                drComponent("ConnectionID") = drImport("ConnectionID")
                                drComponent("ProductID") = drImportComponent("ProductID")
                                drComponent("Quantity") = 1
                                drComponent("CommissionProviderID") = iServiceProviderID
                                drComponent("ActivatedDate") = drImportComponent("ActivatedDate")
                                drComponent("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                drComponent("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                drComponent("bActive") = 0
                                drComponent("bReturned") = 1
                                drComponent("isClawBack") = 0
                                drComponent("DisconnectedDate") = drImportComponent("DisconnectedDate")
                                dtComponent.Rows.Add(drComponent)
                            End If
                        ElseIf IIf(IsDBNull(drImportComponent("bExchange")), False, drImportComponent("bExchange")) Then
                            ' An exchange locates the replaced row by ReturnedComponentID. The old
                            ' row ends on the new component's ActivatedDate, then the new row is
                            ' added.
                            Dim drConnectionComponentData As DataRow() = dtComponent.Select("ConnectionComponentID = " & IIf(IsDBNull(drImportComponent("ReturnedComponentID")), 0, drImportComponent("ReturnedComponentID")))
                            If drConnectionComponentData.Length > 0 Then
                                If drConnectionComponentData(0)("bActive") Then
                                    drConnectionComponentData(0)("bActive") = 0
                                    drConnectionComponentData(0)("bReturned") = 1
                                    drConnectionComponentData(0)("isClawBack") = 0
                                    drConnectionComponentData(0)("DisconnectedDate") = drImportComponent("ActivatedDate")
                                End If
                            Else
                                ErrDescription = "Return component canot be found."
                                drImport("bError") = 1
                                drImport("Error") = ErrDescription
                                Return False
                            End If
                            If Not AddConnectionCommponentRow(dtComponent, drImportComponent, drImport) Then
                                ErrDescription = Me.ErrDescription
                                drImport("bError") = 1
                                drImport("Error") = ErrDescription
                                Return False
                            End If
                        ElseIf IIf(IsDBNull(drImportComponent("bManuallyAdded")), False, drImportComponent("bManuallyAdded")) Then
                            If Not AddConnectionCommponentRow(dtComponent, drImportComponent, drImport, True) Then
                                ErrDescription = Me.ErrDescription
                                drImport("bError") = 1
                                drImport("Error") = ErrDescription
                                Return False
                            End If
                        Else
                            ErrDescription = "No componet to return/exhange or manually add."
                            drImport("bError") = 1
                            drImport("Error") = ErrDescription
                            Return False
                        End If
                    Else
                        ErrDescription = "Connection Cannot be found to return/exhange or manually add."
                        drImport("bError") = 1
                        drImport("Error") = ErrDescription
                        Return False
                    End If
                ElseIf Not IsDBNull(drImport("bConnect")) And Not drImport("ConnectionID") > 0 Then
                    If Not AddConnectionCommponentRow(dtComponent, drImportComponent, drImport) Then
                        ErrDescription = Me.ErrDescription
                        drImport("bError") = 1
                        drImport("Error") = ErrDescription
                        Return False
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            ' Control then falls through to Return False, with the import row's error fields
            ' untouched.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
        Return False
    End Function

End Class
