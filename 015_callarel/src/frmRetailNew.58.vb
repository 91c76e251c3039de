' Handles three actions on the retail sale screen: opening a customer history window, unlocking
' price or discount editing after a user-rights check, and copying the current print settings into
' session fields. Both unlock handlers follow the same pattern. They block the navigation popup
' from auto-hiding, check a right through frmUserRightsValidate.VerifyUserRight, enable the edit
' controls if it passes, and restore auto-hide in Finally. Errors in the handlers are shown in a
' message box rather than rethrown.
Imports System.Runtime.Serialization.Formatters.Binary
Imports Calritro.View.Common
Imports Salestar.WebServices
Imports System.Web
Imports System.Web.HttpServerUtility


Imports System.Drawing.Printing
Imports System.Management
Imports Calritro.View


Imports AxWMPLib
Partial Public Class frmRetailNew
    Inherits callarel.frmBase

    Private Sub lnklblCustomerHistory_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnklblCustomerHistory.LinkClicked
        Try


            ' The history window opens only when a customer is set; with iCustomerID zero or
            ' negative the click does nothing.
            If iCustomerID > 0 Then
                Dim f As New frmCustomerHistory
                f.CustomerID = iCustomerID
                f.SalestarOwner = Me
                f.StartPosition = FormStartPosition.CenterScreen
                f.Show()
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub btnAllowEditPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllowEditPrice.Click
        Try

            ' Auto-hide stays blocked for the whole rights check, and the Finally block unblocks
            ' it even when the check or the control updates throw.
            nbarAdvanced.IsNaviPopUpAutoHideBlocked(True)

            Dim bValidateEditPermission As Boolean

            bValidateEditPermission = frmUserRightsValidate.VerifyUserRight(1187, 2, cSession.LogedInEmployeeID, True)
            If bValidateEditPermission Then
                btnApplyPrice.Enabled = True
                btnApplyPrice.Visible = True
                chkVat.Enabled = True
                txtEditPrice.Enabled = True
                Dim oCurrencyManager As CurrencyManager = BindingContext(dvSOD)
                ' Quantity stays read-only when the order line currently selected in dvSOD is
                ' connectable or trackable. In special mode the box is disabled outright.
                txtEditQty.ReadOnly = CType(oCurrencyManager.Current, DataRowView)("bIsConnectable") Or CType(oCurrencyManager.Current, DataRowView)("IsTrackable")
                If bSpecialMode Then
                    txtEditQty.Enabled = False
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            nbarAdvanced.IsNaviPopUpAutoHideBlocked(False)
        End Try
    End Sub

    Private Sub btnAllowEditDiscount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllowEditDiscount.Click
        Try

            nbarAdvanced.IsNaviPopUpAutoHideBlocked(True)

            Dim iMenuIDtoValidateAccess As Integer
            ' Right 1188 is the default. It becomes 1213 only when the selected product has a
            ' promotion discount above zero and its ProductID appears in the promotion items
            ' table.
            iMenuIDtoValidateAccess = 1188
            If dgvProducts.CurrentRow Is Nothing OrElse dgvProducts.CurrentRow.Index < 0 Then
            Else
                ''If user is applyinng promotion and Promo changes are allowed
                Dim dv As DataView = CType(dgvProducts.DataSource, DataView)

                Dim iProductID As Integer = dv(dgvProducts.CurrentRow.Index).Item("ProductID")
                ' A null PromotionDiscount counts as 0, so that row keeps right 1188.
                Dim iPromotionDiscount As Double = IIf(IsDBNull(dv(dgvProducts.CurrentRow.Index).Item("PromotionDiscount")), 0, dv(dgvProducts.CurrentRow.Index).Item("PromotionDiscount"))
                If iPromotionDiscount > 0 Then
                    ' The promotion table is copied from the session cache on first use and reused
                    ' afterwards. It stays Nothing if the cache has no tblPromotionItems.
                    If cSession.dtPromotionItems Is Nothing Then
                        If cSession.dsCache.Tables.Contains("tblPromotionItems") Then
                            cSession.dtPromotionItems = cSession.dsCache.Tables("tblPromotionItems").Copy()
                        End If
                    End If
                    If cSession.dtPromotionItems.Select("ProductID =" & iProductID).Length > 0 Then
                        iMenuIDtoValidateAccess = 1213
                    End If
                End If
            End If

            Dim bValidateEditPermission As Boolean

            ' The right is checked for the assigned salesperson when one is set. For example, with
            ' iSalePersonID 0 the logged-in employee is checked instead.
            bValidateEditPermission = frmUserRightsValidate.VerifyUserRight(iMenuIDtoValidateAccess, 2, IIf(iSalePersonID = 0, cSession.LogedInEmployeeID, iSalePersonID), True)
            If bValidateEditPermission Then
                btnApplyPrice.Enabled = True
                btnApplyPrice.Visible = True
                chkVat.Enabled = True
                ' The discount box is enabled here in place of the price box. Apply and VAT are
                ' enabled just as in the price handler.
                txtEditDiscount.Enabled = True
                Dim oCurrencyManager As CurrencyManager = BindingContext(dvSOD)
                txtEditQty.ReadOnly = CType(oCurrencyManager.Current, DataRowView)("bIsConnectable") Or CType(oCurrencyManager.Current, DataRowView)("IsTrackable")
                If bSpecialMode Then
                    txtEditQty.Enabled = False
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            nbarAdvanced.IsNaviPopUpAutoHideBlocked(False)
        End Try
    End Sub

    Private Sub ArchivePreviousSalesPrintStatus()
        ' Counts are stored as the raw text box strings without parsing, and each print checkbox
        ' is stored as a Boolean beside its count.
        cSession.sNoOfInvoices = txtNoOfInvoice.Text
        cSession.sNoOfCashBackVouche = txtNoOfCashBackVoucher.Text
        cSession.sNoOfInsuranceApp = txtNoOfInsuranceApp.Text
        cSession.sNoOfConnection = txtNoOfConnection.Text
        cSession.sNoOfReciepts = txtNoOfReceipt.Text

        cSession.bNoOfReciepts = chkPrintReceipt.Checked
        cSession.bNoOfInvoices = chkPrintInvoice.Checked
        cSession.bNoOfConnection = chkPrintConnection.Checked
        cSession.bNoOfCashBackVouche = chkPrintCashBackVoucher.Checked
        cSession.bNoOfInsuranceApp = chkPrintInsuranceApplication.Checked

        cSession.bNoOfTopUpVoucher = chkETopupVoucher.Checked
        cSession.sNoOfTopUpVoucher = txtNoOfETopupVoucher.Text

    End Sub


End Class
