' Chooses which commission schedule row, identified by ProductCategoryCommissionElementID, a
' commission statement value should be reconciled against.
' FindProductCategoryCommissionElementMatch is the entry point: positive values run a chain of
' payment lookups and zero or negative values run a chain of clawback lookups, each chain stopping
' at the first ID other than -1. Each lookup here filters every table of the shared
' mdsConnectionElementPaymentDetail DataSet by element name and by the IDs in
' sCurrentConnectionComponentIDs, so both must be filled before any call. The exact clawback
' lookup demands an equal recorded payment, while the best lookups score each row by the amount
' left after applying the value, keep the smallest non-negative remainder and fall back to the
' overpaying row nearest zero. Exceptions are shown in a message box instead of being thrown.
Option Compare Text

Imports salestar.Data
Imports System.IO
Imports Salestar.COMInterop
Imports salestar.Payment.FileProcessing
Imports Salestar.Core.BusinessObjects

Partial Public Class frmAutomatedReconciliationComStatement
    Inherits callarel.frmBase

    ''' <summary>
    ''' Finds the row whose outstanding amount is closest to the statement value, among rows due by
    ''' today. Returns -1 when no row matches.
    ''' </summary>
    Private Function FindBestProductCategoryCommissionElementMatchForExpectedDate(ByRef sElementName As String, ByVal dFileValue As Decimal) As Integer
        Try

            Dim bFirstMatch As Boolean
            bFirstMatch = True
            Dim iBestMatchProductCategoryCommissionElementID As Integer = -1
            Dim dtBestMatchCommissionPayDate As Date
            dtBestMatchCommissionPayDate = Date.MaxValue
            Dim dMatchDueVaue As Decimal
            Dim dCurrentDueValueDifference As Decimal
            Dim dMatchPaidValue As Decimal
            Dim dCurrentPaidValue As Decimal
            Dim dtCurrentCommissionPaidDate As Date
            Dim dMinimumDifference As Decimal
            Dim dMaximumDifferenceGreaterThanZero As Decimal
            Dim dMatchValue As Decimal
            Dim dsMatchValueTest As DataSet
            Dim iLoop As Integer
            Dim iTestLoop As Integer
            Dim iMatchCount As Integer
            Dim drDataRow As DataRow
            iMatchCount = 0

            ' 999999999 marks that no non-negative difference has been seen yet; the overpayment
            ' branch below tests for exactly this value, and any later non-negative difference
            ' below it displaces a negative seed.
            dMinimumDifference = 999999999
            ' -999999999 seeds the search for the negative difference nearest zero.
            dMaximumDifferenceGreaterThanZero = -999999999
            iTestLoop = 0
            iMatchCount = 0
            bFirstMatch = True
            dtBestMatchCommissionPayDate = Date.MaxValue
            ' Reads shared form state: every table in mdsConnectionElementPaymentDetail is
            ' searched, and sCurrentConnectionComponentIDs is pasted unquoted into an IN list, so
            ' it must already be a comma-separated list that is valid in a DataTable expression.
            iTestLoop = mdsConnectionElementPaymentDetail.Tables.Count
            If iTestLoop > 0 Then
                'processfile at once then
                For iLoop = 0 To mdsConnectionElementPaymentDetail.Tables.Count - 1
                    ' A fresh DataSet per table holds only that table's filtered rows; the empty
                    ' table is added under the source table's name so Merge places the selected
                    ' rows there, and Tables(0) below is that table.
                    dsMatchValueTest = New DataSet()

                    dsMatchValueTest.Tables.Add(mdsConnectionElementPaymentDetail.Tables(iLoop).TableName)
                    ' Apostrophes in the element name are doubled so it stays one literal. Today
                    ' is formatted with the invariant culture and a month abbreviation so the #
                    ' date literal cannot have its day and month swapped. Sorting by
                    ' CommissionDueDate ascending means that, within a table, equal differences
                    ' keep the earliest due row.
                    dsMatchValueTest.Merge(mdsConnectionElementPaymentDetail.Tables(iLoop).Select("ElementName='" & Replace(sElementName, "'", "''") & "' AND  CommissionDueDate<=#" & Now.Date.ToString("dd/MMM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# AND ConnectionComponentID IN(" & sCurrentConnectionComponentIDs & ")", "CommissionDueDate ASC")) 'DF Element
                    If dsMatchValueTest.Tables(0).Rows.Count > 0 Then
                        For Each drDataRow In dsMatchValueTest.Tables(0).Rows
                            ' A missing due or paid amount counts as zero.
                            dMatchDueVaue = IIf(IsDBNull(drDataRow("CommissionDue")), 0, drDataRow("CommissionDue"))
                            dMatchPaidValue = IIf(IsDBNull(drDataRow("CommissionPaid")), 0, drDataRow("CommissionPaid"))
                            ' Despite its name, this holds the row's due date, which is this
                            ' function's tie-breaker.
                            dtCurrentCommissionPaidDate = drDataRow("CommissionDueDate")
                            ' The difference is what would still be owed after applying the
                            ' statement value: due 100, paid 40, statement 50 gives 10. A negative
                            ' result means the statement value would overpay the row.
                            dCurrentDueValueDifference = dMatchDueVaue - (dFileValue + dMatchPaidValue)
                            ' bFirstMatch is not reset per table, so only the first row across all
                            ' tables seeds the best match, whatever the sign of its difference;
                            ' once any row passes a filter the result is never -1.
                            If bFirstMatch = True Then
                                If dCurrentDueValueDifference >= 0 Then
                                    dMinimumDifference = dCurrentDueValueDifference
                                    iMatchCount = iMatchCount + 1
                                Else
                                    dMaximumDifferenceGreaterThanZero = dCurrentDueValueDifference
                                End If
                                dtBestMatchCommissionPayDate = dtCurrentCommissionPaidDate
                                iBestMatchProductCategoryCommissionElementID = drDataRow("ProductCategoryCommissionElementID")
                            Else
                                ' A non-negative difference wins if it is smaller. Equal
                                ' differences go to the earlier due date, and on equal dates the
                                ' row already held is kept.
                                If dCurrentDueValueDifference >= 0 Then
                                    If dCurrentDueValueDifference < dMinimumDifference Then
                                        dMinimumDifference = dCurrentDueValueDifference
                                        dtBestMatchCommissionPayDate = dtCurrentCommissionPaidDate
                                        iBestMatchProductCategoryCommissionElementID = drDataRow("ProductCategoryCommissionElementID")

                                    ElseIf dCurrentDueValueDifference = dMinimumDifference Then


                                        If dtCurrentCommissionPaidDate < dtBestMatchCommissionPayDate Then
                                            dtBestMatchCommissionPayDate = dtCurrentCommissionPaidDate
                                            iBestMatchProductCategoryCommissionElementID = drDataRow("ProductCategoryCommissionElementID")

                                        End If
                                    End If

                                Else

                                    ' Overpaying rows are weighed only while no non-negative
                                    ' difference has been found, and among them the difference
                                    ' nearest zero wins. With statement 50, dues of 30 and 45 give
                                    ' -20 and -5, so the 45 row wins; a later row due 60 gives 10
                                    ' and replaces it through the branch above.
                                    If dMinimumDifference = 999999999 Then
                                        ' this is the case where we have only found excessive differences

                                        If dCurrentDueValueDifference > dMaximumDifferenceGreaterThanZero Then
                                            dMaximumDifferenceGreaterThanZero = dCurrentDueValueDifference

                                            If iMatchCount <= 0 Then
                                                iBestMatchProductCategoryCommissionElementID = drDataRow("ProductCategoryCommissionElementID")
                                                dtBestMatchCommissionPayDate = dtCurrentCommissionPaidDate
                                            End If

                                        ElseIf dCurrentDueValueDifference = dMaximumDifferenceGreaterThanZero Then
                                            If iMatchCount <= 0 Then
                                                If dtCurrentCommissionPaidDate < dtBestMatchCommissionPayDate Then
                                                    iBestMatchProductCategoryCommissionElementID = drDataRow("ProductCategoryCommissionElementID")
                                                    dtBestMatchCommissionPayDate = dtCurrentCommissionPaidDate

                                                End If
                                            End If


                                        End If
                                    End If


                                End If

                            End If

                            bFirstMatch = False

                        Next

                    End If

                Next
                ' If tables exist but no row passes the filter, -1 is returned, and the caller
                ' passes it straight back.
                Return iBestMatchProductCategoryCommissionElementID
            Else
                Return -1
            End If

        Catch ex As Exception
            ' Any exception, such as a filter expression that Select cannot parse or a null in the
            ' due date or ID column, is shown to the user and reported as no match.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        End Try
    End Function


    ''' <summary>
    ''' The clawback counterpart of the best match: it scores each row of the element by how much of
    ''' its recorded payment would remain after the clawback, with no limit on due date.
    ''' </summary>
    Private Function FindBestProductCategoryCommissionElementMatch_ClawBack(ByRef sElementName As String, ByVal dFileValue As Decimal) As Integer
        Try

            Dim bFirstMatch As Boolean
            bFirstMatch = True
            Dim iBestMatchProductCategoryCommissionElementID As Integer = -1
            Dim dtBestMatchCommissionPayDate As Date
            dtBestMatchCommissionPayDate = Date.MaxValue
            Dim dMatchDueVaue As Decimal
            Dim dCurrentDueValueDifference As Decimal
            Dim dMatchPaidValue As Decimal
            Dim dCurrentPaidValue As Decimal
            Dim dtCurrentCommissionPaidDate As Date
            Dim dMinimumDifference As Decimal
            Dim dMaximumDifferenceGreaterThanZero As Decimal
            Dim dMatchValue As Decimal
            Dim dsMatchValueTest As DataSet
            Dim iLoop As Integer
            Dim iTestLoop As Integer
            Dim iMatchCount As Integer
            Dim drDataRow As DataRow
            iMatchCount = 0

            dMinimumDifference = 999999999
            dMaximumDifferenceGreaterThanZero = -999999999
            iTestLoop = 0
            iMatchCount = 0
            bFirstMatch = True
            dtBestMatchCommissionPayDate = Date.MaxValue
            iTestLoop = mdsConnectionElementPaymentDetail.Tables.Count
            If iTestLoop > 0 Then
                'process file at once then
                For iLoop = 0 To mdsConnectionElementPaymentDetail.Tables.Count - 1
                    dsMatchValueTest = New DataSet()

                    dsMatchValueTest.Tables.Add(mdsConnectionElementPaymentDetail.Tables(iLoop).TableName)
                    ' Unlike the payment search there is no date condition, so rows due in the
                    ' future can be chosen too; rows are still walked in CommissionDueDate order.
                    dsMatchValueTest.Merge(mdsConnectionElementPaymentDetail.Tables(iLoop).Select("ElementName='" & Replace(sElementName, "'", "''") & "' AND  ConnectionComponentID IN(" & sCurrentConnectionComponentIDs & ")", "CommissionDueDate ASC")) 'DF Element
                    If dsMatchValueTest.Tables(0).Rows.Count > 0 Then
                        For Each drDataRow In dsMatchValueTest.Tables(0).Rows
                            dMatchDueVaue = IIf(IsDBNull(drDataRow("CommissionDue")), 0, drDataRow("CommissionDue"))
                            dMatchPaidValue = IIf(IsDBNull(drDataRow("CommissionPaid")), 0, drDataRow("CommissionPaid"))
                            ' Unpaid rows take Date.MaxValue, so they lose every tie against a row
                            ' with a real paid date.
                            dtCurrentCommissionPaidDate = IIf(IsDBNull(drDataRow("CommissionPaidDate")), Date.MaxValue, drDataRow("CommissionPaidDate"))

                            ' The due amount plays no part here. With paid 100, a clawback of -100
                            ' gives 0, an exact reversal; -60 leaves 40; -150 gives -50, a
                            ' clawback larger than the payment, which wins only while no row can
                            ' absorb the clawback.
                            dCurrentDueValueDifference = dMatchPaidValue + dFileValue
                            ' The selection rules match the payment search: the smallest
                            ' non-negative remainder wins, otherwise the negative remainder
                            ' nearest zero wins, and the first row across all tables is the
                            ' fallback seed.
                            If bFirstMatch = True Then
                                If dCurrentDueValueDifference >= 0 Then
                                    dMinimumDifference = dCurrentDueValueDifference
                                    iMatchCount = iMatchCount + 1
                                Else
                                    dMaximumDifferenceGreaterThanZero = dCurrentDueValueDifference
                                End If
                                dtBestMatchCommissionPayDate = dtCurrentCommissionPaidDate
                                iBestMatchProductCategoryCommissionElementID = drDataRow("ProductCategoryCommissionElementID")
                            Else
                                If dCurrentDueValueDifference >= 0 Then
                                    If dCurrentDueValueDifference < dMinimumDifference Then
                                        dMinimumDifference = dCurrentDueValueDifference
                                        dtBestMatchCommissionPayDate = dtCurrentCommissionPaidDate
                                        iBestMatchProductCategoryCommissionElementID = drDataRow("ProductCategoryCommissionElementID")

                                    ElseIf dCurrentDueValueDifference = dMinimumDifference Then


                                        ' Ties go to the earlier paid date, not to the due date
                                        ' used by the payment search.
                                        If dtCurrentCommissionPaidDate < dtBestMatchCommissionPayDate Then
                                            dtBestMatchCommissionPayDate = dtCurrentCommissionPaidDate
                                            iBestMatchProductCategoryCommissionElementID = drDataRow("ProductCategoryCommissionElementID")

                                        End If
                                    End If

                                Else

                                    If dMinimumDifference = 999999999 Then
                                        ' this is the case where we have only found excessive differences

                                        If dCurrentDueValueDifference > dMaximumDifferenceGreaterThanZero Then
                                            dMaximumDifferenceGreaterThanZero = dCurrentDueValueDifference

                                            If iMatchCount <= 0 Then
                                                iBestMatchProductCategoryCommissionElementID = drDataRow("ProductCategoryCommissionElementID")
                                                dtBestMatchCommissionPayDate = dtCurrentCommissionPaidDate
                                            End If

                                        ElseIf dCurrentDueValueDifference = dMaximumDifferenceGreaterThanZero Then
                                            If iMatchCount <= 0 Then
                                                If dtCurrentCommissionPaidDate < dtBestMatchCommissionPayDate Then
                                                    iBestMatchProductCategoryCommissionElementID = drDataRow("ProductCategoryCommissionElementID")
                                                    dtBestMatchCommissionPayDate = dtCurrentCommissionPaidDate

                                                End If
                                            End If


                                        End If
                                    End If


                                End If

                            End If

                            bFirstMatch = False

                        Next

                    End If

                Next
                ' The seed is set only when some row passes a filter, so no passing rows in any
                ' table gives -1.
                Return iBestMatchProductCategoryCommissionElementID
            Else
                Return -1
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Looks for a row paid by today whose recorded CommissionPaid equals the statement value
    ''' exactly, and picks the earliest paid such row across all tables.
    ''' </summary>
    Private Function FindExactProductCategoryCommissionElementMatch_ClawBack(ByRef sElementName As String, ByVal dFileValue As Decimal) As Integer
        Try
            Dim dtBestMatchCommissionPayDate As Date
            Dim dsMatchValueTest As DataSet
            Dim iLoop As Integer
            Dim iTestLoop As Integer
            Dim iBestMatchProductCategoryCommissionElementID As Integer
            Dim dtCurrentCommissionPaidDate As Date
            Dim dtCurrentCommissionDueDate As Date
            Dim drMatchRow As DataRow
            dsMatchValueTest = New DataSet

            dtBestMatchCommissionPayDate = Date.MaxValue
            dtCurrentCommissionDueDate = Date.MaxValue
            iBestMatchProductCategoryCommissionElementID = -1
            iTestLoop = mdsConnectionElementPaymentDetail.Tables.Count
            If iTestLoop > 0 Then
                'process file at once then
                For iLoop = 0 To mdsConnectionElementPaymentDetail.Tables.Count - 1
                    dsMatchValueTest = New DataSet()

                    dsMatchValueTest.Tables.Add(mdsConnectionElementPaymentDetail.Tables(iLoop).TableName)
                    ' The value is written with the invariant culture so the decimal separator in
                    ' the expression is always a point, and the IS NOT NULL clause keeps rows
                    ' without a payment out. Sorting by CommissionPaidDate ascending makes row 0
                    ' the earliest paid match in this table.
                    dsMatchValueTest.Merge(mdsConnectionElementPaymentDetail.Tables(iLoop).Select("ElementName='" & Replace(sElementName, "'", "''") & "' AND  CommissionPaidDate<=#" & Now.Date.ToString("dd/MMM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#AND CommissionPaid = " & dFileValue.ToString(System.Globalization.CultureInfo.InvariantCulture) & "AND CommissionPaid IS NOT NULL AND ConnectionComponentID IN(" & sCurrentConnectionComponentIDs & ")", "CommissionPaidDate ASC")) 'DF Element - Confirmed commission rows
                    If dsMatchValueTest.Tables(0).Rows.Count > 0 Then
                        drMatchRow = dsMatchValueTest.Tables(0).Rows(0)
                        dtCurrentCommissionPaidDate = drMatchRow("CommissionPaidDate")
                        ' Across tables only a strictly earlier paid date wins, so on equal dates
                        ' the earlier table's row is kept.
                        If dtCurrentCommissionPaidDate < dtBestMatchCommissionPayDate Then
                            dtBestMatchCommissionPayDate = dtCurrentCommissionPaidDate
                            iBestMatchProductCategoryCommissionElementID = drMatchRow("ProductCategoryCommissionElementID")
                        End If
                    End If
                Next
            End If

            ' Stays -1 when there are no tables or when no table has an exact match.
            Return iBestMatchProductCategoryCommissionElementID
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Tries the lookups from the first to the last in a fixed order and returns the first ID other
    ''' than -1.
    ''' </summary>
    Private Function FindProductCategoryCommissionElementMatch(ByVal sElementName As String, ByVal dFileValue As Decimal) As Integer
        Try
            Dim iProductCategoryCommissionElementID As Integer
            iProductCategoryCommissionElementID = -1
            ' Under VB string comparison Nothing equals "", so a missing name also returns -1
            ' without any search.
            If sElementName = "" Then
                Return iProductCategoryCommissionElementID

            End If

            ' Positive values are treated as payments; zero and negative values take the clawback
            ' path below.
            If dFileValue > 0 Then


                ' The four payment lookups run in this fixed order, so a hit in an earlier lookup
                ' always shadows the later ones.
                iProductCategoryCommissionElementID = FindExactProductCategoryCommissionElementMatchForDueDate(sElementName, dFileValue)

                If iProductCategoryCommissionElementID <> -1 Then
                    Return iProductCategoryCommissionElementID
                End If

                iProductCategoryCommissionElementID = FindExactProductCategoryCommissionElementMatchForExpectedDate(sElementName, dFileValue)

                If iProductCategoryCommissionElementID <> -1 Then
                    Return iProductCategoryCommissionElementID
                End If

                iProductCategoryCommissionElementID = FindBestProductCategoryCommissionElementMatchForDueDate(sElementName, dFileValue)

                If iProductCategoryCommissionElementID <> -1 Then
                    Return iProductCategoryCommissionElementID
                End If


                ' The last lookup's result is returned as it is, -1 included.
                iProductCategoryCommissionElementID = FindBestProductCategoryCommissionElementMatchForExpectedDate(sElementName, dFileValue)

                Return iProductCategoryCommissionElementID


            Else

                ' The exact clawback lookup runs first; the closest-remainder search is reached
                ' only when no row's recorded payment equals the value.
                iProductCategoryCommissionElementID = FindExactProductCategoryCommissionElementMatch_ClawBack(sElementName, dFileValue)

                If iProductCategoryCommissionElementID <> -1 Then
                    Return iProductCategoryCommissionElementID
                End If

                iProductCategoryCommissionElementID = FindBestProductCategoryCommissionElementMatch_ClawBack(sElementName, dFileValue)

                Return iProductCategoryCommissionElementID

            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class
