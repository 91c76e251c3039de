Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The card details a network takes its connection deposit with (frmRetailNew, when an EE or
''' T-Mobile credit class asks for a deposit): card holder, number, expiry and security code.
''' Submit hands them on in dsCreditCard (table "CreditCard", with the TotalDeposit column the sale
''' fills in); closing without submitting leaves dsCreditCard Nothing.
''' </summary>
Public Class frmCreditCard
    Inherits frmBase

    Friend WithEvents txtCardHolderName As TextBox
    Friend WithEvents txtCardNumber As TextBox
    Friend WithEvents txtExpiryDate As TextBox
    Friend WithEvents txtSecurityCode As TextBox
    Friend WithEvents btnSubmit As Button
    Friend WithEvents btnCancel As Button

    ''' <summary>The submitted card, or Nothing when none was submitted.</summary>
    Public dsCreditCard As DataSet

    Public Sub New()
        MyBase.New()
        Me.Text = mCommon.TranslateText("Credit Card Details", "")
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(360, 170)
        Dim iTop As Integer = 12
        txtCardHolderName = AddTextRow("Card Holder Name:", 190, iTop)
        txtCardNumber = AddTextRow("Card Number:", 190, iTop)
        txtExpiryDate = AddTextRow("Expiry Date (MM/YY):", 60, iTop)
        txtSecurityCode = AddTextRow("Security Code:", 60, iTop)
        txtCardNumber.MaxLength = 19
        txtExpiryDate.MaxLength = 5
        txtSecurityCode.MaxLength = 4
        txtSecurityCode.UseSystemPasswordChar = True
        btnSubmit = New Button With {.Text = mCommon.TranslateText("Submit", ""), .Left = 180, .Top = iTop + 6, .Width = 80}
        btnCancel = New Button With {.Text = mCommon.TranslateText("Cancel", ""), .Left = 268, .Top = iTop + 6, .Width = 80, .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {btnSubmit, btnCancel})
        Me.AcceptButton = btnSubmit
        Me.CancelButton = btnCancel
    End Sub

    Private Function AddTextRow(ByVal sLabel As String, ByVal iWidth As Integer, ByRef iTop As Integer) As TextBox
        Me.Controls.Add(New Label With {.Text = mCommon.TranslateText(sLabel, ""), .Left = 12, .Top = iTop + 3, .Width = 140})
        Dim txt As New TextBox With {.Left = 158, .Top = iTop, .Width = iWidth}
        Me.Controls.Add(txt)
        iTop += 28
        Return txt
    End Function

    ''' <summary>
    ''' The message for the first detail that is missing or not valid, or "" when all are: a number
    ''' of 12 to 19 digits (spaces allowed), an expiry MM/YY not before this month, a code of 3 or 4
    ''' digits.
    ''' </summary>
    Friend Function ValidateCard() As String
        If txtCardHolderName.Text.Trim = "" Then Return "Please enter the card holder name."
        Dim sNumber As String = txtCardNumber.Text.Replace(" ", "")
        If sNumber.Length < 12 OrElse sNumber.Length > 19 OrElse Not sNumber.All(AddressOf Char.IsDigit) Then Return "Please enter a valid card number."
        Dim sExpiry() As String = txtExpiryDate.Text.Trim.Split("/"c)
        Dim iMonth, iYear As Integer
        If sExpiry.Length <> 2 OrElse Not Integer.TryParse(sExpiry(0), iMonth) OrElse Not Integer.TryParse(sExpiry(1), iYear) OrElse iMonth < 1 OrElse iMonth > 12 Then Return "Please enter the expiry date as MM/YY."
        If New Date(2000 + iYear, iMonth, 1) < New Date(Date.Today.Year, Date.Today.Month, 1) Then Return "The card has expired."
        Dim sCode As String = txtSecurityCode.Text.Trim
        If sCode.Length < 3 OrElse Not sCode.All(AddressOf Char.IsDigit) Then Return "Please enter the card's security code."
        Return ""
    End Function

    Private Sub btnSubmit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSubmit.Click
        Dim sMessage As String = ValidateCard()
        If sMessage <> "" Then
            MessageBox.Show(mCommon.TranslateText(sMessage, ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim dt As New DataTable("CreditCard")
        dt.Columns.Add("CardHolderName", GetType(String))
        dt.Columns.Add("CardNumber", GetType(String))
        dt.Columns.Add("ExpiryDate", GetType(String))
        dt.Columns.Add("SecurityCode", GetType(String))
        dt.Columns.Add("TotalDeposit", GetType(Decimal))
        dt.Rows.Add(txtCardHolderName.Text.Trim, txtCardNumber.Text.Replace(" ", ""), txtExpiryDate.Text.Trim, txtSecurityCode.Text.Trim, 0D)
        dsCreditCard = New DataSet()
        dsCreditCard.Tables.Add(dt)
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
