' Handles a validation error message during the sale connection wizard. If the text looks
' bank-related, it shows the message, then opens a bank details form filled from the customer
' panel's bank fields; on OK it copies the edits back, updates the customer, adjusts the
' existing-phone controls and reruns the credit check. Other messages are only shown.
Imports Microsoft.VisualBasic.ControlChars
Imports callarel.mCommon
Imports Calritro.View.Common
Imports Calritro.View.Customer

Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

    Private Sub NewBankValidator(ByVal sErrorText)


        ' The test is a case-insensitive substring match, so "Invalid Sort Code" matches through
        ' "sort"; "sortcode" always contains "sort", so it adds no new case.
        Select Case (sErrorText.ToString().ToLower.Contains("sort") Or sErrorText.ToString().ToLower.Contains("sortcode") _
        Or sErrorText.ToString().ToLower.Contains("bank") Or sErrorText.ToString().ToLower.Contains("holder"))


            Case True


                Select Case MessageBox.Show(CStr(sErrorText), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case Windows.Forms.DialogResult.OK

                        Using bankDetail As New Calritro.View.Customer.frmBankDetailsEE

                        With bankDetail
                            .CalritroOwner = Me
                            .StartPosition = FormStartPosition.CenterParent

                            .txtbankSortCode.Text = UcCustomerPanel2.txtbankSortCode.Text
                            .txtBankAccountNumber.Text = UcCustomerPanel2.txtBankAccountNumber.Text
                            .txtBankName.Text = UcCustomerPanel2.txtBankName.Text
                            .txtBranchName.Text = UcCustomerPanel2.txtBranchName.Text
                            .txtAccountHolderName.Text = UcCustomerPanel2.txtAccountHolderName.Text


                            ' On cancel the panel keeps its old values and neither the customer
                            ' update nor the credit check runs.
                            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                                UcCustomerPanel2.txtbankSortCode.Text = .txtbankSortCode.Text
                                UcCustomerPanel2.txtBankAccountNumber.Text = .txtBankAccountNumber.Text
                                UcCustomerPanel2.txtBankName.Text = .txtBankName.Text
                                UcCustomerPanel2.txtBranchName.Text = .txtBranchName.Text
                                UcCustomerPanel2.txtAccountHolderName.Text = .txtAccountHolderName.Text
                                ' This runs only after all five fields are copied, so the customer
                                ' is updated from the edited bank details.
                                UpdateCustomerUsingControl(True)
                                If tConnectionType = ConnectionTypes.NEW_ AndAlso chkExistingCustomerf.Visible Then
                                    txtExistingPhonef.Visible = True
                                    pnlExistingMobile.Visible = True
                                    lblExMobilef.Visible = False
                                End If

                                ' Reruns the credit check with the corrected bank details.
                                btnCreditCheck.PerformClick()

                            End If
                        End With
                        End Using
                End Select
            Case Else
                ' Messages not about bank details are only shown; no form opens.
                MsgBox(sErrorText, MsgBoxStyle.Information, "calritro connect")
        End Select

    End Sub


End Class
