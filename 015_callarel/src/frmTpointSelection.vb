' A small chooser form enables three review options at load, each according to an employee
' permission check. On OK it opens the chosen review window centred and closes itself. For the
' accounts and marketing choices, if a window of that name is already open, that window is
' restored and raised instead. Option Compare Text makes the name comparisons in both lookup
' helpers case-insensitive.
Option Compare Text

Public Class frmTpointSelection

    Private Sub frmTpointSelection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' If an owned form with this name is found, load stops here and the option buttons
            ' keep their designer-set enabled state.
            If FormLoaded("frmTPointSelection") Then Exit Sub

            ' Each option is enabled only when the permission check for its number returns True.
            rbInsuranceReview.Enabled = mCommon.EmployeeAccessPermited(94, False)
            rbAccountsReview.Enabled = mCommon.EmployeeAccessPermited(214, False)

            rbMarketingReview.Enabled = mCommon.EmployeeAccessPermited(1077, False)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Try
            If rbInsuranceReview.Checked Then
                Dim frmInsurance = New frmInsuranceReview
                ' A bare form class name in VB refers to that form's default instance, so
                ' SalestarOwner receives the default instance, not the new form being shown.
                frmInsurance.SalestarOwner = frmInsuranceReview
                frmInsurance.StartPosition = FormStartPosition.CenterScreen
                frmInsurance.Show()
                Me.Close()
            ElseIf rbAccountsReview.Checked Then
                ' When a match is found, Exit Sub skips Me.Close, so this chooser stays open
                ' behind the raised window.
                If OpenFormLoaded("frmAccountIntegrationInvalidTransactions") Then Exit Sub
                Dim frmAccounts = New frmAccountIntegrationInvalidTransactions
                frmAccounts.SalestarOwner = frmAccountIntegrationInvalidTransactions
                frmAccounts.StartPosition = FormStartPosition.CenterScreen
                frmAccounts.WindowState = FormWindowState.Normal
                frmAccounts.Show()
                Me.Close()
            ElseIf rbMarketingReview.Checked Then
                If OpenFormLoaded("frmMarketingDataReview") Then Exit Sub
                Dim frmMargeting = New frmMarketingDataReview
                frmMargeting.SalestarOwner = frmMarketingDataReview
                frmMargeting.StartPosition = FormStartPosition.CenterScreen
                frmMargeting.Show()
                Me.Close()
            End If
        Catch ex As Exception
            ' Errors are only reported here, and the chooser stays open.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function FormLoaded(FormName As String) As Boolean
        ' Only forms owned by this one are searched, whereas OpenFormLoaded searches every open
        ' form in the application.
        For Each f As Form In Me.OwnedForms
            If FormName = f.Name Then
                f.WindowState = FormWindowState.Normal
                f.BringToFront()
                Return True
            End If
        Next
        Return False
    End Function

    Private Function OpenFormLoaded(FormName As String) As Boolean
        ' Searches all open forms. A match is restored and brought to the front.
        For Each f As Form In Application.OpenForms
            If FormName = f.Name Then
                f.WindowState = FormWindowState.Normal
                f.BringToFront()
                Return True
            End If
        Next
        Return False
    End Function
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
