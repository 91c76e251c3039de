' Decides which commission row a payment value from a statement belongs to, searching every table
' in mdsConnectionElementPaymentDetail but only rows whose ConnectionComponentID is in the list
' held in sCurrentConnectionComponentIDs. SetCurrentConnectionComponentIDs builds that
' comma-separated list from the tblConnectionComponent rows of miCurrentConnectionID, so it has to
' run before any matcher or element lookup, or their IN() filters get a stale or empty list.
' FindCommissionElementMatch is the entry point: it returns -1 for a zero value and routes
' positive values through exact and then best-fit matchers, and negative (clawback) values through
' exact and then best-fit clawback matchers. Each matcher returns a
' ConnectionComponentCommissionID or -1 and reports the source table's name through its ByRef
' sTableName argument. Any exception is shown in a message box rather than passed to the caller.
Option Compare Text

Partial Public Class frmAutomatedReconciliationComStatement
    Inherits frmBase

#Region "PaymentMatching"

#Region "BestDueDateMatch"
    ''' <summary>
    ''' Finds the row whose remaining balance after this payment is the smallest non-negative
    ''' amount, taking rows due today or earlier. The difference is CommissionDue minus (dFileValue
    ''' plus CommissionPaid). A zero difference means the payment settles the row exactly. If the
    ''' balance ties, the earlier due date wins. A negative difference means an over-payment. Such
    ''' rows are only chosen while no non-negative difference has been seen; among them the one
    ''' closest to zero wins. sTableName keeps its incoming value when no row qualifies.
    ''' </summary>
    Private Function FindBestCommissionElementMatchForDueDate(ByVal dFileValue As Decimal, _
    ByRef sTableName As String) As Integer

        ' Stays -1 unless at least one filtered row is visited.
        Dim iPossibleConnectionComponentCommissionID As Integer = -1
        Try
            ' Sentinel meaning no non-negative difference has been found yet; the
            ' negative-difference branch below tests for exactly this value.
            Dim dBestMatch As Decimal = 999999999
            ' Sentinel for the best over-payment; any real negative difference is greater, so the
            ' first one always replaces it.
            Dim dBestOverMatch As Decimal = -999999999
            Dim iTableCount As Integer = 0
            ' Only ever incremented for the very first row, so it ends up 1 when the seed row had
            ' a non-negative difference and 0 otherwise.
            Dim iTotalComponentOverMatches As Integer = 0
            Dim bFirstMatch As Boolean = True
            ' Tie-break date; starting at Date.MaxValue lets any real due date beat it.
            Dim dtBestMatchDueDate As Date = Date.MaxValue

            iTableCount = Me.mdsConnectionElementPaymentDetail.Tables.Count

            If iTableCount > 0 Then

                For iCount As Integer = 0 To _
                (mdsConnectionElementPaymentDetail.Tables.Count - 1)

                    ' A fresh DataSet per source table, with an empty table of the same name added
                    ' first. Tables(0) then exists even when Select returns no rows and Merge adds
                    ' nothing, so the row count check below cannot fail on a missing table.
                    Dim dsTempTableForSorting As New DataSet
                    dsTempTableForSorting.Tables.Add(Me.mdsConnectionElementPaymentDetail.Tables(iCount).TableName)
                    ' Keeps rows due on or before today for the current connection's components,
                    ' ordered by ascending due date. The date is formatted with the invariant
                    ' culture inside # delimiters so the filter parser reads it the same way on
                    ' any machine locale.
                    dsTempTableForSorting.Merge(Me.mdsConnectionElementPaymentDetail.Tables(iCount).Select _
                    ("CommissionDueDate<=#" & Now.Date.ToString("dd/MMM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# AND ConnectionComponentID IN(" & _
                    sCurrentConnectionComponentIDs & ")", "CommissionDueDate ASC"))

                    If dsTempTableForSorting.Tables(0).Rows.Count > 0 Then

                        For Each drConnectionElementPaymentDetail As DataRow In _
                        dsTempTableForSorting.Tables(0).Rows
                            ' A null amount is treated as 0, so a row with no CommissionDue counts
                            ' as owing nothing.
                            Dim dCommissionDue As Decimal = _
                            IIf(IsDBNull(drConnectionElementPaymentDetail("CommissionDue")), 0, _
                            drConnectionElementPaymentDetail("CommissionDue"))
                            Dim dCommissionPaid As Decimal = _
                            IIf(IsDBNull(drConnectionElementPaymentDetail("CommissionPaid")), 0, _
                            drConnectionElementPaymentDetail("CommissionPaid"))
                            ' No null check here: a DBNull due date fails the Date conversion, and
                            ' the Catch turns that into -1.
                            Dim dtCommissionDueDate As Date = _
                            drConnectionElementPaymentDetail("CommissionDueDate")
                            ' Example: dFileValue 100 against due 150 and paid 0 gives 50 still
                            ' outstanding. Due 100 gives 0, an exact settlement. Due 80 gives -20,
                            ' an over-payment of 20.
                            Dim dDifference As Decimal = dCommissionDue - (dFileValue + dCommissionPaid)

                            ' The first visited row is always taken as the provisional answer,
                            ' whatever its sign, so a result exists as soon as any row passes the
                            ' filter.
                            If bFirstMatch = True Then
                                If dDifference >= 0 Then
                                    dBestMatch = dDifference
                                    iTotalComponentOverMatches = iTotalComponentOverMatches + 1
                                Else
                                    dBestOverMatch = dDifference
                                End If

                                dtBestMatchDueDate = dtCommissionDueDate
                                iPossibleConnectionComponentCommissionID = _
                                CInt(drConnectionElementPaymentDetail("ConnectionComponentCommissionID"))
                                sTableName = mdsConnectionElementPaymentDetail.Tables(iCount).TableName
                            Else

                                ' Example with dFileValue 100: rows with differences 50, then 0,
                                ' then 30 end on the 0 row. The 30 row is not below 0, so it does
                                ' not replace it.
                                If dDifference >= 0 Then

                                    If dDifference < dBestMatch Then
                                        dBestMatch = dDifference
                                        dtBestMatchDueDate = dtCommissionDueDate
                                        iPossibleConnectionComponentCommissionID = _
                                        CInt(drConnectionElementPaymentDetail("ConnectionComponentCommissionID"))
                                        sTableName = mdsConnectionElementPaymentDetail.Tables(iCount).TableName
                                    ElseIf dDifference = dBestMatch Then

                                        ' Rows within one table arrive in ascending due-date
                                        ' order, so this tie-break mostly matters when equal
                                        ' balances come from different tables.
                                        If dtCommissionDueDate < dtBestMatchDueDate Then
                                            dtBestMatchDueDate = dtCommissionDueDate
                                            iPossibleConnectionComponentCommissionID = _
                                            CInt(drConnectionElementPaymentDetail("ConnectionComponentCommissionID"))
                                            sTableName = mdsConnectionElementPaymentDetail.Tables(iCount).TableName
                                        End If

                                    End If
                                Else

                                    ' Over-payments are considered only while dBestMatch still
                                    ' holds the sentinel. Once any row leaves a non-negative
                                    ' balance, negative rows can no longer win.
                                    If dBestMatch = 999999999 Then

                                        ' Example with dFileValue 100: differences -20 and then
                                        ' -10 end on the -10 row, the smaller over-payment.
                                        If dDifference > dBestOverMatch Then
                                            dBestOverMatch = dDifference
                                            ' The over-payment row replaces the current choice
                                            ' only when the seed row was itself an over-payment.
                                            ' Otherwise the non-negative seed is kept.
                                            If iTotalComponentOverMatches <= 0 Then
                                                iPossibleConnectionComponentCommissionID = _
                                                CInt(drConnectionElementPaymentDetail("ConnectionComponentCommissionID"))
                                                sTableName = mdsConnectionElementPaymentDetail.Tables(iCount).TableName
                                                dtBestMatchDueDate = dtCommissionDueDate
                                            End If

                                        ElseIf dDifference = dBestOverMatch Then

                                            If iTotalComponentOverMatches <= 0 Then

                                                If dtCommissionDueDate < dtBestMatchDueDate Then
                                                    iPossibleConnectionComponentCommissionID = _
                                                    CInt(drConnectionElementPaymentDetail("ConnectionComponentCommissionID"))
                                                    sTableName = mdsConnectionElementPaymentDetail.Tables(iCount).TableName
                                                    dtBestMatchDueDate = dtCommissionDueDate
                                                End If

                                            End If
                                        End If
                                    End If
                                End If
                            End If
                            ' Cleared after the first row of any table, so the seeding above
                            ' happens once per call, not once per table.
                            bFirstMatch = False
                        Next
                    End If
                Next
                ' -1 is returned when no row was visited or the dataset holds no tables.
                Return iPossibleConnectionComponentCommissionID
            Else
                Return -1
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        End Try
    End Function

#End Region

#Region "BestExpectedDateMatch"
    ''' <summary>
    ''' Applies the same filter to rows due today or earlier and the same ranking as
    ''' FindBestCommissionElementMatchForDueDate. That is the smallest non-negative remaining
    ''' balance, then the earliest due date, and over-payments only while no non-negative balance
    ''' has been seen. It returns the winning ConnectionComponentCommissionID or -1, and sets
    ''' sTableName when a row is chosen.
    ''' </summary>
    Private Function FindBestCommissionElementMatchForExpectedDate(ByVal dFileValue As Decimal, _
    ByRef sTableName As String) As Integer

        Dim iPossibleConnectionComponentCommissionID As Integer = -1
        Try
            ' Sentinel for "no non-negative balance yet", tested by value in the over-payment
            ' branch.
            Dim dBestMatch As Decimal = 999999999
            Dim dBestOverMatch As Decimal = -999999999
            Dim iTableCount As Integer = 0
            ' Set to 1 only when the first visited row has a non-negative balance; over-payment
            ' rows may replace the choice only while it is 0.
            Dim iTotalComponentOverMatches As Integer = 0
            Dim bFirstMatch As Boolean = True
            Dim dtBestMatchDueDate As Date = Date.MaxValue

            iTableCount = Me.mdsConnectionElementPaymentDetail.Tables.Count

            If iTableCount > 0 Then

                For iCount As Integer = 0 To _
                (mdsConnectionElementPaymentDetail.Tables.Count - 1)

                    ' The empty same-named table guarantees Tables(0) exists for the row count
                    ' check even when Select matches nothing.
                    Dim dsTempTableForSorting As New DataSet
                    dsTempTableForSorting.Tables.Add(Me.mdsConnectionElementPaymentDetail.Tables(iCount).TableName)
                    dsTempTableForSorting.Merge(Me.mdsConnectionElementPaymentDetail.Tables(iCount).Select _
                    ("CommissionDueDate<=#" & Now.Date.ToString("dd/MMM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# AND ConnectionComponentID IN(" & _
                    sCurrentConnectionComponentIDs & ")", "CommissionDueDate ASC"))

                    If dsTempTableForSorting.Tables(0).Rows.Count > 0 Then

                        For Each drConnectionElementPaymentDetail As DataRow In _
                        dsTempTableForSorting.Tables(0).Rows
                            Dim dCommissionDue As Decimal = _
                            IIf(IsDBNull(drConnectionElementPaymentDetail("CommissionDue")), 0, _
                            drConnectionElementPaymentDetail("CommissionDue"))
                            Dim dCommissionPaid As Decimal = _
                            IIf(IsDBNull(drConnectionElementPaymentDetail("CommissionPaid")), 0, _
                            drConnectionElementPaymentDetail("CommissionPaid"))
                            Dim dtCommissionDueDate As Date = _
                            drConnectionElementPaymentDetail("CommissionDueDate")
                            ' Remaining balance after this payment: for example, due 200, paid 50
                            ' and file value 150 gives 0, an exact settlement.
                            Dim dDifference As Decimal = dCommissionDue - (dFileValue + dCommissionPaid)

                            ' The first row seeds the result, so any visited row yields an answer
                            ' other than -1.
                            If bFirstMatch = True Then
                                If dDifference >= 0 Then
                                    dBestMatch = dDifference
                                    iTotalComponentOverMatches = iTotalComponentOverMatches + 1
                                Else
                                    dBestOverMatch = dDifference
                                End If

                                dtBestMatchDueDate = dtCommissionDueDate
                                iPossibleConnectionComponentCommissionID = _
                                CInt(drConnectionElementPaymentDetail("ConnectionComponentCommissionID"))
                                sTableName = mdsConnectionElementPaymentDetail.Tables(iCount).TableName
                            Else

                                If dDifference >= 0 Then

                                    If dDifference < dBestMatch Then
                                        dBestMatch = dDifference
                                        dtBestMatchDueDate = dtCommissionDueDate
                                        iPossibleConnectionComponentCommissionID = _
                                        CInt(drConnectionElementPaymentDetail("ConnectionComponentCommissionID"))
                                        sTableName = mdsConnectionElementPaymentDetail.Tables(iCount).TableName
                                    ElseIf dDifference = dBestMatch Then

                                        If dtCommissionDueDate < dtBestMatchDueDate Then
                                            dtBestMatchDueDate = dtCommissionDueDate
                                            iPossibleConnectionComponentCommissionID = _
                                            CInt(drConnectionElementPaymentDetail("ConnectionComponentCommissionID"))
                                            sTableName = mdsConnectionElementPaymentDetail.Tables(iCount).TableName
                                        End If

                                    End If
                                Else

                                    ' Negative balances compete only until a non-negative balance
                                    ' has been recorded.
                                    If dBestMatch = 999999999 Then

                                        If dDifference > dBestOverMatch Then
                                            dBestOverMatch = dDifference
                                            If iTotalComponentOverMatches <= 0 Then
                                                iPossibleConnectionComponentCommissionID = _
                                                CInt(drConnectionElementPaymentDetail("ConnectionComponentCommissionID"))
                                                sTableName = mdsConnectionElementPaymentDetail.Tables(iCount).TableName
                                                dtBestMatchDueDate = dtCommissionDueDate
                                            End If

                                        ElseIf dDifference = dBestOverMatch Then

                                            If iTotalComponentOverMatches <= 0 Then

                                                If dtCommissionDueDate < dtBestMatchDueDate Then
                                                    iPossibleConnectionComponentCommissionID = _
                                                    CInt(drConnectionElementPaymentDetail("ConnectionComponentCommissionID"))
                                                    sTableName = mdsConnectionElementPaymentDetail.Tables(iCount).TableName
                                                    dtBestMatchDueDate = dtCommissionDueDate
                                                End If

                                            End If
                                        End If
                                    End If
                                End If
                            End If
                            ' Reset once per call, not per table, because the running best carries
                            ' across all tables.
                            bFirstMatch = False
                        Next
                    End If
                Next
                Return iPossibleConnectionComponentCommissionID
            Else
                Return -1
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        End Try
    End Function

#End Region

#Region "BestMatch_ClawBack"
    ''' <summary>
    ''' Matches a negative file value, a clawback, against what was already paid, across all dated
    ''' and undated rows of the current components. The difference is CommissionPaid plus
    ''' dFileValue. Example: paid 100 with a clawback of -100 gives 0, a full reversal. Paid 150
    ''' gives 50 left after reversal, and paid 60 gives -40, a clawback larger than the payment. The
    ''' smallest non-negative difference wins, with ties going to the earlier paid date. Rows where
    ''' the clawback exceeds the payment are chosen only while no non-negative difference exists,
    ''' and then the one closest to zero wins.
    ''' </summary>
    Private Function FindBestCommissionElementMatch_ClawBack(ByVal dFileValue As Decimal, _
    ByRef sTableName As String) As Integer

        Dim iPossibleConnectionComponentCommissionID As Integer = -1
        Try
            Dim dBestMatch As Decimal = 999999999
            Dim dBestOverMatch As Decimal = -999999999
            Dim iTableCount As Integer = 0
            Dim iTotalComponentOverMatches As Integer = 0
            Dim bFirstMatch As Boolean = True
            Dim dtBestMatchDueDate As Date = Date.MaxValue

            iTableCount = Me.mdsConnectionElementPaymentDetail.Tables.Count

            If iTableCount > 0 Then

                For iCount As Integer = 0 To _
                (mdsConnectionElementPaymentDetail.Tables.Count - 1)

                    Dim dsTempTableForSorting As New DataSet
                    dsTempTableForSorting.Tables.Add(Me.mdsConnectionElementPaymentDetail.Tables(iCount).TableName)
                    ' Unlike the positive-value matchers there is no date condition here; rows are
                    ' still ordered by due date although ties are broken on paid date.
                    dsTempTableForSorting.Merge(Me.mdsConnectionElementPaymentDetail.Tables(iCount).Select _
                    ("ConnectionComponentID IN(" & sCurrentConnectionComponentIDs & ")", "CommissionDueDate ASC"))

                    If dsTempTableForSorting.Tables(0).Rows.Count > 0 Then

                        For Each drConnectionElementPaymentDetail As DataRow In _
                        dsTempTableForSorting.Tables(0).Rows
                            Dim dCommissionDue As Decimal = _
                            IIf(IsDBNull(drConnectionElementPaymentDetail("CommissionDue")), 0, _
                            drConnectionElementPaymentDetail("CommissionDue"))
                            ' A null CommissionPaid counts as 0, so for such a row the difference
                            ' equals the clawback itself and is negative.
                            Dim dCommissionPaid As Decimal = _
                            IIf(IsDBNull(drConnectionElementPaymentDetail("CommissionPaid")), 0, _
                            drConnectionElementPaymentDetail("CommissionPaid"))
                            ' A missing paid date becomes Date.MaxValue, so that row loses every
                            ' date tie, because ties need a strictly earlier date.
                            Dim dtCommissionPaidDate As Date = _
                            IIf(IsDBNull(drConnectionElementPaymentDetail("CommissionPaidDate")), _
                            Date.MaxValue, drConnectionElementPaymentDetail("CommissionPaidDate"))
                            ' Example: dFileValue -75 against paid 100 gives 25, and against paid
                            ' 75 gives 0. The 0 row beats the 25 row.
                            Dim dDifference As Decimal = (dCommissionPaid + dFileValue)

                            If bFirstMatch = True Then
                                If dDifference >= 0 Then
                                    dBestMatch = dDifference
                                    ' Incremented only for the seed row, recording whether it had
                                    ' a non-negative difference.
                                    iTotalComponentOverMatches = iTotalComponentOverMatches + 1
                                Else
                                    dBestOverMatch = dDifference
                                End If

                                dtBestMatchDueDate = dtCommissionPaidDate
                                iPossibleConnectionComponentCommissionID = _
                                CInt(drConnectionElementPaymentDetail("ConnectionComponentCommissionID"))
                                sTableName = mdsConnectionElementPaymentDetail.Tables(iCount).TableName
                            Else

                                If dDifference >= 0 Then

                                    If dDifference < dBestMatch Then
                                        dBestMatch = dDifference
                                        dtBestMatchDueDate = dtCommissionPaidDate

                                        iPossibleConnectionComponentCommissionID = _
                                        CInt(drConnectionElementPaymentDetail("ConnectionComponentCommissionID"))
                                        sTableName = mdsConnectionElementPaymentDetail.Tables(iCount).TableName
                                    ElseIf dDifference = dBestMatch Then

                                        If dtCommissionPaidDate < dtBestMatchDueDate Then
                                            dtBestMatchDueDate = dtCommissionPaidDate
                                            iPossibleConnectionComponentCommissionID = _
                                            CInt(drConnectionElementPaymentDetail("ConnectionComponentCommissionID"))
                                            sTableName = mdsConnectionElementPaymentDetail.Tables(iCount).TableName
                                        End If

                                    End If
                                Else

                                    ' While dBestMatch still holds its sentinel, no row has yet
                                    ' covered the whole clawback, so the closest shortfall is
                                    ' tracked instead.
                                    If dBestMatch = 999999999 Then

                                        If dDifference > dBestOverMatch Then
                                            dBestOverMatch = dDifference
                                            If iTotalComponentOverMatches <= 0 Then
                                                iPossibleConnectionComponentCommissionID = _
                                                CInt(drConnectionElementPaymentDetail("ConnectionComponentCommissionID"))
                                                sTableName = mdsConnectionElementPaymentDetail.Tables(iCount).TableName
                                                dtBestMatchDueDate = dtCommissionPaidDate
                                            End If

                                        ElseIf dDifference = dBestOverMatch Then

                                            If iTotalComponentOverMatches <= 0 Then

                                                If dtCommissionPaidDate < dtBestMatchDueDate Then
                                                    iPossibleConnectionComponentCommissionID = _
                                                    CInt(drConnectionElementPaymentDetail("ConnectionComponentCommissionID"))
                                                    sTableName = mdsConnectionElementPaymentDetail.Tables(iCount).TableName
                                                    dtBestMatchDueDate = dtCommissionPaidDate
                                                End If

                                            End If
                                        End If
                                    End If
                                End If
                            End If
                            ' Cleared once for the whole call, since the best so far is shared
                            ' across all tables.
                            bFirstMatch = False
                        Next
                    End If
                Next
                Return iPossibleConnectionComponentCommissionID
            Else
                Return -1
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        End Try
    End Function

#End Region

#Region "ExactMatch_ClawBack"
''' <summary>
''' Looks for a row whose CommissionPaid equals dFileValue exactly and whose paid date is today or
''' earlier, among the current components. It takes the earliest-paid such row per table and keeps
''' the earliest across tables. It returns that row's ConnectionComponentCommissionID or -1, and
''' sets sTableName only when a row is found.
''' </summary>
Private Function FindExactCommissionElementMatch_ClawBack(ByVal dFileValue As Decimal, _
ByRef sTableName As String) As Integer

    Try
        Dim dtCommissionPaidDate As Date
        Dim drCommissionDue As DataRow
        Dim dsTempTableForSorting As New DataSet
        Dim dtPaymentDate As Date = Date.MaxValue
        ' Holds the earliest paid date chosen so far; Date.MaxValue lets the first found row
        ' always win.
        Dim dtDueDate As Date = Date.MaxValue
        Dim iPossibleConnectionComponentCommissionID As Integer = -1
        Dim iTableCount As Integer = mdsConnectionElementPaymentDetail.Tables.Count()

        If iTableCount > 0 Then

            For iCount As Integer = 0 To _
            (mdsConnectionElementPaymentDetail.Tables.Count - 1)

                ' A new DataSet per table with a same-named empty table, so Tables(0) exists even
                ' if the filter matches nothing.
                dsTempTableForSorting = New DataSet
                dsTempTableForSorting.Tables.Add(Me.mdsConnectionElementPaymentDetail.Tables(iCount).TableName)
                ' The amount is written with the invariant culture so the filter always sees a
                ' period as the decimal separator, whatever the machine locale.
                dsTempTableForSorting.Merge(Me.mdsConnectionElementPaymentDetail.Tables(iCount).Select _
                ("CommissionPaidDate<=#" & Now.Date.ToString("dd/MMM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#AND CommissionPaid = " & dFileValue.ToString(System.Globalization.CultureInfo.InvariantCulture) & _
                "AND CommissionPaid IS NOT NULL AND ConnectionComponentID IN(" & sCurrentConnectionComponentIDs & ")", _
                "CommissionPaidDate ASC"))
                If dsTempTableForSorting.Tables(0).Rows.Count > 0 Then
                    ' Rows are sorted by CommissionPaidDate ascending, so row 0 is the earliest
                    ' payment in this table.
                    drCommissionDue = dsTempTableForSorting.Tables(0).Rows(0)
                    dtCommissionPaidDate = CDate(drCommissionDue("CommissionPaidDate"))
                    ' Strict comparison: when two tables have the same earliest paid date, the
                    ' table visited first is kept.
                    If dtCommissionPaidDate < dtDueDate Then
                        dtDueDate = dtCommissionPaidDate
                        iPossibleConnectionComponentCommissionID = _
                        CInt(drCommissionDue("ConnectionComponentCommissionID"))
                        ' Read from the temporary table, which was created with the source table's
                        ' name, so this is the same name the other matchers report.
                        sTableName = dsTempTableForSorting.Tables(0).TableName
                    End If
                End If
            Next

        End If
        Return iPossibleConnectionComponentCommissionID
    Catch ex As Exception
        MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return -1
    End Try
End Function
#End Region

#Region "CommissionElementMatch"
    ''' <summary>
    ''' Runs matchers from most to least strict and stops at the first one that returns an ID other
    ''' than -1. Each step may overwrite sTableName, so its final value comes from the matcher that
    ''' produced the result. Positive values go through exact and then best-fit matching, first for
    ''' the due date and then for the expected date. Negative values go through exact and then
    ''' best-fit clawback matching.
    ''' </summary>
    Private Function FindCommissionElementMatch(ByVal dFileValue As Decimal, _
    ByRef sTableName As String) As Integer
        Try
            Dim iCommissionElementMatchID As Integer = -1
            ' A zero value is never matched, so it returns -1 without touching sTableName.
            If dFileValue = 0 Then
                Return iCommissionElementMatchID
            ElseIf dFileValue > 0 Then
                iCommissionElementMatchID = FindExactCommissionElementMatchForDueDate(dFileValue, sTableName)
                If iCommissionElementMatchID <> -1 Then
                    Return iCommissionElementMatchID
                End If
                'Exact Connection Comp Comm Match
                iCommissionElementMatchID = FindExactCommissionElementMatchForExpectedDate(dFileValue, sTableName)
                If iCommissionElementMatchID <> -1 Then
                    Return iCommissionElementMatchID
                End If
                'Best Match
                iCommissionElementMatchID = FindBestCommissionElementMatchForDueDate(dFileValue, sTableName)
                If iCommissionElementMatchID <> -1 Then
                    Return iCommissionElementMatchID
                End If

                ' The last positive-value attempt; its result, -1 included, is returned as is.
                Return FindBestCommissionElementMatchForExpectedDate(dFileValue, sTableName)
            Else
                'ClawBack
                iCommissionElementMatchID = FindExactCommissionElementMatch_ClawBack(dFileValue, sTableName)
                If iCommissionElementMatchID <> -1 Then
                    Return iCommissionElementMatchID
                End If

                ' The best-fit clawback matcher is the last resort for negative values, and its
                ' result is returned unchanged.
                Return FindBestCommissionElementMatch_ClawBack(dFileValue, sTableName)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

#End Region

    ''' <summary>
    ''' Builds the comma-separated ConnectionComponentID list that every matcher and lookup here
    ''' places inside an IN() filter. Example: components 5 and 9 give ",5,9" in the loop, and
    ''' removing the leading comma leaves "5,9". With no components for miCurrentConnectionID the
    ''' list becomes an empty string.
    ''' </summary>
    Private Sub SetCurrentConnectionComponentIDs()

        Try
            Dim dtTableForSorting As DataSet
            Dim sConnectionComponentIDs As String = ""
            dtTableForSorting = New DataSet
            ' Assumes tblConnectionComponent exists in mdsConnectionCommissionPayment; if it does
            ' not, the Catch shows the error and the previous list is left in place.
            If Me.mdsConnectionCommissionPayment.Tables("tblConnectionComponent").Rows.Count > 0 Then

                If Me.mdsConnectionCommissionPayment.Tables("tblConnectionComponent"). _
                Select("ConnectionID=" & miCurrentConnectionID).Length > 0 Then

                    ' Merging the selected rows creates a table named like the source as
                    ' Tables(0). The surrounding check ensures rows exist, so the loop below has a
                    ' table to read.
                    dtTableForSorting.Merge(Me.mdsConnectionCommissionPayment.Tables("tblConnectionComponent"). _
                    Select("ConnectionID=" & miCurrentConnectionID))

                    For Each drConnectionComponent As DataRow In dtTableForSorting.Tables(0).Rows
                        ' Each ID is prefixed with a comma, which leaves one extra comma at the
                        ' start to strip afterwards.
                        sConnectionComponentIDs = sConnectionComponentIDs & "," & drConnectionComponent("ConnectionComponentID")
                    Next
                End If
            End If
            If sConnectionComponentIDs.Trim.Length > 0 Then
                ' Drops only the leading comma; the Trim check keeps Remove from running on an
                ' empty string.
                sConnectionComponentIDs = sConnectionComponentIDs.Remove(0, 1)
            End If
            ' Always overwritten, even with an empty string, so a connection with no components
            ' does not reuse the previous connection's IDs.
            Me.sCurrentConnectionComponentIDs = sConnectionComponentIDs
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the ProductCategoryCommissionElementID of the first row whose ElementName equals
    ''' sElementName within the current components. Tables are searched in order and the search
    ''' stops at the first table with a match. It returns -1 when nothing matches or an error
    ''' occurs.
    ''' </summary>
    Private Function GetProductCategoryCommissionElementID1(ByVal sElementName As String) As Integer

        Try
            Dim iProductCategoryCommissionElementID As Integer = -1
            Dim dsTempTableForSorting As DataSet
            Dim drProductCategoryCommissionElement As DataRow

            Dim iTableCount As Integer = Me.mdsConnectionElementPaymentDetail.Tables.Count

            If iTableCount > 0 Then
                For iCount As Integer = 0 To _
                (mdsConnectionElementPaymentDetail.Tables.Count - 1)
                    dsTempTableForSorting = New DataSet
                    dsTempTableForSorting.Tables.Add(Me.mdsConnectionElementPaymentDetail.Tables(iCount).TableName)
                    ' Single quotes in the element name are doubled so that a name such as O'Brien
                    ' stays inside the quoted filter literal.
                    dsTempTableForSorting.Merge(Me.mdsConnectionElementPaymentDetail.Tables(iCount). _
                    Select("ElementName='" & Replace(sElementName, "'", "''") & _
                    "' AND ConnectionComponentID IN(" & sCurrentConnectionComponentIDs & ")"))
                    If dsTempTableForSorting.Tables(0).Rows.Count > 0 Then
                        ' Only the first matching row is read, with no ordering applied, so when
                        ' several rows share the name the one returned depends on the table's row
                        ' order.
                        drProductCategoryCommissionElement = dsTempTableForSorting.Tables(0).Rows(0)
                        iProductCategoryCommissionElementID = CInt(drProductCategoryCommissionElement("ProductCategoryCommissionElementID"))
                        ' Leaves the table loop at the first hit, so later tables are never
                        ' searched once a match is found.
                        Exit For
                    End If
                Next
            End If
            Return iProductCategoryCommissionElementID
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        End Try

    End Function

End Class
