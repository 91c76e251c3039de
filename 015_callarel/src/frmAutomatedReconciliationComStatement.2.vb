' Imports a commission statement file: each row's commission amounts are posted either against a
' matching connection's commission elements or as unrecognised payments. Column names come from
' the mapping detail table and are resolved before any row is read. Each row is identified by
' IMEI, then phone number, then agreement number, and looked up in the reconciliation search
' table. A connection is loaded, then every nonzero commission cell goes through three matching
' steps in turn: commission type, configuration rules, and element-name fallback. Text comparison
' mode makes every String = and Select Case in this file case-insensitive; DataTable.Select
' filters are not affected.
Option Compare Text

Imports Calritro.Directory
Imports Microsoft.Office.Interop
Imports System.ComponentModel


Partial Public Class frmAutomatedReconciliationComStatement
    Inherits frmBase

    ''' <summary>
    ''' Reads mdsConfiguration, mdsMain.tblData, mdsReconciliationSearch, mdsLookup and
    ''' mdsConnectionElementPaymentDetail, so these must be filled before the call. Returns True
    ''' only after every data row has been processed. Returns False if the required fields are
    ''' unmapped, if the mid-import validity check fails, or if any exception is raised; a message
    ''' is shown in each case.
    ''' </summary>
    Private Function ProcessDataFile() As Boolean

        ' Rows processed before a failure have already gone through the payment calls; the Catch
        ' only reports the error and returns False.
        Try
            'IMEI col and phone number col names must be initialised here, not in FillRecord() of frmBase
            'requested due to svcProviderCode
            'Also,iemi and phone number fields in table will already set in CheckFileValidity()
            Dim bIMEIField As Boolean = mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").Select("MapFieldID=" & miMapFieldIMEIID).Length > 0
            ' The Select runs twice, once to test for a mapping and again to read FileField from
            ' the first matching detail row; if several detail rows carry the same MapFieldID,
            ' table order decides which column is used.
            If bIMEIField Then
                sIMEIColName = mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").Select("MapFieldID=" & miMapFieldIMEIID)(0).Item("FileField")
            Else
                sIMEIColName = ""
            End If

            Dim bPhoneNumberField As Boolean = mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").Select("MapFieldID=" & miMapFieldPhoneNumberID).Length > 0
            ' An unmapped column is held as an empty name, and every later read of that column is
            ' guarded by a Trim <> "" test on the name.
            If bPhoneNumberField Then
                sPhoneNumberColName = mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").Select("MapFieldID=" & miMapFieldPhoneNumberID)(0).Item("FileField")
            Else
                sPhoneNumberColName = ""
            End If

            Dim bCommTypeField As Boolean = mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").Select("MapFieldID=" & miMapFieldCommissionTypeID).Length > 0
            ' Commission type is optional; with an empty name the first matching step (by
            ' commission type value) is skipped for every cell.
            If bCommTypeField Then
                sCommissionTypeColName = mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").Select("MapFieldID=" & miMapFieldCommissionTypeID)(0).Item("FileField")
            Else
                sCommissionTypeColName = ""
            End If

            Dim bAgreementNoField As Boolean = mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").Select("MapFieldID=" & miMapFieldAgreementNumberID).Length > 0
            ' Agreement number is only consulted for rows whose IMEI and phone number are both
            ' blank.
            If bAgreementNoField Then
                sAgreementNumberColName = mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").Select("MapFieldID=" & miMapFieldAgreementNumberID)(0).Item("FileField")
            Else
                sAgreementNumberColName = ""
            End If


            ' Only IMEI or phone number can identify a connection, because the reconciliation
            ' search filters only on those two columns; agreement number alone cannot.
            If sIMEIColName.Trim = "" And sPhoneNumberColName.Trim = "" Then
                MessageBox.Show("Both IMEI and phone number fields are not mapped." & vbNewLine & "Please map atleast one them.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Return False
            End If
            'IMEI col and phone number col can be null and value will be Empty string
            Dim sIMEI As String = ""
            ' These variables live outside the row loop; mapped columns are re-read on every row,
            ' and unmapped ones are never assigned, so they stay "".
            Dim sPhoneNumber As String = ""
            Dim sAgreementNo As String = ""
            Dim decPayment As Decimal = 0

            'value(x,0) contains id; value(x,1) contains FileField
            Dim oFileFieldArray(mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").Rows.Count, 1) As Object

            ' Count of filled entries in oFileFieldArray, which is filled from index 0; slots at
            ' or beyond this count stay Nothing. The array has one more slot than there are detail
            ' rows, so it can never overflow.
            Dim iFileFieldArrayCount As Integer = 0
            Dim iComponentCommissionID As Integer

            Dim iCount As Integer = -1
            'if file data count is less than miCutOffCountForFileCheck that file data count value is taken
            Dim iCutOffCountForFileCheck As Integer = IIf(mdsMain.Tables("tblData").Rows.Count < miCutOffCountForFileCheck, mdsMain.Tables("tblData").Rows.Count, miCutOffCountForFileCheck)
            ' Counts processed rows so the validity check fires exactly once. Example: 200 data
            ' rows with a cut-off of 50 checks after row 50; 3 rows with the same cut-off checks
            ' after row 3, the last one.
            Dim iCheckCount As Integer = 0

            'OK to load ItemColumn mapping details, because IMEI should always be mapped
            'And iemi and phone number fields in tblCommissionStatementConfiguration is filled based on mapped fields which is done in CheckFileValidity()
            For Each dr As DataRow In mdsConfiguration.Tables("tblCommissionStatementConfigurationDetail").Rows
                ' Rows without a map field are skipped before the comparison with
                ' miMapFieldCommissionID.
                If Not IsDBNull(dr("MapFieldID")) Then
                    If dr("MapFieldID") = miMapFieldCommissionID Then
                        ' Example: with five detail rows of which the 2nd and 4th are commission
                        ' fields, entries 0 and 1 hold their detail IDs and file column names, and
                        ' the count ends at 2.
                        oFileFieldArray(iFileFieldArrayCount, 0) = dr("CommissionStatementConfigurationDetailID")
                        oFileFieldArray(iFileFieldArrayCount, 1) = dr("FileField")

                        iFileFieldArrayCount = iFileFieldArrayCount + 1
                    End If
                End If
            Next

            ''''''''''''''''''' end filefield mapping

            If iFileFieldArrayCount = 0 Then
                ' Without at least one commission column there is no amount to post, so the import
                ' stops before touching any row.
                MessageBox.Show("Please map atleast one commission field.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Return False
            End If

            ' Each row is handled by one of three paths. With no identifier at all, the amounts
            ' become unrecognised payments. If an IMEI or phone number can be found, the row is
            ' reconciled against a connection. If an agreement number finds no identifier, the
            ' amounts become unrecognised payments.
            For Each dr As DataRow In mdsMain.Tables("tblData").Rows
                'If IMEI no is empty then use, phone number. If both are empty then use agreement number, if all are empty then try to import payment in clawback as Unrecognised Payment
                'do not make condition which checks phone number and agreement number is empty and then use IMEI field because phone number could have a same value as
                'IMEI field

                If sIMEIColName.Trim <> "" Then
                    ' Gives "" for DBNull, else the cell's text; IIf evaluates both branches,
                    ' which is harmless because DBNull.ToString is "". Values are not trimmed, so
                    ' whitespace-only counts as blank in the Trim tests but is used raw in
                    ' filters.
                    sIMEI = IIf(IIf(IsDBNull(dr(sIMEIColName)), "", dr(sIMEIColName).ToString) = "", "", dr(sIMEIColName).ToString)
                End If

                If sPhoneNumberColName.Trim <> "" Then
                    sPhoneNumber = IIf(IIf(IsDBNull(dr(sPhoneNumberColName)), "", dr(sPhoneNumberColName).ToString) = "", "", dr(sPhoneNumberColName).ToString)
                End If

                If sAgreementNumberColName.Trim <> "" Then
                    sAgreementNo = IIf(IIf(IsDBNull(dr(sAgreementNumberColName)), "", dr(sAgreementNumberColName).ToString) = "", "", dr(sAgreementNumberColName).ToString)
                End If
                'If No IMEI, Phone Number and Agreement No
                If sIMEI.Trim = "" And sPhoneNumber.Trim = "" And sAgreementNo.Trim = "" Then
                    ' No identifier on the row: each commission column is posted on its own.
                    For i As Integer = 0 To iFileFieldArrayCount - 1
                        ' The cell is converted implicitly to Decimal. An empty cell counts as zero;
                        ' a non-numeric value raises, and the import stops in the Catch.
                        Dim dec As Decimal = IIf(IsDBNull(dr.Item(oFileFieldArray(i, 1))) OrElse dr.Item(oFileFieldArray(i, 1)).ToString.Trim = "", 0D, dr.Item(oFileFieldArray(i, 1)))
                        ' Zero or empty cells post nothing; the sign of the amount sets
                        ' bIsClawback before the payment calls.
                        If dec <> 0 Then
                            If dec < 0 Then
                                bIsClawback = True
                            Else
                                bIsClawback = False
                            End If
                            ' LoadConnectionDetail is called with -1 rather than a connection ID
                            ' before each unrecognised payment.
                            LoadConnectionDetail(-1)
                            CreateUnrecognisedPayment(dec)
                        End If
                    Next
                Else

                    'If No IMEI and No Phone Number but using Agreement No, look in data for Agreement No
                    Dim bRecordFound As Boolean = True
                    'If no IMEI, Phone number, then match Agreement No from all rows.
                    If sIMEI.Trim = "" And sPhoneNumber.Trim = "" Then
                        ' Starts as False and becomes True only when another row with the same
                        ' agreement number supplies an IMEI or phone number.
                        bRecordFound = False
                        Dim dsAgreement As New DataSet
                        ' Merge copies the selected data rows into a new table in dsAgreement,
                        ' which is then read as Tables(0).
                        dsAgreement.Merge(mdsMain.Tables("tblData").Select(sAgreementNumberColName & "='" & sAgreementNo & "'"))
                        For Each drl As DataRow In dsAgreement.Tables(0).Rows
                            If sIMEIColName.Trim <> "" Then
                                ' Overwrites sIMEI and sPhoneNumber with the values of the first
                                ' row, in tblData order, that has either one. Example: rows A (no
                                ' IDs) and B (phone only) share the agreement, so B's phone is
                                ' used for the current row.
                                sIMEI = IIf(IIf(IsDBNull(drl(sIMEIColName)), "", drl(sIMEIColName).ToString) = "", "", drl(sIMEIColName).ToString)
                            End If

                            If sPhoneNumberColName.Trim <> "" Then
                                sPhoneNumber = IIf(IIf(IsDBNull(drl(sPhoneNumberColName)), "", drl(sPhoneNumberColName).ToString) = "", "", drl(sPhoneNumberColName).ToString)
                            End If
                            If sIMEI.Trim <> "" Or sPhoneNumber.Trim <> "" Then
                                bRecordFound = True
                                Exit For
                            End If
                        Next
                        ' No row sharing the agreement number had an identifier, so each nonzero
                        ' commission cell becomes an unrecognised payment.
                        If Not bRecordFound Then

                            For i As Integer = 0 To iFileFieldArrayCount - 1
                                Dim dec As Decimal = IIf(IsDBNull(dr.Item(oFileFieldArray(i, 1))) OrElse dr.Item(oFileFieldArray(i, 1)).ToString.Trim = "", 0D, dr.Item(oFileFieldArray(i, 1)))
                                If dec <> 0 Then
                                    If dec < 0 Then
                                        bIsClawback = True
                                    Else
                                        bIsClawback = False
                                    End If
                                    LoadConnectionDetail(-1)
                                    CreateUnrecognisedPayment(dec)

                                End If

                            Next
                        End If
                    End If


                    If bRecordFound Then
                        Dim strMatch As String

                        ' When bRecordFound is True, at least one of sIMEI and sPhoneNumber is
                        ' non-blank, so one of these branches always assigns strMatch. The filter
                        ' names the search table's IMEI and PhoneNumber columns, not the file's
                        ' column names.
                        If sIMEI.Trim <> "" And sPhoneNumber.Trim <> "" Then
                            strMatch = "IMEI='" & sIMEI & "' OR PhoneNumber='" & sPhoneNumber & "'"
                        ElseIf sIMEI.Trim = "" Then
                            strMatch = "PhoneNumber='" & sPhoneNumber & "'"
                        ElseIf sPhoneNumber.Trim = "" Then
                            strMatch = "IMEI='" & sIMEI & "'"
                        End If

                        ' The table is added before the Merge so that
                        ' Tables("tblReconciliationSearch") exists even when Select returns no
                        ' rows; the merged rows carry the same table name and land in it.
                        Dim dsReconciliationSearch As New DataSet
                        'Add table to dataset
                        dsReconciliationSearch.Tables.Add("tblReconciliationSearch")
                        dsReconciliationSearch.Merge(mdsReconciliationSearch.Tables("tblReconciliationSearch").Select(strMatch))

                        ' A row whose identifiers match no search row posts nothing at all,
                        ' neither an element payment nor an unrecognised payment.
                        If dsReconciliationSearch.Tables("tblReconciliationSearch").Rows.Count > 0 Then
                            Dim iCommissionElementMatchID As Integer
                            Dim sCommissionTypeColValue As String
                            Dim isMatchFound As Boolean

                            ' find the first of the connections that is currently active
                            Dim drCurrentConnection() As DataRow = dsReconciliationSearch.Tables("tblReconciliationSearch").Select("bActive=True")

                            ' The first active row wins; otherwise the first row of the merged
                            ' result is taken, whatever its order.
                            If drCurrentConnection.Length > 0 Then
                                'If active connection found, Select that
                                miCurrentConnectionID = drCurrentConnection(0)("ConnectionID")
                            Else
                                'If no active connection found, Select Last inactive connection
                                miCurrentConnectionID = dsReconciliationSearch.Tables("tblReconciliationSearch").Rows(0)("ConnectionID")
                            End If

                            ' The connection is loaded once per data row, before any of that row's
                            ' commission cells are matched.
                            LoadConnectionDetail(miCurrentConnectionID)
                            ' Each nonzero cell is paid at most once per matching step. First
                            ' comes a match by commission type. Then come the configuration rules
                            ' for that column, or its unlinked elements if it has no rules. Last
                            ' comes FindCommissionElementMatch.
                            For i As Integer = 0 To iFileFieldArrayCount - 1
                                Dim dec As Decimal = IIf(IsDBNull(dr.Item(oFileFieldArray(i, 1))) OrElse dr.Item(oFileFieldArray(i, 1)).ToString.Trim = "", 0D, dr.Item(oFileFieldArray(i, 1)))
                                If dec <> 0 Then
                                    If dec < 0 Then
                                        bIsClawback = True
                                    Else
                                        bIsClawback = False
                                    End If

                                    'Start:new code to find match for same commission element. 
                                    'No need to check for product category mapping rules in this code
                                    isMatchFound = False
                                    ' The commission type cell's value is matched as an element
                                    ' name; DBNull or empty gives "".
                                    If sCommissionTypeColName <> "" Then
                                        sCommissionTypeColValue = IIf(IIf(IsDBNull(dr(sCommissionTypeColName)), "", dr(sCommissionTypeColName)) = "", "", dr(sCommissionTypeColName))

                                        'Match data field against Product category comm. element
                                        iCommissionElementMatchID = FindProductCategoryCommissionElementMatch(sCommissionTypeColValue, dec)

                                        ' -1 means no element match. The payment tables are
                                        ' scanned in order, and the first one holding that element
                                        ' for a component listed in sCurrentConnectionComponentIDs
                                        ' receives the payment.
                                        If iCommissionElementMatchID <> -1 Then
                                            Dim iTable As Integer = 0
                                            For iTable = 0 To mdsConnectionElementPaymentDetail.Tables.Count - 1
                                                If mdsConnectionElementPaymentDetail.Tables(iTable).Select("ProductCategoryCommissionElementID=" & iCommissionElementMatchID & " AND ConnectionComponentID IN(" & sCurrentConnectionComponentIDs & ")").Length > 0 Then

                                                    ' The same filter is run again to read
                                                    ' ConnectionComponentCommissionID from its first
                                                    ' matching row; the table name tells
                                                    ' PayElementCommission which table the ID belongs
                                                    ' to.
                                                    iComponentCommissionID = mdsConnectionElementPaymentDetail.Tables(iTable).Select("ProductCategoryCommissionElementID=" & iCommissionElementMatchID & " AND ConnectionComponentID IN(" & sCurrentConnectionComponentIDs & ")")(0)("ConnectionComponentCommissionID")
                                                    PayElementCommission(iComponentCommissionID, dec, mdsConnectionElementPaymentDetail.Tables(iTable).TableName)
                                                    isMatchFound = True
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    End If
                                    'End:new code

                                    If Not isMatchFound Then

                                        'Start:this code uses product category mapping rules
                                        If mdsConfiguration.Tables("tblCommissionStatementConfigurationRule").Select("CommissionStatementConfigurationDetailID=" & oFileFieldArray(i, 0)).Length > 0 Then

                                            ' This path runs only when the commission type step
                                            ' paid nothing and the column has rules. bFound stops
                                            ' both the rule loop and the element loop once a
                                            ' payment is made.
                                            Dim bFound As Boolean = False
                                            ' Sorted by RuleID ascending, so a lower RuleID is
                                            ' tried first and the first rule that leads to a
                                            ' payment wins.
                                            Dim drCommStateConfigurationRule() As DataRow = mdsConfiguration.Tables("tblCommissionStatementConfigurationRule").Select("CommissionStatementConfigurationDetailID=" & oFileFieldArray(i, 0), "RuleID ASC")
                                            For k As Integer = 0 To drCommStateConfigurationRule.Length - 1
                                                If bFound = True Then
                                                    Exit For
                                                End If
                                                ' SourceField names a data column whose value on
                                                ' this row is tested against the rule's Value.
                                                Dim sSourceColValue As String = dr.Item(drCommStateConfigurationRule(k)("SourceField"))
                                                Dim sValue As String = drCommStateConfigurationRule(k)("Value")
                                                Dim bRuleIsMatch As Boolean = False

                                                ' Because of text comparison, "<blank>" also selects
                                                ' the first case, and literal values match
                                                ' regardless of case. The cell is trimmed but the
                                                ' rule value is not. Example: rule "Upgrade" and
                                                ' cell " upgrade " match.
                                                Select Case sValue
                                                    Case "<Blank>" 'if comm. config rule value is <Blank>
                                                        If sSourceColValue.Trim = "" Then
                                                            bRuleIsMatch = True
                                                        End If
                                                    Case "<Not Blank>" 'if comm. config rule value is <Not Blank>
                                                        If sSourceColValue.Trim <> "" Then
                                                            bRuleIsMatch = True
                                                        End If
                                                    Case Else  'if comm. config rule value is equal to some value other than <Blank> and <Not Blank>
                                                        If sSourceColValue.Trim = sValue Then
                                                            bRuleIsMatch = True
                                                        End If
                                                End Select

                                                ' A rule can match and still pay nothing if none of
                                                ' its elements resolve for this connection; the loop
                                                ' then goes on to the next rule.
                                                If bRuleIsMatch Then
                                                    ' get all the payments records from tblCommissionStatementConfigurationElement 
                                                    ' that is linked to the matched rule from tblCommissionStatementConfigurationRule table
                                                    Dim drElement() As DataRow = mdsConfiguration.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & oFileFieldArray(i, 0) & " AND CommissionStatementConfigurationRuleID=" & drCommStateConfigurationRule(k)("CommissionStatementConfigurationRuleID"))

                                                    ' Elements are tried in the order Select returns
                                                    ' them; the first one that resolves to a payment row
                                                    ' ends the search.
                                                    For j As Integer = 0 To drElement.Length - 1
                                                        If bFound = True Then
                                                            Exit For
                                                        End If
                                                        ' The element's Name from the lookup table, or "" if
                                                        ' it is DBNull, is what
                                                        ' FindProductCategoryCommissionElementMatch compares
                                                        ' against.
                                                        Dim sElementField As String = IIf(IsDBNull(mdsLookup.Tables("tblAllCommissionElements").Select("ProductCategoryCommissionElementID=" & drElement(j)("ProductCategoryCommissionElementID"))(0)("Name")) = True, "", mdsLookup.Tables("tblAllCommissionElements").Select("ProductCategoryCommissionElementID=" & drElement(j)("ProductCategoryCommissionElementID"))(0)("Name"))

                                                        iCommissionElementMatchID = FindProductCategoryCommissionElementMatch(sElementField, dec)

                                                        If iCommissionElementMatchID <> -1 Then
                                                            Dim iTable As Integer = 0
                                                            For iTable = 0 To mdsConnectionElementPaymentDetail.Tables.Count - 1
                                                                If mdsConnectionElementPaymentDetail.Tables(iTable).Select("ProductCategoryCommissionElementID=" & iCommissionElementMatchID & " AND ConnectionComponentID IN(" & sCurrentConnectionComponentIDs & ")").Length > 0 Then
                                                                    iComponentCommissionID = mdsConnectionElementPaymentDetail.Tables(iTable).Select("ProductCategoryCommissionElementID=" & iCommissionElementMatchID & " AND ConnectionComponentID IN(" & sCurrentConnectionComponentIDs & ")")(0)("ConnectionComponentCommissionID")
                                                                    PayElementCommission(iComponentCommissionID, dec, mdsConnectionElementPaymentDetail.Tables(iTable).TableName)
                                                                    bFound = True
                                                                    Exit For
                                                                End If
                                                            Next

                                                        End If
                                                    Next
                                                End If
                                            Next
                                            'End: this code uses product category mapping rules

                                            If Not bFound Then
                                                'If mapped element name matches with Connection Element name
                                                Dim sElementTableName As String
                                                ' Fallback when no rule produced a payment.
                                                ' sElementTableName is passed to the call and then
                                                ' names the table for PayElementCommission. This
                                                ' call's result is tested with > 0, while the
                                                ' element matches above are tested with <> -1.
                                                iComponentCommissionID = FindCommissionElementMatch(dec, sElementTableName)
                                                If iComponentCommissionID > 0 Then

                                                    PayElementCommission(iComponentCommissionID, dec, sElementTableName)
                                                    bFound = True
                                                Else
                                                End If
                                            End If
                                        Else
                                            'Get all the payments from config table for that element which were not linked to any rule
                                            Dim bClosureFound As Boolean = False
                                            ' The column has no rules: only elements linked to
                                            ' this column with no rule ID are candidates.
                                            Dim drCommStateConfigurationElement() As DataRow = mdsConfiguration.Tables("tblCommissionStatementConfigurationElement").Select("CommissionStatementConfigurationDetailID=" & oFileFieldArray(i, 0) & " AND CommissionStatementConfigurationRuleID IS NULL")

                                            If drCommStateConfigurationElement.Length > 0 Then

                                                For k As Integer = 0 To drCommStateConfigurationElement.Length - 1
                                                    If bClosureFound Then
                                                        Exit For
                                                    End If
                                                    Dim sElementField As String = IIf(IsDBNull(mdsLookup.Tables("tblAllCommissionElements").Select("ProductCategoryCommissionElementID=" & drCommStateConfigurationElement(k)("ProductCategoryCommissionElementID"))(0)("Name")) = True, "", mdsLookup.Tables("tblAllCommissionElements").Select("ProductCategoryCommissionElementID=" & drCommStateConfigurationElement(k)("ProductCategoryCommissionElementID"))(0)("Name"))

                                                    'Get all the connection elements that match the commission element from config table
                                                    iCommissionElementMatchID = FindProductCategoryCommissionElementMatch(sElementField, dec)

                                                    If iCommissionElementMatchID <> -1 Then
                                                        Dim iTable As Integer = 0
                                                        For iTable = 0 To mdsConnectionElementPaymentDetail.Tables.Count - 1
                                                            If mdsConnectionElementPaymentDetail.Tables(iTable).Select("ProductCategoryCommissionElementID=" & iCommissionElementMatchID & " AND ConnectionComponentID IN(" & sCurrentConnectionComponentIDs & ")").Length > 0 Then
                                                                iComponentCommissionID = mdsConnectionElementPaymentDetail.Tables(iTable).Select("ProductCategoryCommissionElementID=" & iCommissionElementMatchID & " AND ConnectionComponentID IN(" & sCurrentConnectionComponentIDs & ")")(0)("ConnectionComponentCommissionID")
                                                                'Pay the commission to the connection element that matches the commission elemente
                                                                PayElementCommission(iComponentCommissionID, dec, mdsConnectionElementPaymentDetail.Tables(iTable).TableName)

                                                                bClosureFound = True
                                                                Exit For
                                                            End If
                                                        Next
                                                    End If
                                                Next

                                                ' None of the unlinked elements resolved, so the
                                                ' same name-based fallback as the rule path is used.
                                                If Not bClosureFound Then
                                                    'If mapped element name matches with Connection Element name
                                                    Dim sClosureElementTableName As String
                                                    iComponentCommissionID = FindCommissionElementMatch(dec, sClosureElementTableName)
                                                    If iComponentCommissionID > 0 Then
                                                        PayElementCommission(iComponentCommissionID, dec, sClosureElementTableName)
                                                        bClosureFound = True
                                                    Else
                                                    End If
                                                End If
                                            Else
                                                'If mapped element name matches with Connection Element name
                                                Dim sDefaultElementTableName As String
                                                ' The column has neither rules nor unlinked
                                                ' elements, so only the name-based fallback is
                                                ' tried.
                                                iComponentCommissionID = FindCommissionElementMatch(dec, sDefaultElementTableName)
                                                If iComponentCommissionID > 0 Then
                                                    PayElementCommission(iComponentCommissionID, dec, sDefaultElementTableName)
                                                    bClosureFound = True
                                                Else
                                                End If
                                            End If
                                        End If

                                    End If
                                End If

                            Next


                        End If
                    Else
                        ' Reached only when the agreement-number search found no row with an IMEI
                        ' or phone number; each nonzero commission cell is posted as an
                        ' unrecognised payment.
                        For i As Integer = 0 To iFileFieldArrayCount - 1
                            Dim dec As Decimal = IIf(IsDBNull(dr.Item(oFileFieldArray(i, 1))) OrElse dr.Item(oFileFieldArray(i, 1)).ToString.Trim = "", 0D, dr.Item(oFileFieldArray(i, 1)))
                            If dec <> 0 Then
                                If dec < 0 Then
                                    bIsClawback = True
                                Else
                                    bIsClawback = False
                                End If

                                LoadConnectionDetail(-1)
                                CreateUnrecognisedPayment(dec)
                            End If
                        Next
                    End If
                End If
                ' Counted for every row, whatever path it took or whether anything was posted.
                iCheckCount = iCheckCount + 1
                'Check file validity after parsing some rows of data from data file.
                If iCheckCount = iCutOffCountForFileCheck Then

                    ' The validity check runs once, after iCutOffCountForFileCheck rows have
                    ' already been processed; on failure the import stops with the "already
                    ' imported" message and returns False.
                    Dim bIsValid As Boolean = CheckFileValidity()
                    If bIsValid Then

                    Else
                        MessageBox.Show("File is already imported.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    End If
                End If

            Next
            ' Reached only when every row was processed and the validity check, if it fired,
            ' passed.
            Return True
        Catch ex As Exception
            ' Any exception from the conversions, filters or payment calls ends the whole import
            ' here; no later row is processed.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try


    End Function


End Class
