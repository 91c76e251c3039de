' Turns the user's column mapping on dgvMapData into a typed import table, and builds the grid
' rows and event-type lists that the mapping depends on. AddMapToCells appends three rows after
' the file data: a blank row, a row of combo boxes whose values are map field IDs, and an empty
' trailing row. CreateDatasetForDealer later reads that combo row at RowCount - 2 to decide which
' column feeds which field, and emits one DtImportdata row per product column of each data row.
' Open_Event_If_notMap and Open_Event fill the shared dsFields table of event-type mappings only
' when it is still Nothing, so later calls reuse it, and Open_Event also shows it for editing.
' Option Compare Text makes every = and <> string test here case-insensitive, so "contract"
' matches "Contract".
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmConnectionImportMap
    Inherits callarel.frmBase

#Region "#Dataset"

    ''' <summary>
    ''' Rebuilds DtImportdata from the grid and its column mappings. Any exception ends the build
    ''' and is passed on to the caller, which shows it and stops the import.
    ''' </summary>
    Private Sub CreateDatasetForDealer()

        Try
            DtImportdata = Nothing
            ' The table is recreated on every call, so rows from an earlier build never carry
            ' over; columns added by name only hold strings.
            DtImportdata = New DataTable("tblImportData")
            DtImportdata.Columns.Add("DealerID")
            DtImportdata.Columns.Add("ProductCode")
            DtImportdata.Columns.Add("ProductType")
            DtImportdata.Columns.Add("IMEI")
            DtImportdata.Columns.Add("SimSerial")
            DtImportdata.Columns.Add("PhoneNumber")
            DtImportdata.Columns.Add("CustomerName")
            DtImportdata.Columns.Add("DealerReference")
            DtImportdata.Columns.Add("AgreementNo")
            DtImportdata.Columns.Add("EventType")
            DtImportdata.Columns.Add("ProductName")
            DtImportdata.Columns.Add("DealerName")
            DtImportdata.Columns.Add("NetworkName")
            DtImportdata.Columns.Add("UserName")
            ' Typed columns accept DBNull, so a row with no network, date or commission value can
            ' still be added.
            Dim colNetworkID As New DataColumn("NetworkID")
            colNetworkID.DataType = Type.GetType("System.Int32")
            colNetworkID.AllowDBNull = True
            colNetworkID.DefaultValue = DBNull.Value
            DtImportdata.Columns.Add(colNetworkID)

            Dim colConnectionDate As New DataColumn("ConnectionDate")
            colConnectionDate.DataType = Type.GetType("System.DateTime")
            colConnectionDate.AllowDBNull = True
            colConnectionDate.DefaultValue = DBNull.Value
            DtImportdata.Columns.Add(colConnectionDate)

            Dim colDisConnectionDate As New DataColumn("DisconnectionDate")
            colDisConnectionDate.DataType = Type.GetType("System.DateTime")
            colDisConnectionDate.AllowDBNull = True
            colDisConnectionDate.DefaultValue = DBNull.Value
            DtImportdata.Columns.Add(colDisConnectionDate)

            Dim colbUpgrade As New DataColumn("bUpgrade")
            colbUpgrade.DataType = Type.GetType("System.Boolean")
            colbUpgrade.AllowDBNull = True
            ' Unlike the other typed columns, bUpgrade sets no DefaultValue, but every emitted row
            ' assigns it 1 or 0 anyway.
            DtImportdata.Columns.Add(colbUpgrade)
            DtImportdata.Columns.Add("CommissionProductCode")
            DtImportdata.Columns.Add("CommissionProductName")
            DtImportdata.Columns.Add("CommissionReference")

            Dim colCommissionAmount As New DataColumn("CommissionAmount")
            ' Commission amount and margin are whole-number columns, so the Double that Val
            ' returns is converted when it is stored.
            colCommissionAmount.DataType = Type.GetType("System.Int64")
            colCommissionAmount.AllowDBNull = True
            colCommissionAmount.DefaultValue = DBNull.Value
            DtImportdata.Columns.Add(colCommissionAmount)

            Dim colCommissionMargin As New DataColumn("CommissionMargin")
            colCommissionMargin.DataType = Type.GetType("System.Int64")
            colCommissionMargin.AllowDBNull = True
            colCommissionMargin.DefaultValue = DBNull.Value
            DtImportdata.Columns.Add(colCommissionMargin)

            Dim colCommissionRule As New DataColumn("CommissionRule")
            colCommissionRule.DataType = Type.GetType("System.Int32")
            colCommissionRule.AllowDBNull = True
            colCommissionRule.DefaultValue = DBNull.Value
            DtImportdata.Columns.Add(colCommissionRule)

            Dim colCountryID As New DataColumn("CountryID")
            colCountryID.DataType = Type.GetType("System.Int32")
            colCountryID.AllowDBNull = True
            colCountryID.DefaultValue = DBNull.Value
            DtImportdata.Columns.Add(colCountryID)
            DtImportdata.Columns.Add("PACNo")

            ' Data rows stop before the last three grid rows: the blank separator row, the row
            ' holding each column's chosen map field ID, and the empty row AddMapToCells appends
            ' after it. Adding or removing a trailing row shifts every index that relies on this.
            For i = 0 To dgvMapData.RowCount - 4

                ' Per-row values start empty on each pass, so a field with no mapped column stays
                ' Nothing (or "" for the few initialised that way) instead of carrying over from
                ' the previous row.
                Dim dealerid As String = Nothing
                Dim NetworkName As String = ""
                Dim IMEI As String = Nothing
                Dim ProductCode As String = Nothing
                Dim CustomerName As String = Nothing
                Dim AgreementNo As String = Nothing
                Dim EventType As String = Nothing
                Dim UserName As String = Nothing
                Dim DealerName1 As String = Nothing
                Dim DealerrefrenceN As String = ""
                Dim DealerCode As String = ""
                ' These two have no initializer, and VB keeps such loop locals across iterations;
                ' they only stay at the default Date when no column maps to 8 or 9, since a mapped
                ' column assigns them on every row.
                Dim ConnectionDate As Date
                Dim Disconnectiondate As Date
                Dim sim As String = Nothing
                Dim PhoneNumber As String = Nothing
                Dim cproductname As String = Nothing
                Dim cproductcode As String = Nothing
                Dim creference As String = Nothing
                Dim camount As String = Nothing
                Dim cmargin As String = Nothing
                Dim crule As String = Nothing
                Dim pacno As String = Nothing

                ' File-level dealer settings seed every row; a column mapped to 25 or 6 then
                ' supplies the name or code used below.
                dealerid = fileDealerId
                DealerName1 = fileDealerName
                DealerrefrenceN = fileDealerReference

                ' First pass over the columns collects this row's values by the map ID chosen for
                ' each column. If two columns carry the same ID, the later column wins.
                For j = 0 To dgvMapData.ColumnCount - 1
                    ' A column whose ID is not listed here contributes nothing to the shared
                    ' values.
                    Select Case Val(dgvMapData.Rows(dgvMapData.RowCount - 2).Cells(j).Value)

                        Case 3
                            ' ToString on the cell value expects the data cell to hold a value; a
                            ' DBNull cell gives an empty string.
                            IMEI = dgvMapData.Rows(i).Cells(j).Value.ToString
                        Case 4
                            sim = dgvMapData.Rows(i).Cells(j).Value.ToString
                        Case 5
                            ' Spaces, dashes and brackets are stripped first, e.g. "(12)
                            ' 3456-7890" becomes "1234567890", which has length 10 and so is
                            ' stored as "01234567890".
                            Dim noFormat = dgvMapData.Rows(i).Cells(j).Value.ToString().Replace(" ", "")
                            noFormat = noFormat.Replace("-", "")
                            noFormat = noFormat.Replace(")", "")
                            noFormat = noFormat.Replace("(", "")
                            If noFormat.Length = 10 Then
                                PhoneNumber = "0" & noFormat
                            ElseIf noFormat.Length = 12 Then
                                ' For 12 digits the first two are dropped before the 0 is added:
                                ' "441234567890" gives Mid from position 3, "1234567890", then
                                ' "01234567890". Any other length is kept as stripped.
                                PhoneNumber = "0" & Mid(noFormat, 3, 12)
                            Else
                                PhoneNumber = noFormat
                            End If

                        Case 8
                            If dgvMapData.Rows(i).Cells(j).Value.ToString.Trim = "" Then
                                ' A blank connection date cell becomes the current time; a column
                                ' left unmapped leaves ConnectionDate at its default Date instead.
                                ConnectionDate = Date.Now
                            Else
                                ConnectionDate = SetValidDateFormat(CStr(dgvMapData.Rows(i).Cells(j).Value))
                            End If
                        Case 9
                            If dgvMapData.Rows(i).Cells(j).Value.ToString.Trim = "" Then
                                ' Nothing here is the default Date value, which later makes the
                                ' row's EventType "Connect ".
                                Disconnectiondate = Nothing
                            Else
                                Disconnectiondate = SetValidDateFormat(CStr(dgvMapData.Rows(i).Cells(j).Value))
                            End If
                        Case 18
                            AgreementNo = dgvMapData.Rows(i).Cells(j).Value.ToString.Trim
                        Case 21
                            CustomerName = dgvMapData.Rows(i).Cells(j).Value.ToString.Trim
                        Case 23
                            NetworkName = dgvMapData.Rows(i).Cells(j).Value.ToString.Trim
                        Case 26
                            EventType = dgvMapData.Rows(i).Cells(j).Value.ToString.Trim
                        Case 24
                            ProductCode = dgvMapData.Rows(i).Cells(j).Value.ToString.Trim
                        Case 6
                            DealerCode = dgvMapData.Rows(i).Cells(j).Value.ToString.Trim
                        Case 25
                            DealerName1 = dgvMapData.Rows(i).Cells(j).Value.ToString.Trim
                        Case 10
                            UserName = dgvMapData.Rows(i).Cells(j).Value.ToString.Trim
                        Case 27
                            cproductcode = dgvMapData.Rows(i).Cells(j).Value.ToString.Trim
                        Case 28
                            cproductname = dgvMapData.Rows(i).Cells(j).Value.ToString.Trim
                        Case 29
                            creference = dgvMapData.Rows(i).Cells(j).Value.ToString.Trim
                        Case 30
                            camount = dgvMapData.Rows(i).Cells(j).Value.ToString.Trim
                        Case 31
                            cmargin = dgvMapData.Rows(i).Cells(j).Value.ToString.Trim
                        Case 32
                            crule = dgvMapData.Rows(i).Cells(j).Value.ToString.Trim
                        Case 33
                            pacno = dgvMapData.Rows(i).Cells(j).Value.ToString.Trim
                    End Select
                Next
                ' Second pass: only columns mapped to 2, 11, 12 or 22 produce a row, so a grid row
                ' with several product columns yields several import rows sharing the same IMEI,
                ' customer, dealer and date values.
                For j = 0 To dgvMapData.ColumnCount - 1
                    ' NewRow is called for every column, but a row is only stored by the Rows.Add
                    ' inside a matching case.
                    Dim drImportData As DataRow = DtImportdata.NewRow
                    Dim hdrcode As Double = Val(dgvMapData.Rows(dgvMapData.RowCount - 2).Cells(j).Value)
                    Select Case hdrcode

                        Case 2 ' product code condition
                            drImportData("DealerID") = dealerid
                            ' The name from the column mapped to 23 is matched on Name with quotes
                            ' doubled for the filter syntax, e.g. O'Brien becomes 'O''Brien'; with
                            ' no match NetworkID is 0, not DBNull.
                            Dim network As DataRow() = dtNetworkSelect.Select("Name ='" & NetworkName.Replace("'", "''") & "'")


                            If network.Length > 0 Then

                                drImportData("NetworkID") = network(0)("NetworkId")
                            Else

                                drImportData("NetworkID") = 0
                            End If
                            drImportData("NetworkName") = NetworkName
                            drImportData("ProductCode") = dgvMapData.Rows(i).Cells(j).Value
                            ' ProductType depends on the mapped event type: 2 for Contract in any
                            ' case, 3 for anything else, including when no column maps to 26.
                            ' Columns mapped to 11, 12 and 22 give 1, 5 and DBNull instead.
                            drImportData("ProductType") = IIf(EventType = "Contract", 2, 3)
                            drImportData("CountryID") = Calritro.View.Common.cSession.CountryID
                            drImportData("CommissionProductName") = cproductname
                            drImportData("CommissionProductCode") = cproductcode
                            drImportData("CommissionReference") = creference
                            ' Val keeps only the leading number, so "150 units" stores 150 and an
                            ' empty string stores 0 rather than DBNull.
                            drImportData("CommissionAmount") = Val(camount)
                            drImportData("CommissionMargin") = Val(cmargin)
                            drImportData("CommissionRule") = Val(crule)

                            drImportData("IMEI") = IMEI
                            drImportData("SimSerial") = sim
                            drImportData("PhoneNumber") = PhoneNumber
                            drImportData("CustomerName") = CustomerName
                            drImportData("UserName") = UserName
                            drImportData("AgreementNo") = AgreementNo
                            ' bUpgrade is 1 only when the mapped event type reads Upgrade,
                            ' ignoring case.
                            drImportData("bUpgrade") = IIf(EventType = "Upgrade", 1, 0)
                            ' With a positive file-level dealer, the name and reference come from
                            ' the file settings, though a column mapped to 25 still overrides the
                            ' name. Otherwise they are read from the columns mapped to 25 and to
                            ' 6 (Dealer Code).
                            If IIf(IsDBNull(fileDealerId), 0, fileDealerId) > 0 Then
                                ' This branch expects fileDealerName to be set, since ToString on
                                ' Nothing throws; the other branch uses & "" so Nothing becomes an
                                ' empty string.
                                drImportData("Dealername") = DealerName1.ToString
                                drImportData("DealerReference") = DealerrefrenceN
                            Else
                                drImportData("Dealername") = DealerName1 & ""
                                drImportData("DealerReference") = DealerCode

                            End If
                            ' EventType is not copied from the mapped column: it is derived from
                            ' the disconnection date, and both values end in a space that anything
                            ' matching them must keep.
                            drImportData("EventType") = IIf(Disconnectiondate = Nothing, "Connect ", "Disconnect ")
                            drImportData("ConnectionDate") = ConnectionDate
                            drImportData("PACNo") = pacno

                            If Disconnectiondate = "#12:00:00 AM#" Then
                                drImportData("DisconnectionDate") = DBNull.Value
                            Else
                                drImportData("DisconnectionDate") = Disconnectiondate
                            End If
                            ' Rows whose product code cell is empty or DBNull are dropped here.
                            If drImportData("ProductCode").ToString <> "" Then
                                DtImportdata.Rows.Add(drImportData)
                            End If

                        ' Writes the same fields from the same values as case 2, in a different
                        ' order, apart from a fixed ProductType of 1.
                        Case 11
                            drImportData("DealerID") = dealerid
                            Dim network As DataRow() = dtNetworkSelect.Select("Name ='" & NetworkName.Replace("'", "''") & "'")


                            If network.Length > 0 Then

                                drImportData("NetworkID") = network(0)("NetworkId")
                            Else

                                drImportData("NetworkID") = 0
                            End If
                            drImportData("NetworkName") = NetworkName
                            drImportData("ProductCode") = dgvMapData.Rows(i).Cells(j).Value
                            drImportData("ProductType") = 1
                            drImportData("CountryID") = Calritro.View.Common.cSession.CountryID
                            drImportData("CommissionProductName") = cproductname
                            drImportData("CommissionProductCode") = cproductcode
                            drImportData("CommissionReference") = creference
                            drImportData("CommissionAmount") = Val(camount)
                            drImportData("CommissionMargin") = Val(cmargin)
                            drImportData("CommissionRule") = Val(crule)
                            drImportData("IMEI") = IMEI
                            drImportData("SimSerial") = sim
                            drImportData("PhoneNumber") = PhoneNumber
                            drImportData("CustomerName") = CustomerName
                            drImportData("UserName") = UserName
                            drImportData("AgreementNo") = AgreementNo
                            drImportData("bUpgrade") = IIf(EventType = "Upgrade", 1, 0)
                            If IIf(IsDBNull(fileDealerId), 0, fileDealerId) > 0 Then
                                drImportData("Dealername") = DealerName1.ToString
                                drImportData("DealerReference") = DealerrefrenceN
                            Else
                                drImportData("Dealername") = DealerName1 & ""
                                drImportData("DealerReference") = DealerCode

                            End If
                            drImportData("EventType") = IIf(Disconnectiondate = Nothing, "Connect ", "Disconnect ")
                            drImportData("ConnectionDate") = ConnectionDate
                            drImportData("PACNo") = pacno

                            If Disconnectiondate = "#12:00:00 AM#" Then
                                drImportData("DisconnectionDate") = DBNull.Value
                            Else
                                drImportData("DisconnectionDate") = Disconnectiondate
                            End If
                            If drImportData("ProductCode").ToString <> "" Then
                                DtImportdata.Rows.Add(drImportData)
                            End If
                        ' Same build again, with ProductType fixed at 5.
                        Case 12
                            drImportData("DealerID") = dealerid
                            Dim network As DataRow() = dtNetworkSelect.Select("Name ='" & NetworkName.Replace("'", "''") & "'")


                            If network.Length > 0 Then

                                drImportData("NetworkID") = network(0)("NetworkId")
                            Else

                                drImportData("NetworkID") = 0
                            End If
                            drImportData("NetworkName") = NetworkName
                            drImportData("ProductCode") = dgvMapData.Rows(i).Cells(j).Value
                            drImportData("ProductType") = 5
                            drImportData("IMEI") = IMEI
                            drImportData("CountryID") = Calritro.View.Common.cSession.CountryID
                            drImportData("CommissionProductName") = cproductname
                            drImportData("CommissionProductCode") = cproductcode
                            drImportData("CommissionReference") = creference
                            drImportData("CommissionAmount") = Val(camount)
                            drImportData("CommissionMargin") = Val(cmargin)
                            drImportData("CommissionRule") = Val(crule)
                            drImportData("SimSerial") = sim
                            drImportData("PhoneNumber") = PhoneNumber
                            drImportData("CustomerName") = CustomerName
                            drImportData("UserName") = UserName
                            drImportData("AgreementNo") = AgreementNo
                            drImportData("bUpgrade") = IIf(EventType = "Upgrade", 1, 0)
                            If IIf(IsDBNull(fileDealerId), 0, fileDealerId) > 0 Then
                                drImportData("Dealername") = DealerName1.ToString
                                drImportData("DealerReference") = DealerrefrenceN
                            Else
                                drImportData("Dealername") = DealerName1 & ""
                                drImportData("DealerReference") = DealerCode

                            End If
                            drImportData("EventType") = IIf(Disconnectiondate = Nothing, "Connect ", "Disconnect ")
                            drImportData("ConnectionDate") = ConnectionDate
                            drImportData("PACNo") = pacno
                            If Disconnectiondate = "#12:00:00 AM#" Then
                                drImportData("DisconnectionDate") = DBNull.Value
                            Else
                                drImportData("DisconnectionDate") = Disconnectiondate
                            End If
                            If drImportData("ProductCode").ToString <> "" Then
                                DtImportdata.Rows.Add(drImportData)
                            End If
                        ' Same build again, with ProductType left as DBNull.
                        Case 22
                            drImportData("DealerID") = dealerid
                            Dim network As DataRow() = dtNetworkSelect.Select("Name ='" & NetworkName.Replace("'", "''") & "'")


                            If network.Length > 0 Then

                                drImportData("NetworkID") = network(0)("NetworkId")
                            Else

                                drImportData("NetworkID") = 0
                            End If
                            drImportData("NetworkName") = NetworkName
                            drImportData("ProductCode") = dgvMapData.Rows(i).Cells(j).Value
                            drImportData("ProductType") = DBNull.Value
                            drImportData("IMEI") = IMEI
                            drImportData("CountryID") = Calritro.View.Common.cSession.CountryID
                            drImportData("CommissionProductName") = cproductname
                            drImportData("CommissionProductCode") = cproductcode
                            drImportData("CommissionReference") = creference
                            drImportData("CommissionAmount") = Val(camount)
                            drImportData("CommissionMargin") = Val(cmargin)
                            drImportData("CommissionRule") = Val(crule)
                            drImportData("SimSerial") = sim
                            drImportData("PhoneNumber") = PhoneNumber
                            drImportData("CustomerName") = CustomerName
                            drImportData("UserName") = UserName
                            drImportData("AgreementNo") = AgreementNo
                            drImportData("bUpgrade") = IIf(EventType = "Upgrade", 1, 0)
                            If IIf(IsDBNull(fileDealerId), 0, fileDealerId) > 0 Then
                                drImportData("Dealername") = DealerName1.ToString
                                drImportData("DealerReference") = DealerrefrenceN
                            Else
                                drImportData("Dealername") = DealerName1 & ""
                                drImportData("DealerReference") = DealerCode

                            End If
                            drImportData("EventType") = IIf(Disconnectiondate = Nothing, "Connect ", "Disconnect ")
                            drImportData("ConnectionDate") = ConnectionDate
                            drImportData("PACNo") = pacno
                            If Disconnectiondate = "#12:00:00 AM#" Then
                                drImportData("DisconnectionDate") = DBNull.Value
                            Else
                                drImportData("DisconnectionDate") = Disconnectiondate
                            End If
                            If drImportData("ProductCode").ToString <> "" Then
                                DtImportdata.Rows.Add(drImportData)
                            End If
                    End Select
                Next
            Next

        Catch ex As Exception
            ' Throw without an argument passes the exception on with its original stack trace.
            Throw
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Appends the mapping rows that CreateDatasetForDealer relies on: one combo box per grid
    ''' column, showing MapFieldName and storing MapFieldID as the cell value.
    ''' </summary>
    Private Sub AddMapToCells()
        Try

            mCommon.GridStyling(dgvMapData)
            ' This is the highest column index, so the loop creates exactly one combo cell per
            ' column.
            Dim ncomboboxColumns As Integer = dgvMapData.Columns.Count - 1

            Dim mrow As New DataGridViewRow
            ' hrow gets no cells; it becomes the empty last row that keeps the map row at RowCount
            ' - 2.
            Dim hrow As New DataGridViewRow
            For i = 0 To ncomboboxColumns

                Dim combobox As New DataGridViewComboBoxCell
                Dim btncell As New DataGridViewButtonCell
                combobox.DisplayMember = "MapFieldName"
                combobox.ValueMember = "MapFieldID"
                If rdoprepay.Checked Then
                    ' With prepay chosen, each combo gets its own view limited to fields flagged
                    ' bUseforPrePayConnection; a missing flag counts as 0 and hides the field.
                    ' Otherwise every combo shares the table's DefaultView.
                    Dim dv As New DataView(mdsLookUp.Tables("tblConnectionImportMapField"), "isnull(bUseforPrePayConnection,0) = 1", "", DataViewRowState.CurrentRows)
                    combobox.DataSource = dv
                Else
                    combobox.DataSource = mdsLookUp.Tables("tblConnectionImportMapField").DefaultView
                End If
                combobox.DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton
                mrow.Cells.Add(combobox)
            Next

            ' Rows are appended while the new-row placeholder is allowed, then it is switched off
            ' so no placeholder trails hrow and the RowCount - 2 and RowCount - 4 offsets used
            ' elsewhere still hold.
            dgvMapData.AllowUserToAddRows = True
            dgvMapData.Rows.Add()
            dgvMapData.Rows.Add(mrow)
            dgvMapData.Rows.Add(hrow)
            dgvMapData.AllowUserToAddRows = False
            dgvMapData.Rows(1).ReadOnly = True
            dgvMapData.AllowUserToAddRows = False


        Catch ex As Exception
            ' Any failure while building the rows is reported as a bad file format, and rows
            ' already appended are not removed.
            MessageBox.Show("Invalid file format.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets dsFields to a default event-type mapping without asking the user, and only when none
    ''' exists yet, so an earlier mapping is kept.
    ''' </summary>
    Private Sub Open_Event_If_notMap()
        If IsNothing(dsFields) Then
            Dim ds1 As DataSet = mdsMain
            Dim dt1 As New DataTable("tblFields")
            dt1.Columns.Add("EventType")
            dt1.Columns.Add("MapEventType")

            Dim dr = dt1.NewRow
            Dim dr2 = dt1.NewRow
            ' SelectedValue 3 gets two rows, the Add-On row first and then Upgrade; 5 gets one;
            ' any other value still adds one row with both fields DBNull.
            If cmbNetwork.SelectedValue = 3 Then
                dr("EventType") = "Upgrade"
                dr("MapEventType") = "Connection (upgrade)"
                dr2("EventType") = "Add-On"
                dr2("MapEventType") = "Add-On"
                dt1.Rows.Add(dr2)
            ElseIf cmbNetwork.SelectedValue = 5 Then
                dr("EventType") = "U"
                dr("MapEventType") = "Connection (upgrade)"
            End If
            dt1.Rows.Add(dr)
            ' dsFields holds a DataTable here, and Open_Event reuses it rather than rebuilding it.
            dsFields = dt1
        End If

    End Sub

    ''' <summary>
    ''' Collects the distinct event values from the current grid column, pre-maps the known ones,
    ''' and lets the user edit the mapping in frmMapEventType.
    ''' </summary>
    Private Sub Open_Event()
        If IsNothing(dsFields) Then
            Dim ds1 As DataSet = mdsMain
            Dim dt1 As New DataTable("tblFields")
            dt1.Columns.Add("EventType")
            dt1.Columns.Add("MapEventType")

            ' The grid's current column index is used directly as a column index into the first
            ' table of mdsMain, so the two must stay aligned.
            For Each dr As DataRow In ds1.Tables(0).Rows
                ' Select checks for an existing entry before adding, keeping one row per distinct
                ' value; e.g. Upgrade, Add-On, Upgrade gives two rows.
                Dim drc() = dt1.Select("EventType = '" & dr(dgvMapData.CurrentCell.ColumnIndex).ToString.Replace("'", "''") & "'")
                If drc.Length <= 0 Then
                    ' DBNull and empty values are skipped, so blank cells never appear as an event
                    ' to map.
                    If Not IsDBNull(dr(dgvMapData.CurrentCell.ColumnIndex)) Then
                        If dr(dgvMapData.CurrentCell.ColumnIndex) <> "" Then
                            Dim drnew As DataRow = dt1.NewRow
                            drnew("EventType") = dr(dgvMapData.CurrentCell.ColumnIndex)
                            drnew("MapEventType") = ""
                            ' Only these known values get a default mapping; every other value
                            ' starts as an empty string for the user to choose.
                            If cmbNetwork.SelectedValue = 3 Then
                                If drnew("EventType") = "Upgrade" Then
                                    drnew("MapEventType") = "Connection (upgrade)"
                                End If
                                If drnew("EventType") = "Add-On" Then
                                    drnew("MapEventType") = "Add-On"
                                End If
                            ElseIf cmbNetwork.SelectedValue = 5 Then
                                If drnew("EventType") = "U" Then
                                    drnew("MapEventType") = "Connection (upgrade)"
                                End If
                            End If
                            dt1.Rows.Add(drnew)
                        End If
                    End If
                End If

            Next
            ' Built only once; later calls reuse this table even if the current column has
            ' changed.
            dsFields = dt1
        End If


        Dim frmMapEvent As New frmMapEventType
        frmMapEvent.dsFields = dsFields
        ' ShowDialog blocks until the form closes, and the loop below then reads dsFields, the
        ' same table the form was given.
        frmMapEvent.ShowDialog(Me)
        For Each drnew As DataRow In dsFields.Rows
            ' If any event is left at the translated <<Not Set>> text, the map-row cell for the
            ' current column is cleared, so CreateDatasetForDealer no longer treats that column as
            ' mapped.
            If drnew("MapEventType") = mCommon.TranslateText("<<Not Set>>", "") Then
                dgvMapData.Rows(dgvMapData.Rows.Count - 2).Cells(dgvMapData.CurrentCell.ColumnIndex).Value = ""
            End If
        Next
    End Sub


End Class
