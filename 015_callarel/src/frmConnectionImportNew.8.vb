' Gives each imported connection row a status icon and a slash-separated Note built from its
' related item rows, then filters the grid by the selected radio button and refreshes the summary
' counters. Bind_data reads two tables of dsImportData: table 0 holds one row per import
' connection, and table 1 holds item rows linked by importConnectionID and flagged by bError.
' ItemImage and Note are written back into table 0, so those columns must already exist. Because
' Note is cleared before being rebuilt, the method can be rerun after the data changes. Option
' Compare Text makes the string comparisons here case-insensitive.
Option Compare Text
Partial Public Class frmConnectionImportNew
    Inherits callarel.frmBase

    ''' <summary>
    ''' Any exception stops the pass and is shown in a message box, and rows already processed keep
    ''' their new icon and Note.
    ''' </summary>
    Private Sub Bind_data()
        Try

            For Each drGrid As DataRow In dsImportData.Tables(0).Rows

                ' An error row gets the forbidden icon whatever bConnect says; a null bConnect is
                ' shown as connected, matching the LblConnections count below.
                If drGrid("bError") Then
                    drGrid("ItemImage") = WinResourceFile.ss_sub_forbidden
                Else
                    If IsDBNull(drGrid("bConnect")) Then
                        drGrid("ItemImage") = WinResourceFile.ss_sub_connected_16
                    Else
                        If drGrid("bConnect") Then
                            drGrid("ItemImage") = WinResourceFile.ss_sub_connected_16
                        Else
                            drGrid("ItemImage") = WinResourceFile.ss_sub_disconnected_clawback_16

                        End If
                    End If

                End If

                ' Note is cleared first so a rerun rebuilds it instead of appending to the old
                ' text.
                drGrid("Note") = ""
                Dim sCannotDownload As String = ""
                Dim sUnidentified As String = ""
                ' Only error item rows of this connection are scanned, and the ID is placed in the
                ' filter unquoted, so it must be numeric.
                For Each drError As DataRow In dsImportData.Tables(1).Select("importConnectionID = " & drGrid("importConnectionID") & " and bError = 1")
                    ' Only items with no resolved ProductID (null is treated as 0) produce product
                    ' messages.
                    If IIf(IsDBNull(drError("ProductID")), 0, drError("ProductID")) = 0 Then
                        ' A code of product type 2 or 3 counts as "cannot download" only when
                        ' table 0 has a non-error row (bError null or 0) for the same connection.
                        ' Every other unresolved code, including type 2 or 3 under an error
                        ' connection, is listed as unidentified.
                        If (IIf(IsDBNull(drError("ProductTypeID")), 0, drError("ProductTypeID")) = 2 Or IIf(IsDBNull(drError("ProductTypeID")), 0, drError("ProductTypeID")) = 3) And dsImportData.Tables(0).Select("isnull(bError,0) = 0 and ImportConnectionId =" & drError("ImportConnectionId")).Length > 0 Then
                            ' Blank codes are skipped so the lists never gain empty entries.
                            If drError("ProductCode").ToString <> "" Then
                                If sCannotDownload = "" Then
                                    sCannotDownload = "Cannot download Product Code(s) - " & drError("ProductCode").ToString
                                Else
                                    sCannotDownload = sCannotDownload & " / " & drError("ProductCode").ToString
                                End If

                            End If
                        Else
                            If drError("ProductCode").ToString <> "" Then
                                If sUnidentified = "" Then
                                    sUnidentified = "Unidentified Product Code(s) - " & drError("ProductCode").ToString
                                Else
                                    sUnidentified = sUnidentified & " / " & drError("ProductCode").ToString
                                End If

                            End If
                        End If

                    End If
                Next
                ' The download list comes first and the unidentified list follows, for example
                ' "Cannot download Product Code(s) - A / B / Unidentified Product Code(s) - C".
                drGrid("Note") = sCannotDownload
                If sUnidentified <> "" Then
                    If drGrid("Note").ToString = "" Then
                        drGrid("Note") = sUnidentified
                    Else
                        drGrid("Note") = drGrid("Note") & " / " & sUnidentified
                    End If
                End If

                ' A SIM serial is reported only when no non-error row with the same serial exists
                ' for this connection. The Exit For below means that only the first matching error
                ' row is examined.
                For Each drError As DataRow In dsImportData.Tables(1).Select("isnull(SimSerial,'') <> '' and importConnectionID = " & drGrid("importConnectionID") & " and bError = 1")
                    If dsImportData.Tables(1).Select("isnull(SimSerial,'') ='" & drError("SimSerial") & "' and importConnectionID = " & drGrid("importConnectionID") & " and bError = 0").Length <= 0 Then
                        If drGrid("Note").ToString = "" Then
                            drGrid("Note") = "Cannot import Sim Serial - " & drError("SimSerial").ToString
                        Else
                            drGrid("Note") = drGrid("Note") & " / " & "Cannot import Sim Serial - " & drError("SimSerial").ToString
                        End If
                    End If
                    ' Exit For runs even when that first serial was not reported, so the loop
                    ' yields at most one SIM message.
                    Exit For
                Next

                ' The IMEI check works the same way as the SIM check: only the first error row is
                ' examined, and it is reported only if no non-error row shares its IMEI.
                For Each drError As DataRow In dsImportData.Tables(1).Select("isnull(IMEI,'')<> '' and importConnectionID = " & drGrid("importConnectionID") & " and bError = 1")
                    If dsImportData.Tables(1).Select("isnull(IMEI,'') ='" & drError("IMEI") & "' and importConnectionID = " & drGrid("importConnectionID") & " and bError = 0").Length <= 0 Then
                        If drGrid("Note").ToString = "" Then
                            drGrid("Note") = "Cannot import IMEI - " & drError("IMEI").ToString
                        Else
                            drGrid("Note") = drGrid("Note") & " / " & "Cannot import IMEI - " & drError("IMEI").ToString
                        End If
                    End If
                    Exit For
                Next


                ' Dealer checks apply only to non-distributor connections, and a null flag counts
                ' as non-distributor.
                If IIf(IsDBNull(drGrid("bDistributorConnection")), False, drGrid("bDistributorConnection")) = False Then
                    Dim bDealerErr As Boolean = False
                    Dim bDealerCodeErr As Boolean = False
                    Dim Msg As String = ""

                    ' The network, handset and SIM dealer IDs are compared pairwise, and a pair
                    ' conflicts only when both sides are above 0. Example: DealerId 5,
                    ' HandSetDealerid 0 and SimDealerID 7 skip the first test because the handset
                    ' is 0, then fail the second because 5 differs from 7.
                    If (Not (IIf(IsDBNull(drGrid("DealerId")), 0, drGrid("DealerId")) = IIf(IsDBNull(drGrid("HandSetDealerid")), 0, drGrid("HandSetDealerid"))) And IIf(IsDBNull(drGrid("HandSetDealerid")), 0, drGrid("HandSetDealerid")) > 0 And IIf(IsDBNull(drGrid("DealerId")), 0, drGrid("DealerId")) > 0) Then
                        bDealerErr = True
                    ElseIf (Not (IIf(IsDBNull(drGrid("DealerId")), 0, drGrid("DealerId")) = IIf(IsDBNull(drGrid("SimDealerID")), 0, drGrid("SimDealerID"))) And IIf(IsDBNull(drGrid("SimDealerID")), 0, drGrid("SimDealerID")) > 0 And IIf(IsDBNull(drGrid("DealerId")), 0, drGrid("DealerId")) > 0) Then
                        bDealerErr = True
                    ElseIf (Not (IIf(IsDBNull(drGrid("HandSetDealerid")), 0, drGrid("HandSetDealerid")) = IIf(IsDBNull(drGrid("SimDealerID")), 0, drGrid("SimDealerID"))) And IIf(IsDBNull(drGrid("SimDealerID")), 0, drGrid("SimDealerID")) > 0 And IIf(IsDBNull(drGrid("HandSetDealerid")), 0, drGrid("HandSetDealerid")) > 0) Then
                        bDealerErr = True
                    End If

                    ' A dealer code that is present but never resolved to a DealerId is reported
                    ' as invalid.
                    If IIf(IsDBNull(drGrid("DealerId")), 0, drGrid("DealerId")) = 0 And IIf(IsDBNull(drGrid("DealerCode")), "", drGrid("DealerCode")) <> "" Then
                        bDealerCodeErr = True
                    End If

                    If bDealerCodeErr Then
                        Msg = "Invalid dealer Code  - " & drGrid("DealerCode")
                        If drGrid("Note").ToString = "" Then
                            drGrid("Note") = Msg
                        Else
                            drGrid("Note") = drGrid("Note") & " / " & Msg
                        End If
                    End If

                    ' The message names the network dealer when DealerId is set, and the handset
                    ' dealer when it differs from DealerId. It names the SIM dealer only when it
                    ' differs from both. The example above gives "Conflict between dealer  -
                    ' Network Dealer:<FileDealerCode> - Sim Dealer:<SimDealerCode>".
                    If bDealerErr Then
                        Msg = "Conflict between dealer "
                        If IIf(IsDBNull(drGrid("DealerId")), 0, drGrid("DealerId")) > 0 Then
                            Msg = Msg & " - Network Dealer:" & drGrid("FileDealerCode")
                        End If
                        If IIf(IsDBNull(drGrid("HandSetDealerid")), 0, drGrid("HandSetDealerid")) > 0 Then
                            If drGrid("HandSetDealerid") <> IIf(IsDBNull(drGrid("DealerId")), 0, drGrid("DealerId")) Then
                                Msg = Msg & " - Handset Dealer:" & drGrid("HandSetDealerCode")
                            End If
                        End If
                        If IIf(IsDBNull(drGrid("SimDealerID")), 0, drGrid("SimDealerID")) > 0 Then
                            If drGrid("SimDealerID") <> IIf(IsDBNull(drGrid("DealerId")), 0, drGrid("DealerId")) And drGrid("SimDealerID") <> IIf(IsDBNull(drGrid("HandSetDealerid")), 0, drGrid("HandSetDealerid")) Then
                                Msg = Msg & " - Sim Dealer:" & drGrid("SimDealerCode")
                            End If
                        End If

                        If drGrid("Note").ToString = "" Then
                            drGrid("Note") = Msg
                        Else
                            drGrid("Note") = drGrid("Note") & " / " & Msg
                        End If
                    End If
                End If

                ' Any positive PortedConnectionID adds the existing phone number to the Note.
                If IIf(IsDBNull(drGrid("PortedConnectionID")), 0, drGrid("PortedConnectionID")) > 0 Then
                    Dim Msg As String = "Ported phone number  - " & drGrid("ExistingPhoneNumber").ToString
                    If drGrid("Note").ToString = "" Then
                        drGrid("Note") = Msg
                    Else
                        drGrid("Note") = drGrid("Note") & " / " & Msg
                    End If
                End If


            Next

            dgvMapData.AutoGenerateColumns = False

            If IsNothing(dsImportData) Then Exit Sub


            ' The DefaultView belongs to the table and keeps its filter between calls, so the
            ' filter is cleared before one is chosen.
            Dim dv As DataView = dsImportData.Tables(0).DefaultView
            dv.RowFilter = ""


            ' Discrepancies and Ready To Import exclude distributor connections, Direct Connection
            ' shows only those, and All removes the filter. The chosen button gets the pressed
            ' image and the other three get the active image.
            If radDiscrepancies.Checked = True Then
                dv.RowFilter = "bError = 1 and isnull(bDistributorConnection,0) = 0"
                radAll.BackgroundImage = WinResourceFile.ss_inner_button_active
                radReadyToImport.BackgroundImage = WinResourceFile.ss_inner_button_active
                radDiscrepancies.BackgroundImage = WinResourceFile.ss_inner_button_click
                radDirectConnection.BackgroundImage = WinResourceFile.ss_inner_button_active
            ElseIf radReadyToImport.Checked = True Then
                dv.RowFilter = "bError = 0 and isnull(bDistributorConnection,0) = 0"
                radAll.BackgroundImage = WinResourceFile.ss_inner_button_active
                radReadyToImport.BackgroundImage = WinResourceFile.ss_inner_button_click
                radDiscrepancies.BackgroundImage = WinResourceFile.ss_inner_button_active
                radDirectConnection.BackgroundImage = WinResourceFile.ss_inner_button_active
            ElseIf radDirectConnection.Checked = True Then
                dv.RowFilter = "bDistributorConnection = 1"
                radAll.BackgroundImage = WinResourceFile.ss_inner_button_active
                radReadyToImport.BackgroundImage = WinResourceFile.ss_inner_button_active
                radDiscrepancies.BackgroundImage = WinResourceFile.ss_inner_button_active
                radDirectConnection.BackgroundImage = WinResourceFile.ss_inner_button_click
            Else
                dv.RowFilter = ""
                radAll.BackgroundImage = WinResourceFile.ss_inner_button_click
                radReadyToImport.BackgroundImage = WinResourceFile.ss_inner_button_active
                radDiscrepancies.BackgroundImage = WinResourceFile.ss_inner_button_active
                radDirectConnection.BackgroundImage = WinResourceFile.ss_inner_button_active
            End If


            ' The same DefaultView object is assigned each time, so the source is set to Nothing
            ' first to force the grid to rebind.
            dgvMapData.DataSource = Nothing
            dgvMapData.DataSource = dv

            Dim drs() As DataRow
            ' The counters cover the whole table whatever the grid filter is.
            drs = dsImportData.Tables(0).Select()
            lblTotal.Text = drs.Length

            drs = dsImportData.Tables(0).Select("bError = 1")
            lblDesc.Text = drs.Length

            ' Disconnected needs an explicit bConnect of 0. The connections count below treats a
            ' null bConnect as connected, so non-error rows split between the two labels.
            drs = dsImportData.Tables(0).Select("bConnect = 0 and berror = 0")
            lblDiscon.Text = drs.Length

            drs = dsImportData.Tables(0).Select("isnull(bConnect,1) <> 0 and berror = 0")
            LblConnections.Text = drs.Length

            ' Change Dealer is enabled only when the filtered view shows at least one row.
            If dgvMapData.RowCount > 0 Then
                btnChangeDealer.Enabled = True
            Else
                btnChangeDealer.Enabled = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
