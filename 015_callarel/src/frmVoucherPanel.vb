' Shows a voucher's reference and current balance, fetched from a web service when the form loads,
' and closes the form if the lookup reports failure. Callers must set the three public fields
' before the form loads, because Load reads them. CheckVoucherMeBalance repeats the same lookup to
' test a balance against a sale price. Option Compare Text makes string comparisons in this file
' case-insensitive.
Option Compare Text
Public Class frmVoucherPanel

    Public VoucherReference As String = ""
    Public VoucherMeTpointURL As String = ""
    ''' <summary>
    ''' Held as text but passed through CInt for each lookup, so it must hold a value CInt accepts
    ''' or the lookup throws.
    ''' </summary>
    Public iCustomerID As String = ""

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblVoucherReference.Click

    End Sub

    Private Sub Label1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblVoucherBalance.Click

    End Sub

    Private Sub Label1_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVoucherReference.Click

    End Sub

    Private Sub frmVoucherPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The Boolean result is ignored; a failed lookup closes the form, and exceptions propagate
        ' out of Load.
        VoucherBalance(VoucherReference)

    End Sub

    Private Function VoucherBalance(ByVal VoucherRef As String) As Boolean
        Try

            ' Declared as Object, so Success, Current_balance and Error are resolved late-bound at
            ' run time; the service result replaces this first instance.
            Dim tResult As Object = New VoucherMeService.SearchVoucherResult()
            Dim voucherservice As VoucherMeService.VoucherMe = New VoucherMeService.VoucherMe()
            voucherservice.Url = VoucherMeTpointURL
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' Runs synchronously on the UI thread, which is why the wait cursor is shown around
            ' it.
            tResult = voucherservice.VoucherSearch(VoucherRef, CInt(iCustomerID), Calritro.View.Common.cSession.LogedInEmployeeID)

            Me.Cursor = System.Windows.Forms.Cursors.Arrow

            If tResult.Success Then
                txtVoucherReference.Text = VoucherRef
                txtVoucherBalance.Text = tResult.Current_balance
            Else
                mCommon.MsgBox(tResult.Error, MsgBoxStyle.Information, "salestar connect")
                Me.Close()
            End If

            ' Reached after both branches, so True is returned even when the lookup failed.
            Return True

        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Arrow
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns True unless the balance differs from SoldPrice. A failed lookup shows the error
    ''' and returns False.
    ''' </summary>
    Private Function CheckVoucherMeBalance(ByVal VoucherReference As String, ByVal SoldPrice As Decimal)
        Try
            Dim Ret As Boolean = True
            Dim tResult As Object = New VoucherMeService.SearchVoucherResult()
            Dim voucherservice As VoucherMeService.VoucherMe = New VoucherMeService.VoucherMe()

            voucherservice.Url = VoucherMeTpointURL

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            tResult = voucherservice.VoucherSearch(VoucherReference, CInt(iCustomerID), Calritro.View.Common.cSession.LogedInEmployeeID)

            Me.Cursor = System.Windows.Forms.Cursors.Arrow

            If tResult.Success Then
                ' For a sale price of 50, a balance of 50 keeps Ret True, while a balance of 30
                ' shows the message and returns False.
                If tResult.Current_balance <> SoldPrice Then
                    mCommon.MsgBox("This voucher has been fully/partially redeemed, you are not allowed to return fully/partially redeemed vouchers!", MsgBoxStyle.Information, "salestar connect")
                    Ret = False

                    Return Ret
                End If
            Else
                mCommon.MsgBox(tResult.Error, MsgBoxStyle.Information, "salestar connect")
                Ret = False
            End If

            Return Ret

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub Label1_Click_3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Header.Click

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        ' Closes the form without any further lookup.
        Me.Close()

    End Sub
End Class
