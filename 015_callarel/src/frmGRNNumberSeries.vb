' Collects a run of serial numbers to receive for one product: a start number, an interval and a
' quantity. The caller sets Outstanding and ReceivingItem before the form is shown, because Load
' reads both to fill the heading and to default the quantity. Receive checks the three fields and
' passes them to the owner, which must be a frmReceive, through its BulkReceive method. The form
' closes with OK only when BulkReceive reports success.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' Receives a run of serial numbers at once (frmReceive's Number Series button): the first
''' number, the step between numbers and how many, at most the product's outstanding quantity.
''' frmReceive.BulkReceive builds and receives each number.
''' </summary>
Public Class frmGRNNumberSeries
    Inherits frmBase

    Friend WithEvents lblItem As Label
    Friend WithEvents txtStartNumber As TextBox
    Friend WithEvents txtInterval As TextBox
    Friend WithEvents txtQty As TextBox
    Friend WithEvents btnReceive As Button
    Friend WithEvents btnClose As Button

    ''' <summary>The quantity still to be received of the product.</summary>
    Public Property Outstanding As Integer
    ''' <summary>The product's name.</summary>
    Public Property ReceivingItem As String

    Public Sub New()
        Text = "salestar connect - " & mCommon.TranslateText("Number Series")
        ClientSize = New Size(360, 190)
        lblItem = New Label With {.Name = "lblItem", .Location = New Point(12, 12), .Size = New Size(336, 20)}
        ' The three captions are 30 pixels apart starting at 42, the same rows as the start,
        ' interval and quantity boxes below.
        Dim y As Integer = 42
        For Each sLabel As String In {"Start number:", "Interval:", "Quantity:"}
            Controls.Add(New Label With {.Text = mCommon.TranslateText(sLabel), .Location = New Point(12, y + 3), .AutoSize = True})
            y += 30
        Next
        txtStartNumber = New TextBox With {.Name = "txtStartNumber", .Location = New Point(120, 42), .Width = 228}
        txtInterval = New TextBox With {.Name = "txtInterval", .Location = New Point(120, 72), .Width = 80, .Text = "1"}
        txtQty = New TextBox With {.Name = "txtQty", .Location = New Point(120, 102), .Width = 80}
        btnReceive = New Button With {.Name = "btnReceive", .Text = mCommon.TranslateText("Receive"), .Location = New Point(148, 146), .Width = 96}
        btnClose = New Button With {.Name = "btnClose", .Text = mCommon.TranslateText("Close"), .Location = New Point(252, 146), .Width = 96}
        Controls.AddRange(New Control() {lblItem, txtStartNumber, txtInterval, txtQty, btnReceive, btnClose})
        ' Escape presses btnClose, so it closes the form just as the button does.
        CancelButton = btnClose
    End Sub

    Private Sub frmGRNNumberSeries_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        lblItem.Text = ReceivingItem & " (" & mCommon.TranslateText("Outstanding") & ": " & Outstanding & ")"
        ' The quantity defaults to the whole outstanding amount, so receiving everything needs
        ' only a start number.
        txtQty.Text = CStr(Outstanding)
    End Sub

    Private Sub btnReceive_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReceive.Click
        Try
            Dim sStart As String = txtStartNumber.Text.Trim
            ' The start number must be non-empty and end in a digit: "SN0099" passes, while "SN"
            ' or "" is rejected.
            If sStart = "" OrElse Not Char.IsDigit(sStart(sStart.Length - 1)) Then
                mCommon.MsgBox("The start number must end in digits.", MsgBoxStyle.Information, "salestar connect")
                txtStartNumber.Focus()
                Exit Sub
            End If
            ' A blank or non-numeric interval, or one below 1 such as 0 or -2, is rejected before
            ' CInt is reached.
            If Not IsNumeric(txtInterval.Text) OrElse CInt(txtInterval.Text) < 1 Then
                mCommon.MsgBox("Please enter an interval of 1 or more.", MsgBoxStyle.Information, "salestar connect")
                txtInterval.Focus()
                Exit Sub
            End If
            ' With Outstanding 5, quantities 1 to 5 pass and 6 is rejected. If Outstanding is 0,
            ' every quantity is rejected.
            If Not IsNumeric(txtQty.Text) OrElse CInt(txtQty.Text) < 1 OrElse CInt(txtQty.Text) > Outstanding Then
                mCommon.MsgBox("The quantity must be between 1 and the outstanding quantity (" & Outstanding & ").", MsgBoxStyle.Information, "salestar connect")
                txtQty.Focus()
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            ' If the owner is not a frmReceive, the cast throws and the Catch reports it. When
            ' BulkReceive returns False, the form stays open so the values can be corrected.
            If CType(SalestarOwner, frmReceive).BulkReceive(sStart, CInt(txtInterval.Text), CInt(txtQty.Text)) Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            ' This runs on every path out of the Try, including the early Exit Sub returns, so the
            ' wait cursor never sticks.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
