' Runs the import screen for connection records held by a web service. On load it fetches the
' import list for the file reference and network, and adds a status-image column and a
' tariff-change flag. It also prepares a scratch product table and looks up the supplier codes for
' the default tariffs. The user can remap dealers and products; each remap marks rows that the
' service then re-validates and merges back. The connect button fetches connection details, saves
' each connection with its components in its own call, and disconnects any connection that carries
' a disconnection date. All of this runs through form-level tables such as dsImportData,
' dtConnection and dtMapProduct, plus the session values.
Option Compare Text
Imports System.Windows.Forms
Imports System.IO
Imports Calritro.View.Common

Partial Public Class frmConnectionImport
    Inherits frmBase


    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click
        ' The wait cursor is put back in the Finally block, so it is restored on the early exit
        ' and on any error as well.
        Me.Cursor = Cursors.WaitCursor
        Try

        ' The session credentials are set on the service proxy before the first call, and every
        ' later call in this handler relies on them.
        Dim oAuth As New ws.cCalritroAuthentication
        oAuth.UserName = cSession.UserName
        oAuth.Password = cSession.Password
        oWS.cCalritroAuthenticationValue = oAuth

        ' The returned DataSet must contain tables named tblConnection and tblConnectionComponent,
        ' because both are looked up by name below.
        Dim dsImportData As DataSet = oWS.ListConnectionDetail(-1, cSession.DealerCode)
        ' hold connection
        dtConnection = Nothing
        dtConnection = dsImportData.Tables("tblConnection")
        ' The nullable DateTime column is added before SaveImport runs, and the loop reads it
        ' later; a row left at DBNull is saved but never disconnected.
        Dim dtcolConDate As New DataColumn("TmpDisConnectionDate")
        dtcolConDate.DataType = System.Type.GetType("System.DateTime")
        dtcolConDate.AllowDBNull = True
        dtcolConDate.DefaultValue = DBNull.Value

        dtConnection.Columns.Add(dtcolConDate)

        ' hold connection component
        dtConnectionComponent = dsImportData.Tables("tblConnectionComponent")

        SaveImport()

        ' If there are no connection rows, no save is attempted and the form stays open.
        If dtConnection.Rows.Count <= 0 Then
            mCommon.MsgBox("No records to import.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "calritro connect")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim Result As New DataSet
        Dim dr, dr1, drConnectionComponet As DataRow
        Dim dtcol, dtcom As DataTable

            ' Each connection is sent in its own DataSet, so an exception stops the loop and
            ' leaves the connections already saved in place.
            For Each dr In dtConnection.Rows
                ' Clone copies only the schema, so each pass starts with empty one-connection
                ' tables.
                dtcol = dtConnection.Clone
                dtcom = dtConnectionComponent.Clone

                ' The ID is joined into the filter without quotes, so it is compared as a number;
                ' duplicate IDs would all be copied into dtcol.
                Dim drtmp() As DataRow = dtConnection.Select("connectionID = " & dr("connectionID"))
                For i As Integer = 0 To drtmp.Length - 1
                    dr1 = drtmp(i)
                    dtcol.ImportRow(dr1)
                Next

                Dim drtmp2() As DataRow = dtConnectionComponent.Select("connectionID = " & dr("connectionID"))
                For i As Integer = 0 To drtmp2.Length - 1
                    drConnectionComponet = drtmp2(i)
                    dtcom.ImportRow(drConnectionComponet)
                Next

                Result = Nothing
                Result = New DataSet
                If Not dtConnection Is Nothing Then Result.Merge(dtcol)
                If Not dtConnectionComponent Is Nothing Then
                    ' Components are cut down to the first row for each ProductId, for example
                    ' ProductIds 7, 7 and 9 become 7 and 9, so a product is sent only once per
                    ' connection.
                    Dim dtcomtmp As DataTable = dtcom.Clone
                    For Each drcom1 As DataRow In dtcom.Rows
                        Dim drcom2() As DataRow = dtcomtmp.Select("ProductId = " & drcom1("ProductId"))
                        If drcom2.Length <= 0 Then dtcomtmp.ImportRow(drcom1)
                    Next
                    Result.Merge(dtcomtmp)
                End If

                If Not IsNothing(Result) Then
                    ' The service returns the saved connection, and the first row of its first
                    ' table gives the ConnectionID that the disconnect call needs.
                    Dim ConnectionDS As DataSet = oWS.SaveConnectionOnly(Result, cSession.DealerCode)

                    If Not IsDBNull(dr("TmpDisConnectionDate")) Then
                        Dim lConnectionID As Integer
                        lConnectionID = ConnectionDS.Tables(0).Rows(0)("ConnectionID")
                        oWS.ConnectionDisconnect(True, lConnectionID, dr("TmpDisConnectionDate"), 0, "", cSession.LogedInEmployeeID, Date.Now, cSession.DealerCode)
                    End If
                End If
            Next

            ' The success message and the close run only when every connection has been saved
            ' without an exception.
            mCommon.MsgBox("Imported successfully.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "calritro connect")
            Me.Close()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' RecordChange is set to True before the dealer search dialog opens, and cDealer is read only
    ''' after that modal dialog returns.
    ''' </summary>
    Private Sub btnChangeDealer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeDealer.Click
        Try
            RecordChange = True
            Dim DealerSearch As New frmDealerSearch
            DealerSearch.CalritroOwner = Me
            DealerSearch.StartPosition = FormStartPosition.CenterParent

            DealerSearch.ShowDialog()
            DealerSearch.Dispose()

            ' These are all import rows that share the old dealer code of the current grid row,
            ' matched as a quoted string.
            Dim DrDealer() As DataRow = dsImportData.Tables(0).Select("DealerCode = '" & dgvMapData.CurrentRow.Cells("DealerCode").Value & "'")
            ' The customer whose network dealer code equals the chosen dealer supplies the new
            ' code, name and DealerID; if none matches, nothing is changed.
            Dim drCustomer() As DataRow = dtCustomer.Select(" NetworkDealerCode = '" & cDealer & "'")

            ' When no dealer is chosen, the edits are skipped, but the grid is still rebound and
            ' refreshed below.
            If cDealer <> Nothing Then

                ' Yes applies the new dealer to every row with the old code; No changes only the
                ' first row that matches the current ConnectionID.
                If mCommon.MsgBox("Do you want to apply the change to all records in the file?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                    For Each dgr As DataRow In DrDealer
                        If drCustomer.Length > 0 Then
                            dgr("DealerCode") = drCustomer(0)("NetworkDealerCode")
                            dgr("DealerName") = drCustomer(0)("OrganisationName")
                            dgr("MapedDealerID") = drCustomer(0)("DealerID")

                            ' The check reads the current grid row's Berror, not dgr's, so every
                            ' changed row gets the same result: it is flagged for re-validation,
                            ' or its error is cleared.
                            Dim dr() As DataRow = dsImportData.Tables(0).Select("importConnectionID = " & dgvMapData.CurrentRow.Cells("importConnectionID").Value & " and Berror = 1")
                            If dr.Length > 0 Then
                                dgr("bDealerChange") = True
                            Else
                                dgr("Berror") = False
                                dgr("error") = ""
                            End If
                        End If
                    Next
                Else
                    Dim dr() As DataRow = dsImportData.Tables(0).Select("ConnectionID = '" & dgvMapData.CurrentRow.Cells("ConnectionID").Value & "'")
                    If dr.Length > 0 AndAlso drCustomer.Length > 0 Then
                        dr(0)("DealerCode") = drCustomer(0)("NetworkDealerCode")
                        dr(0)("DealerName") = drCustomer(0)("OrganisationName")
                        dr(0)("MapedDealerID") = drCustomer(0)("DealerID")

                        Dim dr1() As DataRow = dsImportData.Tables(0).Select("importConnectionID = " & dgvMapData.CurrentRow.Cells("importConnectionID").Value & " and Berror = 1")
                        If dr1.Length > 0 Then
                            dr(0)("bDealerChange") = True
                        Else
                            dr(0)("Berror") = False
                            dr(0)("error") = ""
                        End If
                    End If
                End If
            End If

            ' Rebinding comes first, and then RefreshDataRow sends the rows flagged with
            ' bDealerChange back to the service.
            Bind_data()
            RefreshDataRow()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "calritro connect")

        End Try
    End Sub

    Private Sub frmConnectionImport_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    ''' <summary>
    ''' The order here matters: fetch the list, add the client-only columns, then build the grid
    ''' columns and bind, so the grid sees ItemImage and bTariffChange.
    ''' </summary>
    Private Sub frmConnectionImport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Set_Data()

            dsImportData = oWS.ConnectionImportList(FileRefNo, iNetworkID, cSession.DealerCode)
            ' New rows default to the disconnected image; AllowDBNull False means this column
            ' always holds an image.
            Dim colBound As New DataColumn("ItemImage")
            colBound.DataType = System.Type.GetType("System.Object")
            colBound.AllowDBNull = False
            colBound.DefaultValue = WinResourceFile.ss_sub_disconnected_clawback_16
            dsImportData.Tables(0).Columns.Add(colBound)

            ' An error image takes priority over connection state, and a DBNull bConnect counts as
            ' connected. For example, bError False with bConnect DBNull shows the connected icon.
            For Each drImport As DataRow In dsImportData.Tables(0).Rows
                If drImport("bError") Then
                    drImport("ItemImage") = WinResourceFile.ss_sub_forbidden
                ElseIf IsDBNull(drImport("bConnect")) Then
                    drImport("ItemImage") = WinResourceFile.ss_sub_connected_16
                Else
                    If drImport("bConnect") Then
                        drImport("ItemImage") = WinResourceFile.ss_sub_connected_16
                    Else
                        drImport("ItemImage") = WinResourceFile.ss_sub_disconnected_clawback_16
                    End If
                End If
            Next

            ' bTariffChange and ItemImage exist only on the client; RefreshDataRow removes both
            ' before sending rows to the service.
            Dim colBound1 As New DataColumn("bTariffChange")
            colBound1.DataType = System.Type.GetType("System.Boolean")
            colBound1.AllowDBNull = True
            colBound1.DefaultValue = False

            dsImportData.Tables(0).Columns.Add(colBound1)

            Load_grid_Columns()
            Bind_data()

            ' dtTmpProduct is the scratch table that btnProductMap_Click fills with unmapped
            ' product codes; its typed columns default to DBNull or False.
            dtTmpProduct.Columns.Add("ProductCode")
            dtTmpProduct.Columns.Add("NewProductCode")
            dtTmpProduct.Columns.Add("ProductName")

            Dim dtcolProductId As New DataColumn("ProductId")
            dtcolProductId.DataType = System.Type.GetType("System.Int32")
            dtcolProductId.AllowDBNull = True
            dtcolProductId.DefaultValue = DBNull.Value
            dtTmpProduct.Columns.Add(dtcolProductId)

            Dim dtcolupgrade As New DataColumn("Upgrade")
            dtcolupgrade.DataType = System.Type.GetType("System.Boolean")
            dtcolupgrade.AllowDBNull = True
            dtcolupgrade.DefaultValue = False
            dtTmpProduct.Columns.Add(dtcolupgrade)

            Dim dtcolShearer As New DataColumn("Shearer")
            dtcolShearer.DataType = System.Type.GetType("System.Boolean")
            dtcolShearer.AllowDBNull = True
            dtcolShearer.DefaultValue = False
            dtTmpProduct.Columns.Add(dtcolShearer)

            Dim dtcolProductTypeId As New DataColumn("ProductTypeId")
            dtcolProductTypeId.DataType = System.Type.GetType("System.Int32")
            dtcolProductTypeId.AllowDBNull = True
            dtcolProductTypeId.DefaultValue = DBNull.Value
            dtTmpProduct.Columns.Add(dtcolProductTypeId)

            Dim dtcolDuration As New DataColumn("Duration")
            dtcolDuration.DataType = System.Type.GetType("System.Int32")
            dtcolDuration.AllowDBNull = True
            dtcolDuration.DefaultValue = DBNull.Value
            dtTmpProduct.Columns.Add(dtcolDuration)


            ' The Value of system setting 29 is used as a DealerId, and the customer with that
            ' DealerId on this network supplies the default dealer code; if either lookup fails,
            ' the box is left empty.
            Dim drSystemSetting() As DataRow = cSession.SystemSettings.Tables(0).Select("SystemSettingID = 29")
            If drSystemSetting.Length > 0 Then
                Dim drcustomer() As DataRow = dtCustomer.Select("DealerId =" & drSystemSetting(0)("Value") & " and NetworkID = " & iNetworkID)
                If drcustomer.Length > 0 Then
                    txtDealer.Text = drcustomer(0)("NetworkDealerCode").ToString
                Else
                    txtDealer.Text = ""
                End If
            Else
                txtDealer.Text = ""
            End If


            ' The first settings row gives three tariff product IDs; Val turns an empty or
            ' non-numeric value into 0.
            Dim dtImportSetting As DataTable = oWS.ConnectionImportSettingList(iNetworkID, cSession.DealerCode).Tables(0)

            If dtImportSetting.Rows.Count > 0 Then
                UnknownContracMainTariffID = Val(dtImportSetting.Rows(0)("UnknownContracMainTariffID").ToString)
                UnknownContractSharerTariffID = Val(dtImportSetting.Rows(0)("UnknownContractSharerTariffID").ToString)
                UnknownUpgradeTariffID = Val(dtImportSetting.Rows(0)("UnknownUpgradeTariffID").ToString)
            End If

            ' Each ID is resolved to its supplier product code, with DBNull becoming Nothing; if
            ' no product matches, the previous value stays.
            Dim Dr() As DataRow = dtProductSupplierList.Select("ProductId = " & UnknownContracMainTariffID)
            If Dr.Length > 0 Then
                UnknownContracMainTariff = IIf(IsDBNull(Dr(0)("SupplierProductCode")) = True, Nothing, Dr(0)("SupplierProductCode"))
            End If

            Dr = dtProductSupplierList.Select("ProductId = " & UnknownContractSharerTariffID)
            If Dr.Length > 0 Then
                UnknownContractSharerTariff = IIf(IsDBNull(Dr(0)("SupplierProductCode")) = True, Nothing, Dr(0)("SupplierProductCode"))
            End If

            Dr = dtProductSupplierList.Select("ProductId = " & UnknownUpgradeTariffID)
            If Dr.Length > 0 Then
                UnknownUpgradeTariff = IIf(IsDBNull(Dr(0)("SupplierProductCode")) = True, Nothing, Dr(0)("SupplierProductCode"))
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Handling this event, even with an empty body, stops the grid from showing its default
    ''' data-error dialog.
    ''' </summary>
    Private Sub dgvMapData_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvMapData.DataError
        Try


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Re-validates the rows flagged with bDealerChange. Rows whose only errors were about the
    ''' dealer are cleared here; the rest go to the service and their returned versions are merged
    ''' back.
    ''' </summary>
    Private Sub RefreshDataRow()
        Dim dtCon As DataTable = Nothing
        Dim dtConC As DataTable = Nothing
        Try
            ' Accepting changes commits the dealer edits, so the rows copied and merged below
            ' carry them as current values.
            dsImportData.Tables(0).AcceptChanges()

            dtCon = dsImportData.Tables(0).Clone
            dtConC = dsImportData.Tables(1).Clone

            ' Select returns an array, so removing rows inside the loop does not disturb the loop.
            For Each dr1 As DataRow In dsImportData.Tables(0).Select("bDealerChange = 1")
                ' The two dealer messages are removed. If nothing is left, the row is cleared
                ' locally when MapedDealerID is above 0; for example, "Dealer code is not found."
                ' with MapedDealerID 12 becomes error-free. Any other text sends the row to the
                ' service.
                If IsNothing(Replace(Replace(dr1("Error").ToString, "Dealer code is not found.", ""), "Dealer code is Conflict.", "")) Or Replace(Replace(dr1("Error").ToString, "Dealer code is not found.", ""), "Dealer code is Conflict.", "") = "" Then
                    If Not IsDBNull(dr1("MapedDealerID")) Then
                        If dr1("MapedDealerID") > 0 Then
                            dr1("bError") = False
                            dr1("Error") = ""
                        End If
                    End If
                Else
                    ' The row and its components are copied and then removed, so the service's
                    ' returned versions can be merged in without clashing with the old copies.
                    dr1("bDealerChange") = False
                    dtCon.ImportRow(dr1)
                    For Each drc1 As DataRow In dsImportData.Tables(1).Select("ImportConnectionId =" & dr1("ImportConnectionId"))
                        drc1("bError") = False
                        dtConC.ImportRow(drc1)
                        dsImportData.Tables(1).Rows.Remove(drc1)

                    Next
                    dsImportData.Tables(0).Rows.Remove(dr1)
                End If
            Next

            ' The two columns added on load are removed, so only the columns from the import list
            ' go back to the service.
            Dim dsTmp As New DataSet
            dsTmp.Merge(dtCon)
            dsTmp.Tables(0).Columns.Remove("ItemImage")
            dsTmp.Tables(0).Columns.Remove("bTariffChange")
            dsTmp.Merge(dtConC)

            dsTmp = oWS.ConnectionImportErrorList(dsTmp, FileRefNo, iNetworkID, cSession.DealerCode)


            dsImportData.Merge(dsTmp)
            ' The copies are cleared before Bind_data, so a failure there does not merge the
            ' removed rows back a second time.
            dtCon = Nothing
            dtConC = Nothing

            Bind_data()

        Catch ex As Exception
            ' On failure, the removed rows are restored from their copies, so nothing is lost from
            ' the grid.
            If dtCon IsNot Nothing Then dsImportData.Tables(0).Merge(dtCon)
            If dtConC IsNot Nothing Then dsImportData.Tables(1).Merge(dtConC)
            mCommon.MsgBox(ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "calritro connect")
            Bind_data()
        End Try
    End Sub

    ''' <summary>
    ''' The mapping table is built only while dtMapProduct is empty, so later clicks reopen the
    ''' dialog with the earlier mappings.
    ''' </summary>
    Private Sub btnProductMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductMap.Click
        Try
            If dtMapProduct.Rows.Count <= 0 Then
                ' Each component that has no product and an error becomes one scratch row, taking
                ' its duration, upgrade and sharer flags from its parent connection.
                For Each dr As DataRow In dsImportData.Tables(1).Select("isnull(Productid,0) = 0 and  bError = 1")
                    Dim tmpDr As DataRow = dtTmpProduct.NewRow
                    tmpDr("ProductCode") = dr("ProductCode")
                    Dim drCon() As DataRow = dsImportData.Tables(0).Select("importConnectionID = " & dr("importConnectionID") & "")

                    ' On network 5 the duration is stored as 0, so its codes are grouped by code,
                    ' upgrade and sharer alone.
                    If iNetworkID = 5 Then
                        tmpDr("Duration") = 0
                    Else
                        tmpDr("Duration") = drCon(0)("Duration")
                    End If
                    tmpDr("Upgrade") = drCon(0)("bupgrade")
                    tmpDr("Shearer") = drCon(0)("bSharer")
                    dtTmpProduct.Rows.Add(tmpDr)
                Next
                ' Duplicates are collapsed by code, duration, upgrade and sharer; for example, two
                ' rows for code X with duration 24 and both flags False give one mapping row.
                dtMapProduct = dtTmpProduct.Clone
                For Each dr As DataRow In dtTmpProduct.Rows
                    Dim drProduct() As DataRow = dtMapProduct.Select("ProductCode = '" & dr("ProductCode") & "' and isnull(Duration,0) = " & IIf(IsDBNull(dr("Duration")) = True, 0, dr("Duration")) & " and Upgrade = " & dr("Upgrade") & " And Shearer = " & dr("Shearer") & "")
                    If drProduct.Length <= 0 Then
                        dtMapProduct.ImportRow(dr)
                    End If
                Next
            End If

            ' DataTable is a reference type, so the dialog edits this same dtMapProduct, and rows
            ' it gives a ProductTypeid above 0 count as mapped.
            Dim frmProductMap As New frmProductMap
            frmProductMap.dtProduct = dtProduct
            frmProductMap.dtMapProduct = dtMapProduct
            frmProductMap.iNetworkID = iNetworkID
            frmProductMap.ShowDialog(Me)

            For Each dr As DataRow In dtMapProduct.Select("ProductTypeid > 0")
                ' The mapped product's supplier code for the network's service provider is
                ' replaced with the new code entered in the dialog.
                Dim dr2() As DataRow = dtProductSupplierList.Select("ProductId = " & dr("ProductId") & " and SupplierID = " & NetworkServiceProvider & "")
                If dr2.Length > 0 Then
                    dr2(0)("SupplierProductCode") = dr("NewProductCode")
                End If

                Dim DrConnectionComponent() As DataRow = dsImportData.Tables(1).Select("ProductCode = '" & dr("ProductCode") & "'")
                For Each ConnectionComponent As DataRow In DrConnectionComponent
                    If Not dr("ProducttypeId") = 1 Or Not dr("ProducttypeId") = 5 Then
                        Dim DrProductTypeId() As DataRow = dsImportData.Tables(1).Select("ProductTypeid =" & dr("ProducttypeId"))
                        If Not DrProductTypeId Is Nothing AndAlso DrProductTypeId.Length > 0 Then
                            Dim drProductId() As DataRow = dsImportData.Tables(1).Select("Productid =" & dr("ProductId"))
                            If Not drProductId Is Nothing AndAlso drProductId.Length > 0 Then
                            End If

                        End If
                    End If
                Next
            Next
            ' After mapping, the grid is rebound and the flagged rows are re-validated through
            ' RefreshDataRow.
            Bind_data()
            RefreshDataRow()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
End Class
