Option Compare Text
Public Class frmAllocationDate
    ''' <summary>
    ''' Set to True once CutOffDate is assigned, so that the Load handler keeps that date instead of
    ''' replacing it with today.
    ''' </summary>
    Dim mbCutoffDate As Boolean = False
    Public LastAccountStatementPrintDate As Date
    Dim iShowAmount As Boolean = False
    Dim iMinimumAmount As Double = 0
    Dim iNumberOfCheckBoxes As Integer = 0

    Public WriteOnly Property CutOffDate() As Date
        Set(ByVal value As Date)
            ' Round-trips the value through a day-month-year string, which drops its time of day
            ' before it is shown in the picker.
            Me.dtpDate.Value = CDate(Format(value, "dd/MMM/yyyy"))
            mbCutoffDate = True
        End Set
    End Property

    Public Property bshowAmount() As Boolean
        Get
            Return iShowAmount
        End Get
        Set(ByVal value As Boolean)
            iShowAmount = value
        End Set
    End Property
    Public WriteOnly Property CurrencySymbol() As String
        Set(ByVal value As String)
            txtAmount.Symbol = value
        End Set
    End Property
    Public WriteOnly Property MinimumAmount() As Double
        Set(ByVal value As Double)
            iMinimumAmount = value
        End Set
    End Property
    Public WriteOnly Property NoofCheckBoxes() As Double
        Set(ByVal value As Double)
            ' The value arrives as a Double and is stored as an Integer through CInt, so a
            ' fraction is rounded to the nearest whole number.
            iNumberOfCheckBoxes = CInt(value)
        End Set
    End Property
    ''' <summary>
    ''' Holds the amount shown when the form loads. The OK handler uses it as the upper limit for
    ''' the entered amount and as the value to restore when input is rejected.
    ''' </summary>
    Dim dOriginalValue As Double = 0
    Private Sub frmAllocationDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            ' Defaults to today only when no cut-off date was set. CutOffDate must therefore be
            ' assigned before the form loads for it to take effect.
            If mbCutoffDate = False Then dtpDate.Value = Date.Today
            If bshowAmount = True Then
                Me.Text = Calritro.View.Common.mCommon.TranslateText("allocation details", "")
                txtAmount.Text = iMinimumAmount.ToString
                pnlAmount.Visible = True
                dOriginalValue = CDbl(txtAmount.Text)
                ' The amount is editable only when two or fewer check boxes were reported. With
                ' more, the panel is shown but disabled.
                If iNumberOfCheckBoxes <= 2 Then
                    pnlAmount.Enabled = True
                Else
                    pnlAmount.Enabled = False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnok.Click
        Dim boolAllow As Boolean = True
        Try
            ' Each owner type gets the chosen day combined with the current clock time. For
            ' example, a picked day with Now at 14:22:10 gives that day at 14:22:10.
            If TypeOf SalestarOwner Is frmSelfBillAutoSettle Then
                CType(SalestarOwner, frmSelfBillAutoSettle).AllocationDate = CDate(CStr(dtpDate.Value.Date) & " " & Format(Now, "HH:mm:ss"))
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
            If TypeOf SalestarOwner Is frmSettleStandedInvoice Then
                CType(SalestarOwner, frmSettleStandedInvoice).AllocationDate = CDate(CStr(dtpDate.Value.Date) & " " & Format(Now, "HH:mm:ss"))
                If pnlAmount.Visible = True Then
                    ' Example with an original amount of 100: entering 120 is rejected and reset
                    ' to 100, entering -5 is rejected, and entering 80 is passed to the owner.
                    If dOriginalValue < CDbl(txtAmount.Text) Then
                        mCommon.MsgBox("Entered amount exceeds the outstanding amount.", MsgBoxStyle.Information, "salestar connect")
                        boolAllow = False
                        txtAmount.Text = CStr(dOriginalValue)
                    ElseIf CDbl(txtAmount.Text) < 0 Then
                        mCommon.MsgBox("Transaction value cannot be below zero value.", MsgBoxStyle.Information, "salestar connect")
                        boolAllow = False
                        txtAmount.Text = CStr(dOriginalValue)
                    Else
                        CType(SalestarOwner, frmSettleStandedInvoice).UserModifiedOutStdAmount = CDbl(txtAmount.Text)
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        boolAllow = True
                    End If
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    boolAllow = True
                End If

            End If
            If TypeOf SalestarOwner Is frmContra Then
                CType(SalestarOwner, frmContra).AllocationDate = CDate(CStr(dtpDate.Value.Date) & " " & Format(Now, "HH:mm:ss"))
                ' DateValidate is read after the new AllocationDate is set, so the owner checks
                ' the new date. A False result leaves the dialog open.
                If CType(SalestarOwner, frmContra).DateValidate = False Then Exit Sub
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
            If TypeOf SalestarOwner Is frmMatchByvalue Then
                CType(SalestarOwner, frmMatchByvalue).AllocationDate = CDate(CStr(dtpDate.Value.Date) & " " & Format(Now, "HH:mm:ss"))
                If CType(SalestarOwner, frmMatchByvalue).DateValidate = False Then Exit Sub
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
            ' Only the amount checks set boolAllow to False. In every other path the form closes
            ' here.
            If boolAllow = True Then Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub Check_LastAccountStatementPrintDate()
        ' Reads system setting 39. The statement-date rule below applies only when that setting's
        ' Value is False. A DBNull value counts as True, which skips the rule.
        Dim ar() As DataRow = Calritro.View.Common.cSession.SystemSettings.Tables(0).Select("SystemSettingID = 39")
        If ar.Length > 0 Then
            If IIf(IsDBNull(ar(0)("Value")), True, ar(0)("Value")) = False Then
                ' Midnight on the default Date value means LastAccountStatementPrintDate was never
                ' set, so no limit applies.
                If LastAccountStatementPrintDate <> #12:00:00 AM# Then
                    ' A picked date on or before the last statement date is moved to the day after
                    ' it. For example, a statement on 10 Jan with 10 Jan picked becomes 11 Jan.
                    If LastAccountStatementPrintDate >= CDate(dtpDate.Value.Date) Then
                        dtpDate.Value = LastAccountStatementPrintDate.AddDays(1)
                        mCommon.MsgBox("Adjustment date cannot be earlier than the last statement date ( " & Format(LastAccountStatementPrintDate, "dd - MMM - yyyy") & " ) .", MsgBoxStyle.Information, "salestar connect")
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub dtpPaymentDate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDate.LostFocus
        ' The statement-date rule runs only when the picker loses focus. The OK handler does not
        ' repeat it.
        Check_LastAccountStatementPrintDate()
    End Sub

    Private Sub txtAmount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmount.TextChanged

    End Sub
End Class
