' Matches commission statement amounts to a connection's commission elements and records the
' resulting payments in memory before sending them to the web service oWS. LoadConnectionDetail
' merges a connection's records into three form-level datasets. SearchCommissionElementsByValues1
' picks the element row that an amount best fits, and PayElementCommission then adds a payment
' header, a per-element payment row and updated totals and statuses through three helpers. Payment
' rows are keyed by the negated current connection ID, so a header and its element rows share one
' key. The shared flag bIsClawback negates amounts, tags rows as clawbacks and deactivates the
' connection. The statement header is validated and saved separately, and
' SaveCommissionPaymentChanges sends the payment and element datasets in one call.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmAutomatedReconciliationComStatement
    Inherits frmBase

#Region "Private Variables"
#End Region

#Region "Controls"
#End Region

#Region "Private Function"

    ''' <summary>
    ''' Scans every row of every table in mdsConnectionElementPaymentDetail and returns the
    ''' ConnectionComponentCommissionID of the best fit, passing that row's table name back through
    ''' sTableName. For a non-negative amount the difference is what would still be due after paying
    ''' it; for a negative amount it is the paid total after the deduction. The row with the
    ''' smallest non-negative difference wins, and a negative difference wins only when no row has a
    ''' non-negative one. Returns -1 when the dataset has no tables, and 0 with sTableName unchanged
    ''' when the tables hold no rows.
    ''' </summary>
    Private Function SearchCommissionElementsByValues1(ByVal dFileValue As Decimal, ByRef sTableName As String) As Integer
        Try
            Dim iResult As Integer
            Dim dDifference As Decimal
            Dim dPaid As Decimal
            Dim dExpected As Decimal
            Dim dPositiveDiff As Decimal
            Dim dNegativeDiff As Decimal

            Dim dtPossibleConnectionElement As DataTable
            Dim iPossibleConnectionElementCount As Integer
            Dim iPossibleTable As Integer
            Dim bIsPositive As Boolean
            Dim bIsFirstLoop As Boolean
            Dim drElementPayment As DataRow

            ' Sentinels far outside any expected difference, so the first difference met on either
            ' side after the first row still replaces them.
            dPositiveDiff = 999999999
            dNegativeDiff = -999999999
            iPossibleTable = 0
            iPossibleConnectionElementCount = 0
            bIsFirstLoop = True

            ' Zero counts as positive, so it is compared against what is still due rather than
            ' against what was paid.
            If dFileValue >= 0 Then
                bIsPositive = True
            Else
                bIsPositive = False
            End If

            iPossibleTable = mdsConnectionElementPaymentDetail.Tables.Count

            If iPossibleTable > 0 Then
                For iPossibleTable = 0 To mdsConnectionElementPaymentDetail.Tables.Count - 1

                    For Each drElementPayment In mdsConnectionElementPaymentDetail.Tables(iPossibleTable).Rows
                        dExpected = CDec(IIf(IsDBNull(drElementPayment("CommissionDue")), 0, drElementPayment("CommissionDue")))
                        dPaid = CDec(IIf(IsDBNull(drElementPayment("CommissionPaid")), 0, drElementPayment("CommissionPaid")))

                        If bIsPositive Then
                            ' Example: due 100, already paid 40 and file amount 50 gives 100 - (50
                            ' + 40) = 10 still due; a file amount of 70 gives -10.
                            dDifference = dExpected - (dFileValue + dPaid)
                        Else
                            ' For a deduction the difference is what stays paid: paid 40 with a
                            ' file amount of -30 gives 10, and with -50 gives -10.
                            dDifference = dPaid + dFileValue
                        End If

                        ' The first row is always taken as the current result whatever its
                        ' difference, so a later row replaces it only by beating the stored
                        ' difference on its own side. Only a non-negative first difference counts
                        ' towards iPossibleConnectionElementCount.
                        If bIsFirstLoop = True Then

                            If dDifference >= 0 Then
                                dPositiveDiff = dDifference
                                iPossibleConnectionElementCount += 1
                            Else
                                dNegativeDiff = dDifference
                            End If

                            iResult = drElementPayment("ConnectionComponentCommissionID")
                            sTableName = mdsConnectionElementPaymentDetail.Tables(iPossibleTable).TableName
                        Else
                            If dDifference >= 0 Then
                                ' Strictly smaller, so on a tie the earlier row, in table then row
                                ' order, is kept. Example with file amount 50 and nothing paid:
                                ' rows due 100 and 60 give 50 and then 10, so the second row wins.
                                If dDifference < dPositiveDiff Then
                                    dPositiveDiff = dDifference
                                    iPossibleConnectionElementCount += 1
                                    iResult = drElementPayment("ConnectionComponentCommissionID")
                                    sTableName = mdsConnectionElementPaymentDetail.Tables(iPossibleTable).TableName

                                End If
                            Else
                                If dDifference > dNegativeDiff Then
                                    dNegativeDiff = dDifference

                                    ' A row with a negative difference, the one closest to zero,
                                    ' is taken only while the counter is zero. Any row with a
                                    ' non-negative difference raises the counter.
                                    If iPossibleConnectionElementCount <= 0 Then
                                        iResult = drElementPayment("ConnectionComponentCommissionID")
                                        sTableName = mdsConnectionElementPaymentDetail.Tables(iPossibleTable).TableName
                                    End If
                                End If
                            End If
                        End If
                        ' Cleared after the very first row of the first table, not for each table,
                        ' so the first-row rule applies once per call.
                        bIsFirstLoop = False
                    Next

                Next

                Return iResult
            Else
                Return -1
            End If



        Catch ex As Exception
            ' The error is shown here rather than thrown, and the function then returns 0, the
            ' Integer default, because no Return runs.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Fills the three form-level datasets for one connection, creating any that are still Nothing.
    ''' Records are merged in, so the datasets keep earlier connections' rows and grow as more
    ''' connections are loaded. Errors are passed on to the caller rather than shown.
    ''' </summary>
    Private Function LoadConnectionDetail(ByVal iCurrentConnectionID As Integer) As Boolean
        Try
            Dim iSaleOrderID As Integer

            If IsNothing(mdsConnectionDetail) Then
                mdsConnectionDetail = New DataSet
            End If

            If IsNothing(mdsConnectionElementPaymentDetail) Then
                mdsConnectionElementPaymentDetail = New DataSet
            End If

            If IsNothing(mdsConnectionCommissionPayment) Then
                mdsConnectionCommissionPayment = New DataSet
            End If

            ' If tblConnection already holds this connection, no service call is made and only
            ' SetCurrentConnectionComponentIDs runs.
            If Not IsNothing(mdsConnectionDetail.Tables.Item("tblConnection")) Then
                If mdsConnectionDetail.Tables("tblConnection").Select("ConnectionID=" & iCurrentConnectionID).Length > 0 Then
                    SetCurrentConnectionComponentIDs()
                    Exit Function
                End If
            End If

            mdsConnectionDetail.Merge(oWS.ReconciliationConnectionList(iCurrentConnectionID, cSession.DealerCode))
            ' The cut-off date on the form is read at this point, so changing it later does not
            ' alter element rows already merged for a connection, because a loaded connection is
            ' not fetched again.
            mdsConnectionElementPaymentDetail.Merge(oWS.ReconciliationPaymentElementDetailList(iCurrentConnectionID, miServiceProviderID, dtpCutOffDate.Value, cSession.DealerCode))

            ' SaleOrderID becomes 0 when the connection's row holds a null and -1 when no row for
            ' the connection came back; either value is passed on to SaleOrderConnectionList.
            If mdsConnectionDetail.Tables(0).Select("ConnectionID=" & iCurrentConnectionID).Length > 0 Then
                iSaleOrderID = IIf(mdsConnectionDetail.Tables(0).Select("ConnectionID=" & iCurrentConnectionID)(0).Item("SaleOrderID") Is DBNull.Value, 0, mdsConnectionDetail.Tables(0).Select("ConnectionID=" & iCurrentConnectionID)(0).Item("SaleOrderID"))
            Else
                iSaleOrderID = -1
            End If

            ' The payment list is fetched with -1 as its ID argument, then merged together with
            ' the sale order's connections into the dataset that PayElementCommission writes to.
            mdsConnectionCommissionPayment.Merge(oWS.ReconciliationCommissionPaymentList(-1, cSession.DealerCode))
            mdsConnectionCommissionPayment.Merge(oWS.SaleOrderConnectionList(iSaleOrderID, iCurrentConnectionID, cSession.DealerCode))

            SetCurrentConnectionComponentIDs()
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Records one payment of dAmount against the element chosen by
    ''' SearchCommissionElementsByValues1, whose table name it takes as sTableName. The three
    ''' helpers run in order: payment header, element payment row, then the element, component and
    ''' connection totals. All changes stay in the two datasets until SaveCommissionPaymentChanges
    ''' sends them, and errors reach the caller.
    ''' </summary>
    Public Function PayElementCommission(ByVal iElementID As Integer, ByVal dAmount As Decimal, ByVal sTableName As String) As Boolean
        Try

            ' A clawback is always recorded as a negative amount: 25 becomes -25, while -25 is
            ' kept as it is.
            If bIsClawback Then
                If dAmount > 0 Then
                    dAmount = dAmount * -1
                End If
            End If

            Dim dtNewCommission As DataTable
            dtNewCommission = mdsConnectionCommissionPayment.Tables("tblCommissionPaymentConnectionComponent")

            CreateNewCommissionPayment(dAmount)

            CreateNewCommissionPaymentComponent(iElementID, dAmount)

            UpdateConnectionDetail(iElementID, dAmount, sTableName, False)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Adds or updates the payment header for the current connection, keyed by the negated
    ''' connection ID; for example, connection 1234 gives CommissionPaymentID -1234.
    ''' </summary>
    Private Function CreateNewCommissionPayment(ByVal dAmount As Decimal) As Boolean
        Try
            Dim drNewCommissionPayment As DataRow
            Dim drExisting() As DataRow

            ' Outside a clawback, payments for the same connection are summed into one header:
            ' paying 30 and then 20 leaves one header of 50. A clawback skips this lookup and adds
            ' a new header row each time.
            If Not bIsClawback Then
                drExisting = mdsConnectionCommissionPayment.Tables("tblCommissionPayment").Select("CommissionPaymentID=" & miCurrentConnectionID * -1)

                If drExisting.Length > 0 Then
                    With drExisting
                        drExisting(0)("PaymentAmount") += dAmount
                    End With

                    Exit Function
                End If
            End If

            drNewCommissionPayment = mdsConnectionCommissionPayment.Tables("tblCommissionPayment").NewRow()

            With drNewCommissionPayment
                .Item("CommissionPaymentID") = miCurrentConnectionID * -1
                .Item("PaymentDate") = Now()
                .Item("PaymentReference") = txtStatementRef.Text
                ' Copies whatever miCommissionStatementID holds now;
                ' SaveCommissionStatementChanges is what sets it from the service's reply.
                .Item("CommissionStatementID") = miCommissionStatementID
                .Item("PaymentAmount") = dAmount
                .Item("IsUnrecognised") = 0
                .Item("IsResolved") = 0

                ' IsClawback is only ever set here, never cleared; on non-clawback rows the column
                ' keeps its default.
                If bIsClawback Then
                    .Item("IsClawback") = 1
                End If

                .Item("Note") = txtStatementRef.Text
                .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            End With

            mdsConnectionCommissionPayment.Tables("tblCommissionPayment").Rows.Add(drNewCommissionPayment)


        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Keeps one payment row per element: the first payment adds a row under the header key from
    ''' CreateNewCommissionPayment, and later ones add to its Amount, so 30 then -10 leaves 20.
    ''' </summary>
    Private Function CreateNewCommissionPaymentComponent(ByVal iElementID As Integer, ByVal dAmount As Decimal) As Boolean
        Try
            Dim dtCommissionPaymentConnectionComponent As DataTable
            Dim drNewConnectionComponentPayment As DataRow
            Dim drExistingConnectionComponent() As DataRow

            dtCommissionPaymentConnectionComponent = mdsConnectionCommissionPayment.Tables("tblCommissionPaymentConnectionComponent")

            ' The lookup is by element ID alone across the whole table, so an element's row is
            ' reused whichever header it was first created under.
            drExistingConnectionComponent = dtCommissionPaymentConnectionComponent.Select("ConnectionComponentCommissionID = " & iElementID)

            'if incase one or more than one adjustment applied to an element
            If drExistingConnectionComponent.Length > 0 Then
                drExistingConnectionComponent(0)("Amount") += dAmount
            Else
                drNewConnectionComponentPayment = dtCommissionPaymentConnectionComponent.NewRow()

                With drNewConnectionComponentPayment
                    .Item("CommissionPaymentID") = (miCurrentConnectionID * -1)
                    .Item("ConnectionComponentCommissionID") = iElementID
                    .Item("Amount") = dAmount

                    If bIsClawback Then
                        .Item("IsClawback") = 1
                    End If

                    .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                End With

                dtCommissionPaymentConnectionComponent.Rows.Add(drNewConnectionComponentPayment)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Applies dAmount to the element row, its connection component row and the current connection
    ''' row, then recomputes both reconciliation statuses from the new totals. Each row is found
    ''' with Select(...)(0), so a missing row raises an exception that reaches the caller.
    ''' </summary>
    Private Function UpdateConnectionDetail(ByVal iElementID As Integer, ByVal dAmount As Decimal, ByVal sTableName As String, Optional ByVal IsDisconnected As Boolean = False) As Boolean
        Try
            Dim dtConnectionComponent As DataTable
            Dim dtConnectionComponentCommission As DataTable
            Dim dtConnection As DataTable
            Dim drConnectionComponent As DataRow
            Dim drConnectionComponentCommission As DataRow
            Dim drConnection As DataRow
            Dim iConnectionComponentID As Integer

            ' A name with no matching table gives Nothing here, and the next line then fails.
            dtConnectionComponentCommission = mdsConnectionElementPaymentDetail.Tables(sTableName)

            drConnectionComponentCommission = dtConnectionComponentCommission.Select("ConnectionComponentCommissionID = " & iElementID)(0)
            iConnectionComponentID = CInt(drConnectionComponentCommission.Item("ConnectionComponentID"))

            With drConnectionComponentCommission
                ' A null paid figure starts from dAmount instead of being added to.
                If .Item("CommissionPaid") Is DBNull.Value Then
                    .Item("CommissionPaid") = dAmount
                Else
                    .Item("CommissionPaid") += dAmount
                End If

                .Item("CommissionPaidDate") = Now
                .Item("bManuallyPaid") = 0
                .Item("bReconciled") = 1
                .Item("ReconciledDate") = Now()
                .Item("ReconciledEmployeeID") = cSession.LogedInEmployeeID
                .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            End With

            dtConnectionComponent = mdsConnectionCommissionPayment.Tables("tblConnectionComponent")

            drConnectionComponent = dtConnectionComponent.Select("ConnectionComponentID = " & iConnectionComponentID)(0)

            With drConnectionComponent
                If .Item("TotalCommissionPaid") Is DBNull.Value Then
                    .Item("TotalCommissionPaid") = dAmount
                Else
                    .Item("TotalCommissionPaid") += dAmount
                End If

                ' The status follows the component totals after the payment: due 100 and paid 60
                ' is a part payment, 40 more makes it full, and 10 beyond that is an overpayment.
                If .Item("TotalCommissionDue") < .Item("TotalCommissionPaid") Then
                    .Item("ReconciliationStatusID") = cEnum.eReconcilationStatus.OverPayment
                ElseIf .Item("TotalCommissionDue") = .Item("TotalCommissionPaid") Then
                    .Item("ReconciliationStatusID") = cEnum.eReconcilationStatus.FullPayment
                Else
                    .Item("ReconciliationStatusID") = cEnum.eReconcilationStatus.PartPayment
                End If

                .Item("bReconciled") = 1
                .Item("UpdatedDate") = Now()
                .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                If bIsClawback Then
                    .Item("IsClawBack") = 1
                End If
            End With

            dtConnection = mdsConnectionCommissionPayment.Tables("tblConnection")

            drConnection = dtConnection.Select("ConnectionID = " & miCurrentConnectionID)(0)

            With drConnection
                If .Item("TotalCommissionPaid") Is DBNull.Value Then
                    .Item("TotalCommissionPaid") = dAmount
                Else
                    .Item("TotalCommissionPaid") += dAmount
                End If
                .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                ' The dispute note is copied from txtNotes on every payment, replacing what the
                ' row held.
                .Item("DesputeNote") = txtNotes.Text


                ' At connection level a null due counts as 0, so any positive paid total marks an
                ' overpayment and a paid total of 0 counts as full.
                If IIf(.Item("TotalCommissionDue") Is DBNull.Value, 0, .Item("TotalCommissionDue")) < .Item("TotalCommissionPaid") Then
                    .Item("ReconciliationStatusID") = cEnum.eReconcilationStatus.OverPayment
                ElseIf IIf(.Item("TotalCommissionDue") Is DBNull.Value, 0, .Item("TotalCommissionDue")) = .Item("TotalCommissionPaid") Then
                    .Item("ReconciliationStatusID") = cEnum.eReconcilationStatus.FullPayment
                Else
                    .Item("ReconciliationStatusID") = cEnum.eReconcilationStatus.PartPayment
                End If

            End With

            ' On a clawback, every component row and the connection row for the current connection
            ' are deactivated with the statement date, and ConnectionStatusID is set to 6; rows of
            ' other connections in the same tables are left alone.
            If bIsClawback Then
                For Each drConnectionComponent In dtConnectionComponent.Rows
                    With drConnectionComponent
                        If .Item("ConnectionID") = miCurrentConnectionID Then
                            .Item("bActive") = 0
                            .Item("DisconnectedDate") = dtpStatementDate.Value
                        End If
                    End With
                Next

                For Each drConnection In dtConnection.Rows
                    With drConnection
                        If .Item("ConnectionID") = miCurrentConnectionID Then
                            .Item("bActive") = 0
                            .Item("DisconnectedDate") = dtpStatementDate.Value
                            .Item("ConnectionStatusID") = 6
                        End If
                    End With
                Next
            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Checks the header fields in order and stops at the first failure, showing a warning,
    ''' focusing the control at fault and returning False. Only when all local checks pass does it
    ''' ask the service whether the reference is already in use for this service provider.
    ''' </summary>
    Private Function PageValidate() As Boolean
        Try
            Dim iCounter As Integer
            Dim iSelectedCount As Integer
            Dim ds As DataSet
            If txtStatementRef.Text.Length = 0 Then
                MessageBox.Show("Please enter the statement reference.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtStatementRef.Focus()
                Return False
            End If

            If dtpMainPeriodStart.Value > dtpMainPeriodEnd.Value Then
                MessageBox.Show("Please enter a valid date range.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                dtpMainPeriodStart.Focus()
                Return False
            End If

            ' Counts the checked networks; if none is checked, validation fails.
            For iCounter = 0 To clstNetwork.Items.Count - 1
                If clstNetwork.GetItemChecked(iCounter) = True Then
                    iSelectedCount = iSelectedCount + 1
                End If
            Next

            If iSelectedCount = 0 Then
                MessageBox.Show("At least one network should be selected.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                clstNetwork.Focus()
                Return False
            End If

            ' The cut-off may be today but not a later day.
            If dtpCutOffDate.Value > Date.Today Then
                MessageBox.Show("Cut-off date cannot be a future date.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                dtpCutOffDate.Focus()
                Return False
            End If

            ds = New DataSet
            ' Any row returned means the trimmed reference is already taken. The service result
            ' replaces the empty DataSet made on the line above.
            ds = oWS.CommissionStatementReferenceValidation(txtStatementRef.Text.Trim, miServiceProviderID, cSession.DealerCode)
            If ds.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("Statement reference is already exists.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtStatementRef.Focus()
                Return False
            End If


            Return True

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function UpdateCommissionStatement() As Boolean
        Try
            ' Returns False when validation fails or throws, or when the save fails.
            ' SaveCommissionStatementChanges shows its own errors.
            If PageValidate() Then
                SetValues()
                Return CBool(SaveCommissionStatementChanges())
            Else
                Return False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends only changed configuration rows; with no changes it returns True without calling the
    ''' service. The saved rows returned replace the local dataset, and miConfigurationID is read
    ''' from the first row, so an empty returned table raises an error that is shown before
    ''' returning False.
    ''' </summary>
    Private Function UpdateCommissionStatementConfiguration() As Boolean
        Try
            Dim dsChanges As DataSet

            dsChanges = mdsConfiguration.GetChanges

            If Not dsChanges Is Nothing Then
                Dim dsReturn As DataSet
                dsReturn = oWS.CommissionStatementConfigurationSave(dsChanges, cSession.DealerCode)
                mdsConfiguration = New DataSet
                mdsConfiguration.Merge(dsReturn)

                miConfigurationID = mdsConfiguration.Tables("tblCommissionStatementConfiguration").Rows(0)("CommissionStatementConfigurationID")

            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uses the same save pattern for the statement header: only changes are sent, the service's
    ''' reply replaces mdsCommissionStatement, and miCommissionStatementID is taken from its first
    ''' row for later payment rows to copy. Returns True, or False after showing an error, as an
    ''' untyped result that UpdateCommissionStatement converts with CBool.
    ''' </summary>
    Private Function SaveCommissionStatementChanges()
        Try
            Dim dsChanges As DataSet

            dsChanges = mdsCommissionStatement.GetChanges

            If Not dsChanges Is Nothing Then
                Dim dsReturn As DataSet
                dsReturn = oWS.CommissionStatementSave(dsChanges, cSession.DealerCode)
                mdsCommissionStatement = New DataSet
                mdsCommissionStatement.Merge(dsReturn)

                miCommissionStatementID = mdsCommissionStatement.Tables("tblCommissionStatement").Rows(0)("CommissionStatementID")

            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes only the first statement row and sends the deletion; AcceptChanges afterwards
    ''' removes the deleted row locally so it is not sent again. Errors are shown, not thrown.
    ''' </summary>
    Private Function DeleteCommissionStatement()
        Try
            If mdsCommissionStatement.Tables("tblCommissionStatement").Rows.Count > 0 Then
                mdsCommissionStatement.Tables("tblCommissionStatement").Rows(0).Delete()

                Dim dsChanges As DataSet
                dsChanges = mdsCommissionStatement.GetChanges

                If Not dsChanges Is Nothing Then
                    oWS.CommissionStatementSave(dsChanges, cSession.DealerCode)
                    mdsCommissionStatement.Tables("tblCommissionStatement").AcceptChanges()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Sends both whole datasets, not just their changes, but only when the payment dataset has
    ''' pending changes; otherwise it returns False with no message.
    ''' SetConnectionReconciliationStatus runs before the save and MarkConnectionAsNotPaid after it.
    ''' </summary>
    Private Function SaveCommissionPaymentChanges() As Boolean
        Try
            Dim dsChanges As DataSet

            dsChanges = mdsConnectionCommissionPayment.GetChanges

            If Not dsChanges Is Nothing Then
                SetConnectionReconciliationStatus()
                oWS.AutoCommissionReconciliationSave(mdsConnectionElementPaymentDetail, mdsConnectionCommissionPayment, cSession.DealerCode)
                MarkConnectionAsNotPaid()

                MessageBox.Show("Successfully updated.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                ' After a save the summary panel is shown and the accept, reject and mapping
                ' buttons are disabled, so the same file cannot be processed again from this form.
                pnlSummary.Visible = True
                Me.Height = 555

                btnAcceptFile.Enabled = False
                btnRejectFile.Enabled = False
                btnChangeMapping.Enabled = False

                Return True

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Copies txtNotes into the current connection's DesputeNote, and does so only while element
    ''' detail tables exist. The connection row is looked up before the Try, so a connection missing
    ''' from tblConnection throws straight to the caller.
    ''' </summary>
    Private Function SetNotes() As Boolean
        Dim drConnection As DataRow
        Dim ds As New DataSet
        Dim dtConnection As DataTable
        dtConnection = mdsConnectionCommissionPayment.Tables("tblConnection")
        drConnection = dtConnection.Select("ConnectionID = " & miCurrentConnectionID)(0)

        Try
            If mdsConnectionElementPaymentDetail.Tables.Count > 0 Then
                With drConnection
                    ' Option Compare Text makes this comparison ignore case, so a note changed
                    ' only in letter case is not written. A null note compares as an empty string.
                    If Not IIf(.Item("DesputeNote") Is DBNull.Value, "", .Item("DesputeNote")) = txtNotes.Text Then
                        .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        .Item("DesputeNote") = txtNotes.Text
                    End If

                End With
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' On a clawback, marks every row in tblConnectionComponent and tblConnection inactive with
    ''' today's date and sets ConnectionStatusID to 6; unlike UpdateConnectionDetail, it does not
    ''' filter by ConnectionID. It does nothing outside a clawback, and it shows errors rather than
    ''' throwing them.
    ''' </summary>
    Private Function DisconnectConnection() As Boolean
        Try
            Dim dtConnectionComponent As DataTable
            Dim dtConnection As DataTable
            Dim drConnectionComponent As DataRow
            Dim drConnection As DataRow

            dtConnectionComponent = mdsConnectionCommissionPayment.Tables("tblConnectionComponent")
            dtConnection = mdsConnectionCommissionPayment.Tables("tblConnection")

            If bIsClawback Then
                For Each drConnectionComponent In dtConnectionComponent.Rows
                    With drConnectionComponent
                        .Item("bActive") = 0
                        .Item("DisconnectedDate") = Now.Date
                    End With
                Next

                For Each drConnection In dtConnection.Rows
                    With drConnection
                        .Item("bActive") = 0
                        .Item("ConnectionStatusID") = 6
                        .Item("DisconnectedDate") = Now.Date
                    End With
                Next
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Records an amount that matched no element as a payment flagged IsUnrecognised, with no
    ''' component row and no CommissionPaymentID set here. The amount is stored with the sign passed
    ''' in, even on a clawback. The table name differs from tblCommissionPayment only in letter
    ''' case, and DataSet table lookup falls back to a case-insensitive match.
    ''' </summary>
    Private Function CreateUnrecognisedPayment(ByVal dAmount As Decimal) As Boolean
        Try
            Dim dtCommissionPayment As DataTable
            Dim drUnrecognisedPayment As DataRow

            dtCommissionPayment = mdsConnectionCommissionPayment.Tables("tblCommissionpayment")

            drUnrecognisedPayment = dtCommissionPayment.NewRow

            With drUnrecognisedPayment
                .Item("CommissionStatementID") = miCommissionStatementID
                .Item("PaymentDate") = Now.Date
                .Item("PaymentReference") = txtStatementRef.Text
                .Item("PaymentAmount") = dAmount
                .Item("IsUnrecognised") = 1
                .Item("IsResolved") = 0
                .Item("Note") = txtStatementRef.Text
                .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                If bIsClawback Then
                    .Item("IsClawBack") = 1
                End If
            End With

            dtCommissionPayment.Rows.Add(drUnrecognisedPayment)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

End Class
