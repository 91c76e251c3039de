' Builds the commission reconciliation summary for a statement on this form and finds commission
' elements whose outstanding amount equals a paid figure. MarkConnectionAsNotPaid sends the web
' service every searched connection that has no row in the payment data's tblConnection. The two
' summary methods fill the same labels and text boxes. One computes the figures row by row from
' mdsConnectionCommissionPayment, the other copies them from a one-row summary dataset. Both read
' the form-level dCommissionDueForPeriod, and the row-by-row path also calls
' UnrecognizePaymentTotal, so the IsUnrecognised flags must be set before it runs. The two
' FindExact functions search every table in mdsConnectionElementPaymentDetail, limited to the
' component IDs in sCurrentConnectionComponentIDs. Option Compare Text makes plain VB string
' comparisons in this file case-insensitive.
Option Compare Text

Imports System.Windows.Forms
Imports System.Drawing
Imports FontStyle = System.Drawing.FontStyle
Imports System.Text.RegularExpressions
Imports Calritro.View.Common
Imports Calritro.Reports

Partial Public Class frmAutomatedReconciliationComStatement
    Inherits frmBase

    '--dataset to hold the active connections for  specified service provider and payment date.
    '--dataset to hold the ConnectionDetails for a given Connection.
    '--dataset to hold the ConnectionCommissionPaymetnData from webservice


    '--holding the commission due for the given period

#Region " Mark Connection As Not Paid "

    ''' <summary>
    ''' Finds the connections returned by the reconciliation search that have no matching row in the
    ''' payment data's tblConnection, and sends their IDs to the web service as not paid, together
    ''' with the logged-in employee, service provider and dealer code. Nothing is sent when the
    ''' search table is empty. Errors are shown in a message box and are not rethrown.
    ''' </summary>
    Private Sub MarkConnectionAsNotPaid()
        Try

            Dim i As Integer
            If mdsReconciliationSearch.Tables("tblReconciliationSearch").Rows.Count > 0 Then
                ' VB array bounds are upper bounds, so this array has Count + 1 slots. Slots past
                ' the last filled index keep the Integer default of 0 and are passed to the web
                ' service with the rest of the array.
                Dim aiConnectionIDs(mdsReconciliationSearch.Tables("tblReconciliationSearch").Rows.Count) As Integer
                For Each row As DataRow In mdsReconciliationSearch.Tables("tblReconciliationSearch").Rows
                    ' A connection that already has a row in the payment data is skipped, so only
                    ' unmatched connections reach the array. For example, ConnectionID 57 builds
                    ' the filter ConnectionID=57.
                    If (mdsConnectionCommissionPayment.Tables("tblConnection").Select("ConnectionID=" & row("ConnectionID")).Length > 0) Then
                        Continue For
                    End If
                    ' i only advances for IDs that are kept, so the kept IDs sit together at the
                    ' front of the array in search order.
                    aiConnectionIDs(i) = row("ConnectionID")
                    i += 1
                Next
                Common.oWS.ReconciliationMarkNotPaid(aiConnectionIDs, cSession.LogedInEmployeeID, miServiceProviderID, cSession.DealerCode)
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " Set Summary Figures "

    ''' <summary>
    ''' Recomputes every summary figure from the rows of tblConnection and writes them to the form.
    ''' Each paid status adds that connection's current-statement payment to its own bucket, the
    ''' period total and the unrecognised total feed the discrepancy, and the label colours follow
    ''' the results.
    ''' </summary>
    Private Sub SetConnectionReconciliationStatus()
        Try


            ' PaidFileAmounts
            Dim dSumExpectedPaid As Decimal = Decimal.Zero
            Dim dSumUnderPaid As Decimal = Decimal.Zero
            Dim dSumOverPaid As Decimal = Decimal.Zero
            Dim dSumFullyPaid As Decimal = Decimal.Zero
            Dim dSumAdvancePaid As Decimal = Decimal.Zero
            Dim dTotalPaidFromFile As Decimal = Decimal.Zero

            ' Differences
            Dim dDiscrepancy As Decimal = Decimal.Zero
            Dim dUnrecognised As Decimal = Decimal.Zero

            '---counting variables
            Dim iCountExpectedPaid As Integer = Decimal.Zero
            Dim iCountUnderPaid As Integer = Decimal.Zero
            Dim iCountOverPaid As Integer = Decimal.Zero
            Dim iCountFullyPaid As Integer = Decimal.Zero
            Dim iCountAdvancePaid As Integer = Decimal.Zero
            Dim iCountNotPaid As Integer = Decimal.Zero


            '--the following 5 variables will use as guages
            Dim dSumFromFileForThePeriod As Decimal = Decimal.Zero
            Dim dPaidAmountByCurenSelectedStatement As Decimal = Decimal.Zero
            Dim dPaidAmountForThePeriod As Decimal = Decimal.Zero
            Dim dUnrecognizedValueByThePeriod As Decimal = Decimal.Zero
            Dim dPaidValueForThePeriod As Decimal = Decimal.Zero

            ' When the table is missing or empty, all sums and counts stay zero and the labels
            ' show zero values. The later Rows.Count reads still expect the table to exist,
            ' otherwise the catch shows the error.
            If Not IsNothing(mdsConnectionCommissionPayment.Tables("tblConnection")) AndAlso mdsConnectionCommissionPayment.Tables("tblConnection").Rows.Count > 0 Then
                For Each row As DataRow In mdsConnectionCommissionPayment.Tables("tblConnection").Rows
                    Dim iCurrentConnectionID As Integer = CInt(row("ConnectionID"))
                    ' The amount is reset for every row, so Not Paid rows and rows with unlisted
                    ' status IDs add nothing to the period sum below.
                    dPaidAmountByCurenSelectedStatement = Decimal.Zero

                    Dim iActivatedDate As DateTime

                    If row("ActivatedDate") Is DBNull.Value Then
                        ' Date.MinValue puts a connection with no activation date before the
                        ' period start, so its payment is left out of the period sum.
                        iActivatedDate = Date.MinValue

                    Else
                        iActivatedDate = CDate(row("ActivatedDate"))

                    End If


                    '-----CONDITIONAL STATEMENT FOR FILLING COUNTS --
                    '-----AS WELL ADDING VARIOUS VARIABLES
                    Select Case row("ReconciliationStatusID")
                        Case 2      'Expected ; Expected amount paid
                            iCountExpectedPaid += 1
                            dPaidAmountByCurenSelectedStatement = Me.GetPaidAmountByCurrentStatement(iCurrentConnectionID)
                            dSumExpectedPaid += dPaidAmountByCurenSelectedStatement
                        Case 3      'Under
                            iCountUnderPaid += 1
                            dPaidAmountByCurenSelectedStatement = Me.GetPaidAmountByCurrentStatement(iCurrentConnectionID)
                            dSumUnderPaid += dPaidAmountByCurenSelectedStatement
                        Case 4      'Over
                            iCountOverPaid += 1
                            dPaidAmountByCurenSelectedStatement = Me.GetPaidAmountByCurrentStatement(iCurrentConnectionID)
                            dSumOverPaid += dPaidAmountByCurenSelectedStatement
                        Case 5      'Paid In Full
                            iCountFullyPaid += 1
                            dPaidAmountByCurenSelectedStatement = Me.GetPaidAmountByCurrentStatement(iCurrentConnectionID)
                            dSumFullyPaid += dPaidAmountByCurenSelectedStatement
                        Case 9      'Advance Paid
                            iCountAdvancePaid += 1
                            dPaidAmountByCurenSelectedStatement = Me.GetPaidAmountByCurrentStatement(iCurrentConnectionID)
                            dSumAdvancePaid += dPaidAmountByCurenSelectedStatement
                        Case 6      'Not Paid
                            iCountNotPaid += 1

                    End Select

                    ' Both ends of the period are inclusive, and the comparison uses the pickers'
                    ' full Value. Only connections activated inside the period add their payment
                    ' to the period sum, while dTotalPaidFromFile adds every paid row whatever its
                    ' date.
                    If (iActivatedDate >= dtpMainPeriodStart.Value AndAlso iActivatedDate <= dtpMainPeriodEnd.Value) Then
                        dSumFromFileForThePeriod += dPaidAmountByCurenSelectedStatement
                    End If


                Next

            End If
            '-----------------------------------------------------------
            '---GETTING THE DIFFERENCE ---
            dTotalPaidFromFile = dSumExpectedPaid + dSumUnderPaid + dSumOverPaid + dSumFullyPaid + dSumAdvancePaid

            dUnrecognizedValueByThePeriod = Me.UnrecognizePaymentTotal
            ' Discrepancy is the commission due, less the period's paid sum plus the unrecognised
            ' payments. For example, 1000 due, 700 paid in the period and 200 unrecognised give
            ' 1000 - 900 = 100, which is shown in red below.
            dDiscrepancy = dCommissionDueForPeriod - (dSumFromFileForThePeriod + dUnrecognizedValueByThePeriod)


            '--Set the Amount TextBoxes.
            Me.txtExpectedPaid.Text = Format(Decimal.Round(dSumExpectedPaid, 2), cSession.CurrencySymbol & "#0.00")
            Me.txtUnderPaid.Text = Format(Decimal.Round(dSumUnderPaid, 2), cSession.CurrencySymbol & "#0.00")
            Me.txtOverPaid.Text = Format(Decimal.Round(dSumOverPaid, 2), cSession.CurrencySymbol & "#0.00")

            Me.txtTotalConnections.Text = mdsConnectionCommissionPayment.Tables("tblConnection").Rows.Count
            Me.txtFullyPaid.Text = Format(Decimal.Round(dSumFullyPaid, 2), cSession.CurrencySymbol & "#0.00")
            ' The Not Paid amount box always shows a zero amount, because Not Paid rows carry no
            ' payment.
            Me.txtNotPaid.Text = Format(Decimal.Round(Decimal.Zero, 2), cSession.CurrencySymbol & "#0.00")
            Me.txtAdvancePaid.Text = Format(Decimal.Round(dSumAdvancePaid, 2), cSession.CurrencySymbol & "#0.00")

            'lblcommissiondue with commission due for the given period
            Me.lblCommissionDue.Text = Format(Decimal.Round(dCommissionDueForPeriod, 2), cSession.CurrencySymbol & "#0.00")
            Me.lblCommissionPaid.Text = Format(Decimal.Round(dTotalPaidFromFile, 2), cSession.CurrencySymbol & "#0.00")
            'Unrecognized payment totals for the connections with payment due date <= Payment date and  amount paid against actual commission due
            Me.lblUnrecognise.Text = Format(Decimal.Round(dUnrecognizedValueByThePeriod, 2), cSession.CurrencySymbol & "#0.00")

            Me.lblDiscrepancy.Text = Format(Decimal.Round(dDiscrepancy, 2), cSession.CurrencySymbol & "#0.00")

            Me.lblCommissionPaidForThePeriod.Text = Format(Decimal.Round(dSumFromFileForThePeriod, 2), cSession.CurrencySymbol & "#0.00")

            Me.lblFullyPaidCount.Text = "(" & iCountFullyPaid & " Connections)"
            Me.lblNotPaidCount.Text = "(" & iCountNotPaid & " Connections)"
            Me.lblExpectedPaidCount.Text = "(" & iCountExpectedPaid & " Connections)"
            Me.lblUnderPaidCount.Text = "(" & iCountUnderPaid & " Connections)"
            Me.lblOverPaidCount.Text = "(" & iCountOverPaid & " Connections)"
            Me.lblAdvancePaidCount.Text = "(" & iCountAdvancePaid & " Connections)"

            '-- Setting tblcdiscrepancycount 
            '-- & lblDiscrepancyCount
            Dim iDiscrepancyCount As Integer = 0

            ' Only under- and over-paid connections count as discrepancies. Expected, fully paid
            ' and advance-paid connections do not.
            iDiscrepancyCount = iCountUnderPaid + iCountOverPaid

            Me.lblDiscrepancyCount.Text = iDiscrepancyCount


            Me.lblTotCount.Text = mdsConnectionCommissionPayment.Tables("tblConnection").Rows.Count

            '---CHANGING FONT COLOR TO INDICATE IF AMOUNT IS NEGATIVE OR POSITIVE
            If dDiscrepancy > Decimal.Zero Then
                Dim DiscrepancyFontStyle As FontStyle = Nothing
                lblDiscrepancy.ForeColor = Color.Red
            Else
                lblDiscrepancy.ForeColor = Color.Green
            End If

            ' The count label is only ever set to red here. A zero count leaves the colour it
            ' already had.
            If iDiscrepancyCount > Decimal.Zero Then
                lblDiscrepancyCount.ForeColor = Color.Red

            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the same controls as SetConnectionReconciliationStatus, but takes every sum and count
    ''' from the first row of dsSummary's first table instead of adding up connection rows. The
    ''' commission due still comes from the form-level dCommissionDueForPeriod. If that table has no
    ''' row, the indexing throws and the catch shows the message.
    ''' </summary>
    Private Sub SetConnectionReconciliationSummary(ByVal dsSummary As DataSet)
        Try

            ' PaidFileAmounts
            Dim dSumExpectedPaid As Decimal = Decimal.Zero
            Dim dSumUnderPaid As Decimal = Decimal.Zero
            Dim dSumOverPaid As Decimal = Decimal.Zero
            Dim dSumFullyPaid As Decimal = Decimal.Zero
            Dim dSumAdvancePaid As Decimal = Decimal.Zero
            Dim dTotalPaidFromFile As Decimal = Decimal.Zero

            ' Differences
            Dim dDiscrepancy As Decimal = Decimal.Zero
            Dim dUnrecognised As Decimal = Decimal.Zero

            '---counting variables
            Dim iCountExpectedPaid As Integer = 0
            Dim iCountNotPaid As Integer = 0
            Dim iCountUnderPaid As Integer = 0
            Dim iCountOverPaid As Integer = 0
            Dim iCountFullyPaid As Integer = 0
            Dim iCountAdvancePaid As Integer = 0

            '--the following 3 variables will use as guages
            Dim dPaidAmountForThePeriod As Decimal = Decimal.Zero
            Dim dPaidAmountByCurenSelectedStatement As Decimal = Decimal.Zero
            Dim dPaidValueForThePeriod As Decimal = Decimal.Zero

            '--dataset dsSummary has only one row
            dSumExpectedPaid = IIf(IsDBNull(dsSummary.Tables(0).Rows(0)("dSumExpectedPaid")), 0, dsSummary.Tables(0).Rows(0)("dSumExpectedPaid"))
            dSumUnderPaid = IIf(IsDBNull(dsSummary.Tables(0).Rows(0)("dSumUnderPaid")), 0, dsSummary.Tables(0).Rows(0)("dSumUnderPaid"))
            dSumOverPaid = IIf(IsDBNull(dsSummary.Tables(0).Rows(0)("dSumOverPaid")), 0, dsSummary.Tables(0).Rows(0)("dSumOverPaid"))

            Dim iTotalConnectionCount As Integer = 0
            iTotalConnectionCount = IIf(IsDBNull(dsSummary.Tables(0).Rows(0)("iTotalConnectionCount")), 0, dsSummary.Tables(0).Rows(0)("iTotalConnectionCount"))

            dSumFullyPaid = IIf(IsDBNull(dsSummary.Tables(0).Rows(0)("dSumFullyPaid")), 0, dsSummary.Tables(0).Rows(0)("dSumFullyPaid"))
            dSumAdvancePaid = IIf(IsDBNull(dsSummary.Tables(0).Rows(0)("dSumAdvancePaid")), 0, dsSummary.Tables(0).Rows(0)("dSumAdvancePaid"))

            dTotalPaidFromFile = IIf(IsDBNull(dsSummary.Tables(0).Rows(0)("dTotalPaidFromFile")), 0, dsSummary.Tables(0).Rows(0)("dTotalPaidFromFile"))
            dUnrecognised = IIf(IsDBNull(dsSummary.Tables(0).Rows(0)("dUnrecognised")), 0, dsSummary.Tables(0).Rows(0)("dUnrecognised"))
            ' The discrepancy is taken as supplied, not recalculated from the due amount, so its
            ' sign alone decides the label colour below.
            dDiscrepancy = IIf(IsDBNull(dsSummary.Tables(0).Rows(0)("dDiscrepancy")), 0, dsSummary.Tables(0).Rows(0)("dDiscrepancy"))


            dPaidAmountForThePeriod = IIf(IsDBNull(dsSummary.Tables(0).Rows(0)("dPaidAmountForThePeriod")), 0, dsSummary.Tables(0).Rows(0)("dPaidAmountForThePeriod"))

            iCountFullyPaid = IIf(IsDBNull(dsSummary.Tables(0).Rows(0)("iCountFullyPaid")), 0, dsSummary.Tables(0).Rows(0)("iCountFullyPaid"))
            iCountNotPaid = IIf(IsDBNull(dsSummary.Tables(0).Rows(0)("iCountNotPaid")), 0, dsSummary.Tables(0).Rows(0)("iCountNotPaid"))
            iCountExpectedPaid = IIf(IsDBNull(dsSummary.Tables(0).Rows(0)("iCountExpectedPaid")), 0, dsSummary.Tables(0).Rows(0)("iCountExpectedPaid"))
            iCountUnderPaid = IIf(IsDBNull(dsSummary.Tables(0).Rows(0)("iCountUnderPaid")), 0, dsSummary.Tables(0).Rows(0)("iCountUnderPaid"))
            iCountOverPaid = IIf(IsDBNull(dsSummary.Tables(0).Rows(0)("iCountOverPaid")), 0, dsSummary.Tables(0).Rows(0)("iCountOverPaid"))
            iCountAdvancePaid = IIf(IsDBNull(dsSummary.Tables(0).Rows(0)("iCountAdvancePaid")), 0, dsSummary.Tables(0).Rows(0)("iCountAdvancePaid"))


            '--Set the Amount TextBoxes.
            Me.txtExpectedPaid.Text = Format(Decimal.Round(dSumExpectedPaid, 2), cSession.CurrencySymbol & "#0.00")
            Me.txtUnderPaid.Text = Format(Decimal.Round(dSumUnderPaid, 2), cSession.CurrencySymbol & "#0.00")
            Me.txtOverPaid.Text = Format(Decimal.Round(dSumOverPaid, 2), cSession.CurrencySymbol & "#0.00")

            Me.txtTotalConnections.Text = iTotalConnectionCount
            Me.txtFullyPaid.Text = Format(Decimal.Round(dSumFullyPaid, 2), cSession.CurrencySymbol & "#0.00")
            ' As in the row-by-row version, the Not Paid amount is always shown as zero, and only
            ' the count comes from the summary.
            Me.txtNotPaid.Text = Format(Decimal.Round(Decimal.Zero, 2), cSession.CurrencySymbol & "#0.00")
            Me.txtAdvancePaid.Text = Format(Decimal.Round(dSumAdvancePaid, 2), cSession.CurrencySymbol & "#0.00")

            'lblcommissiondue with commission due for the given period
            Me.lblCommissionDue.Text = Format(Decimal.Round(dCommissionDueForPeriod, 2), cSession.CurrencySymbol & "#0.00")
            Me.lblCommissionPaid.Text = Format(Decimal.Round(dTotalPaidFromFile, 2), cSession.CurrencySymbol & "#0.00")
            'Unrecognized payment totals for the connections with payment due date <= Payment date and  amount paid against actual commission due
            Me.lblUnrecognise.Text = Format(Decimal.Round(dUnrecognised, 2), cSession.CurrencySymbol & "#0.00")

            Me.lblDiscrepancy.Text = Format(Decimal.Round(dDiscrepancy, 2), cSession.CurrencySymbol & "#0.00")

            Me.lblCommissionPaidForThePeriod.Text = Format(Decimal.Round(dPaidAmountForThePeriod, 2), cSession.CurrencySymbol & "#0.00")

            Me.lblFullyPaidCount.Text = "(" & iCountFullyPaid & " Connections)"
            Me.lblNotPaidCount.Text = "(" & iCountNotPaid & " Connections)"
            Me.lblExpectedPaidCount.Text = "(" & iCountExpectedPaid & " Connections)"
            Me.lblUnderPaidCount.Text = "(" & iCountUnderPaid & " Connections)"
            Me.lblOverPaidCount.Text = "(" & iCountOverPaid & " Connections)"
            Me.lblAdvancePaidCount.Text = "(" & iCountAdvancePaid & " Connections)"

            '-- Setting tblcdiscrepancycount 
            '-- & lblDiscrepancyCount
            Dim iDiscrepancyCount As Integer = 0

            ' The discrepancy count is derived here from the supplied under- and over-paid counts,
            ' and is not read from the summary row.
            iDiscrepancyCount = iCountUnderPaid + iCountOverPaid

            Me.lblDiscrepancyCount.Text = iDiscrepancyCount


            Me.lblTotCount.Text = iTotalConnectionCount

            '---CHANGING FONT COLOR TO INDICATE IF AMOUNT IS NEGATIVE OR POSITIVE
            If dDiscrepancy > Decimal.Zero Then
                Dim DiscrepancyFontStyle As FontStyle = Nothing
                lblDiscrepancy.ForeColor = Color.Red
            Else
                lblDiscrepancy.ForeColor = Color.Green
            End If

            If iDiscrepancyCount > Decimal.Zero Then
                lblDiscrepancyCount.ForeColor = Color.Red

            End If
            

        Catch exc As Exception
            MessageBox.Show(exc.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region


    ''' <summary>
    ''' Adds up PaymentAmount over the tblCommissionPayment rows flagged IsUnrecognised. For
    ''' example, flagged payments of 40 and 60 give 100, and no flagged rows give 0.
    ''' </summary>
    Private Function UnrecognizePaymentTotal() As Decimal
        Try

            Dim arrFilteredCollection As DataRow()
            Dim dTotal As Decimal = Decimal.Zero
            arrFilteredCollection = mdsConnectionCommissionPayment.Tables("tblCommissionPayment").Select("IsUnrecognised=true")
            If arrFilteredCollection.Length > 0 Then
                For intRow As Integer = 0 To arrFilteredCollection.Length - 1 Step 1
                    ' Each Object cell is converted implicitly to Decimal, so a DBNull amount
                    ' throws and lands in the catch.
                    dTotal += arrFilteredCollection(intRow)("PaymentAmount")

                Next

            End If

            Return dTotal

        Catch exc As Exception
            ' After the message is shown, the function falls through with no Return and so yields
            ' the Decimal default of zero.
            MessageBox.Show(exc.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '-------------------------------------------------------------------
    '-- Function Name		: FindExactCommissionElementMatchForDueDate --
    '-- Creation Date		: 27/01/2010					          --
    '-- Purpose			: get a exact payment amount match for the connection with 
    '--                                payment due date <=Payment date and PaymentDue Date <= Paid amount into calritro bank          		
    '-- Parameters in		: dFileValue  , sTableName                --
    '-- Parameters out		: iConnectionComponentCommissionID        --								
    '-- Change History:                       18/02/2010	          --
    '-------------------------------------------------------------------
    Private Function FindExactCommissionElementMatchForDueDate(ByVal dFileValue As Decimal, ByRef sTableName As String) As Integer
        ' Returns the ConnectionComponentCommissionID of the commission element that is already
        ' due (due date on or before today) and whose outstanding amount equals dFileValue
        ' exactly. Across all tables it picks the earliest due date, sets sTableName to that
        ' element's table, and returns -1 when nothing matches or on error.
        Try

            Dim iExactConnectionComponentCommissionID As Integer
            Dim dtPaymentDueDate As DateTime
            Dim drExactCommissionElementMatch As DataRow

            Dim dsExactMatch As DataSet
            Dim dtActualPaymentDueDate As DateTime = DateTime.MaxValue

            Dim iTableOrRowCount As Integer

            dsExactMatch = New DataSet
            ' -1 marks that no match was found. sTableName is only written when a match is found,
            ' so on -1 it keeps whatever the caller passed in.
            iExactConnectionComponentCommissionID = -1
            iTableOrRowCount = mdsConnectionElementPaymentDetail.Tables.Count
            If iTableOrRowCount > 0 Then
                For table_index As Integer = 0 To mdsConnectionElementPaymentDetail.Tables.Count - 1
                    dsExactMatch = New DataSet
                    ' The copy gets a table with the same name as the source, so Merge puts the
                    ' selected rows into it by name and adds the source columns as needed.
                    ' Tables(0) then holds just this table's matches.
                    dsExactMatch.Tables.Add(mdsConnectionElementPaymentDetail.Tables(table_index).TableName)
                    'Remove all sqlhelper calling and run everything inside the class
                    dsExactMatch.Merge(mdsConnectionElementPaymentDetail.Tables(table_index).Select("CommissionDueDate<=#" & Date.Now.Date.ToString("dd/MMM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#AND (CommissionDue - ISNULL(CommissionPaid,0))= " & dFileValue.ToString(System.Globalization.CultureInfo.InvariantCulture) & "AND ConnectionComponentID IN(" & sCurrentConnectionComponentIDs & ")", "CommissionDueDate ASC"))

                    If dsExactMatch.Tables(0).Rows.Count > 0 Then
                        ' The rows were selected in ascending due-date order, so the first row is
                        ' this table's earliest matching element.
                        drExactCommissionElementMatch = dsExactMatch.Tables(0).Rows(0)
                        dtPaymentDueDate = CDate(drExactCommissionElementMatch.Item("CommissionDueDate"))

                        ' The strict less-than keeps the earlier table when two tables have the
                        ' same earliest due date, so the lowest table index wins a tie.
                        If dtPaymentDueDate < dtActualPaymentDueDate Then

                            dtActualPaymentDueDate = dtPaymentDueDate

                            iExactConnectionComponentCommissionID = CInt(drExactCommissionElementMatch.Item("ConnectionComponentCommissionID"))

                            '--getting the tablename
                            sTableName = dsExactMatch.Tables(0).TableName

                        End If
                    End If
                Next
            End If
            Return iExactConnectionComponentCommissionID

        Catch exc As Exception
            MessageBox.Show(exc.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        End Try
    End Function

    '-------------------------------------------------------------------
    '-- Function Name		: FindExactCommissionElementMatchForExpectedDate --
    '-- Creation Date		: 27/01/2010					          --
    '-- Purpose			: get a exact payment amount match for the connection with 
    '--                                payment due date >=Payment date and PaymentDue <=Paid amount into calritro bank          		--
    '-- Parameters in		: dFileValue  , sTableName                --
    '-- Parameters out		: iConnectionComponentCommissionID        --								
    '-- Change History:                       18/02/2010	          --
    '-------------------------------------------------------------------
    Private Function FindExactCommissionElementMatchForExpectedDate(ByVal dFileValue As Decimal, ByRef sTableName As String) As Integer
        ' Same search as FindExactCommissionElementMatchForDueDate, but only for elements due
        ' strictly after today. Between them the two functions cover every due date, with today
        ' belonging to the due-date search. It returns the earliest future match's
        ' ConnectionComponentCommissionID and table name, or -1.
        Try
            Try
                Dim iExactConnectionComponentCommissionID As Integer
                Dim dtPaymentDueDate As DateTime
                Dim drExactCommissionElementMatch As DataRow

                Dim iTableOrRowCount As Integer
                Dim dsExactMatch As DataSet
                Dim dtActualPaymentDueDate As DateTime

                dsExactMatch = New DataSet
                dtActualPaymentDueDate = DateTime.MaxValue
                iExactConnectionComponentCommissionID = -1
                iTableOrRowCount = mdsConnectionElementPaymentDetail.Tables.Count
                If iTableOrRowCount > 0 Then
                    For table_index As Integer = 0 To mdsConnectionElementPaymentDetail.Tables.Count - 1
                        dsExactMatch = New DataSet
                        dsExactMatch.Tables.Add(mdsConnectionElementPaymentDetail.Tables(table_index).TableName)

                        'Remove all sqlhelper calling and run everything inside the class
                        dsExactMatch.Merge(mdsConnectionElementPaymentDetail.Tables(table_index).Select("CommissionDueDate>#" & Date.Now.Date.ToString("dd/MMM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#AND (CommissionDue - ISNULL(CommissionPaid,0))= " & dFileValue.ToString(System.Globalization.CultureInfo.InvariantCulture) & "AND ConnectionComponentID IN(" & sCurrentConnectionComponentIDs & ")", "CommissionDueDate ASC"))
                        If dsExactMatch.Tables(0).Rows.Count > 0 Then
                            drExactCommissionElementMatch = dsExactMatch.Tables(0).Rows(0)
                            dtPaymentDueDate = CDate(drExactCommissionElementMatch.Item("CommissionDueDate"))

                            ' As in the due-date search, the strict comparison makes the lowest
                            ' table index win when the earliest due dates are equal across tables.
                            If dtPaymentDueDate < dtActualPaymentDueDate Then

                                dtActualPaymentDueDate = dtPaymentDueDate

                                iExactConnectionComponentCommissionID = CInt(drExactCommissionElementMatch.Item("ConnectionComponentCommissionID"))
                                '--getting the tablename
                                sTableName = dsExactMatch.Tables(0).TableName

                            End If
                        End If
                    Next

                End If
                Return iExactConnectionComponentCommissionID

            Catch exc As Exception
                ' Errors from the search are handled by this inner catch, which shows the message
                ' and returns -1.
                MessageBox.Show(exc.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return -1
            End Try
        Catch ex As Exception
            ' Only an exception raised inside the inner catch reaches this handler. It falls
            ' through with no Return and so yields the Integer default of 0, not -1.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


End Class
