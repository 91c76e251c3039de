' Click handlers on the main window that each open one setup, import, export or maintenance screen
' as a modeless child form. Every handler follows the same sequence: pass the target form's class
' name to FormLoaded and return early when it reports True, in some handlers pass the clicked
' control to mCommon.UpdateAppConfig, then construct the form, set SalestarOwner to this window,
' choose a start position and call Show. The only state the handlers share is the main window's
' Cursor. Most of them switch it to a busy pointer while the screen opens and restore it in one of
' two ways: a Finally block, or explicit resets on both the success path and the Catch path. Any
' exception raised while opening a screen is caught inside the handler and shown in a message box
' rather than leaving the click event.
#Region " Imports "

Imports Calritro.View.MAGMI
Imports Calritro.View.Presenter.ImportProduct
Imports Calritro.View.Common
Imports Calritro.View.Utility
Imports Calritro.View.Presenter
Imports Calritro.View.Sale
Imports Calritro.View.Customer
Imports System.Web.HttpUtility
Imports System.Xml.Serialization
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop.Word
Imports Calritro.View.StaffCommission
Imports Calritro.View.Commission
Imports Calritro.View.Repair
Imports Calritro.View.Stock
Imports WMPLib
Imports Salestar.Reports

#End Region

#Region " Partial Class frmMain "

Partial Public Class frmMain
    Inherits frmBase

#Region " Private Subs "

    ''' <summary>
    ''' Sets the wait cursor before the FormLoaded check. Exit Sub inside a Try still runs the
    ''' Finally block, so the cursor goes back to Cursors.Default on the early-return path as well
    ''' as after Show or an error.
    ''' </summary>
    Private Sub csBtnPriceProtectSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles csBtnPriceProtectSetup.Click
        Try
            Cursor = Cursors.WaitCursor
            If FormLoaded("frmPriceProtectSetup") Then Exit Sub

            ' Receives the clicked button itself. This call comes after the duplicate check, so a
            ' click that finds the screen already loaded never reaches it.
            mCommon.UpdateAppConfig(sender)

            Dim frm As New frmPriceProtectSetup
            ' SalestarOwner links the child back to this main window and is assigned before Show,
            ' so the value is in place when the form first appears.
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            ' Show is modeless and returns at once, so the Finally block resets the cursor as soon
            ' as the form is on screen, not when the user closes it.
            frm.Show()
        Catch ex As Exception
            ' A failure from the duplicate check, the config update, the constructor or the
            ' property assignments lands here. The user sees only the exception text, under the
            ' common caption and error icon.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Changes no cursor and does not call UpdateAppConfig. The sequence is only the duplicate
    ''' check, construction, owner and position, then Show.
    ''' </summary>
    Private Sub btnImportProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportProduct.Click
        Try
            If FormLoaded("frmProductCatalogueImport") Then Exit Sub

            Dim frm As New frmProductCatalogueImport
            frm.SalestarOwner = Me
            ' CenterScreen centres the form on the monitor, whereas the price protection handler
            ' above uses CenterParent.
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the session's busy and normal pointers instead of a Finally block, so the pointer has
    ''' to be reset separately on the success path and in the Catch.
    ''' </summary>
    Private Sub btnProofCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProofCategory.Click
        Try
            ' This check runs before the busy pointer is set, so returning here leaves the cursor
            ' as it was and needs no reset.
            If FormLoaded("frmProofCategory") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            Cursor = cSession.BusyMousePointer
            Dim frm As New frmProofCategory
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            ' WindowState is forced to Normal so the new screen opens neither minimised nor
            ' maximised, whatever state the form would otherwise start in.
            frm.WindowState = FormWindowState.Normal
            frm.Show()
            ' Reached only when Show returns without throwing. An exception skips this line, and
            ' the Catch performs the same reset instead.
            Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The _1 suffix is only part of the method name; the Handles clause is what binds it to
    ''' btnBinBulk.Click. No cursor change is made here.
    ''' </summary>
    Private Sub btnBinBulk_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBinBulk.Click
        Try
            If FormLoaded("frmBinBulkSetup") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            Dim frm As New frmBinBulkSetup
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to btnDailySchedule.Click and opens
    ''' frmDailySchedule. Unlike the neighbouring handlers with the same cursor pattern, it does not
    ''' call UpdateAppConfig.
    ''' </summary>
    Private Sub btnScheduleStockHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDailySchedule.Click
        Try
            If FormLoaded("frmDailySchedule") Then Exit Sub

            Cursor = cSession.BusyMousePointer
            Dim frm As New frmDailySchedule
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.WindowState = FormWindowState.Normal
            frm.Show()
            Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same reset-on-both-paths cursor pattern as the proof category handler, with
    ''' UpdateAppConfig called before the busy pointer is shown.
    ''' </summary>
    Private Sub btnSaleSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaleSource.Click
        Try
            If FormLoaded("frmSaleSource") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            Cursor = cSession.BusyMousePointer
            Dim frm As New frmSaleSource
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.WindowState = FormWindowState.Normal
            frm.Show()
            Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSite.Click
        Try
            ' The string passed to FormLoaded must match the class created below. Otherwise the
            ' duplicate check would guard a different screen from the one actually opened.
            If FormLoaded("frmSiteSearch") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            Cursor = cSession.BusyMousePointer
            Dim frm As New frmSiteSearch
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.WindowState = FormWindowState.Normal
            frm.Show()
            Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Currency setup and exchange rates share the Finally pattern. The wait cursor is set first,
    ''' and Cursors.Default is restored on every exit, including the early return.
    ''' </summary>
    Private Sub btnCurrencySetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCurrencySetup.Click
        Try
            Cursor = Cursors.WaitCursor
            If FormLoaded("frmCurrencySetup") Then Exit Sub

            Dim frm As New frmCurrencySetup
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.WindowState = FormWindowState.Normal
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnExchangeRates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExchangeRates.Click
        Try
            Cursor = Cursors.WaitCursor
            If FormLoaded("frmCurrencyExchangeRates") Then Exit Sub

            Dim frm As New frmCurrencyExchangeRates
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.WindowState = FormWindowState.Normal
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Sets the session busy pointer, then resets twice on success: first to
    ''' cSession.NormalMousePointer, then in Finally to Cursors.Default. The Finally assignment runs
    ''' last, so Cursors.Default is what remains in effect on every path, including the early return
    ''' and the Catch.
    ''' </summary>
    Private Sub btnLeadSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeadSource.Click
        Try
            Cursor = cSession.BusyMousePointer
            If FormLoaded("frmLeadSource") Then Exit Sub

            Dim frm As New frmLeadSource
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.WindowState = FormWindowState.Normal
            frm.Show()
            Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same double reset as the lead source handler. Whatever pointer is set inside the
    ''' Try, the Finally leaves Cursors.Default.
    ''' </summary>
    Private Sub btnCampaignCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCampaignCategory.Click
        Try
            Cursor = cSession.BusyMousePointer
            If FormLoaded("frmCampaignCategory") Then Exit Sub

            Dim frm As New frmCampaignCategory
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.WindowState = FormWindowState.Normal
            frm.Show()
            Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Uses the Finally cursor pattern without an UpdateAppConfig call. The campaign group screen
    ''' is checked and opened under its own class name.
    ''' </summary>
    Private Sub cbtnCamGrp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbtnCamGrp.Click
        Try
            Cursor = Cursors.WaitCursor
            If FormLoaded("frmCampaignGroup") Then Exit Sub

            Dim frm As New frmCampaignGroup
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.WindowState = FormWindowState.Normal
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnMailMerge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMailMerge.Click
        Try
            Cursor = Cursors.WaitCursor
            ' The wait cursor is already set when this check returns early, and the Finally still
            ' restores it.
            If FormLoaded("frmMailMergeSearch") Then Exit Sub

            Dim frm As New frmMailMergeSearch
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.WindowState = FormWindowState.Normal
            frm.Text = frm.Text
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnCallResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCallResult.Click
        Try
            Cursor = Cursors.WaitCursor
            If FormLoaded("frmCallResult") Then Exit Sub

            Dim frm As New frmCallResult
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.WindowState = FormWindowState.Normal
            frm.Show()
        Catch ex As Exception
            ' Unlike the other handlers, this error box shows the message text alone, without the
            ' common caption and error icon.
            MessageBox.Show(ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Mixes both cursor styles. The busy pointer is set after the duplicate check, and the Finally
    ''' restores cSession.NormalMousePointer on every exit, including the early return where the
    ''' busy pointer was never set.
    ''' </summary>
    Private Sub btnCompanyWorkflowSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompanyWorkflowSetup.Click
        Try
            If FormLoaded("frmCompanyWorkflowSetup") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            Cursor = cSession.BusyMousePointer
            Dim frm As New frmCompanyWorkflowSetup
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.WindowState = FormWindowState.Normal
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' Uses the Finally pattern with Cursors.WaitCursor and Cursors.Default rather than the session
    ''' pointers, and makes no UpdateAppConfig call.
    ''' </summary>
    Private Sub btnProductStockLevels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductStockLevels.Click
        Try
            Cursor = Cursors.WaitCursor
            If FormLoaded("frmProductStockLevels") Then Exit Sub

            Dim frm As New frmProductStockLevels
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.WindowState = FormWindowState.Normal
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' This and the next two handlers use the minimal sequence: no cursor handling, no
    ''' UpdateAppConfig call, and WindowState left at the form's own setting.
    ''' </summary>
    Private Sub btnFulfilmentSaleRule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFulfilmentSaleRule.Click
        Try
            If FormLoaded("frmFulfilmentSaleRule") Then Exit Sub

            Dim frm As New frmFulfilmentSaleRule
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnURUProfileRuleSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnURUProfileRuleSetup.Click
        Try
            If FormLoaded("frmURUProfileRuleSetup") Then Exit Sub

            Dim frm As New frmURUProfileRuleSetup
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCustomerDeliveryStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomerDeliveryStatus.Click
        Try
            If FormLoaded("frmCustomerDeliveryStatus") Then Exit Sub

            Dim frm As New frmCustomerDeliveryStatus
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same double reset as the lead source handler: the session normal pointer on
    ''' success, then Cursors.Default from the Finally on every path.
    ''' </summary>
    Private Sub btnSuspendedReason_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuspendedReason.Click
        Try
            Cursor = cSession.BusyMousePointer
            If FormLoaded("frmSuspendedReason") Then Exit Sub

            Dim frm As New frmSuspendedReason
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.WindowState = FormWindowState.Normal
            frm.Show()
            Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Follows the suspended reason handler exactly. The FormLoaded key keeps the capital U of
    ''' frmAdjustmentCategorySetUp so that it matches the class created below.
    ''' </summary>
    Private Sub btnAdjustmentCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjustmentCategory.Click
        Try
            Cursor = cSession.BusyMousePointer
            If FormLoaded("frmAdjustmentCategorySetUp") Then Exit Sub

            Dim frm As New frmAdjustmentCategorySetUp
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.WindowState = FormWindowState.Normal
            frm.Show()
            Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' UpdateAppConfig runs after the wait cursor is set, so the busy pointer stays visible during
    ''' it. WindowState is not assigned for this screen.
    ''' </summary>
    Private Sub btnPaymentTerms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaymentTerms.Click
        Try
            Cursor = Cursors.WaitCursor
            If FormLoaded("frmPaymentTerms") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            Dim frm As New frmPaymentTerms
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnAddressImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddressImport.Click
        Try
            Cursor = Cursors.WaitCursor
            If FormLoaded("frmAddressImport") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            ' The fully qualified type name states the namespace explicitly, while the FormLoaded
            ' check above still uses only the bare class name.
            Dim frm As New Calritro.View.Customer.frmAddressImport
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.WindowState = FormWindowState.Normal
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnExportRequests_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportRequests.Click
        Try
            Cursor = Cursors.WaitCursor
            If FormLoaded("frmDataExportRequestSearch") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            ' Qualified the same way as the address import form. The duplicate check key is again
            ' just the class name frmDataExportRequestSearch.
            Dim frm As New Calritro.View.Utility.frmDataExportRequestSearch
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.WindowState = FormWindowState.Normal
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnDataExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDataExport.Click
        Try
            Cursor = Cursors.WaitCursor
            If FormLoaded("frmDataExport") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            ' The FormLoaded key frmDataExport differs from the request search key above, so the
            ' two export screens can be open at the same time.
            Dim frm As New Calritro.View.Utility.frmDataExport
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.WindowState = FormWindowState.Normal
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmChangePassword with the Finally cursor pattern and no UpdateAppConfig call, leaving
    ''' WindowState at the form's own setting.
    ''' </summary>
    Private Sub btnChangeNetworkPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeNetworkPassword.Click
        Try
            Cursor = Cursors.WaitCursor
            If FormLoaded("frmChangePassword") Then Exit Sub

            Dim frm As New Calritro.View.Utility.frmChangePassword
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Although the handler is named for a password change request, it opens the frmNewTask screen.
    ''' While FormLoaded reports frmNewTask as loaded, this click returns without opening another
    ''' instance.
    ''' </summary>
    Private Sub btnChangeNetworkPasswordRequest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeNetworkPasswordRequest.Click
        Try
            Cursor = Cursors.WaitCursor
            If FormLoaded("frmNewTask") Then Exit Sub

            Dim frm As New Calritro.View.Utility.frmNewTask
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region

End Class
#End Region
