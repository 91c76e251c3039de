' Dialog that collects one payment item (an item number, an amount and a comment) for a shift-end
' form, and labels its fields by payment method. Its data set, shift and employee come from the
' owning frmShiftEnd. The Load handler takes that owner from CalritroOwner, so those properties
' work only after the form has loaded. Clicking OK runs Save, which validates the text boxes. If
' they pass, Save copies them into private fields that the read-only ItemNo, Amount and Comment
' properties expose, and the dialog result becomes OK.
Option Compare Text

Public Class frmShiftAddPaymentItem : Inherits frmBase
    Public Const SHOW_ERROR As Boolean = True

    Public ofrmOwner As frmShiftEnd
    Public Shadows Property dsMain() As DataSet
        Set(ByVal value As DataSet)
            ofrmOwner.dsMain = value
        End Set
        Get
            Return ofrmOwner.dsMain
        End Get
    End Property
    Public ReadOnly Property ShiftID() As Integer
        Get
            Return ofrmOwner.ShiftID
        End Get
    End Property
    Private fPaymentMethodID As Integer
    Public Property PaymentMethodID() As Integer
        Get
            Return fPaymentMethodID
        End Get
        Set(ByVal value As Integer)
            fPaymentMethodID = value
            ' Codes 2, 3 and 4 append a method name to the heading and relabel the item-number
            ' field; any other code leaves both labels as the designer set them.
            Select Case value
                Case 2
                    lblHeading.Text += "Cheque"
                    lblItemNo.Text = "Cheque No:"
                Case 3
                    lblHeading.Text += "Debit Card"
                    lblItemNo.Text = "Card No:"
                Case 4
                    lblHeading.Text += "Card"
                    lblItemNo.Text = "Card No:"
            End Select

        End Set
    End Property
    Public Sub New(ByVal PaymentMethodID As Integer)
        InitializeComponent()
        Me.PaymentMethodID = PaymentMethodID
    End Sub

    ''' <summary>
    ''' No payment method is set here, so the heading and item label keep their designer text.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
    Public ReadOnly Property ItemNo() As String
        Get
            Return fItemNo
        End Get
    End Property
    Private fItemNo As String
    Public ReadOnly Property Amount() As Decimal
        Get
            Return fAmount
        End Get
    End Property
    Private fAmount As Decimal
    Public ReadOnly Property Comment() As String
        Get
            Return fComment
        End Get
    End Property
    Private fComment As String

    Public ReadOnly Property EmployeeID() As Integer
        Get
            Return ofrmOwner.EmployeeID
        End Get
    End Property
    Private Function ValidateInputs() As Boolean
        Dim Valid As Boolean = False
        ' Non-numeric, zero or negative amounts are rejected first, so the later CDec calls only
        ' ever see numeric text.
        If IsNumeric(txtAmount.Text) AndAlso CDec(txtAmount.Text) > 0 Then
        Else
            mCommon.MsgBox("Please enter a valid amount.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
            Return Valid
        End If
        ' The upper bound is inclusive: 10000000 passes, while 10000000.01 is refused.
        If CDec(txtAmount.Text) > 10000000 Then
            mCommon.MsgBox("Amount exceeds 10 million.Very large amount for a single payment.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
            Return Valid

        End If
        If txtItemNo.Text.Trim = "" Then
            ' The prompt reuses the field label without its colon, so "Cheque No:" gives "Please
            ' give a valid Cheque No".
            mCommon.MsgBox("Please give a valid " + lblItemNo.Text.Replace(":", ""), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
            Return Valid

        End If

        Valid = True
        Return Valid
    End Function

    Public Function Save(ByRef ds As DataSet) As Boolean
        ' When validation fails the function ends without a Return and yields False, so the click
        ' handler leaves the dialog result unset.
        If ValidateInputs() Then
            AssignData(ds)
            Return True
        End If
    End Function

    Protected Sub AssignData(ByRef ds As DataSet)
        fItemNo = txtItemNo.Text
        fAmount = CDec(txtAmount.Text)
        fComment = txtComment.Text
    End Sub
    Private Sub frmShiftDiscrepancyReason_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ofrmOwner = Me.CalritroOwner
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Save(dsMain) Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
End Class
