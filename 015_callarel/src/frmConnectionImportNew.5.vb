' Commits a reviewed connection import and reports how many rows failed and how many succeeded.
' With chkProcess checked, btnConnect_Click sends the whole import dataset to the web service in
' one UpdateConnection call. Otherwise it walks the ready rows one by one: for each it loads the
' connection detail into the shared dsConnection field, fills it through SetConnectionData and
' SetConnectionComponentData, saves it, and disconnects it where the row asks. SetConnectionData
' also sets the form-level iServiceProviderID, which later component rows and
' Get_ConectionDefinition read. Option Compare Text makes string comparisons such as Note = ""
' case-insensitive.
Option Compare Text

Imports System.Data.Common
Imports System.IO
Imports System.Web.HttpServerUtility
Imports System.linq
Imports callarel.WinResourceFile
Imports Calritro.View.Common

Partial Public Class frmConnectionImportNew
    Inherits frmBase

    ''' <summary>
    ''' Confirms discrepancies, runs the import in bulk or row by row, then reloads the lookup
    ''' tables from the cache and the service and rebinds the grid. It closes the form only when no
    ''' non-distributor row is left in error.
    ''' </summary>
    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click
     
        Try
            Dim bProcess As Boolean = False

            ' Only error rows that are not distributor connections count as discrepancies.
            ' Answering No stops before anything is sent.
            If dsImportData.Tables(0).Select("bError = 1 and bDistributorConnection = 0").Length > 0 Then
                If mCommon.MsgBox("Are you sure you want to continue import with " & _
                dsImportData.Tables(0).Select("bError = 1 and bDistributorConnection = 0").Length & " discrepancies ? ", _
                MsgBoxStyle.YesNo + MsgBoxStyle.Information, "salestar connect") = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If

            Me.Cursor = Cursors.WaitCursor

            bProcess = chkProcess.Checked

            If bProcess Then
                Dim oDataSetConnectionDefinition As DataSet
                Dim oDataSetProduct As DataSet

                oDataSetConnectionDefinition = New DataSet
                oDataSetProduct = New DataSet
                oDataSetConnectionDefinition.Merge(dtConnectionDefinition)
                oDataSetProduct.Merge(dtProduct)
                ' The image column is taken off before the dataset goes to the service. It is
                ' rebuilt on the returned dataset below, with a non-null default image, so the
                ' grid still finds it.
                dsImportData.Tables(0).Columns.Remove("ItemImage")
                dsImportData = Common.oWS.UpdateConnection(dsImportData, NetworkServiceProvider, cSession.LogedInEmployeeID, cSession.LogedInSiteID, _
                    cSession.DealerCode, oDataSetConnectionDefinition, iNetworkID, cSession.dsCache, oDataSetProduct, cSession.LogedInCountryID)
                Dim dcStatus As DataColumn
                dcStatus = New DataColumn("ItemImage")
                dcStatus.DataType = System.Type.GetType("System.Object")
                dcStatus.AllowDBNull = False
                dcStatus.DefaultValue = WinResourceFile.ss_sub_disconnected_clawback_16
                dsImportData.Tables(0).Columns.Add(dcStatus)
            Else
                ' The bError = 0 and distributor tests bind to every row. The last group then
                ' admits rows with no error text, rows whose error begins with "Commission", and
                ' any ported row.
                Dim drImport() As DataRow = dsImportData.Tables(0).Select("bError = 0  and isnull(bDistributorConnection,0) = 0 and ((isnull(error,'') = '' or isnull(error,'') Like 'Commission%' ) or isnull(PortedConnectionID,0) > 0)")

                For Each drowImport As DataRow In drImport
                    ' Cleared per row. Every branch below reassigns it from ListConnectionDetail
                    ' before SetConnectionData reads dsConnection.Tables(1).
                    dsConnection = Nothing

                    ' The row's error text is appended to its note, with a space only when a note
                    ' already exists. For example, "" and "Commission missing" give "Commission
                    ' missing".
                    If drowImport("Note") = "" Then
                        drowImport("Note") = drowImport("Note") + drowImport("Error")
                    Else
                        drowImport("Note") = drowImport("Note") + " " + drowImport("Error")
                    End If

                    ' Ported rows only update the existing connection and never disconnect it. IIf
                    ' evaluates both arms, so reading the DBNull column here is harmless.
                    If IIf(IsDBNull(drowImport("PortedConnectionID")), 0, drowImport("PortedConnectionID")) > 0 Then
                        dsConnection = Common.oWS.ListConnectionDetail(drowImport("ConnectionId"), cSession.DealerCode)
                        If SetConnectionData(dsConnection.Tables(0), drowImport) Then
                            If SetConnectionComponentData(dsConnection.Tables(1), drowImport, dsConnection.Tables(0)) Then
                                dsConnection = Common.oWS.SaveConnectionOnly(dsConnection, cSession.DealerCode)
                            End If
                        End If
                    ElseIf IIf(IsDBNull(drowImport("bConnect")), True, drowImport("bConnect")) = False And IIf(IsDBNull(drowImport("ConnectionId")), 0, drowImport("ConnectionId")) > 0 Then
                        'if the connection is already imported , just call to disconnect 
                        Dim ar() As DataRow = dsImportData.Tables(1).Select("isnull(ProductID,0) > 0 and bManuallyAdded = 1 and ImportConnectionID = " & drowImport("ImportConnectionID"))
                        ' Only products flagged as manually added with a product ID are copied
                        ' onto the connection as new component rows before saving. The disconnect
                        ' below runs whether or not any were found.
                        If ar.Length > 0 Then
                            dsConnection = Common.oWS.ListConnectionDetail(drowImport("ConnectionId"), cSession.DealerCode)
                            If SetConnectionData(dsConnection.Tables(0), drowImport) Then
                                For Each dr As DataRow In ar
                                    Dim drNew As DataRow = dsConnection.Tables(1).NewRow
                                    drNew("ConnectionID") = drowImport("ConnectionID")
                                    drNew("ProductID") = dr("ProductID")
                                    drNew("Quantity") = 1
                                    ' iServiceProviderID was just set by SetConnectionData from
                                    ' the row's connection definition.
                                    drNew("CommissionProviderID") = iServiceProviderID
                                    drNew("ActivatedDate") = dr("ActivatedDate")
                                    drNew("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                    drNew("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                    drNew("bActive") = 1
                                    drNew("bReturned") = 0
                                    drNew("bManuallyAdded") = 1
                                    dsConnection.Tables(1).Rows.Add(drNew)
                                Next
                                dsConnection = Common.oWS.SaveConnectionOnly(dsConnection, cSession.DealerCode)
                            End If
                        End If
                        ' This branch never calls SetConnectionComponentData, so only the manual
                        ' products above are added before the disconnect.
                        Common.oWS.ConnectionDisconnect(True, drowImport("ConnectionId"), drowImport("DisconnectedDate"), 0, "", cSession.LogedInEmployeeID, Date.Now, cSession.DealerCode)
                    ElseIf IIf(IsDBNull(drowImport("bConnect")), True, drowImport("bConnect")) = False And Not IIf(IsDBNull(drowImport("ConnectionId")), 0, drowImport("ConnectionId")) > 0 Then
                        dsConnection = Common.oWS.ListConnectionDetail(drowImport("ConnectionId"), cSession.DealerCode)
                        If SetConnectionData(dsConnection.Tables(0), drowImport) Then
                            If SetConnectionComponentData(dsConnection.Tables(1), drowImport, dsConnection.Tables(0)) Then
                                dsConnection = Common.oWS.SaveConnectionOnly(dsConnection, cSession.DealerCode)
                                Common.oWS.ConnectionDisconnect(True, dsConnection.Tables(0).Rows(0)("ConnectionId"), drowImport("DisconnectedDate"), 0, "", cSession.LogedInEmployeeID, Date.Now, cSession.DealerCode) 
                            End If
                        End If
                    Else
                        ' Every remaining row (bConnect true or null) is created or updated and
                        ' saved without a disconnect.
                        dsConnection = Common.oWS.ListConnectionDetail(drowImport("ConnectionId"), cSession.DealerCode)
                        If SetConnectionData(dsConnection.Tables(0), drowImport) Then
                            If SetConnectionComponentData(dsConnection.Tables(1), drowImport, dsConnection.Tables(0)) Then
                                dsConnection = Common.oWS.SaveConnectionOnly(dsConnection, cSession.DealerCode)
                            End If
                        End If
                    End If
                Next
            End If

            ''refresh cache
            dtProduct = cSession.dsCache.Tables("tblProduct").Copy
            ' dtProduct is a copy. These three fields point at the cached tables themselves, so
            ' edits to them also change cSession.dsCache.
            dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
            dtConnectionDefinitionComponentProductClass = cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
            dtConnectionDefinitionComponent = cSession.dsCache.Tables("tblConnectionDefinitionComponent")
            dtProductSupplierList = Common.oWS.ProductSupplierList(0, cSession.DealerCode).Tables(0).Copy()
            dsDealerNetwork = Common.oWS.DealerNetworkList(cSession.DealerCode, 0)

            dtNetworkSelect = Common.oWS.NetworkSelect(0, cSession.DealerCode).Tables(0)
            dtProductClass = Common.oWS.ProductClassList(0, False, 0, cSession.DealerCode).Tables(0)

            dtCustomer = Common.oWS.SelectNetworkDealerForImport(cSession.DealerCode).Tables(0)

            ' Rebinding applies the current radio-button filter to the updated rows.
            Bind_data()
            ' The failure count covers only non-distributor errors. The success count is every
            ' bError = 0 row, including rows the loop skipped. For example, 3 and 7 show "3
            ' Connection(s) fail to import. 7 Connection(s) imported successfully."
            If dsImportData.Tables(0).Select("bError = 1 and bDistributorConnection = 0").Length > 0 Then
                btnProductMap.Enabled = False
                btnConnect.Enabled = False
                mCommon.MsgBox(dsImportData.Tables(0).Select("bError = 1 and bDistributorConnection = 0").Length & _
                " Connection(s) fail to import. " & dsImportData.Tables(0).Select("bError = 0").Length & " Connection(s) imported successfully.", MsgBoxStyle.Information, "salestar connect")
            Else
                mCommon.MsgBox(dsImportData.Tables(0).Select("bError = 0").Length & " Connection(s) imported successfully.", MsgBoxStyle.Information, "salestar connect")
                Me.Close()
            End If
        Catch ex As Exception
            ' Each row is saved with its own service call, so rows sent before an exception stay
            ' sent while the rest are left untouched.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            ' Runs on every exit, including the early Exit Sub and any exception.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all four filter radio buttons. It rebinds only after import data exists.
    ''' </summary>
    Private Sub radAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radDirectConnection.CheckedChanged, _
    radReadyToImport.CheckedChanged, radDiscrepancies.CheckedChanged, radAll.CheckedChanged
        If Not IsNothing(dsImportData) Then
            Bind_data()
        End If
    End Sub

    ''' <summary>
    ''' Returns False when the trackable detail is missing or either table is empty. It also returns
    ''' False, by default, when the save throws, after showing the message. On success
    ''' NewTrackableID takes the first returned item's ID.
    ''' </summary>
    Private Function updateNewHandsetTrackable() As Boolean
        Try
            If dsHandsetTrackableDetail Is Nothing Then
                Return False
            End If
            If dsHandsetTrackableDetail.Tables("tblTrackableItem") Is Nothing Or dsHandsetTrackableDetail.Tables("tblTrackableNumber") Is Nothing Then
                Return False
            End If
            If dsHandsetTrackableDetail.Tables("tblTrackableItem").Rows.Count = 0 Or dsHandsetTrackableDetail.Tables("tblTrackableNumber").Rows.Count = 0 Then
                Return False
            End If
            Dim dsTemp As DataSet = New DataSet
            Dim dsTemp2 As DataSet = New DataSet

            ' Merge copies each table into its own dataset, so the service receives items and
            ' numbers as separate arguments.
            dsTemp.Merge(dsHandsetTrackableDetail.Tables("tblTrackableItem"))
            dsTemp2.Merge(dsHandsetTrackableDetail.Tables("tblTrackableNumber"))
            ' The service result replaces the detail dataset, and its first item row supplies the
            ' new ID.
            dsHandsetTrackableDetail = Common.oWS.SaveTrackableItemsForDiscrepancy(dsTemp, dsTemp2, Nothing, cSession.DealerCode)
            NewTrackableID = dsHandsetTrackableDetail.Tables("tblTrackableItem").Rows(0)("TrackableItemID")
            Return True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' get connection definition from servcie provider included in the import file 
    ''' </summary>
    Private Function Get_ConectionDefinition(ByVal iProductID As Integer, Optional ByVal iSPID As Integer = 0) As Integer
        Dim dtCommission As DataTable
        ' dtCommission gets the same columns as the product-class table and keeps one row per
        ' service provider. For example, rows for providers 2, 2 and 7 keep the first 2 and the 7.
        dtCommission = dtConnectionDefinitionComponentProductClass.Clone
        ' Returns 0 when iProductID is not positive, and also when any lookup below throws,
        ' because the catch is empty.
        If iProductID > 0 Then
            Dim iProductClass As Integer

            ' Throws when the product is not in dtProduct; nothing catches it here.
            iProductClass = dtProduct.Select("ProductID=" & iProductID)(0)("ProductClassID")
            For Each drProductClass As DataRow In dtConnectionDefinitionComponentProductClass.Select("ProductClassID=" & iProductClass)
                If dtCommission.Select("ServiceProviderID=" & drProductClass("ServiceProviderID")).Length = 0 Then
                    dtCommission.ImportRow(drProductClass)
                End If
            Next
            ' The fallback writes the form-level field, so later calls keep using
            ' NetworkServiceProvider until something resets it.
            If iServiceProviderID = 0 Then
                iServiceProviderID = NetworkServiceProvider
            End If
            Try
                ' Deduplication above means a match is exactly one row.
                If dtCommission.Select("ServiceProviderID=" & iServiceProviderID).Length = 1 Then
                    Return dtCommission.Select("ServiceProviderID=" & iServiceProviderID)(0)("ConnectionDefinitionID")
                Else
                    'if no network servie provider found go for default servie provider
                    Dim dtNetworkServiceProvider As DataTable
                    ' Falls back to the default provider of the first collected row's network.
                    ' iServiceProviderID is overwritten, or the network provider is used when that
                    ' default is not positive.
                    dtNetworkServiceProvider = Common.oWS.NetworkServiceProviderList(0, cSession.DealerCode).Tables(0)
                    iServiceProviderID = dtNetworkServiceProvider.Select("NetworkID =" & dtCommission.Rows(0)("NetworkID"))(0)("DefaultServiceProviderID")
                    If iServiceProviderID > 0 Then
                        Return dtCommission.Select("ServiceProviderID=" & iServiceProviderID)(0)("ConnectionDefinitionID")
                    Else
                        Return dtCommission.Select("ServiceProviderID=" & NetworkServiceProvider)(0)("ConnectionDefinitionID")
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
    End Function
    ''' <summary>
    ''' Updates the first row of dtConnection when one exists, or else appends and fills a new row.
    ''' On any failure it returns False and writes bError and Error onto the import row, so callers
    ''' save only on True.
    ''' </summary>
    Private Function SetConnectionData(ByRef dtConnection As DataTable, ByVal drImport As DataRow) As Boolean
        Dim drowConnection As DataRow
        Dim drConnectionDefinition As DataRow

        Try
            ' An existing connection keeps its data. Only the username (when given), the appended
            ' note and the reference fields change.
            If dtConnection.Rows.Count > 0 Then
                drowConnection = dtConnection.Rows(0)
                If Not drImport("UserName").ToString = "" Then
                    drowConnection("UserName") = drImport("UserName").ToString
                End If
                drowConnection("Note") = drowConnection("Note") + " " + drImport("Note").ToString()

                If Not drImport("ReferenceNo").ToString = "" Then
                    ' Upgrades put the import reference into AlternativeReference and blank
                    ' Reference. Other rows do the reverse.
                    If IIf(IsDBNull(drImport("bUpgrade")), False, drImport("bUpgrade")) Then
                        drowConnection("Reference") = ""
                        drowConnection("AlternativeReference") = drImport("ReferenceNo")
                    Else
                        drowConnection("Reference") = drImport("ReferenceNo")
                        drowConnection("AlternativeReference") = ""
                    End If
                End If

                ' Val reads the leading number of the text, so "12abc" gives 12, while empty or
                ' non-numeric text gives 0 and is reported as an error.
                Dim iConnectionDefinitionID As Integer = Val(drImport("ConnectionDefinitionID").ToString)
                If iConnectionDefinitionID > 0 Then
                    ' If the ID is not in dtConnectionDefinition, Select returns nothing and
                    ' indexing (0) throws. The catch then returns False and sets bError on the
                    ' import row.
                    drConnectionDefinition = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                    ' Stored at form level for the component rows built by the caller.
                    iServiceProviderID = drConnectionDefinition("ServiceProviderID")
                Else
                    drImport("bError") = 1
                    drImport("Error") = "Connection definition cannot be found."
                    Return False
                End If

            Else
                ' The row is added before it is filled, so the table keeps a partly filled row
                ' when this returns False.
                drowConnection = dtConnection.NewRow()
                dtConnection.Rows.Add(drowConnection)

                drowConnection("ConnectionID") = drImport("ConnectionID")

                drowConnection("SaleOrderID") = DBNull.Value
                ' Cleared so a failed lookup below cannot leave the previous row's provider in
                ' place.
                iServiceProviderID = 0
                Dim iConnectionDefinitionID As Integer = Val(drImport("ConnectionDefinitionID").ToString)
                If iConnectionDefinitionID > 0 Then
                    drConnectionDefinition = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                    iServiceProviderID = drConnectionDefinition("ServiceProviderID")
                Else
                    drImport("bError") = 1
                    drImport("Error") = "Connection definition cannot be found."
                    Return False
                End If

                ' Dealer, definition, type and prepay all come from the mapped dealer and the
                ' resolved definition row.
                drowConnection("DealerID") = drImport("MapedDealerId")
                drowConnection("ConnectionDefinitionID") = drConnectionDefinition("ConnectionDefinitionID")
                drowConnection("ConnectionTypeID") = drConnectionDefinition("ConnectionTypeID")
                drowConnection("bPrePay") = drConnectionDefinition("bPrePay")


                drowConnection("CustomerID") = DBNull.Value
                drowConnection("SiteID") = cSession.LogedInSiteID
                drowConnection("EmployeeID") = cSession.LogedInEmployeeID
                drowConnection("bActive") = 1
                drowConnection("ConnectionStatusID") = 3
                drowConnection("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                drowConnection("CreditCheckReference") = ""

                If IIf(IsDBNull(drImport("bUpgrade")), False, drImport("bUpgrade")) Then
                    drowConnection("Reference") = ""
                    drowConnection("AlternativeReference") = drImport("ReferenceNo")
                Else
                    drowConnection("Reference") = drImport("ReferenceNo")
                    drowConnection("AlternativeReference") = ""
                End If

                ' Ten-character numbers get a leading 0, so "1234567890" gives "01234567890".
                ' Twelve-character trimmed numbers drop their first two characters first, so
                ' "991234567890" gives the same result. Any other length is stored as given.
                If drImport("PhoneNumber").ToString.Length = 10 Then
                    drowConnection("PhoneNumber") = "0" + drImport("PhoneNumber").ToString
                ElseIf drImport("PhoneNumber").ToString.Trim.Length = 12 Then
                    drowConnection("PhoneNumber") = "0" + Mid(drImport("PhoneNumber").ToString.Trim, 3, 12)
                Else
                    drowConnection("PhoneNumber") = drImport("PhoneNumber")
                End If

                drowConnection("ExistingPhoneNumberForPort") = ""
                If Not drImport("PACNumber") Is Nothing Then
                    drowConnection("PACNumber") = drImport("PACNumber").ToString
                End If

                drowConnection("PACExpiryDate") = DBNull.Value
                drowConnection("PortEstimatedActivationDate") = DBNull.Value
                drowConnection("ExistingPhoneNumberForUpgrade") = ""
                drowConnection("UserName") = drImport("UserName").ToString

                ' Prepay connections get no renewal date.
                If drConnectionDefinition("bPrePay") Then
                    drowConnection("RenewalDate") = DBNull.Value
                Else
                    ' Renews Duration months after ConnectedDate. An empty duration is 0 months,
                    ' so renewal falls on the connection date itself.
                    drowConnection("RenewalDate") = DateAdd(DateInterval.Month, Val(drImport("Duration").ToString), drImport("ConnectedDate"))
                End If

                ' Billing starts three days after the connection date.
                drowConnection("BillingDate") = DateAdd(DateInterval.Day, 3, drImport("ConnectedDate"))

                drowConnection("RegisteredDate") = DBNull.Value
                drowConnection("ActivatedDate") = drImport("ConnectedDate")
                drowConnection("MainTariffID") = DBNull.Value

                drowConnection("Note") = drImport("Note").ToString
            End If

            ' Commission applies to new and existing connections alike. It writes to the shared
            ' dsConnection.Tables(1), not to the parameter, so the caller must have set
            ' dsConnection first.
            If IIf(IsDBNull(drImport("CommissionReference")), "", drImport("CommissionReference")) <> "" Then
                BindConnectionComponentCommission(drowConnection("ConnectionID"), dsConnection.Tables(1), drImport("CommissionProductID"), _
                drImport("ConnectedDate"), drImport("MapedDealerId"), drImport("CommissionMargin"), drImport("CommissionAmount"), _
                drImport("CommissionRule"), drImport("CommissionReference"))
            End If

            Return True
        Catch ex As Exception
            drImport("bError") = 1
            drImport("Error") = ex.Message
            Return False
        End Try
    End Function


End Class
