' Option Compare Text makes string comparisons here case-insensitive. This code totals commission
' due and paid for one connection when it has a reconciliation adjustment element, opens a dialog
' to change the connection's phone number, and saves either payments or notes. All three parts
' work on the connection in iCurrentConnectionID. After the phone dialog closes, the form's
' IsChangedPhoneNo flag decides whether details are reloaded. After saving, bPaymentAdded decides
' whether payments or only notes are written, and the panel is cleared and reloaded.
Option Compare Text
Imports System.Math
Imports System.Web.HttpUtility
Partial Public Class frmCommissionPayment
    Inherits callarel.frmBase

#Region "Get ReconciliationAdjustmentowed element exist in a connection"
    ''' <summary>
    ''' Returns True only when some table holds a row of element type 4 for this connection. Only
    ''' then does it add amounts from every table's rows for that connection into the ByRef totals.
    ''' The totals are added to and never reset, so the caller must set their starting values; when
    ''' no such row exists they are left as passed.
    ''' </summary>
    Private Function IsReconciliationAdjustmentElementExist(ByVal ConnectionID As Integer, ByVal mdsConnectionElementPaymentDetail As DataSet, ByRef TotalCommissionDue As Decimal, ByRef TotalCommissionPaid As Decimal) As Boolean
        Try
            Dim dtDateTimeToday As Date = Date.Today

            Dim bReconciliationAdjustmentElementExist As Boolean = False
            Dim mdsTempConnectionElementPaymentDetail As New DataSet
            Dim iCount As Integer = mdsConnectionElementPaymentDetail.Tables.Count
            If iCount > 0 Then
                For iCount = 0 To mdsConnectionElementPaymentDetail.Tables.Count - 1
                    ' The filter treats a null ElementTypeID as 1, so null rows never count as
                    ' adjustments; ConnectionID is joined into the filter text as a number.
                    If mdsConnectionElementPaymentDetail.Tables(iCount).Select("isnull(ElementTypeID,1) = 4 AND ConnectionID =" & ConnectionID).Length > 0 Then
                        bReconciliationAdjustmentElementExist = True
                        Exit For
                    End If
                Next

                If (bReconciliationAdjustmentElementExist) Then
                    For iCount = 0 To mdsConnectionElementPaymentDetail.Tables.Count - 1
                        Dim dtRecords As DataRow
                        mdsTempConnectionElementPaymentDetail = New DataSet
                        ' A new DataSet per source table, holding an empty table of the same name,
                        ' means the merged rows land in Tables(0) and the earlier table's rows are
                        ' not counted twice.
                        mdsTempConnectionElementPaymentDetail.Tables.Add(mdsConnectionElementPaymentDetail.Tables(iCount).TableName)
                        mdsTempConnectionElementPaymentDetail.Merge(mdsConnectionElementPaymentDetail.Tables(iCount).Select("ConnectionID =" & ConnectionID))
                        If mdsTempConnectionElementPaymentDetail.Tables(0).Rows.Count > 0 Then
                            For Each dtRecords In mdsTempConnectionElementPaymentDetail.Tables(0).Rows
                                Dim ElementTypeID As Integer = If(IsDBNull(dtRecords("ElementTypeID")), 1, CInt(dtRecords("ElementTypeID")))

                                If CBool(ElementTypeID = 4) Then
                                    ' Adjustment rows with no due date, or a due date after today,
                                    ' add nothing to either total.
                                    If IsDBNull(dtRecords("CommissionDueDate")) OrElse dtRecords("CommissionDueDate") > dtDateTimeToday Then
                                        TotalCommissionDue += 0
                                        TotalCommissionPaid += 0
                                    Else
                                        TotalCommissionDue += dtRecords("TotalCommissionDueForElement")
                                        ' Paid is capped at due for adjustment rows: with
                                        ' CommissionDue 100 and CommissionPaid 120, only 100 is
                                        ' added to TotalCommissionPaid.
                                        If dtRecords("CommissionPaid") > dtRecords("CommissionDue") Then
                                            TotalCommissionPaid += dtRecords("CommissionDue")
                                        Else
                                            TotalCommissionPaid += dtRecords("CommissionPaid")
                                        End If
                                    End If
                                Else
                                    ' Rows of any other type add their full amounts, with no
                                    ' due-date check and no cap.
                                    TotalCommissionDue += dtRecords("TotalCommissionDueForElement")

                                    TotalCommissionPaid += dtRecords("CommissionPaid")
                                End If
                            Next

                        End If
                    Next

                End If
            End If
            Return bReconciliationAdjustmentElementExist
        Catch ex As Exception
            Throw ex
        End Try

    End Function
#End Region

#Region "Phone no change added"
    Private Sub btnPhoneNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPhoneNo.Click
        Try
            ' 0 and -1 both mean no connection is selected, so the dialog is not opened.
            If Not (iCurrentConnectionID <> 0 AndAlso iCurrentConnectionID <> -1) Then
                Exit Sub
            End If
            Dim frmEdit As New frmConnectionDateChange()
            frmEdit.CalritroOwner = Me
            frmEdit.ConnectionID = iCurrentConnectionID
            If mdsConnectionCommissionPayment IsNot Nothing AndAlso mdsConnectionCommissionPayment.Tables.Count > 0 Then
                Dim dtTable As DataTable = mdsConnectionCommissionPayment.Tables("tblConnection")
                frmEdit.ConnectionData = dtTable
                ' The phone number comes from the first tblConnection row for the connection; a
                ' null value is passed as 0, and the lookup assumes such a row exists.
                frmEdit.PhoneNumber = IIf((IsDBNull(dtTable.Select(" ConnectionID =" & (iCurrentConnectionID))(0).Item("PhoneNumber"))), 0, dtTable.Select(" ConnectionID =" & (iCurrentConnectionID))(0).Item("PhoneNumber"))
            End If
            ' A non-blank unreconciled phone number is offered to the dialog as the new number.
            If Not (lblUnrecPhoneNo.Text.Trim = "") Then
                frmEdit.NewPhoneNumber = lblUnrecPhoneNo.Text.Trim
            End If
            frmEdit.StartPosition = FormStartPosition.CenterParent
            frmEdit.ShowDialog()
            frmEdit.Dispose()
            ' When the flag is set, it is passed up to an owning connection view, details are
            ' reloaded, and the flag is reset so a later click does not reload without a change.
            If Me.IsChangedPhoneNo Then
                If TypeOf (Me.CalritroOwner) Is frmConnectionView Then
                    DirectCast(Me.CalritroOwner, frmConnectionView).IsChangedPhoneNo = True
                End If
                LoadConnectionDetail(iCurrentConnectionID)
                Me.IsChangedPhoneNo = False
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

#Region "Save payment/notes"
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Cursor = Cursors.WaitCursor

            ' A payment added since the last load means payments are saved; otherwise only notes
            ' are saved.
            If bPaymentAdded = True Then
                Dim IsSave As Boolean = SaveChanges()
                If IsSave = True Then
                    MessageBox.Show("Successfully updated.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ClearMainPannel()
                    LoadConnectionDetail(iCurrentConnectionID)
                End If
            Else
                ' Resolving a connection from form 2 with no payment needs confirmation; answering
                ' No exits, and the Finally block still restores the cursor.
                If iFormID = 2 And chkResolved.Checked Then
                    If MessageBox.Show("Do you want to resolve connection without any payments?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If
                End If
                Dim IsSave As Boolean = SaveNotes()
                If IsSave = True Then
                    MessageBox.Show("Successfully updated.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' The panel is cleared before the same connection is reloaded, so the form
                    ' shows the saved state.
                    ClearMainPannel()
                    LoadConnectionDetail(iCurrentConnectionID)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub
#End Region

End Class
