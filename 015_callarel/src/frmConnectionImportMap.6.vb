' Takes a spreadsheet whose columns the user has mapped in the grid and turns it into a connection
' import, in dealer, prepay or network mode. The shared click handler runs in a fixed order: it
' confirms there is data and saves the mapping, checks the mandatory fields, then builds the
' mode's dataset and sends it to the web service oWS under a freshly requested reference. Finally
' it opens the follow-up import form for that reference. Option Compare Text makes every string
' "=" and "<>" below case-insensitive, including phone, field-name and event-type comparisons.
Option Compare Text

Imports System.Data.SqlClient
Imports Calritro.View.Common
Imports System.IO
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices

Partial Public Class frmConnectionImportMap
    Inherits callarel.frmBase
    ''' <summary>
    ''' One handler serves three buttons, and the button's Name decides behaviour later on:
    ''' btnImportLate and btnConnect queue a prepay file and return early, while btnImpot runs the
    ''' import and opens the follow-up form.
    ''' </summary>
    Private Sub btnImpot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpot.Click, btnImportLate.Click, btnConnect.Click

        Open_Event_If_notMap()

        ' Moving the current cell ends any cell edit still open, so a value just typed into the
        ' mapping row is in the cell's Value when the field check below reads it.
        If dgvMapData.Rows.Count > 0 Then
            dgvMapData.CurrentCell = dgvMapData.Rows(0).Cells(0)
        End If

        ' A grid with zero or one row counts as empty, so a lone row never starts an import.
        If dgvMapData.Rows.Count <= 1 Then
            mCommon.MsgBox("No record(s) to Import.", MsgBoxStyle.Exclamation, "salestar connect")
            Exit Sub
        End If
        ' The slow-validation warning only appears in prepay mode for btnConnect or btnImpot;
        ' btnImportLate skips it. The default button is No, so pressing Enter cancels.
        If rdoprepay.Checked = True AndAlso (CType(sender, Button).Name = btnConnect.Name OrElse CType(sender, Button).Name = btnImpot.Name) Then

            If MessageBox.Show("Validating the connections now will take time and also slow down the system for other users." & vbCrLf & "To validate and import offline, please click ‘No’ and use the ‘Validate and Import Later’ option." & vbCrLf & "Do you want to continue?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        ' The mapping must save successfully before anything is validated or sent; a False result
        ' stops the import with no message from this method.
        If btnSaveComponent_Click() = False Then Exit Sub

        ' The mandatory field list is keyed by 0 in dealer mode, -1 in prepay mode, or the
        ' selected network id otherwise.
        Dim tblField As System.Data.DataTable
        If radDealer.Checked = True Then
            tblField = oWS.ConnectionImportMandatoryFieldList(0, cSession.DealerCode).Tables(0)
        ElseIf rdoprepay.Checked = True Then
            tblField = oWS.ConnectionImportMandatoryFieldList(-1, cSession.DealerCode).Tables(0)
        Else
            tblField = oWS.ConnectionImportMandatoryFieldList(cmbNetwork.SelectedValue, cSession.DealerCode).Tables(0)
        End If
        Dim bFound As Boolean
        For Each drField As DataRow In tblField.Rows
            bFound = False
            ' Field 30 is only required in prepay mode with commission option 2. Because the
            ' ElseIf chain stops at this branch, field 30 is never checked in any other mode.
            If drField("MapfieldId") = 30 Then
                If rdoprepay.Checked = True AndAlso cmbCommissionIMPOpt.SelectedValue = 2 Then
                    For i As Integer = 0 To dgvMapData.ColumnCount - 1
                        ' The row at Rows.Count - 2 holds the mapping, with each cell's Val giving
                        ' the map field id chosen for that column. If none of its columns equals
                        ' the mandatory id, the import stops on the first missing field.
                        If Val(dgvMapData.Rows(dgvMapData.Rows.Count - 2).Cells(i).Value) = drField("MapfieldId") Then
                            bFound = True
                            Exit For
                        End If
                    Next i
                    If bFound = False Then
                        mCommon.MsgBox(drField("mapFieldName") & " is mandatory.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End If
                End If
            ElseIf radDealer.Checked = True And Not (fileDealerId > 0 And drField("MapfieldName") = "Dealer Code") Then
                bFound = False
                For i As Integer = 0 To dgvMapData.ColumnCount - 1
                    If Val(dgvMapData.Rows(dgvMapData.Rows.Count - 2).Cells(i).Value) = drField("MapfieldId") Then
                        bFound = True
                        Exit For
                    End If
                Next i
                If bFound = False Then
                    mCommon.MsgBox(drField("mapFieldName") & " is mandatory.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
            ElseIf radDealer.Checked = False Then
                bFound = False
                For i As Integer = 0 To dgvMapData.ColumnCount - 1
                    If Val(dgvMapData.Rows(dgvMapData.Rows.Count - 2).Cells(i).Value) = drField("MapfieldId") Then
                        bFound = True
                        Exit For
                    End If
                Next i
                If bFound = False Then
                    mCommon.MsgBox(drField("mapFieldName") & " is mandatory.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
            End If
        Next
        '---------------------------check mandatory fields---------------------------

        Dim sRef As String
        ' The reference is requested before the Try block and before the mode-specific checks, so
        ' an early Exit Sub below still happens after one was requested. Failures here are not
        ' caught by this handler's message box.
        sRef = oWS.GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, 28, cSession.DealerCode)

        Try
            ' Exit Sub inside the Try still runs the Finally block, so the normal cursor is
            ' restored on every path out.
            Me.Cursor = cSession.BusyMousePointer

            If radDealer.Checked = True Then
                CreateDatasetForDealer()
                Dim dsDealerStaff As New DataSet
                dsDealerStaff.Merge(DtImportdata)

                ' Rows with networkId 0 are those whose network could not be resolved, and the
                ' user must map them by hand before the insert.
                Dim drRows() As DataRow = dsDealerStaff.Tables(0).Select("networkId = 0")
                If drRows.Length > 0 Then                 ' Open network Map form only if network id is 0
                    tmpNetwork = Nothing
                    ' A fresh table with one row per distinct network name is built for the
                    ' mapping dialog, which fills NetworkID in place.
                    tmpNetwork = New DataTable
                    tmpNetwork.Columns.Add("NetworkID", Type.GetType("System.Int32"))
                    tmpNetwork.Columns.Add("NetworkName")
                    tmpNetwork.Columns.Add("Name", Type.GetType("System.Int32"))

                    For Each drr As DataRow In drRows
                        ' Single quotes are doubled for DataTable filter syntax, so a name A'B
                        ' becomes the literal 'A''B'. Matching is case-insensitive, so names
                        ' differing only in case share one row.
                        If tmpNetwork.Select("NetworkName ='" & drr("networkname").ToString.Replace("'", "''") & "'").Length <= 0 Then
                            Dim draNew As DataRow
                            draNew = tmpNetwork.NewRow
                            draNew("NetworkName") = drr("networkname")
                            tmpNetwork.Rows.Add(draNew)
                        End If
                    Next
                    Dim Fmap As New frmNetworkMapForConnectionImport
                    Fmap.dtNetwork = dtNetworkSelect
                    Fmap.TmpNetwork = tmpNetwork
                    Fmap.ShowDialog(Me)

                    ' If the dialog leaves any name with a null or 0 NetworkID, nothing is
                    ' inserted, even for names that were mapped.
                    If tmpNetwork.Select("isnull(NetworkId,0) = 0").Length > 0 Then
                        mCommon.MsgBox("Invalid network map.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    Else
                        For Each dr As DataRow In tmpNetwork.Rows
                            ' Each chosen id is copied back to every import row carrying that
                            ' network name before the dataset is sent.
                            Dim datrow1() As DataRow = dsDealerStaff.Tables(0).Select("networkName = '" & dr("networkName").ToString.Replace("'", "''") & "'")
                            For Each dr2 As DataRow In datrow1
                                dr2("NetworkId") = dr("NetworkId")
                            Next
                        Next
                    End If


                    oWS.DealerConnectionFileInsert(dsDealerStaff, sRef, cSession.DealerCode)

                Else
                    oWS.DealerConnectionFileInsert(dsDealerStaff, sRef, cSession.DealerCode)
                End If



            ElseIf rdoprepay.Checked = True Then
                ' A network is required in prepay mode, and commission options 2 and 3 also need a
                ' statement reference.
                If cmbNetwork.SelectedValue <= 0 Then
                    mCommon.MsgBox("Please select a network.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                ElseIf (cmbCommissionIMPOpt.SelectedValue = 2 OrElse cmbCommissionIMPOpt.SelectedValue = 3) AndAlso txtref.Text.Trim.Length = 0 Then
                    mCommon.MsgBox("Please Enter Statement Reference.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                Else
                    CreateDatasetForPrePay()

                    ' The returned dataset supplies the tblPrepayConnectionFile, detail and
                    ' commission detail tables that the new rows are added to.
                    Dim DtStmtPrepay As DataSet = oWS.PrepayConnectionFileList(-1, cSession.DealerCode)
                    Dim dr As DataRow = DtStmtPrepay.Tables("tblPrepayConnectionFile").NewRow
                    ' The row is added to its table before its columns are filled, so each value
                    ' is checked against the column as it is assigned.
                    DtStmtPrepay.Tables("tblPrepayConnectionFile").Rows.Add(dr)
                    dr("ImportRef") = sRef
                    dr("Filename") = sXlsFileName
                    dr("NetworkID") = cmbNetwork.SelectedValue
                    dr("FileImporttedDateTime") = Date.Now
                    dr("FileImporttedEmployeeID") = cSession.LogedInEmployeeID
                    dr("bRunbyService") = 0
                    dr("CommissionReconciliationOptionID") = cmbCommissionIMPOpt.SelectedValue
                    ' The statement header fields are only filled for options 2 and 3, matching
                    ' the reference check above.
                    If cmbCommissionIMPOpt.SelectedValue = 2 OrElse cmbCommissionIMPOpt.SelectedValue = 3 Then
                        dr("StatementReference") = txtref.Text.Trim
                        dr("StatementDescription") = txtdesc.Text.Trim
                        dr("BillingDate") = dtpBillingDate.Value.Date
                        dr("CutoffDate") = dtpCutoffDate.Value.Date
                        dr("PeriodFromDate") = dtpPFromDate.Value.Date
                        dr("PeriodToDate") = dtpPToDate.Value.Date

                    End If

                    ' i numbers only the detail rows kept by the filter, starting at 1, and is
                    ' also the key used to find each row's commission lines.
                    Dim i As Integer = 1

                    ' Rows with a blank phone number, or with a null or 1/1/1800 connection date,
                    ' are skipped and take no number.
                    For Each dr1 As DataRow In DtImportdata.Select("isnull(Phonenumber,'') <> ''  and isnull(ConnectionDate,'1/1/1800') <> '1/1/1800'")
                        Dim drdetailrow As DataRow = DtStmtPrepay.Tables("tblPrepayConnectionFileDetails").NewRow
                        DtStmtPrepay.Tables("tblPrepayConnectionFileDetails").Rows.Add(drdetailrow)
                        drdetailrow("FileRowNumber") = i
                        ' A tariff selection of 0 stores DBNull rather than 0.
                        drdetailrow("TariffID") = IIf(cmbTariff.SelectedValue = 0, DBNull.Value, cmbTariff.SelectedValue)
                        drdetailrow("PhoneNumber") = dr1("Phonenumber")
                        drdetailrow("SupplierTariffCode") = dr1("TariffProductCode")
                        drdetailrow("SIMSerialNumber") = dr1("SimSerial")
                        drdetailrow("IMEI") = dr1("IMEI")
                        drdetailrow("ConnectionDate") = dr1("ConnectionDate")
                        drdetailrow("DisconnectionDate") = dr1("DisconnectionDate")

                        If cmbCommissionIMPOpt.SelectedValue = 2 Then
                            If DtImportdataCommission IsNot Nothing Then
                                ' Only commissions above zero are copied, and the link is stored
                                ' negated: detail row 3 gets PrepayConnectionFileDetailsID -3 on
                                ' its commission rows.
                                For Each DtRowdet As DataRow In DtImportdataCommission.Select("isnull(Commission,0) > 0 and PrepayConnectionFileDetailsID = " & i)
                                    Dim drdetailCommrow As DataRow = DtStmtPrepay.Tables("tblPrepayConnectionFileCommissionDetail").NewRow
                                    DtStmtPrepay.Tables("tblPrepayConnectionFileCommissionDetail").Rows.Add(drdetailCommrow)
                                    drdetailCommrow("PrepayConnectionFileDetailsID") = i * -1
                                    drdetailCommrow("CommissionName") = DtRowdet("CommissionName")
                                    drdetailCommrow("CommissionValue") = DtRowdet("Commission")
                                Next
                            End If
                        End If
                        i = i + 1
                    Next
                    ' btnImportLate calls the insert with (True, False) and btnConnect with
                    ' (False, True). Both then reset the form, reselect prepay and return without
                    ' opening the follow-up form.
                    If CType(sender, Button).Name = btnImportLate.Name Then
                        oWS.PrepayConnectionFileInsert(DtStmtPrepay, True, False, cSession.DealerCode)
                        mCommon.MsgBox("File is added to import in normal schedule time.", MsgBoxStyle.Information, "salestar connect")
                        btnCancel_Click(Nothing, Nothing)
                        rdoprepay.Checked = True
                        Exit Sub
                    ElseIf CType(sender, Button).Name = btnConnect.Name Then
                        oWS.PrepayConnectionFileInsert(DtStmtPrepay, False, True, cSession.DealerCode)
                        mCommon.MsgBox("File is added to import immediately.", MsgBoxStyle.Information, "salestar connect")
                        btnCancel_Click(Nothing, Nothing)
                        rdoprepay.Checked = True
                        Exit Sub
                    End If


                    ' Only btnImpot reaches this overload without flags, and afterwards the prepay
                    ' follow-up form.
                    oWS.PrepayConnectionFileInsert(DtStmtPrepay, cSession.DealerCode)
                End If

            Else
                ' Network values 4, 5 and 3 each get their own preparation and insert call. Any
                ' other value builds the dataset, sends nothing, and still opens the follow-up
                ' form.
                CreateDataset()
                If cmbNetwork.SelectedValue = 4 Then
                    Dim DtImportdataOrange As New DataSet
                    DtImportdataOrange.Merge(DtImportdata)
                    DtImportdataOrange = oWS.OrangeConnectionFileInsert(DtImportdataOrange, sRef, cSession.DealerCode)
                ElseIf cmbNetwork.SelectedValue = 5 Then
                    ' A contract number shared by rows with different phone numbers marks all of
                    ' them Shearer = True. For example, contract C1 with phones A and B flags both
                    ' rows, while C1 appearing twice with phone A flags neither.
                    For Each dr As DataRow In DtImportdata.Select("Phonenumber <> '' and contractno <> '' ")
                        Dim drSH As DataRow() = DtImportdata.Select("contractno ='" & dr("contractno") & "'")
                        If drSH.Length > 0 Then
                            Dim sPhone As String = drSH(0)("PhoneNumber").ToString
                            For Each row As DataRow In drSH
                                If sPhone <> row("PhoneNumber") Then
                                    For Each dr2 As DataRow In drSH
                                        dr2("Shearer") = True
                                    Next
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                    ' Rows without a phone carry the units for a contract. Their munits, minus
                    ' "mins" ("500mins" becomes "500"), goes onto the rows of the contract's first
                    ' phone number, which become Shearer = False, and every other phone on that
                    ' contract becomes True. Because Select returns an array, the row can be
                    ' removed inside this loop.
                    For Each dr As DataRow In DtImportdata.Select("isnull(Phonenumber,'') = ''")
                        Dim drSH As DataRow() = DtImportdata.Select("Phonenumber <> '' and contractno = '" & dr("ContractNo") & "' and contractno <> ''")
                        If drSH.Length > 0 Then
                            For Each drunits As DataRow In DtImportdata.Select("Phonenumber <> '' and contractno = '" & dr("ContractNo") & "' and contractno <> '' and Phonenumber ='" & drSH(0)("Phonenumber").ToString & "'")
                                drunits("munits") = Replace(dr("munits").ToString, "mins", "")
                                drunits("Shearer") = False
                            Next
                            For Each drShearer As DataRow In DtImportdata.Select("Phonenumber <> '' and contractno = '" & dr("ContractNo") & "' and contractno <> '' and Phonenumber <>'" & drSH(0)("Phonenumber").ToString & "'")
                                drShearer("Shearer") = True
                            Next
                        End If
                        DtImportdata.Rows.Remove(dr)
                    Next

                    If Not IsNothing(dsFields) Then
                        ' For each mapped event type, every row sharing a phone number with a row
                        ' of that type gets bUpgrade set. When a phone has several mapped types,
                        ' the last dsFields row processed wins.
                        For Each dtr As DataRow In dsFields.Select("isnull(mapEventType,'') <> ''")
                            For Each dr As DataRow In DtImportdata.Select("EventType = '" & dtr("EventType") & "'")
                                For Each dr2 As DataRow In DtImportdata.Select("PhoneNumber = '" & dr("PhoneNumber") & "'")
                                    If dtr("mapEventType").ToString.Trim = "Connection (upgrade)" Then
                                        dr2("bUpgrade") = True
                                    Else
                                        dr2("bUpgrade") = False
                                    End If
                                Next
                            Next
                        Next
                    End If

                    Dim DtImportdataO2 As New DataSet
                    DtImportdataO2.Merge(DtImportdata)
                    DtImportdataO2 = oWS.TMobileConnectionFileInsert(DtImportdataO2, sRef, cSession.DealerCode)

                ElseIf cmbNetwork.SelectedValue = 3 Then
                    ' Only phones that appear more than once lose their rows containing "SHARE
                    ' MEMBER". Rows are marked first and removed in a second pass because removing
                    ' from Rows while enumerating it would break the loop.
                    For Each dr As DataRow In DtImportdata.Rows
                        Dim drRM() As DataRow = DtImportdata.Select("PhoneNumber = '" & dr("PhoneNumber") & "'")
                        If drRM.Length > 1 Then
                            For Each dr1 As DataRow In drRM
                                If InStr(UCase(dr1("ConnectionTypeDuration").ToString), "SHARE MEMBER") Then
                                    dr1("bRemove") = True
                                End If
                            Next
                        End If
                    Next
                    For Each dr As DataRow In DtImportdata.Select("bRemove = 1")
                        DtImportdata.Rows.Remove(dr)
                    Next

                    For Each dr As DataRow In DtImportdata.Rows
                        ' The first matching term wins, checked in the order 12, 18, 24, 36. Text
                        ' with none of them leaves Duration unchanged.
                        If InStr(UCase(dr("ConnectionTypeDuration").ToString), "12 MONTH") Then
                            dr("Duration") = "12"
                        ElseIf InStr(UCase(dr("ConnectionTypeDuration").ToString), "18 MONTH") Then
                            dr("Duration") = "18"
                        ElseIf InStr(UCase(dr("ConnectionTypeDuration").ToString), "24 MONTH") Then
                            dr("Duration") = "24"
                        ElseIf InStr(UCase(dr("ConnectionTypeDuration").ToString), "36 MONTH") Then
                            dr("Duration") = "36"
                        End If
                    Next

                    If Not IsNothing(dsFields) Then
                        For Each dtr As DataRow In dsFields.Select("isnull(mapEventType,'') <> ''")
                            For Each dr As DataRow In DtImportdata.Select("EventType = '" & dtr("EventType") & "'")
                                For Each dr2 As DataRow In DtImportdata.Select("PhoneNumber = '" & dr("PhoneNumber") & "'")
                                    If dtr("mapEventType").ToString.Trim = "Connection (upgrade)" Then
                                        dr2("bUpgrade") = True
                                    Else
                                        dr2("bUpgrade") = False
                                    End If
                                Next
                            Next
                        Next
                    End If

                    If Not IsNothing(dsFields) Then
                        For Each dtr As DataRow In dsFields.Select("isnull(mapEventType,'') <> ''")
                            For Each dr As DataRow In DtImportdata.Select("EventType = '" & dtr("EventType") & "'")
                                ' For mapped "Add-On" events, the add-on code replaces both the
                                ' tariff and handset product codes.
                                If dtr("mapEventType").ToString.Trim = "Add-On" Then
                                    dr("TariffProductCode") = dr("AddonProductCode")
                                    dr("HandsetProductCode") = dr("AddonProductCode")
                                End If
                            Next
                        Next
                    End If

                    For Each dr As DataRow In DtImportdata.Rows
                        ' The last name is appended after a space, so a blank LastName leaves a
                        ' trailing space in UserName.
                        dr("UserName") = dr("UserName").ToString & " " & dr("LastName").ToString
                    Next

                    Dim DtimpThree As New DataSet
                    DtimpThree.Merge(DtImportdata)
                    DtimpThree = oWS.ThreeConnectionFileInsert(DtimpThree, sRef, cSession.DealerCode)

                End If

            End If

            ' The follow-up form receives the reference just inserted. Dealer imports pass network
            ' id 0, and network imports pass the selected network.
            If rdoprepay.Checked = True Then
                Dim fImport As New frmPrepayConnectionImport
                fImport.StartPosition = FormStartPosition.CenterParent
                fImport.FileRefNo = sRef
                fImport.ShowDialog(Me)
            Else
                Dim fImport As New frmConnectionImportNew
                fImport.StartPosition = FormStartPosition.CenterParent
                If radDealer.Checked = True Then
                    fImport.iNetworkID = 0
                Else
                    fImport.iNetworkID = cmbNetwork.SelectedValue
                End If

                fImport.FileRefNo = sRef
                fImport.ShowDialog(Me)
            End If

        Catch ex As Exception
            ' Server type-conversion errors usually mean the mapping does not fit the file, so
            ' they get a friendlier message; any other error text is shown as is.
            If InStr(ex.Message, "Error converting data type") > 0 Then
                mCommon.MsgBox("Configuration settings doesn't match with the selected file.", MsgBoxStyle.Critical, "salestar connect")
            Else
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            End If
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try


    End Sub

End Class
