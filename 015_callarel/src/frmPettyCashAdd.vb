' Lets the user record a petty cash issue or return against a shift in a modal dialog, saves the
' changes when confirmed and hands back the shift's total of positive amounts. ShowPettyCash is
' the entry point: it builds the form, loads the shift's rows through LoadData, shows the dialog
' and, after OK, checks the total and calls SaveShiftPettyCash, which stamps the rows, sends the
' changes and may print a voucher. All steps share the mdsPettyCash DataSet; btnOK_Click adds a
' row to it, and a cancel or a failed check undoes pending changes with RejectChanges. Option
' Compare Text makes string comparisons case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Public Class frmPettyCashAdd
    ''' <summary>
    ''' Set by ShowPettyCash before LoadData runs, because LoadData uses it to fetch the rows and
    ''' SaveShiftPettyCash stamps it on each added or changed row.
    ''' </summary>
    Private ShiftID As Integer
    Private mdsPettyCash As DataSet
    Private mdvPettyCash As DataView

    ''' <summary>
    ''' Opens the dialog and returns its result. _TotAMT is replaced by the new total only when the
    ''' user confirms, that total is within the limit and the rows are saved. Otherwise it keeps the caller's value. If
    ''' an exception is caught, the function ends without a Return and gives back the default
    ''' DialogResult (None).
    ''' </summary>
    Public Shared Function ShowPettyCash(ByVal _ShiftID As Integer, ByRef _TotAMT As Decimal, ByVal _Top As Integer, ByVal _Left As Integer) As System.Windows.Forms.DialogResult
        Dim oPettyCash As New frmPettyCashAdd
        Dim ldecOldAmount As Decimal
        Dim ldlgResult As DialogResult

        Try
            With oPettyCash
                .Top = _Top
                .Left = _Left
                .ShiftID = _ShiftID
                .txtWorkST.Text = cSession.LogedInWorkstationReference
                .txtUser.Text = cSession.UserFullName
                .CreateGridColumnStyle()
                .LoadData()

            End With
            ' LoadData catches its own exceptions, so a failed fetch leaves the DataSet as Nothing
            ' and the dialog is never shown.
            If oPettyCash.mdsPettyCash Is Nothing Then
                Return Windows.Forms.DialogResult.None
            End If
            ' btnCancel closes the modal form, which gives Cancel, while btnOK_Click sets OK only
            ' after its checks pass.
            ldlgResult = oPettyCash.ShowDialog()
            If ldlgResult = Windows.Forms.DialogResult.OK Then
                ldecOldAmount = _TotAMT
                _TotAMT = oPettyCash.GetTotalAMT
                ' The limit is checked before anything is saved, so an oversized total is not sent
                ' and the caller's value is put back.
                If _TotAMT > 999999999.99 Then
                    Call oPettyCash.ShowWarning("Total amount cannot exceed " & cSession.CurrencySymbol & "999,999,999.99")
                    _TotAMT = ldecOldAmount
                Else
                    If Not oPettyCash.SaveShiftPettyCash() Then
                        _TotAMT = ldecOldAmount
                        ' A failed save is reported as None, so the caller cannot tell it apart
                        ' from a dialog that never opened.
                        ldlgResult = Windows.Forms.DialogResult.None
                    End If
                End If
            ElseIf ldlgResult = Windows.Forms.DialogResult.Cancel Then
                ' Undoes every pending change in the table, including edits and deletions made
                ' through the view.
                oPettyCash.mdsPettyCash.Tables("tblShiftPettyCash").RejectChanges()
            End If

            Return ldlgResult

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            oPettyCash.Dispose()
        End Try
    End Function


    ''' <summary>
    ''' The OK/Cancel choice is returned, but no caller in this class reads it.
    ''' </summary>
    Public Function ShowWarning(ByVal Warning As String) As System.Windows.Forms.DialogResult
        Return MessageBox.Show(Warning, "salestar connect", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
    End Function

    ''' <summary>
    ''' Defines two columns bound to Description and Amount, with amounts shown in the #0.00 format.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Dim tablestyle As New DataGridTableStyle
        With tablestyle.GridColumnStyles

            .Add(mCommon.AddGridColumnStyle("Petty Cash Outlay", "Description", 225, HorizontalAlignment.Left, False, mCommon.GridColumnType.TextColumn, "", Nothing, False))
            .Add(mCommon.AddGridColumnStyle("Amount.", "Amount", 80, HorizontalAlignment.Right, False, mCommon.GridColumnType.TextColumn, "#0.00", Nothing, False))

        End With
    End Sub

    Private Sub LoadData()
        Try

            'Retrieve Shift
            mdsPettyCash = Common.oWS.ShiftPettyCashList(ShiftID, cSession.DealerCode)
            mdvPettyCash = mdsPettyCash.Tables(0).DefaultView
            With mdvPettyCash
                ' Rows cannot be added through the view, so btnOK_Click is the only place new rows
                ' come from. Existing rows can still be edited or deleted.
                .AllowNew = False
                .AllowDelete = True
                .AllowEdit = True

            End With
            ' The current time is stored as text and is later copied into the new row's
            ' PrintedOnDate.
            txtPrintedOn.Text = Date.Now

            ' Input stays locked until the Issue or Return option is chosen, which enables these
            ' controls.
            txtDescription.Enabled = False
            txtAmount.Enabled = False
            chkPettyCashVoucherPrint.Enabled = False
            btnOK.Enabled = False


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub NewShiftPettyCash()
        Try
            Dim drNew As DataRow = mdsPettyCash.Tables("tblShiftPettyCash").NewRow
            drNew("Description") = txtDescription.Text.Trim
            drNew("Amount") = txtAmount.Amount
            drNew("PrintedOnDate") = txtPrintedOn.Text.Trim
            mdsPettyCash.Tables("tblShiftPettyCash").Rows.Add(drNew)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Function SaveShiftPettyCash() As Boolean
        Try
            ' The first row outside plus or minus 999,999,999.99 ends the save with False before
            ' anything is sent, so earlier rows may already carry new stamps. Deleted rows are not
            ' stamped.
            For Each dr As DataRow In mdsPettyCash.Tables("tblShiftPettyCash").Rows
                With dr
                    If .RowState = DataRowState.Added Or .RowState = DataRowState.Modified Then
                        If Not IsDBNull(dr("Amount")) AndAlso (CDec(dr("Amount")) > +999999999.99 Or CDec(dr("Amount")) < -999999999.99) Then
                            ShowWarning("Amount cannot exceed " & cSession.CurrencySymbol & "999,999,999.99")
                            Return False
                        End If
                        .Item("ShiftID") = ShiftID
                        If .RowState = DataRowState.Added Then
                            .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        ElseIf .RowState = DataRowState.Modified Then
                            .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        End If
                    End If
                End With
            Next


            ' GetChanges holds only added, modified and deleted rows, or Nothing when there are
            ' none, so an unchanged table causes no service call.
            Dim CHanged As DataSet = mdsPettyCash.GetChanges
            If Not CHanged Is Nothing Then
                Common.oWS.ShiftPettyCashSave(CHanged, cSession.DealerCode)
            End If
            ' The result is set before printing, so an exception while printing is reported but
            ' the save still counts as successful. An exception earlier leaves the default False.
            SaveShiftPettyCash = True

            'print 
            PrintPettyCash(CHanged)


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    Public Function GetTotalAMT() As Decimal
        Dim decTot As Decimal = 0
        ' Only positive, non-null amounts on rows that are not deleted are summed, so return rows
        ' do not reduce it. For example, rows of 50, -20 and null give 50.
        For Each dr As DataRow In mdsPettyCash.Tables("tblShiftPettyCash").Rows
            If dr.RowState <> DataRowState.Deleted Then
                If Not IsDBNull(dr("Amount")) AndAlso CDec(dr("Amount")) > 0 Then
                    decTot += CDec(dr("Amount"))
                End If
            End If
        Next
        Return decTot
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim Flg As Boolean
        ' The new row is added before validation, so it is checked together with any rows changed
        ' through the view.
        Call NewShiftPettyCash()
        For Each dr As DataRow In mdsPettyCash.Tables("tblShiftPettyCash").Rows
            With dr
                If .RowState = DataRowState.Added Or .RowState = DataRowState.Modified Then
                    ' A null amount is treated as 0 and fails here. Flg makes sure only one
                    ' message is shown when several rows fail.
                    If IIf(IsDBNull(dr("Amount")), 0, dr("Amount")) = 0 OrElse Not IsNumeric(IIf(IsDBNull(dr("Amount")), 0, dr("Amount"))) Then
                        If Flg = False Then
                            mCommon.MsgBox("Please Enter Valid Petty Cash Amount.", MsgBoxStyle.Exclamation, "salestar connect")

                            Me.Focus()
                        End If
                        Flg = True

                    ElseIf IIf(IsDBNull(dr("Description")), "", dr("Description")) = "" Then
                        If Flg = False Then
                            mCommon.MsgBox("Please Enter Valid Description.", MsgBoxStyle.Exclamation, "salestar connect")

                            Me.Focus()
                        End If
                        Flg = True

                    End If
                End If


            End With

        Next
        If Flg = True Then
            Me.DialogResult = Windows.Forms.DialogResult.None
            ' Rejecting the changes removes the row just added, and also discards any other
            ' pending edits. Setting None keeps the dialog open.
            mdsPettyCash.Tables("tblShiftPettyCash").RejectChanges()
            Me.Focus()
            Exit Sub
        End If
        ' Issues must be positive and returns negative. For example, choosing Return with an
        ' amount of 25 is refused and the row is discarded.
        If rbnIssue.Checked And txtAmount.Amount <= 0 Then
            mCommon.MsgBox("Issuing amount should be plus.", MsgBoxStyle.Information, "salestar connect")
            Me.DialogResult = Windows.Forms.DialogResult.None
            mdsPettyCash.Tables("tblShiftPettyCash").RejectChanges()
            Me.Focus()
            Exit Sub
        End If
        If rbnReturn.Checked And txtAmount.Amount >= 0 Then
            mCommon.MsgBox("Returning amount should be minus.", MsgBoxStyle.Information, "salestar connect")
            Me.DialogResult = Windows.Forms.DialogResult.None
            mdsPettyCash.Tables("tblShiftPettyCash").RejectChanges()
            Me.Focus()
            Exit Sub
        End If
        mCommon.MsgBox("Successfully saved.", MsgBoxStyle.Information, "salestar connect")
        ' Setting DialogResult closes the modal form. ShowPettyCash then checks the limit and
        ' saves, so a failure there can still follow this message.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub rbnIssue_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnIssue.CheckedChanged
        If rbnIssue.Checked Then
            txtDescription.Enabled = True
            txtAmount.Enabled = True
            chkPettyCashVoucherPrint.Enabled = True
            btnOK.Enabled = True

        End If
    End Sub

    Private Sub rbnReturn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnReturn.CheckedChanged
        If rbnReturn.Checked Then
            txtDescription.Enabled = True
            txtAmount.Enabled = True
            chkPettyCashVoucherPrint.Enabled = True
            btnOK.Enabled = True

        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Receives only the changed rows from the save, so a voucher covers this session's changes and
    ''' never the whole shift.
    ''' </summary>
    Private Sub PrintPettyCash(ByVal dsPettCash As DataSet)
        If chkPettyCashVoucherPrint.Checked = True Then
            ' Without direct printing a receipt printer name is required, and with direct printing
            ' a COM port is required. When it is missing, the user may open the system setup form.
            ' If the setting is still empty afterwards, the box is unchecked, which stops printing
            ' below.
            If cSession.bIsDirectPrinting = False Then
                'Check if printer configured in workstation setup
                If cSession.ReceiptPrinter Is Nothing OrElse cSession.ReceiptPrinter.Trim = "" Then
                    If mCommon.MsgBox(mCommon.GetResourceString("frmSale_Printers_Not_Setup"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "salestar connect") = Windows.Forms.DialogResult.Yes Then
                        Dim frmSys As New frmSystem
                        With frmSys
                            .SalestarOwner = Me
                            .StartPosition = FormStartPosition.CenterParent
                            .ShowDialog()
                            .Dispose()
                            If cSession.ReceiptPrinter Is Nothing OrElse cSession.ReceiptPrinter.Trim = "" Then
                                chkPettyCashVoucherPrint.Checked = False
                            End If
                        End With
                    Else
                        chkPettyCashVoucherPrint.Checked = False
                    End If
                End If
            Else
                If cSession.ComPort Is Nothing OrElse cSession.ComPort.Trim = "" Then
                    If mCommon.MsgBox(mCommon.GetResourceString("frmSale_Printers_Not_Setup"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "salestar connect") = Windows.Forms.DialogResult.Yes Then
                        Dim frmSys As New frmSystem
                        With frmSys
                            .SalestarOwner = Me
                            .ShowDialog()
                            .Dispose()
                            ' The setup form may have switched the printing mode, so the current
                            ' mode decides which setting is checked again.
                            If cSession.bIsDirectPrinting = False AndAlso (cSession.ReceiptPrinter Is Nothing OrElse cSession.ReceiptPrinter.Trim = "") Then
                                chkPettyCashVoucherPrint.Checked = False
                            ElseIf cSession.ComPort Is Nothing OrElse cSession.ComPort.Trim = "" Then
                                chkPettyCashVoucherPrint.Checked = False
                            End If
                        End With
                    Else
                        chkPettyCashVoucherPrint.Checked = False
                    End If
                End If
            End If
            If Not dsPettCash Is Nothing Then
                ' The voucher is printed only if a row was changed and the box is still checked
                ' after the printer checks.
                If dsPettCash.Tables(0).Rows.Count > 0 And chkPettyCashVoucherPrint.Checked = True Then
                    mInvoicePrinting.PrintPettyCashVoucher(True, -1, dsPettCash, Nothing, True, "")
                End If
            End If
        End If
    End Sub


End Class
