' Adds the trimmed text to the owner's lstMinutes directly, so SalestarOwner must be a
' frmTariffAdd or the cast throws. The text is not checked to be a number. Cancel closes through
' its DialogResult with no handler.
Option Compare Text

''' <summary>
''' Adds one entry (the tariff's minutes, e.g. 600) to the minutes list of the tariff set-up
''' screen (frmTariffAdd) that opens it; frmTariffAdd builds one tariff product per entry.
''' </summary>
Public Class frmTariffAddMinute
    Inherits frmBase

    Private WithEvents txtMinutes As New TextBox
    Private WithEvents btnOK As New Button
    Private WithEvents btnCancel As New Button

    Public Sub New()
        Me.Name = "frmTariffAddMinute"
        Me.Text = "Tariff Minutes"
        Me.ClientSize = New Size(300, 80)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Dim lblMinutes As New Label With {.Text = "Minutes:", .Location = New Point(10, 14), .AutoSize = True}
        txtMinutes.Name = "txtMinutes"
        txtMinutes.Location = New Point(80, 10)
        txtMinutes.Width = 200
        btnOK.Text = "OK"
        btnOK.Location = New Point(124, 44)
        btnCancel.Text = "Cancel"
        btnCancel.Location = New Point(205, 44)
        btnCancel.DialogResult = DialogResult.Cancel
        Me.Controls.AddRange(New Control() {lblMinutes, txtMinutes, btnOK, btnCancel})
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim sMinutes As String = txtMinutes.Text.Trim
        ' Only an empty entry is rejected; any other text is accepted.
        If sMinutes = "" Then
            mCommon.MsgBox("Please enter the minutes.", MsgBoxStyle.Information, "calritro connect")
            Exit Sub
        End If
        Dim lstMinutes As ListBox = CType(SalestarOwner, frmTariffAdd).lstMinutes
        ' Items.Contains compares strings exactly, regardless of Option Compare Text, so "600" is
        ' not added twice but "0600" is added beside it. A duplicate still closes with OK.
        If Not lstMinutes.Items.Contains(sMinutes) Then lstMinutes.Items.Add(sMinutes)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
