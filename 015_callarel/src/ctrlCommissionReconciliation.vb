' A user control that shows one commission element's expected payment, amount already paid and
' dealer commission figures. It works out what is currently due, and lets the user pay or claw
' back that amount through its owning frmCommissionPayment. The owner fills the control through
' write-only properties. The amount-to-date property reads the expected, paid and date controls,
' so those three must be set before it. The Pay button and the checkbox pass the element ID from
' the button's Tag and the table name from the amount box's Tag back to the owner.
Option Compare Text
Imports Calritro.View.Common.Common
Public Class ctrlCommissionReconciliation

#Region "Properties"

    Private iElementID As Integer
    Public Property ElementID() As Integer
        Get
            Return iElementID
        End Get
        Set(ByVal value As Integer)
            iElementID = value
            ' The button's Tag carries the ID so the click and checkbox handlers can send it to
            ' the owner form.
            btnElementPayment.Tag = iElementID
        End Set
    End Property

    Public Property ElementName() As String
        Get

        End Get
        Set(ByVal value As String)
            lblElementName.Text = value
        End Set
    End Property

    Public Property PaymentExpectedDate() As Date
        Get

        End Get
        Set(ByVal value As Date)
            ' Date.MinValue means no date and leaves the label blank; ExpectedAmoutnToDate and the
            ' click handler rely on that blank text.
            lblElementPaymentExpectedDate.Text = IIf(value = Date.MinValue, "", value)
        End Set
    End Property

    Public Property PaymentExpectedAmount() As Decimal
        Get

        End Get
        Set(ByVal value As Decimal)
            ' "####.#0" keeps two decimals but drops a leading zero, so 0.5 shows as ".50".
            txtElememtExpectedPayment.Text = Format(value, "####.#0")
        End Set
    End Property

    Public Property PaidAmount() As Decimal
        Get

        End Get
        Set(ByVal value As Decimal)
            txtElementPreviousPayment.Text = Format(value, "####.#0")
        End Set
    End Property


    Public Property DealerCommissionPaid() As Decimal
        Get

        End Get
        Set(ByVal value As Decimal)
            txtDealerCommissionPaid.Text = Format(value, "####.#0")
        End Set
    End Property

    Public Property DealerCommissionOutstaning() As Decimal
        Get

        End Get
        Set(ByVal value As Decimal)
            txtDealerOutstanding.Text = Format(value, "####.#0")
        End Set
    End Property

    Public Property DealerCommissionDueDate() As Date
        Get

        End Get
        Set(ByVal value As Date)
            lblDealerCommissionDueDate.Text = IIf(value = Date.MinValue, "", value)
        End Set
    End Property

    Public Property ExpectedAmoutnToDate() As Decimal
        Get

        End Get
        Set(ByVal value As Decimal)

            ' With no expected date the value is shown as given. Otherwise CurrentExpected
            ' rechecks it against the expected and paid boxes, so PaymentExpectedAmount,
            ' PaidAmount and PaymentExpectedDate must already be set. Here "###0.#0" keeps the
            ' leading zero, so 0.5 shows as "0.50".
            If lblElementPaymentExpectedDate.Text = "" Then
                txtElementPaymentAmt.Text = Format(value, "###0.#0")
            Else
                txtElementPaymentAmt.Text = Format(CurrentExpected(txtElememtExpectedPayment.Text, txtElementPreviousPayment.Text, value, lblElementPaymentExpectedDate.Text), "###0.#0")
            End If


        End Set
    End Property

    Public Property PayRegardlessOffCommRecieved() As Boolean
        Get

        End Get
        Set(ByVal value As Boolean)
            chkPayRegardlessofComm.Checked = value
        End Set
    End Property

    Public Property EnablePayRegardlessOffCommRecieved() As Boolean
        Get

        End Get
        Set(ByVal value As Boolean)
            chkPayRegardlessofComm.Enabled = value
        End Set
    End Property

    Public Property TableName() As String
        Get

        End Get
        Set(ByVal value As String)
            ' The table name rides on the amount box's Tag and is sent to the owner with each
            ' payment or checkbox change.
            txtElementPaymentAmt.Tag = value
        End Set
    End Property

    Private bIsClawBack As Boolean

    Public Property IsClawBack() As Boolean
        Get
            Return bIsClawBack
        End Get
        Set(ByVal value As Boolean)
            bIsClawBack = value
            If bIsClawBack Then
                ' Claw-back mode changes the button caption and makes the click handler subtract
                ' the amount from the paid total.
                btnElementPayment.Text = "Claw Back"
            Else
                btnElementPayment.Text = "Pay"
            End If
        End Set
    End Property

    Private frmOwner As Form
    Public Property OwnerForm() As Form
        Get
            Return frmOwner
        End Get
        Set(ByVal value As Form)
            frmOwner = value
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Returns expected minus paid when the due date is today or earlier and the element is not
    ''' settled, otherwise 0. For example, expected 100 and paid 40 with the date passed gives 60. A
    ''' claw-back with expected -100 and paid -40 gives -60. When paid equals expected, no branch
    ''' returns, so the function yields the Decimal default of 0.
    ''' </summary>
    Private Function CurrentExpected(ByVal dExpected As Decimal, ByVal dPaid As Decimal, ByVal dExpectedTodate As Decimal, ByVal dtDueDate As Date) As Decimal
        Try
            If IsClawBack Then
                If dExpectedTodate > 0 Then
                    dExpectedTodate *= -1
                End If
            End If

            Dim dOutstanding As Decimal = dExpected - dPaid

            ' Nothing paid yet: the whole expected amount is due once the date has arrived.
            If dPaid = 0 Then
                If dtDueDate.Date <= Now.Date Then
                    Return dOutstanding
                Else
                    Return 0
                End If
            End If

            ' Comparing absolute values lets negative claw-back figures count as partly paid in
            ' the same way as positive ones.
            If Math.Abs(dPaid) < Math.Abs(dExpected) Then
                If dtDueDate.Date <= Now.Date Then
                    Return dOutstanding
                Else
                    Return 0
                End If
            ElseIf dPaid < dExpected Then
                If dtDueDate.Date <= Now.Date Then
                    Return dOutstanding
                Else
                    Return 0
                End If
            ElseIf dPaid > dExpected Then
                Return 0
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub btnElementPayment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElementPayment.Click
        Try

            ' The flag is set on the owner before validation, so it stays set even when validation
            ' fails. A cast failure lands in the Catch and is shown to the user.
            DirectCast(OwnerForm, frmCommissionPayment).ElementPayment = True

            If IsValidated() = False Then
                Exit Sub
            End If
            DirectCast(OwnerForm, frmCommissionPayment).PayElementCommission(btnElementPayment.Tag, txtElementPaymentAmt.Text, txtElementPaymentAmt.Tag)
            'Determine IsClawBacka dn subtract the value
            If IsClawBack Then
                If txtElementPaymentAmt.Amount > 0 Then
                    txtElementPreviousPayment.Text = txtElementPreviousPayment.Amount + (txtElementPaymentAmt.Amount * -1)
                Else
                    txtElementPreviousPayment.Text = txtElementPreviousPayment.Amount + txtElementPaymentAmt.Amount
                End If
            Else
                txtElementPreviousPayment.Text = txtElementPreviousPayment.Amount + txtElementPaymentAmt.Amount
            End If

            ' Recomputes the remaining due from the new paid total. A blank date is replaced with
            ' a fixed early date so the due-date test always passes.
            txtElementPaymentAmt.Text = Format(CurrentExpected(txtElememtExpectedPayment.Text, txtElementPreviousPayment.Text, txtElementPaymentAmt.Text, IIf(Calritro.View.Common.Common.IsNullOrEmpty(lblElementPaymentExpectedDate.Text), "01/01/1900", lblElementPaymentExpectedDate.Text)), "####.#0")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function IsValidated() As Boolean
        Try
            ' Only an empty box is rejected; any content is passed to the owner as typed.
            If txtElementPaymentAmt.Text.Length = 0 Then
                MessageBox.Show("Please enter a valid value.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtElementPaymentAmt.Focus()
                Return False
            End If
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function SetInactiveComponent()

        Try
            Dim myControl As Control
            ' Only direct children of the panel are greyed, and the type test matches the exact
            ' class, so subclasses of these controls keep their colour.
            For Each myControl In pnlComponentElement.Controls
                If myControl.GetType Is GetType(CurrencyTextBox) Then
                    DirectCast(myControl, CurrencyTextBox).ForeColor = Color.Gray
                End If
                If myControl.GetType Is GetType(Label) Then
                    DirectCast(myControl, Label).ForeColor = Color.Gray
                End If
                If myControl.GetType Is GetType(Button) Then
                    DirectCast(myControl, Button).ForeColor = Color.Gray
                End If
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub chkPayRegardlessofComm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPayRegardlessofComm.CheckedChanged
        ' Setting PayRegardlessOffCommRecieved before OwnerForm is assigned raises this event, so
        ' it returns early to avoid calling a missing owner.
        If OwnerForm Is Nothing Then
            Return
        End If
        DirectCast(OwnerForm, frmCommissionPayment).SetPayRegardlessOfCommission( _
                                                btnElementPayment.Tag, _
                                                chkPayRegardlessofComm.Checked, _
                                                txtElementPaymentAmt.Tag)
    End Sub
#End Region


End Class
