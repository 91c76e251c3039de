' Shows a dialog in which the user explains a shift-end payment discrepancy by picking a reason
' code and typing a comment. The owning frmShiftEnd supplies the dataset, shift and employee, but
' the reference to it is only set on Load, so the owner-backed properties work only from then on.
' The constructor writes the payment method and amount into the labels. Pressing OK validates the
' inputs, appends one row to the owner's tblShiftDiscrepancyReason table and closes the dialog
' with OK.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Common.mCommon
Partial Public Class frmShiftDiscrepancyReason
    Inherits frmBase

    Public ofrmOwner As frmShiftEnd

    Public Const SHOW_ERROR As Boolean = True

    Public Shadows Property dsMain() As DataSet
        Get
            Return ofrmOwner.dsMain
        End Get
        Set(ByVal value As DataSet)
            ofrmOwner.dsMain = value
        End Set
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
            ' The method name is appended to the designer's heading text, so setting this property
            ' twice appends twice; values other than 1 to 4 leave the heading unchanged.
            Select Case value
                Case 1
                    lblHeading.Text &= "Cash"
                Case 2
                    lblHeading.Text &= "Cheque"
                Case 3
                    lblHeading.Text &= "Debit Card"
                Case 4
                    lblHeading.Text &= "Credit Card"
            End Select
        End Set
    End Property

    Private fDiscrepancyAmount As Decimal
    Public WriteOnly Property DiscrepancyAmount() As Decimal
        Set(ByVal value As Decimal)
            ' Reads PaymentMethodID, so that property must be set first, as the constructor does;
            ' for example, method 1 and 1234.5 append the currency symbol, "1,234.50" and the
            ' translated "in Cash".
            Select Case PaymentMethodID
                Case 1
                    lblPrompt.Text &= cSession.CurrencySymbol & Format(value, "#,##0.00") & " " & TranslateText("in Cash", "")
                Case 2
                    lblPrompt.Text &= cSession.CurrencySymbol & Format(value, "#,##0.00") & " " & TranslateText("in Cheque", "")
                Case 3
                    lblPrompt.Text &= cSession.CurrencySymbol & Format(value, "#,##0.00") & " " & TranslateText("in Debit Card", "")
                Case 4
                    lblPrompt.Text &= cSession.CurrencySymbol & Format(value, "#,##0.00") & " " & TranslateText("in Credit Card", "")
            End Select

        End Set
    End Property

    Public ReadOnly Property EmployeeID() As Integer
        Get
            Return ofrmOwner.EmployeeID
        End Get
    End Property

    Public Sub New(ByVal PaymentMethodID As Integer, ByVal DiscrepancyAmount As Decimal)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Order matters here: DiscrepancyAmount picks its label wording from the PaymentMethodID
        ' assigned on this line.
        Me.PaymentMethodID = PaymentMethodID
        Me.DiscrepancyAmount = DiscrepancyAmount

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Protected Function ValidateInputs() As Boolean
        Dim isValid As Boolean = False

        ' Both a selected reason code and a non-blank comment are required; whitespace-only
        ' comments count as blank.
        If ((cmbReasonCode.SelectedIndex > -1) And _
            Not (Trim(txtComment.Text) = "")) Then
            isValid = True
        Else
            ofrmOwner.ShowExclamation("Neither reason code nor comment can be blank")
        End If

        Return isValid
    End Function

    Public Function Save(ByRef ds As DataSet) As Boolean
        Dim isSaved As Boolean
        If ValidateInputs() Then
            AssignData(ds)
            isSaved = True
        End If
        Return isSaved
    End Function

    Private Sub BindData(ByVal ds As DataSet)
        With Me.cmbReasonCode
            .Items.Clear()
            ' The combo box is bound to a copy, so binding it does not attach to the owner's
            ' table.
            Dim dtCodes As DataTable = ds.Tables("tblShiftDiscrepancyReasonCode").Copy
            .DataSource = dtCodes
            .ValueMember = "ShiftDiscrepancyReasonCodeID"
            .DisplayMember = "Name"
        End With
    End Sub


    Protected Sub AssignData(ByRef ds As DataSet)
        Try
            Dim dr As DataRow
            ' Builds a new row for the owner's table from the shift, the payment method, the
            ' employee and the two inputs, with a blank comment stored as DBNull.
            dr = ds.Tables("tblShiftDiscrepancyReason").NewRow
            dr.Item("ShiftID") = Me.ShiftID
            dr.Item("PaymentMethodID") = Me.PaymentMethodID
            If cmbReasonCode.SelectedIndex > -1 Then
                dr.Item("ShiftDiscrepancyReasonCodeID") = cmbReasonCode.SelectedValue
            End If
            If Not (Trim(txtComment.Text) = "") Then
                dr.Item("Comment") = txtComment.Text
            Else
                dr.Item("Comment") = DBNull.Value
            End If
            dr.Item("CreatedEmployeeID") = Me.EmployeeID
            ds.Tables("tblShiftDiscrepancyReason").Rows.Add(dr)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub frmShiftDiscrepancyReason_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every owner-backed property reads through this reference, so it must be assigned before
        ' BindData and before any save.
        ofrmOwner = Me.SalestarOwner
        BindData(ofrmOwner.dsMain)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' When validation fails, DialogResult is left unset and the dialog stays open for
        ' correction.
        If Save(dsMain) Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

End Class
