' Builds the commission reconciliation view for one connection and records manual commission
' payments against it. ShowConnectionElementDetals walks each table in
' mdsConnectionElementPaymentDetail, where each table holds one connection component. For each
' table, BuildCommissionStructure adds a header panel and one ctrlCommissionReconciliation per
' element row, and adds to the form-level totals and ipnlHeight. The public PayElementCommission
' and SetPayRegardlessOfCommission take the element ID and table name that each row control
' carries. They change rows in mdsConnectionElementPaymentDetail and
' mdsConnectionCommissionPayment only in memory. Those edits reach the web service only when
' SaveChanges runs and the user answers Yes.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.Reports
Imports Calritro.View.UserControls
Imports System.Math

Partial Public Class frmCommissionPayment
    Inherits frmBase

#Region "Show Connection Element Details"

    ''' <summary>
    ''' The first row of each table decides the header text: ProductTypeID 2 gives a "Tariff
    ''' Commission (product)" label, 1 gives "Handset Commission (product)", and any other value
    ''' gives the bare product name. Tables with no rows get no header and no element rows.
    ''' </summary>
    Private Function ShowConnectionElementDetals() As Boolean

        Try

            Dim dt As DataTable
            For Each dt In mdsConnectionElementPaymentDetail.Tables
                If dt.Rows.Count > 0 Then
                    If dt.Rows(0)("ProductTypeID") = 2 Then
                        BuildCommissionStructure(dt, "Tariff Commission " & "(" & dt.Rows(0)("ProductName") & ")", dt.Rows(0)("ConnectionComponentID"))
                    ElseIf dt.Rows(0)("ProductTypeID") = 1 Then
                        BuildCommissionStructure(dt, "Handset Commission " & "(" & dt.Rows(0)("ProductName") & ")", dt.Rows(0)("ConnectionComponentID"))
                    Else
                        BuildCommissionStructure(dt, dt.Rows(0)("ProductName"), dt.Rows(0)("ConnectionComponentID"))
                    End If
                End If
            Next
            ' BuildCommissionStructure sets the height to 500 on every call; the accumulated
            ' height replaces it here. For example, two components with 3 and 2 rows give 2 × 32 +
            ' 5 × 24 = 184 pixels.
            flpnlComponentData.Height = ipnlHeight
            ' Resetting the counter lets the next rebuild start from zero instead of adding to the
            ' previous layout's height.
            ipnlHeight = 0

            txtStatementNote.ReadOnly = False
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "Build Commission Structure"

    ''' <summary>
    ''' Adds one header panel and one row control per DataRow to flpnlComponentData. As a side
    ''' effect it adds to dTotDue, dTotPaid, dTotDealerCommission, dTotDealerOutstanding and
    ''' ipnlHeight, so those fields reflect every component built since they were last reset.
    ''' </summary>
    Private Function BuildCommissionStructure(ByVal dt As DataTable, ByVal sComponentName As String, ByVal iComponentID As Integer) As Boolean

        Try
            flpnlComponentData.Height = 500
            Dim ctrlPanelComponent As Panel = New Panel
            ctrlPanelComponent.Margin = New Padding(3, 9, 3, 0)
            Dim ctrlLabelComponent As Label = New Label
            ctrlPanelComponent.Name = sComponentName
            ctrlPanelComponent.Size = New Size(1000, 20)
            ctrlLabelComponent.Font = New Drawing.Font(Me.Font, FontStyle.Bold Or FontStyle.Italic)
            ctrlLabelComponent.Name = "lbl" & sComponentName
            ctrlLabelComponent.AutoSize = True
            If dt.Rows.Count <> 0 Then
                ' The inactive state comes from the first row only. The " (Inactive)" suffix is
                ' appended after the panel name is set but before the button name is built, so the
                ' button name includes the suffix and the panel name does not.
                If Not dt.Rows(0)("bActive") Then
                    sComponentName &= " (Inactive)"
                    ctrlLabelComponent.ForeColor = Color.Gray
                End If
            End If
            ctrlLabelComponent.Text = sComponentName
            ctrlPanelComponent.Controls.Add(ctrlLabelComponent)

            Dim ctrlButtonComponent As Button = New Button
            ctrlButtonComponent.Name = "btn" & sComponentName
            ctrlButtonComponent.Size = New Size(20, 20)
            ctrlButtonComponent.BackgroundImage = WinResourceFile.ss_inner_button_active
            ctrlButtonComponent.BackgroundImageLayout = My.Settings.ButtonBackgroundImageLayout
            ctrlButtonComponent.FlatStyle = My.Settings.ButtonFlatStyle
            ctrlButtonComponent.Image = WinResourceFile.history
            ' The Tag carries the component ID, which lets the shared btnConnectionComponent_Click
            ' handler tell which component's history button was pressed.
            ctrlButtonComponent.Tag = iComponentID
            ' The button sits directly to the right of the label, using the label's width as it
            ' stands when this line runs.
            ctrlButtonComponent.Location = New System.Drawing.Point(ctrlLabelComponent.Location.X + ctrlLabelComponent.Size.Width, ctrlLabelComponent.Location.Y)
            ttCommissionPayment.SetToolTip(ctrlButtonComponent, "Commission Payment History")

            AddHandler ctrlButtonComponent.Click, AddressOf btnConnectionComponent_Click
            ctrlPanelComponent.Controls.Add(ctrlButtonComponent)
            flpnlComponentData.Controls.Add(ctrlPanelComponent)

            ' Each header adds 32 pixels to the running height and each element row adds 24;
            ' ShowConnectionElementDetals applies the total.
            ipnlHeight += 22 + 10
            For Each dr As DataRow In dt.Rows
                Dim ctrlCommissionReconciliation As New ctrlCommissionReconciliation
                ctrlCommissionReconciliation.Margin = New Padding(3, 0, 3, 0)
                ctrlCommissionReconciliation.Name = dr("ConnectionComponentCommissionID").ToString
                ctrlCommissionReconciliation.ElementID = dr("ConnectionComponentCommissionID")
                ctrlCommissionReconciliation.ElementName = dr("ElementName")
                ' Nullable columns fall back to Date.MinValue, 0 or False. CommissionDue and
                ' PaidCommission are assigned without a null check.
                ctrlCommissionReconciliation.PaymentExpectedDate = IIf(IsDBNull(dr("CommissionDueDate")), Date.MinValue, dr("CommissionDueDate"))
                ctrlCommissionReconciliation.PaymentExpectedAmount = dr("CommissionDue")
                ctrlCommissionReconciliation.PaidAmount = dr("PaidCommission")
                ctrlCommissionReconciliation.ExpectedAmoutnToDate = IIf(IsDBNull(dr("ExpectedCommission")), 0, dr("ExpectedCommission"))
                ctrlCommissionReconciliation.DealerCommissionPaid = IIf(IsDBNull(dr("DealerCommissionPaid")), 0, dr("DealerCommissionPaid"))
                ctrlCommissionReconciliation.DealerCommissionOutstaning = IIf(IsDBNull(dr("DealerCommissionAdjustment")), 0, dr("DealerCommissionAdjustment"))
                ctrlCommissionReconciliation.DealerCommissionDueDate = IIf(IsDBNull(dr("DealerCommissionDueDate")), Date.MinValue, dr("DealerCommissionDueDate"))
                ctrlCommissionReconciliation.PayRegardlessOffCommRecieved = IIf(IsDBNull(dr("bPayRegardlessofReceived")), False, dr("bPayRegardlessofReceived"))
                ' Only element types 1 and 3 let the user toggle the pay-regardless option; every
                ' other type disables it.
                If dr("ElementTypeID") = 1 Then
                    ctrlCommissionReconciliation.EnablePayRegardlessOffCommRecieved = True
                ElseIf dr("ElementTypeID") = 3 Then
                    ctrlCommissionReconciliation.EnablePayRegardlessOffCommRecieved = True
                Else
                    ctrlCommissionReconciliation.EnablePayRegardlessOffCommRecieved = False
                End If

                ' The table name and owner form travel with the control;
                ' SetPayRegardlessOfCommission and PayElementCommission use the table name to find
                ' the row by ConnectionComponentCommissionID.
                ctrlCommissionReconciliation.TableName = dt.TableName
                ctrlCommissionReconciliation.OwnerForm = Me
                ' The due total counts active rows only, while the paid, dealer-paid and
                ' adjustment totals count every row. For example, an active row due 100 and paid
                ' 40 plus an inactive row due 50 and paid 50 give dTotDue 100 and dTotPaid 90.
                If dr("bActive") Then
                    dTotDue += dr("CommissionDue")
                End If
                dTotPaid += dr("PaidCommission")
                dTotDealerCommission += IIf(IsDBNull(dr("DealerCommissionPaid")), 0, dr("DealerCommissionPaid"))
                dTotDealerOutstanding += IIf(IsDBNull(dr("DealerCommissionAdjustment")), 0, dr("DealerCommissionAdjustment"))
                If Not dr("bActive") Then
                    ctrlCommissionReconciliation.SetInactiveComponent()

                End If


                If IsClawBack Then
                    ctrlCommissionReconciliation.IsClawBack = True
                Else
                    ctrlCommissionReconciliation.IsClawBack = False
                End If

                ' In form mode 3 the payment amount box, its button and label are hidden on every
                ' row, and the form's own Label15 is hidden too.
                If iFormID = 3 Then
                    ctrlCommissionReconciliation.txtElementPaymentAmt.Visible = False
                    ctrlCommissionReconciliation.btnElementPayment.Visible = False
                    ctrlCommissionReconciliation.Label17.Visible = False
                    Label15.Visible = False
                End If

                flpnlComponentData.Controls.Add(ctrlCommissionReconciliation)
                ipnlHeight += 24
                ' This is a late-bound comparison with Nothing, so a zero ID also matches. Such
                ' rows lose the payment entry controls just as in form mode 3.
                If dr("ProductCategoryCommissionElementID") = Nothing Then
                    ctrlCommissionReconciliation.txtElementPaymentAmt.Visible = False
                    ctrlCommissionReconciliation.btnElementPayment.Visible = False
                    ctrlCommissionReconciliation.Label17.Visible = False
                    Label15.Visible = False
                End If


            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "Clear Main Pannel"
    ''' <summary>
    ''' The controls are copied out before Clear, because Clear only detaches them. Each detached
    ''' control is then disposed explicitly. An empty panel yields a zero-length array and nothing
    ''' is disposed.
    ''' </summary>
    Private Function ClearMainPannel() As Boolean

        Try
            Dim ctrlsRemoved(flpnlComponentData.Controls.Count - 1) As Control
            flpnlComponentData.Controls.CopyTo(ctrlsRemoved, 0)
            flpnlComponentData.Controls.Clear()
            For Each ctrlRemoved As Control In ctrlsRemoved
                ctrlRemoved.Dispose()
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "Set Pay regardless off to commission recieved"
    ''' <summary>
    ''' Finds the element row by ID in the named detail table. If no row matches, indexing the empty
    ''' Select result throws, and the exception is rethrown. bPayDealerManuallyUpdated records that
    ''' the flag was changed by hand, and bPaymentAdded marks the form as having pending edits.
    ''' </summary>
    Public Function SetPayRegardlessOfCommission(ByVal iElementID As Integer, ByVal bPayRegardlessofReceived As Boolean, ByVal sTableName As String) As Boolean

        Try
            Dim drCommissionPayment As DataRow
            Dim dtConnectionCommissionPayment As DataTable = mdsConnectionElementPaymentDetail.Tables(sTableName)
            drCommissionPayment = dtConnectionCommissionPayment.Select("ConnectionComponentCommissionID = " & iElementID)(0)
            drCommissionPayment("bPayRegardlessofReceived") = bPayRegardlessofReceived
            drCommissionPayment("bPayDealerManuallyUpdated") = True
            drCommissionPayment("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            bPaymentAdded = True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "Pay Element Commission"
    ''' <summary>
    ''' In clawback mode a positive amount is negated and a negative one is kept, so 25 and -25 both
    ''' become -25. The amount then flows through three steps in order: the payment header, the
    ''' per-element payment row, and the element, component and connection totals.
    ''' </summary>
    Public Function PayElementCommission(ByVal iElementID As Integer, ByVal dAmount As Decimal, ByVal sTableName As String) As Boolean

        Try
            If IsClawBack Then
                If dAmount > 0 Then
                    dAmount = dAmount * -1
                End If
            End If

            Dim dtConnectionCommissionPaymentComponent As DataTable = mdsConnectionCommissionPayment.Tables("tblCommissionPaymentConnectionComponent")

            CreateNewCommissionPayment(dAmount)
            CreateNewCommissionPaymentComponent(iElementID, dAmount)

            UpdateConnectionDetail(iElementID, dAmount, sTableName)
            bPaymentAdded = True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "Create New Commission Payment"
    ''' <summary>
    ''' When bIsClawback is false and a payment row already exists, the amount is added to the first
    ''' row and no new row is created. So two payments of 30 and 20 leave one row of 50. When
    ''' bIsClawback is true, every call appends a new row.
    ''' </summary>
    Private Function CreateNewCommissionPayment(ByVal dAmount As Decimal) As Boolean

        Try
            Dim drCommissionPayment As DataRow
            Dim dtCommissionPayment As DataTable = mdsConnectionCommissionPayment.Tables("tblCommissionPayment")
            If Not bIsClawback Then
                'If Commission Payment Reference Exist for Non Clawback Modify the Existing Entry 
                If dtCommissionPayment.Rows.Count > 0 Then
                    With dtCommissionPayment.Rows(0)
                        .Item("PaymentAmount") += dAmount
                    End With
                    Exit Function
                End If
            End If
            drCommissionPayment = dtCommissionPayment.NewRow
            With drCommissionPayment
                .Item("PaymentDate") = Now
                .Item("PaymentReference") = StatementRef
                .Item("CommissionStatementID") = CommissionStatementID
                .Item("PaymentAmount") = dAmount
                .Item("IsUnrecognised") = 0
                .Item("IsResolved") = 0
                ' When not in clawback mode, IsClawback is not assigned and keeps the column
                ' default.
                If IsClawBack Then
                    .Item("IsClawback") = 1
                End If
                ' The note and phone number are read from the form when the row is created; later
                ' payments merged into this row do not refresh them.
                .Item("Note") = txtStatementNote.Text
                .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                .Item("PhoneNumber") = txtPhoneNo.Text.Trim
            End With
            dtCommissionPayment.Rows.Add(drCommissionPayment)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "Create New Commission Payment Component"
    ''' <summary>
    ''' Payments for one element accumulate in a single row. Paying element 7 first 10 and then 15
    ''' leaves one row for 7 with Amount 25. A new row is added only on the element's first payment.
    ''' </summary>
    Private Function CreateNewCommissionPaymentComponent(ByVal iElementID As Integer, ByVal dAmount As Decimal) As Boolean

        Try
            Dim drCommissionPaymentComponent As DataRow
            Dim drarrCommissionPaymentComponent As DataRow()
            Dim dtCommissionPaymentComponent As DataTable = mdsConnectionCommissionPayment.Tables("tblCommissionPaymentConnectionComponent")
            drarrCommissionPaymentComponent = dtCommissionPaymentComponent.Select("ConnectionComponentCommissionID = " & iElementID)
            If drarrCommissionPaymentComponent.Length > 0 Then
                drarrCommissionPaymentComponent(0)("Amount") += dAmount
            Else
                drCommissionPaymentComponent = dtCommissionPaymentComponent.NewRow
                With drCommissionPaymentComponent
                    .Item("ConnectionComponentCommissionID") = iElementID
                    .Item("Amount") = dAmount
                    If IsClawBack Then
                        .Item("IsClawback") = 1
                    End If
                    .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                End With
                dtCommissionPaymentComponent.Rows.Add(drCommissionPaymentComponent)

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Applies one payment at three levels: the element row in the named detail table, its parent
    ''' row in tblConnectionComponent, and the current connection's row in tblConnection. The last
    ''' two also recompute ReconciliationStatusID. A missing element, component or connection row
    ''' makes Select(...)(0) throw.
    ''' </summary>
    Private Function UpdateConnectionDetail(ByVal iElementID As Integer, ByVal dAmount As Decimal, ByVal sTableName As String, Optional IsDisconnected As Boolean = False) As Boolean
        Try
            Dim dComPaid As Decimal
            Dim drConnectionElement As DataRow
            Dim dtConnectionElement As DataTable = mdsConnectionElementPaymentDetail.Tables(sTableName)
            drConnectionElement = dtConnectionElement.Select("ConnectionComponentCommissionID = " & iElementID)(0)

            Dim iConnComID As Integer = drConnectionElement("ConnectionComponentID")
            With drConnectionElement
                ' A null CommissionPaid becomes the payment amount rather than null plus amount.
                If .Item("CommissionPaid") Is System.DBNull.Value Then
                    dComPaid = 0
                    .Item("CommissionPaid") = dAmount
                Else
                    dComPaid = .Item("CommissionPaid")
                    .Item("CommissionPaid") += dAmount
                End If
                .Item("CommissionPaidDate") = Now
                .Item("bManuallyPaid") = 1
                .Item("bReconciled") = 1
                .Item("ReconciledDate") = Now
                .Item("ReconciledEmployeeID") = cSession.LogedInEmployeeID
                .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            End With

            ' After this loop, no row in any detail table holds a null CommissionPaid; every null
            ' becomes 0.
            For Each dt As DataTable In mdsConnectionElementPaymentDetail.Tables
                For Each dr As DataRow In dt.Rows
                    If (dr("CommissionPaid") Is System.DBNull.Value) Then
                        dr("CommissionPaid") = 0
                    ElseIf (dr("CommissionPaid") = 0) Then
                        dr("CommissionPaid") = 0
                    End If
                Next
            Next

            Dim drConnectionComponent As DataRow
            Dim dtConnectionComponent As DataTable = mdsConnectionCommissionPayment.Tables("tblConnectionComponent")
            drConnectionComponent = dtConnectionComponent.Select("ConnectionComponentID = " & iConnComID)(0)
            With drConnectionComponent
                ' The component total grows by the amount, or starts at the amount when it is
                ' null.
                If .Item("TotalCommissionPaid") Is System.DBNull.Value Then
                    .Item("TotalCommissionPaid") = dAmount
                Else
                    .Item("TotalCommissionPaid") += dAmount
                End If
                ' Status 4 means paid exceeds due, 5 means they are equal, and 3 means paid is
                ' short. With due 100: paid 120 gives 4, paid 100 gives 5, and paid 60 gives 3.
                ' Unlike the connection-level check below, TotalCommissionDue is compared here
                ' without a null fallback.
                If .Item("TotalCommissionDue") < .Item("TotalCommissionPaid") Then
                    .Item("ReconciliationStatusID") = 4
                ElseIf .Item("TotalCommissionDue") = .Item("TotalCommissionPaid") Then
                    .Item("ReconciliationStatusID") = 5
                Else
                    .Item("ReconciliationStatusID") = 3
                End If
                ' The resolved flag and reason are written only when the form came from resolving
                ' disputes and the checkbox is ticked.
                If FromResolveDisputes Then
                    If chkResolved.Checked Then
                        .Item("bResolved") = 1
                        .Item("ResolveReasonID") = cmbResolveReason.SelectedValue
                    End If
                End If

                .Item("bReconciled") = 1
                .Item("UpdatedDate") = Now
                .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                If bIsClawback Then
                    .Item("IsClawBack") = 1
                End If
            End With
            ' When the form-level bResolved is set, every component of the current connection gets
            ' bResolved 0. This runs after the component update above, so it overrides the value
            ' just written there.
            If bResolved Then
                Dim drarrConnectionComponent As DataRow() = dtConnectionComponent.Select("ConnectionID = " & iCurrentConnectionID)
                For iIndex As Integer = 0 To drarrConnectionComponent.Length - 1
                    drarrConnectionComponent(iIndex)("bResolved") = 0
                Next

            End If

            Dim drConnection As DataRow
            Dim dtConnection As DataTable = mdsConnectionCommissionPayment.Tables("tblConnection")
            drConnection = dtConnection.Select("ConnectionID = " & iCurrentConnectionID)(0)
            With drConnection
                If .Item("TotalCommissionPaid") Is System.DBNull.Value Then
                    .Item("TotalCommissionPaid") = dAmount
                Else
                    .Item("TotalCommissionPaid") += dAmount
                End If
                .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                .Item("DesputeNote") = txtStatementNote.Text

                ' A null connection-level due counts as 0, so any positive paid total gives status
                ' 4. For example, due null and paid 10 gives 4.
                If IIf((.Item("TotalCommissionDue") Is System.DBNull.Value), 0, .Item("TotalCommissionDue")) < .Item("TotalCommissionPaid") Then
                    .Item("ReconciliationStatusID") = 4
                ElseIf IIf((.Item("TotalCommissionDue") Is System.DBNull.Value), 0, .Item("TotalCommissionDue")) = .Item("TotalCommissionPaid") Then
                    .Item("ReconciliationStatusID") = 5
                Else
                    .Item("ReconciliationStatusID") = 3
                End If
            End With
            ' A clawback with Disconnect ticked marks every row in both tblConnectionComponent and
            ' tblConnection inactive, with the picker's date. The rows are not filtered by
            ' connection.
            If IsClawBack Then
                If chkDisconnect.Checked Then
                    For Each drConComp As DataRow In dtConnectionComponent.Rows
                        With drConComp
                            .Item("bActive") = 0
                            .Item("DisconnectedDate") = dtpDisconnect.Value
                        End With
                    Next

                    For Each drConn As DataRow In dtConnection.Rows
                        With drConn
                            .Item("bActive") = 0
                            .Item("DisconnectedDate") = dtpDisconnect.Value
                        End With
                    Next

                End If

            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The statement must be chosen first when ElementPayment is set. The three Set calls then
    ''' stamp IDs, notes and status before changes are collected. The save prompt appears only if
    ''' mdsConnectionCommissionPayment has pending changes; otherwise the function falls through
    ''' without an explicit result.
    ''' </summary>
    Private Function SaveChanges() As Boolean

        Try
            If ElementPayment Then
                If iCommissionStatementID <= 0 Then
                    MessageBox.Show("Please select commission statement.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            End If
            SetCommissionStatementID()
            SetNotes()
            SetConnectionReconciliationStatus()

            ' GetChanges returns Nothing when no rows were added, modified or deleted, so the
            ' prompt is skipped in that case.
            Dim dsCommissionPayment As DataSet = mdsConnectionCommissionPayment.GetChanges
            If Not dsCommissionPayment Is Nothing Then
                Dim dlgSaveResult As Windows.Forms.DialogResult = MessageBox.Show("Do you want to save changes ?", "calritro connect", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                If dlgSaveResult = Windows.Forms.DialogResult.Yes Then
                    ' A failed disconnect stops the save before anything is sent to the web
                    ' service.
                    If Not DisconnectConnection() Then
                        Return False
                    End If


                    ' Both datasets go to the service in one call. The unrecognised payment is
                    ' resolved only when the form is tied to an existing payment ID.
                    oWS.CommissionReconciliationSave(mdsConnectionElementPaymentDetail, mdsConnectionCommissionPayment, cSession.DealerCode)
                    If miCurrentCommissionPaymentID > 0 Then
                        oWS.ReconciliationResolveUnrecognisedPayment(miCurrentCommissionPaymentID, cSession.LogedInEmployeeID, cSession.DealerCode)
                    End If
                    If iFormID = 2 Then
                        Dim uncompressedDS As DataSet
                        Dim totaluncompressedBytes As Integer
                        Dim compressedObject() As Byte

                        Dim dtFrom As Date = "01/01/1800"
                        Dim dtTo As Date = "01/01/1800"

                        ' The search is narrowed by the phone number and payment reference on the
                        ' form; the two dates are the same fixed value.
                        compressedObject = oWS.ReconciliationDisputesSearchByteList(iServiceProviderID, dtFrom, dtTo, 0, -1, 0, 0, txtPhoneNo.Text.Trim, txtPaymentRef.Text.Trim, cSession.DealerCode)
                        uncompressedDS = mCommon.DecompressDataSet(compressedObject, totaluncompressedBytes)


                        ' The grid's existing row for this connection is deleted and replaced by
                        ' whatever the search returns. AcceptChanges leaves mdsReconciliation with
                        ' no pending edits, and bChanged records that the list was refreshed.
                        If mdsReconciliation.Tables(0).Select("ConnectionID=" & iCurrentConnectionID).Length > 0 Then
                            mdsReconciliation.Tables(0).Select("ConnectionID=" & iCurrentConnectionID)(0).Delete()
                        End If
                        If uncompressedDS.Tables(0).Rows.Count > 0 Then
                            mdsReconciliation.Merge(uncompressedDS)
                        End If
                        mdsReconciliation.AcceptChanges()
                        bChanged = True
                    End If
                    Return True
                Else


                    ' No returns False with the edits still pending. Cancel runs the undo handler
                    ' first and then also returns False.
                    If dlgSaveResult = Windows.Forms.DialogResult.No Then
                        Return False
                    End If

                    If dlgSaveResult = Windows.Forms.DialogResult.Cancel Then
                        btnUndo_Click(Nothing, Nothing)
                        Return False
                    End If


                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function


End Class
