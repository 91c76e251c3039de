' Collects a required note for a stop and writes it to whichever owner opened this form, or flags
' a cancelled stop on that owner. Load caches a typed reference to the owner, and Cancel uses that
' cached reference, so Load must run first. The owner is matched as a dealer form, then a customer
' form, and anything else is treated as a B2B customer form.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Common.mCommon
Public Class frmDealerHistoryNote

    Dim ofrm As frmDealer
    Dim ofrmCusB2B As frmCustomerB2B
    Dim ofrmCutomer As frmCustomer

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' A blank or whitespace-only note is refused and the form stays open.
        If txtNote.Text.Trim = "" Then
            MsgBox("Please insert a note to proceed with stop.", MsgBoxStyle.Information, "calritro connect")
        Else
            If TypeOf (CalritroOwner) Is frmDealer Then
                CType(CalritroOwner, frmDealer).Note = txtNote.Text
            ElseIf TypeOf (CalritroOwner) Is frmCustomer Then
                CType(CalritroOwner, frmCustomer).Note = txtNote.Text
            Else
                ' Any owner that is neither a dealer nor a customer form is cast to the B2B form,
                ' so the cast throws if it is some other type.
                CType(CalritroOwner, frmCustomerB2B).Note = txtNote.Text
            End If
            Me.Close()
        End If
    End Sub

    Private Sub frmDealerHistoryNote_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If TypeOf (CalritroOwner) Is frmDealer Then
            ofrm = CType(CalritroOwner, frmDealer)
            Me.Text = TranslateText("dealer history note")
        ElseIf TypeOf (CalritroOwner) Is frmCustomer Then
            ofrmCutomer = CType(CalritroOwner, frmCustomer)
            Me.Text = TranslateText("customer history note")
        Else
            ofrmCusB2B = CType(CalritroOwner, frmCustomerB2B)
            Me.Text = TranslateText("customer history note")
        End If
    End Sub

    ''' <summary>
    ''' Cancel sets the flag through the reference cached in Load, not through a fresh cast, so it
    ''' depends on Load having run.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If TypeOf (CalritroOwner) Is frmDealer Then
            ofrm.bCancelOnStop = True
            ofrm = CType(CalritroOwner, frmDealer)
        ElseIf TypeOf (CalritroOwner) Is frmCustomer Then
            ofrmCutomer.bCancelOnStop = True
            ofrmCutomer = CType(CalritroOwner, frmCustomer)
        Else
            ofrmCusB2B.bCancelOnStop = True
        End If
        Me.Close()
    End Sub

End Class
