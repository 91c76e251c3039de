' Builds the import tables that the rest of the form works from, by reading imported connection
' records through a column mapping. Both methods first rebuild DtImportdata and
' DtImportdataCommission with the same schema. They then walk the source rows and, for each source
' column, read the numeric code in dgvMapData's mapping row (row RowCount - 2) to choose which
' target column gets the value. CreateDataset reads cell values straight from the grid's data
' rows, while CreateDatasetForPrePay reads mdsMain.Tables("tblData") but still takes its mapping
' codes from the grid by column position. Option Compare Text makes the string "=" tests below
' ignore case.
Option Compare Text

Imports System.Data.SqlClient

Partial Public Class frmConnectionImportMap
    Inherits frmBase


    ''' <summary>
    ''' Rebuilds both tables from scratch on every call, so any rows from an earlier run are
    ''' discarded, then fills them from the visible grid rows.
    ''' </summary>
    Private Sub CreateDataset()
        Try
            DtImportdata = Nothing
            DtImportdata = New DataTable("tblImportData")
            ' Columns added by name alone are String-typed, so mapped values are stored as text.
            ' Error1 is only created here and is never filled by this method.
            DtImportdata.Columns.Add("Error1")
            DtImportdata.Columns.Add("TariffProductCode")
            DtImportdata.Columns.Add("IMEI")
            DtImportdata.Columns.Add("SimSerial")
            DtImportdata.Columns.Add("PhoneNumber")
            DtImportdata.Columns.Add("DealerCode")
            DtImportdata.Columns.Add("EventType")
            DtImportdata.Columns.Add("UserName")
            DtImportdata.Columns.Add("SimProduct")
            DtImportdata.Columns.Add("HandsetProductCode")
            DtImportdata.Columns.Add("ProductCode")
            DtImportdata.Columns.Add("Duration")
            DtImportdata.Columns.Add("ReferenceNo")
            DtImportdata.Columns.Add("Munits")
            DtImportdata.Columns.Add("ConnectionTypeDuration")
            DtImportdata.Columns.Add("ContractNo")
            DtImportdata.Columns.Add("LastName")
            DtImportdata.Columns.Add("AddonProductCode")
            ' Both date columns are typed DateTime and default to DBNull, so a row with no date
            ' mapping keeps a null date.
            Dim myColConnDate As DataColumn = New DataColumn("ConnectionDate")
            myColConnDate.DataType = Type.GetType("System.DateTime")
            myColConnDate.AllowDBNull = True
            myColConnDate.DefaultValue = DBNull.Value
            DtImportdata.Columns.Add(myColConnDate)
            Dim myColDisconnDate As DataColumn = New DataColumn("DisconnectionDate")
            myColDisconnDate.DataType = Type.GetType("System.DateTime")
            myColDisconnDate.AllowDBNull = True
            myColDisconnDate.DefaultValue = DBNull.Value
            DtImportdata.Columns.Add(myColDisconnDate)
            ' bUpgrade has no DefaultValue, so it stays DBNull on rows whose mapping has no code
            ' 15, rather than False.
            Dim ColbUpgrade As DataColumn = New DataColumn("bUpgrade")
            ColbUpgrade.DataType = Type.GetType("System.Boolean")
            ColbUpgrade.AllowDBNull = True
            DtImportdata.Columns.Add(ColbUpgrade)
            ' Shearer, Commission, CommissionName and bRemove are never set by the loop below, so
            ' each row keeps these defaults.
            Dim ColbShearer As DataColumn = New DataColumn("Shearer")
            ColbShearer.DataType = Type.GetType("System.Boolean")
            ColbShearer.AllowDBNull = True
            ColbShearer.DefaultValue = False
            DtImportdata.Columns.Add(ColbShearer)
            Dim ColCommission As DataColumn = New DataColumn("Commission")
            ColCommission.DataType = Type.GetType("System.Decimal")
            ColCommission.AllowDBNull = True
            ColCommission.DefaultValue = 0
            DtImportdata.Columns.Add(ColCommission)
            DtImportdata.Columns.Add("CommissionName")
            Dim ColbRemove As DataColumn = New DataColumn("bRemove")
            ColbRemove.DataType = Type.GetType("System.Boolean")
            ColbRemove.AllowDBNull = True
            ColbRemove.DefaultValue = False
            DtImportdata.Columns.Add(ColbRemove)
            Dim bDirectDebitCancellation As Boolean = False
            ' Receives one row per commission cell; PrepayConnectionFileDetailsID ties each one
            ' back to the 1-based number of its source row.
            DtImportdataCommission = New DataTable("tblImportdataCommission")
            Dim ColCommission1 As DataColumn = New DataColumn("Commission")
            ColCommission1.DataType = Type.GetType("System.Decimal")
            ColCommission1.AllowDBNull = True
            ColCommission1.DefaultValue = 0
            DtImportdataCommission.Columns.Add(ColCommission1)
            DtImportdataCommission.Columns.Add("CommissionName")
            Dim ColPrepayConnectionFileDetailsID As DataColumn = New DataColumn("PrepayConnectionFileDetailsID")
            ColPrepayConnectionFileDetailsID.DataType = Type.GetType("System.Int64")
            ColPrepayConnectionFileDetailsID.AllowDBNull = True
            ColPrepayConnectionFileDetailsID.DefaultValue = 0
            DtImportdataCommission.Columns.Add(ColPrepayConnectionFileDetailsID)

            ' Row RowCount - 2 holds each column's mapping code, and row RowCount - 3 is the blank
            ' separator row, so the data rows are indices 0 to RowCount - 4. With RowCount = 5,
            ' rows 0 and 1 are read, row 2 is blank, row 3 is the mapping row and row 4 is never read.
            For x As Integer = 0 To 0 + (dgvMapData.RowCount - 4)
                ' Reset for each source row so that one cancelled row does not cause later rows to
                ' be dropped.
                bDirectDebitCancellation = False
                ' NewRow gives the schema and defaults but the row is not in the table until
                ' Rows.Add at the end of this iteration.
                Dim RowImportdata As DataRow = DtImportdata.NewRow
                For i As Integer = 0 To dgvMapData.ColumnCount - 1
                    ' Val turns the mapping cell into its code; an empty or non-numeric cell gives
                    ' 0 and codes with no Case here, such as 1 or 16, are ignored. If two columns
                    ' carry the same code, the later column overwrites the earlier one.
                    Select Case Val(dgvMapData.Rows(dgvMapData.RowCount - 2).Cells(i).Value)
                        Case 2 'Tariff Product Code
                            RowImportdata("TariffProductCode") = dgvMapData.Rows(x).Cells(i).Value
                        Case 3 'IMEI
                            RowImportdata("IMEI") = dgvMapData.Rows(x).Cells(i).Value
                        Case 4 'Sim Serial
                            RowImportdata("SimSerial") = dgvMapData.Rows(x).Cells(i).Value
                        Case 5 'Phone Number
                            ' Spaces, hyphens and brackets are stripped. "12 345-(67890)" becomes
                            ' "1234567890", length 10, stored as "01234567890". "271234567890",
                            ' length 12, drops its first two characters through Mid and becomes
                            ' "01234567890". Any other length is stored as stripped.
                            Dim PhoneNumber As String = Replace(dgvMapData.Rows(x).Cells(i).Value.ToString(), " ", "")
                            ' VB treats Nothing as an empty string in this comparison, so an empty
                            ' result leaves PhoneNumber unset.
                            If PhoneNumber <> Nothing Then
                                PhoneNumber = PhoneNumber.Replace("-", "")
                                PhoneNumber = PhoneNumber.Replace(")", "")
                                PhoneNumber = PhoneNumber.Replace("(", "")
                                If PhoneNumber.Length = 10 Then
                                    RowImportdata("PhoneNumber") = "0" + PhoneNumber
                                ElseIf PhoneNumber.Length = 12 Then
                                    RowImportdata("PhoneNumber") = "0" + Mid(PhoneNumber, 3, 12)
                                Else
                                    RowImportdata("PhoneNumber") = PhoneNumber
                                End If
                            End If

                        Case 6 'Dealer Code
                            RowImportdata("DealerCode") = dgvMapData.Rows(x).Cells(i).Value
                        Case 7 'Event Type Duration
                            ' Only when the selected network value is 3 is an event of
                            ' DirectDebitCancellation, matched without regard to case, flagged.
                            ' The row is still filled, but the check after the column loop drops
                            ' it.
                            If cmbNetwork.SelectedValue = 3 Then
                                If dgvMapData.Rows(x).Cells(i).Value.ToString.Trim = "DirectDebitCancellation" Then
                                    bDirectDebitCancellation = True
                                End If
                            End If
                            RowImportdata("EventType") = dgvMapData.Rows(x).Cells(i).Value
                        Case 8 'Connection Date
                            ' A blank connection date falls back to the current time, so every
                            ' imported row has a ConnectionDate.
                            If dgvMapData.Rows(x).Cells(i).Value.ToString.Trim = "" Then
                                RowImportdata("ConnectionDate") = DateTime.Now
                            Else
                                ' The result is stored in a DateTime column, so it must convert to
                                ' DateTime. Otherwise the Catch below passes the error on to the
                                ' caller.
                                RowImportdata("ConnectionDate") = SetValidDateFormat(CStr(dgvMapData.Rows(x).Cells(i).Value))
                            End If
                        Case 9 'Disconnection Date
                            ' A blank disconnection date is stored as null rather than the current
                            ' time, unlike the connection date.
                            If dgvMapData.Rows(x).Cells(i).Value.ToString.Trim = "" Then
                                RowImportdata("DisconnectionDate") = DBNull.Value
                            Else
                                RowImportdata("DisconnectionDate") = SetValidDateFormat(CStr(dgvMapData.Rows(x).Cells(i).Value))
                            End If

                        Case 10 'UserName
                            RowImportdata("UserName") = dgvMapData.Rows(x).Cells(i).Value
                        Case 11 'Handset Prd Code
                            RowImportdata("HandsetProductCode") = dgvMapData.Rows(x).Cells(i).Value
                        Case 12 'Sim Product
                            RowImportdata("SimProduct") = dgvMapData.Rows(x).Cells(i).Value
                        Case 13 'Product Code
                            RowImportdata("ProductCode") = dgvMapData.Rows(x).Cells(i).Value
                        Case 14 'Duration
                            RowImportdata("Duration") = dgvMapData.Rows(x).Cells(i).Value
                        Case 15 'Upgrade
                            ' Only a first character of Y or y gives True. Anything else,
                            ' including an empty cell where Mid returns "", gives False.
                            If UCase(Mid(dgvMapData.Rows(x).Cells(i).Value.ToString(), 1, 1)) = "Y" Then
                                RowImportdata("bUpgrade") = True
                            Else
                                RowImportdata("bUpgrade") = False
                            End If
                        Case 17 'Connection Type & Duration
                            RowImportdata("ConnectionTypeDuration") = dgvMapData.Rows(x).Cells(i).Value
                        ' The one code 18 value fills both ContractNo and ReferenceNo.
                        Case 18
                            RowImportdata("ContractNo") = dgvMapData.Rows(x).Cells(i).Value
                            RowImportdata("ReferenceNo") = dgvMapData.Rows(x).Cells(i).Value
                        Case 19
                            RowImportdata("LastName") = dgvMapData.Rows(x).Cells(i).Value
                        Case 20
                            ' The table's column is named "Munits". DataTable column lookup falls
                            ' back to a case-insensitive match, so "munits" resolves to it.
                            RowImportdata("munits") = dgvMapData.Rows(x).Cells(i).Value
                        Case 22
                            RowImportdata("AddonProductCode") = dgvMapData.Rows(x).Cells(i).Value
                        Case 30 'Commission
                            ' A commission row is added to the table before its values are set,
                            ' and it is written at once. It is therefore kept even when this
                            ' source row is later dropped as a cancellation. Each
                            ' commission-mapped column yields its own row, so two such columns
                            ' give two rows per record.
                            If Not IsNothing(DtImportdataCommission) Then
                                Dim rrow As DataRow = DtImportdataCommission.NewRow
                                DtImportdataCommission.Rows.Add(rrow)
                                ' x is 0-based, so the first data row is recorded as 1.
                                rrow("PrepayConnectionFileDetailsID") = x + 1
                                rrow("Commission") = dgvMapData.Rows(x).Cells(i).Value
                                ' The grid column's header supplies the commission's name, so the
                                ' header text decides how the commission is labelled.
                                rrow("CommissionName") = dgvMapData.Rows(x).Cells(i).OwningColumn.HeaderText
                            End If
                    End Select
                Next
                ' Cancelled rows are never added, so DtImportdata can hold fewer rows than the
                ' grid has data rows.
                If bDirectDebitCancellation = False Then
                    DtImportdata.Rows.Add(RowImportdata)
                End If

            Next

        Catch ex As Exception
            ' Throw rethrows the same exception with its stack trace intact, so the caller handles
            ' every failure, including a date that will not convert.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds the same two tables, but from the rows of mdsMain's tblData, using the grid's mapping
    ''' row by column position. tblData's columns must line up one-for-one with the grid's columns.
    ''' A tblData column past the grid's last column makes the mapping lookup fail, and the error is
    ''' rethrown.
    ''' </summary>
    Private Sub CreateDatasetForPrePay()
        Try
            DtImportdata = Nothing
            DtImportdata = New DataTable("tblImportData")
            DtImportdata.Columns.Add("Error1")
            DtImportdata.Columns.Add("TariffProductCode")
            DtImportdata.Columns.Add("IMEI")
            DtImportdata.Columns.Add("SimSerial")
            DtImportdata.Columns.Add("PhoneNumber")
            DtImportdata.Columns.Add("DealerCode")
            DtImportdata.Columns.Add("EventType")
            DtImportdata.Columns.Add("UserName")
            DtImportdata.Columns.Add("SimProduct")
            DtImportdata.Columns.Add("HandsetProductCode")
            DtImportdata.Columns.Add("ProductCode")
            DtImportdata.Columns.Add("Duration")
            DtImportdata.Columns.Add("ReferenceNo")
            DtImportdata.Columns.Add("Munits")
            DtImportdata.Columns.Add("ConnectionTypeDuration")
            DtImportdata.Columns.Add("ContractNo")
            DtImportdata.Columns.Add("LastName")
            DtImportdata.Columns.Add("AddonProductCode")
            Dim myColConnDate As DataColumn = New DataColumn("ConnectionDate")
            myColConnDate.DataType = Type.GetType("System.DateTime")
            myColConnDate.AllowDBNull = True
            myColConnDate.DefaultValue = DBNull.Value
            DtImportdata.Columns.Add(myColConnDate)
            Dim myColDisconnDate As DataColumn = New DataColumn("DisconnectionDate")
            myColDisconnDate.DataType = Type.GetType("System.DateTime")
            myColDisconnDate.AllowDBNull = True
            myColDisconnDate.DefaultValue = DBNull.Value
            DtImportdata.Columns.Add(myColDisconnDate)
            Dim ColbUpgrade As DataColumn = New DataColumn("bUpgrade")
            ColbUpgrade.DataType = Type.GetType("System.Boolean")
            ColbUpgrade.AllowDBNull = True
            DtImportdata.Columns.Add(ColbUpgrade)
            Dim ColbShearer As DataColumn = New DataColumn("Shearer")
            ColbShearer.DataType = Type.GetType("System.Boolean")
            ColbShearer.AllowDBNull = True
            ColbShearer.DefaultValue = False
            DtImportdata.Columns.Add(ColbShearer)
            Dim ColCommission As DataColumn = New DataColumn("Commission")
            ColCommission.DataType = Type.GetType("System.Decimal")
            ColCommission.AllowDBNull = True
            ColCommission.DefaultValue = 0
            DtImportdata.Columns.Add(ColCommission)
            DtImportdata.Columns.Add("CommissionName")
            Dim ColbRemove As DataColumn = New DataColumn("bRemove")
            ColbRemove.DataType = Type.GetType("System.Boolean")
            ColbRemove.AllowDBNull = True
            ColbRemove.DefaultValue = False
            DtImportdata.Columns.Add(ColbRemove)
            Dim bDirectDebitCancellation As Boolean = False
            DtImportdataCommission = New DataTable("tblImportdataCommission")
            Dim ColCommission1 As DataColumn = New DataColumn("Commission")
            ColCommission1.DataType = Type.GetType("System.Decimal")
            ColCommission1.AllowDBNull = True
            ColCommission1.DefaultValue = 0
            DtImportdataCommission.Columns.Add(ColCommission1)
            DtImportdataCommission.Columns.Add("CommissionName")
            Dim ColPrepayConnectionFileDetailsID As DataColumn = New DataColumn("PrepayConnectionFileDetailsID")
            ColPrepayConnectionFileDetailsID.DataType = Type.GetType("System.Int64")
            ColPrepayConnectionFileDetailsID.AllowDBNull = True
            ColPrepayConnectionFileDetailsID.DefaultValue = 0
            DtImportdataCommission.Columns.Add(ColPrepayConnectionFileDetailsID)

            ' Counts source rows from 0, so that intColMain + 1 gives the 1-based number stored
            ' with each commission row.
            Dim intColMain As Integer = -1
            ' Select() with no filter returns the table's current rows, so the count advances once
            ' per row that it returns.
            For Each rowTemp As DataRow In mdsMain.Tables("tblData").Select()

                intColMain = intColMain + 1
                bDirectDebitCancellation = False
                Dim RowImportdata As DataRow = DtImportdata.NewRow
                ' Reset to -1 for each row so that intCol gives the position of colTemp in
                ' tblData, which is also the index used into the grid's mapping row.
                Dim intCol As Integer = -1
                For Each colTemp As DataColumn In mdsMain.Tables("tblData").Columns

                    intCol = intCol + 1
                    ' Codes are read from the grid's mapping row even though values come from
                    ' tblData. If the grid's column order differs from tblData's, values go to the
                    ' wrong target columns.
                    Select Case Val(dgvMapData.Rows(dgvMapData.RowCount - 2).Cells(intCol).Value)
                        Case 2 'Tariff Product Code
                            RowImportdata("TariffProductCode") = rowTemp(intCol)
                        Case 3 'IMEI
                            RowImportdata("IMEI") = rowTemp(intCol)
                        Case 4 'Sim Serial
                            RowImportdata("SimSerial") = rowTemp(intCol)
                        Case 5 'Phone Number
                            ' A DBNull cell converts to an empty string, so a missing phone number
                            ' leaves PhoneNumber unset, as in CreateDataset.
                            Dim PhoneNumber As String = Replace(rowTemp(intCol).ToString(), " ", "")
                            If PhoneNumber <> Nothing Then
                                PhoneNumber = PhoneNumber.Replace("-", "")
                                PhoneNumber = PhoneNumber.Replace(")", "")
                                PhoneNumber = PhoneNumber.Replace("(", "")


                                ' Same length rules as CreateDataset: 10 characters gain a leading
                                ' "0", and 12 characters lose their first two and then gain a "0".
                                If PhoneNumber.Length = 10 Then
                                    RowImportdata("PhoneNumber") = "0" + PhoneNumber
                                ElseIf PhoneNumber.Length = 12 Then
                                    RowImportdata("PhoneNumber") = "0" + Mid(PhoneNumber, 3, 12)
                                Else
                                    RowImportdata("PhoneNumber") = PhoneNumber
                                End If
                            End If
                        Case 6 'Dealer Code
                            RowImportdata("DealerCode") = rowTemp(intCol)
                        Case 7 'Event Type Duration
                            If cmbNetwork.SelectedValue = 3 Then
                                ' Compared without regard to case because of Option Compare Text.
                                ' A match drops the whole row at the check after the column loop.
                                If rowTemp(intCol).ToString.Trim = "DirectDebitCancellation" Then
                                    bDirectDebitCancellation = True
                                End If
                            End If
                            RowImportdata("EventType") = rowTemp(intCol)
                        Case 8 'Connection Date
                            ' A DBNull or blank value falls back to the current time, so the CStr
                            ' call in the Else branch only ever sees non-blank text.
                            If rowTemp(intCol).ToString.Trim = "" Then
                                RowImportdata("ConnectionDate") = DateTime.Now
                            Else
                                RowImportdata("ConnectionDate") = SetValidDateFormat(CStr(rowTemp(intCol)))
                            End If
                        Case 9 'Disconnection Date
                            ' Blank or DBNull disconnection dates are stored as null.
                            If rowTemp(intCol).ToString.Trim = "" Then
                                RowImportdata("DisconnectionDate") = DBNull.Value
                            Else
                                RowImportdata("DisconnectionDate") = SetValidDateFormat(CStr(rowTemp(intCol)))
                            End If

                        Case 10 'UserName
                            RowImportdata("UserName") = rowTemp(intCol)
                        Case 11 'Handset Prd Code
                            RowImportdata("HandsetProductCode") = rowTemp(intCol)
                        Case 12 'Sim Product
                            RowImportdata("SimProduct") = rowTemp(intCol)
                        Case 13 'Product Code
                            RowImportdata("ProductCode") = rowTemp(intCol)
                        Case 14 'Duration
                            RowImportdata("Duration") = rowTemp(intCol)
                        Case 15 'Upgrade
                            ' As in CreateDataset, a first character of Y or y means True and
                            ' anything else False.
                            If UCase(Mid(rowTemp(intCol).ToString(), 1, 1)) = "Y" Then
                                RowImportdata("bUpgrade") = True
                            Else
                                RowImportdata("bUpgrade") = False
                            End If
                        Case 17 'Connection Type & Duration
                            RowImportdata("ConnectionTypeDuration") = rowTemp(intCol)
                        Case 18
                            ' The one code 18 value fills both ContractNo and ReferenceNo.
                            RowImportdata("ContractNo") = rowTemp(intCol)
                            RowImportdata("ReferenceNo") = rowTemp(intCol)
                        Case 19
                            RowImportdata("LastName") = rowTemp(intCol)
                        Case 20
                            ' "munits" resolves to the "Munits" column through DataTable's
                            ' case-insensitive name lookup.
                            RowImportdata("munits") = rowTemp(intCol)
                        Case 22
                            RowImportdata("AddonProductCode") = rowTemp(intCol)
                        Case 30 'Commission
                            ' As in CreateDataset, the commission row is added at once. It
                            ' therefore survives even if this source row is dropped as a
                            ' cancellation.
                            If Not IsNothing(DtImportdataCommission) Then
                                Dim rrow As DataRow = DtImportdataCommission.NewRow
                                DtImportdataCommission.Rows.Add(rrow)
                                rrow("PrepayConnectionFileDetailsID") = intColMain + 1
                                ' Unlike CreateDataset, the value goes through Val, so empty or
                                ' non-numeric text gives 0. Val also reads only the leading
                                ' number, so "12.5x" gives 12.5.
                                rrow("Commission") = Val(rowTemp(intCol) & "")
                                ' The header is taken from the mapping row's cell. Every cell in a
                                ' column shares its OwningColumn, so this is the grid column's
                                ' header at the same position.
                                rrow("CommissionName") = dgvMapData.Rows(dgvMapData.RowCount - 2).Cells(intCol).OwningColumn.HeaderText
                            End If

                    End Select

                Next

                ' Only rows not flagged as cancellations are added to DtImportdata.
                If bDirectDebitCancellation = False Then
                    DtImportdata.Rows.Add(RowImportdata)
                End If
            Next
        Catch ex As Exception
            ' Rethrows the original exception unchanged, so callers see tblData and mapping errors
            ' exactly as they arose.
            Throw
        End Try

    End Sub
End Class
