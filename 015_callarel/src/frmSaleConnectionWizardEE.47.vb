' Both functions check the wizard's services before the sale continues, and each returns True to
' let it proceed. ValidateFreeBooster reads the dtService table, while CheckDeposit reads
' lblDeposit and the dgvServices grid. With Option Compare Text, the "=" string comparisons on
' grid cell values ignore case.
Option Compare Text

Imports cSession = Calritro.View.Common.cSession

Partial Public Class frmSaleConnectionWizardEE
    Inherits callarel.frmBase


#Region "cData Function"


    ''' <summary>
    ''' Validate Free Booter Offer
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ValidateFreeBooster() As Boolean
        ' This commits pending edits, so the row states become Unchanged before the Select filters
        ' run.
        dtService.AcceptChanges()

        Dim drFreeBooster() As DataRow = dtService.Select("isFreeBooster = 'True'")
        ' The rule applies only when the table offers free boosters at all; a table without any
        ' passes straight through.
        If drFreeBooster.Length > 0 Then
            Dim drSelectedFreeBooster() As DataRow = dtService.Select("Selected='True' AND isFreeBooster = 'True'")
            ' Exactly one selected booster passes. For example, zero selected gives the first
            ' message and two selected give the second.
            If drSelectedFreeBooster.Length = 0 Then
                MessageBox.Show("Please select one free booster.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            ElseIf drSelectedFreeBooster.Length > 1 Then
                MessageBox.Show("Please select only one free booster.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Check whether a deposit is required and let the user confirm it
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckDeposit() As Boolean
        Try
            Dim DepositAmount As Decimal = Nothing
            ' CDec throws on label text that is not numeric, which sends control to the Catch.
            DepositAmount = CDec(lblDeposit.Text)

            ' A zero deposit skips the grid styling and the prompt and returns True.
            If DepositAmount <> 0 Then

                For Each row As DataGridViewRow In dgvServices.Rows

                    ' Only the first matching branch applies to a row. Existing required rows
                    ' match the empty branch and keep their style.
                    If row.Cells("NotExist").Value = "True" Then
                        row.DefaultCellStyle.BackColor = Color.Gray
                    ElseIf (row.Cells("NotExist").Value = "False") AndAlso (row.Cells("IsOptional").Value = "False") Then
                    ElseIf ((row.Cells("NotExist").Value = "False") AndAlso (row.Cells("Type").Value = "S") AndAlso (row.Cells("IsToBeEnabled").Value = "True") AndAlso (row.Cells("IsOptional").Value = "True") AndAlso (row.Cells("DepositAmount").Value = 0) AndAlso (row.Cells("Rate").Value = 0)) _
                        OrElse ((row.Cells("NotExist").Value = "False") AndAlso (row.Cells("Type").Value = "F") AndAlso (row.Cells("IsToBeEnabled").Value = "True") AndAlso (row.Cells("IsOptional").Value = "True") AndAlso (row.Cells("DepositAmount").Value = 0) AndAlso (row.Cells("Rate").Value = 0)) _
                        OrElse ((row.Cells("NotExist").Value = "False") AndAlso (row.Cells("Type").Value = "F") AndAlso (row.Cells("IsToBeEnabled").Value = "False") AndAlso (row.Cells("IsOptional").Value = "True")) Then
                        row.DefaultCellStyle.BackColor = Color.Silver
                        row.ReadOnly = True
                    End If

                Next

                ' Math.Round on a Decimal rounds half to even, so 12.345 is shown as 12.34.
                ' Answering No returns False, but the row styling above stays in place.
                If MessageBox.Show("A deposit of " + cSession.CurrencySymbol + CStr(Math.Round(DepositAmount, 2)) + " is required for this connection. Do you want to continue?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Return False
                End If
            End If

            Return True

        Catch ex As Exception
            ' After the message the function ends with no Return, so it yields False.
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Function


#End Region

End Class
