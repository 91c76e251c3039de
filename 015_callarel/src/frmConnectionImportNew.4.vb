' Handles three buttons on the connection import form: reassigning the dealer on imported
' connections, mapping unmatched imported products to catalogue products, and closing. Both
' mapping handlers open a modal picker, then read its outcome from form state (cDealer with
' dtCustomer, or dtMapProduct) and write into dsImportData, where table 0 holds connections and
' table 1 holds their product rows. After applying changes they call Bind_data and then
' RefreshDataRow to redraw the grid. Any exception is shown in a message box, and the cursor is
' reset in Finally.
Option Compare Text
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common.Common
Partial Public Class frmConnectionImportNew
    Inherits frmBase




    Private Sub btnChangeDealer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeDealer.Click
        Dim drModified() As DataRow
        Dim frm As frmDealerSearch
        Dim dr(), row As DataRow
        Try
            frm = New frmDealerSearch
            frm.CalritroOwner = Me
            ' NetworkId of the selected grid row, with 0 for null; it later limits the bulk change
            ' to rows of the same network.
            iFileNetworkID = IIf(IsDBNull(dsImportData.Tables(0).Rows(dgvMapData.CurrentRow.Index)("NetworkId")), 0, dsImportData.Tables(0).Rows(dgvMapData.CurrentRow.Index)("NetworkId"))
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()
            frm.Dispose()
            Cursor = Cursors.WaitCursor
            ' cDealer is read after the dialog closes; its matching customer row supplies the new
            ' code, name and ID.
            drModified = dtCustomer.Select(" NetworkDealerCode = '" & cDealer & "'")
            ' When no dealer was chosen, no rows change, but the grid is still rebound below.
            If cDealer <> Nothing Then
                If MsgBox("Do you want to apply the change for all records in the file?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "calritro connect") = DialogResult.Yes Then

                    ' Picks every connection with the same dealer code as the selected row (null
                    ' treated as empty) on the same network, so a wrong code fixed once applies
                    ' file-wide.
                    dr = dsImportData.Tables(0).Select("isnull(DealerCode,'') = '" & dgvMapData.CurrentRow.Cells("DealerCode").Value.ToString() & "' and networkId = " & (iFileNetworkID))
                    For Each row In dr
                        If drModified.Length > 0 Then
                            row("DealerCode") = drModified(0)!NetworkDealerCode
                            row("DealerName") = drModified(0)!OrganisationName
                            row("MapedDealerID") = drModified(0)!DealerID
                            row("bDealerChange") = True
                            ' Removes only the two dealer messages, case-insensitively, and keeps
                            ' any other error text in the cell.
                            row("Error") = Replace(Replace(row("Error").ToString, "Dealer code is not found.", "", , , vbTextCompare), "Dealer code is Conflict.", "", , , vbTextCompare)
                        End If
                    Next

                Else
                    ' Only the selected connection is changed.
                    dr = dsImportData.Tables(0).Select("ConnectionID = '" & dgvMapData.CurrentRow.Cells("ConnectionID").Value & "'")


                    If dr.Length > 0 AndAlso drModified.Length > 0 Then
                        dr(0)("DealerCode") = drModified(0)!NetworkDealerCode
                        dr(0)("DealerName") = drModified(0)!OrganisationName
                        dr(0)("MapedDealerID") = drModified(0)!DealerID
                        dr(0)("bDealerChange") = True
                        dr(0)("Error") = Replace(Replace(dr(0)("Error").ToString, "Dealer code is not found.", "", , , vbTextCompare), "Dealer code is Conflict.", "", , , vbTextCompare)
                    End If
                End If
            End If


            Bind_data()
            RefreshDataRow(True)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub btnProductMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductMap.Click
        Dim dt As DataTable
        Dim frm As frmProductMap
        Dim drs1(), dr, dr1 As DataRow
        Dim drs(), dr2, dr4 As DataRow
        Dim drs2(), dr5 As DataRow
        Dim iImportConnectionID As Integer
        Dim sSerial As String
        Dim dr6() As DataRow

        Dim dr7(), dr8 As DataRow
        Try

            ' Empty copy of the mapping table's columns, used to stage candidate rows before
            ' duplicates are removed.
            dt = dtMapProduct.Clone


            ' The mapping list is built only while it is empty, so later clicks reopen the dialog
            ' with the earlier mappings intact.
            If dtMapProduct.Rows.Count <= 0 Then

                If iNetworkID = 0 Then
                    ' Candidates are product rows with no ProductId that carry an error flag.
                    drs1 = dsImportData.Tables(1).Select("isnull(Productid,0) = 0 and  bError = 1 ")
                Else
                    drs1 = dsImportData.Tables(1).Select("isnull(Productid,0) = 0 and  bError = 1 ")
                End If

                For Each dr1 In drs1
                    dr = dt.NewRow
                    dr("ProductCode") = dr1("ProductCode")
                    ' For network 5 the duration is forced to 0, so rows differing only by
                    ' duration collapse into one mapping below.
                    If iNetworkID = 5 Then
                        dr("Duration") = 0
                    Else
                        dr("Duration") = dr1("Duration")
                    End If

                    dr("Upgrade") = dr1("bupgrade")
                    dr("Shearer") = dr1("bSharer")
                    ' Val turns empty or non-numeric text into 0.
                    dr("Minutes") = Val(dr1("Minutes").ToString)
                    dr("networkId") = Val(dr1("networkId").ToString)
                    dr("ProductTypeId") = Val(dr1("ProductTypeId").ToString)
                    dt.Rows.Add(dr)
                Next
                ' Deduplication: each staged row is imported only if no row with the same code,
                ' duration, upgrade, sharer, minutes and network is already present. For example,
                ' two imported rows with code X, duration 24 and 100 minutes on network 1 give a
                ' single mapping row.
                dtMapProduct = dt.Clone
                For Each dr In dt.Rows
                    drs = dtMapProduct.Select("ProductCode = '" & dr("ProductCode") & "' and isnull(Duration,0) = " & IIf(IsDBNull(dr("Duration")), 0, dr("Duration")) & " and Upgrade = " & dr("Upgrade") & " And Shearer = " & dr("Shearer") & " and Minutes = " & dr("Minutes") & " and networkId = " & dr("networkId") & "")
                    If drs.Length <= 0 Then
                        dtMapProduct.ImportRow(dr)
                    End If
                Next
            End If

            frm = New frmProductMap
            frm.dtProduct = dtProduct
            frm.dtMapProduct = dtMapProduct
            frm.iNetworkID = iNetworkID
            frm.ShowDialog(Me)
            frm.Dispose()

            Cursor = Cursors.WaitCursor

            ' Only mappings the user resolved to a product with a type are applied.
            drs = dtMapProduct.Select("isnull(ProductId,0) > 0 and  ProductTypeid > 0")

            For Each dr2 In drs
                ' Records the user's new code as the supplier product code for the network service
                ' provider.
                drs1 = dtProductSupplierList.Select("ProductId = " & dr2("ProductId") & " and SupplierID = " & NetworkServiceProvider)
                If drs1.Length > 0 Then
                    drs1(0)("SupplierProductCode") = dr2("NewProductCode")
                End If

                ' Finds the still-unmatched import rows with the same key; CurrentRows skips rows
                ' already deleted in this loop.
                drs2 = dsImportData.Tables(1).Select("isnull(ProductID,0) = 0 and ProductCode = '" & dr2("ProductCode") & "' and " & "bSharer = " & dr2("Shearer") & " and isnull(duration,0) = " & IIf(IsDBNull(dr2("duration")), 0, dr2("duration")) & " and isnull(Minutes,0) = " & dr2("Minutes") & " and  bupgrade = " & dr2("upgrade") & " and  networkId = " & dr2("networkId"), Nothing, DataViewRowState.CurrentRows)

                For Each dr5 In drs2
                    iImportConnectionID = dr5("importConnectionID")

                    If dr2("ProducttypeId") = 1 Or dr2("ProducttypeId") = 5 Then

                        ' Checks whether the connection already has a row of this product type.
                        dr6 = dsImportData.Tables(1).Select("ProductTypeid =" & dr2("ProducttypeId") & " and importConnectionId = " & dr5("importConnectionId"))
                        If Not dr6 Is Nothing AndAlso dr6.Length > 0 Then
                            ' If the connection already holds this exact product, those rows take
                            ' the new code and the unmatched duplicate is deleted.
                            dr7 = dsImportData.Tables(1).Select("Productid =" & dr2("ProductId") & " and importConnectionId = " & dr5("importConnectionId"))
                            If Not dr7 Is Nothing AndAlso dr7.Length > 0 Then

                                For Each dr8 In dr7
                                    dr8("ProductCode") = dr2("NewProductCode")
                                Next

                                dr5.Delete()
                            Else
                                ' Otherwise the row is mapped only when no other row of this type
                                ' is in the same state: an active row needs no active sibling, and
                                ' a disconnected row needs no disconnected sibling. And binds
                                ' tighter than Or here.
                                If IsDBNull(dr5("DisconnectedDate")) And dsImportData.Tables(1).Select("DisconnectedDate is null  and ProductTypeid =" & dr2("ProducttypeId") & " and importConnectionId = " & dr5("importConnectionId")).Length = 0 Or _
                                    Not IsDBNull(dr5("DisconnectedDate")) And dsImportData.Tables(1).Select("DisconnectedDate is not null  and ProductTypeid =" & dr2("ProducttypeId") & " and importConnectionId = " & dr5("importConnectionId")).Length = 0 Then
                                    dr5("ProductID") = dr2("ProductID")
                                    dr5("ProductTypeID") = dr2("ProductTypeID")
                                End If
                            End If
                        Else

                            ' The serial is the IMEI for type 1. For type 5 it is the SIM serial
                            ' when longer than 12 characters, else the phone number: a SIM value
                            ' of 8 characters falls back to the phone number.
                            If dr2("ProductTypeID") = 1 Then
                                sSerial = dr5("Imei").ToString
                            ElseIf dr2("ProductTypeID") = 5 Then
                                If dr5("SimSerial").ToString.Trim.Length > 12 Then
                                    sSerial = dr5("SimSerial").ToString
                                Else
                                    sSerial = dr5("PhoneNumber").ToString
                                End If
                            End If

                            ' The row is mapped only when the web service returns nothing for this
                            ' serial, type and dealer.
                            drs = oWS.ProductByTrackableList(sSerial, dr2("ProductTypeID"), DealerCode).Tables(0).Select()

                            If drs.Length <= 0 Then
                                dr5("ProductID") = dr2("ProductID")
                                dr5("ProductTypeID") = dr2("ProductTypeID")
                            End If
                        End If

                    ElseIf dr2("ProducttypeId") = 2 Or dr2("ProducttypeId") = 3 Then
                        ' For types 2 and 3, the connection's placeholder unknown-tariff rows are
                        ' deleted before the real product is assigned.
                        drs = dsImportData.Tables(1).Select("ProductCode in ('" & UnknownContracMainTariff & "','" & UnknownContractSharerTariff & "','" & UnknownUpgradeTariff & "') and importConnectionId = " & dr5("importConnectionId"), Nothing, DataViewRowState.CurrentRows)

                        For Each dr4 In drs
                            dr4.Delete()
                        Next

                        dr5("ProductID") = dr2("ProductID")
                        dr5("ProductTypeID") = dr2("ProductTypeID")
                    Else
                        dr5("ProductID") = dr2("ProductID")
                        dr5("ProductTypeID") = dr2("ProductTypeID")
                    End If
                    ' Marks the parent connection as changed; if no connection row matches,
                    ' indexing (0) throws and the Catch shows the message.
                    dsImportData.Tables(0).Select("ImportConnectionID = " & iImportConnectionID)(0)("bProductChange") = True
                Next
            Next

            ' The grid is rebound only when at least one mapping has a product type.
            If dtMapProduct.Select("ProductTypeid > 0").Length > 0 Then
                Bind_data()
                RefreshDataRow(False)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub
End Class
