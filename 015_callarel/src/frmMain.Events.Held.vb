Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The rest of frmMain's unjoined navigation buttons (frmMain.Events.vb holds those whose screens are
''' in the build), each joined to the screen its name calls for; held out of the build (callarel's
''' Compile Remove) until those screens and frmMain.13/.15/.21 (ResetMenuControls,
''' btnReportWebAddress_Click, NaviBandCollapseHandler) come in.
''' </summary>
Partial Public Class frmMain

    ''' <summary>
    ''' The till (also Ctrl+O and the header's Open Till).
    ''' </summary>
    Private Sub btnRetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRetail.Click
        If IsDefaultLocationExist() = False Then mCommon.MsgBox(mCommon.GetResourceString("frmSaleReturn_DefaultLocationValidation"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, gcAPPLICATON_NAME) : Exit Sub
        OpenSaleScreen(sender, "frmRetailNew", Function() New frmRetailNew())
    End Sub

    Private Sub btnOpenTill_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenTill.Click
        btnRetail_Click(btnRetail, e)
    End Sub

    Private Sub btnB2B_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnB2B.Click
        OpenSaleScreen(sender, "frmSaleB2B", Function() New frmSaleB2B())
    End Sub

    Private Sub btnCallCentre_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCallCentre.Click
        OpenSaleScreen(sender, "frmSaleCallCentre", Function() New frmSaleCallCentre())
    End Sub


    Private Sub btnExternalCallCentre_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExternalCallCentre.Click
        OpenSaleScreen(sender, "frmSaleExternalCallCentre", Function() New frmSaleExternalCallCentre())
    End Sub

    Private Sub btnInternet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInternet.Click
        OpenSaleScreen(sender, "frmSaleInternet", Function() New frmSaleInternet())
    End Sub

    Private Sub btnDeals_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeals.Click
        OpenSaleScreen(sender, "frmDealsandMatrix", Function() New frmDealsandMatrix())
    End Sub

    ''' <summary>
    ''' Fulfilment of the call-centre channel's sales.
    ''' </summary>
    Private Sub btnSaleFulfillment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaleFulfillment.Click
        OpenSaleScreen(sender, "frmSaleFulFillmentDealsandMatrix", Function() New frmSaleFulFillmentDealsandMatrix(mCommon.SaleOrderChannel.CallCentre))
    End Sub

    ''' <summary>
    ''' Fulfilment of the retail channel's sales.
    ''' </summary>
    Private Sub btnSaleFulfillmentRetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaleFulfillmentRetail.Click
        OpenSaleScreen(sender, "frmSaleFulFillmentDealsandMatrix", Function() New frmSaleFulFillmentDealsandMatrix(mCommon.SaleOrderChannel.Retail))
    End Sub

    Private Sub btnCreditResults_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreditResults.Click
        OpenScreen(sender, "frmCreditResults", Function() New frmCreditResults())
    End Sub

    Private Sub btnCommissionReconciliation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCommissionReconciliation.Click
        OpenScreen(sender, "frmCommissionReconciliation", Function() New frmCommissionReconciliation())
    End Sub

    Private Sub btnAutomatedComReconciliation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAutomatedComReconciliation.Click
        OpenScreen(sender, "frmAutomatedReconciliation", Function() New frmAutomatedReconciliation())
    End Sub

    Private Sub btnResolveDisputes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnResolveDisputes.Click
        OpenScreen(sender, "frmCommissionReconciliationResolve", Function() New frmCommissionReconciliationResolve())
    End Sub

    Private Sub btnDisputeReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisputeReport.Click
        OpenScreen(sender, "frmCommissionDisputeReport", Function() New frmCommissionDisputeReport())
    End Sub

    Private Sub btnCommissionStatement_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCommissionStatement.Click
        OpenScreen(sender, "frmCommissionStatementSearch", Function() New frmCommissionStatementSearch())
    End Sub

    Private Sub btnConnectionExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConnectionExport.Click
        OpenScreen(sender, "frmConnectionExport", Function() New frmConnectionExport())
    End Sub

    Private Sub btnConnectionImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConnectionImport.Click
        OpenScreen(sender, "frmConnectionImportMap", Function() New frmConnectionImportMap())
    End Sub

    Private Sub btnDealerPayment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDealerPayment.Click
        OpenScreen(sender, "frmDealerPayments", Function() New frmDealerPayments())
    End Sub

    Private Sub btnSelfBill_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelfBill.Click
        OpenScreen(sender, "frmSelfBill", Function() New frmSelfBill())
    End Sub

    Private Sub btnSelfBillSettle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelfBillSettle.Click
        OpenScreen(sender, "frmSelfBillAutoSettle", Function() New frmSelfBillAutoSettle())
    End Sub


    ''' <summary>
    ''' A free-text invoice (frmInvoice takes free-text lines).
    ''' </summary>
    Private Sub btnTxtInv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTxtInv.Click
        OpenScreen(sender, "frmInvoice", Function() New frmInvoice())
    End Sub

    ''' <summary>
    ''' The company's web reports (its ReportWebAddress), like the reports button of Management.
    ''' </summary>
    Private Sub btnWebReports_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWebReports.Click
        btnReportWebAddress_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The middle area's key indicators follow its width.
    ''' </summary>
    Private Sub pnlMiddleContainer_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlMiddleContainer.SizeChanged
        If blKeyIndicatorsLoaded Then NaviBandCollapseHandler()
    End Sub

    ''' <summary>
    ''' The search band: the navigation buttons whose text holds the typed text (up to
    ''' iNumberOfSearchItemsShown, those the employee may use) move into the results; the others go
    ''' back to their groups.
    ''' </summary>
    Private Sub SearchControls()
        flpSearch_Results.SuspendLayout()
        flpSearch_Results.Controls.Clear()
        ResetMenuControls()
        Dim sText As String = txtSearchControls.Text.Trim()
        If sText <> "" Then
            Dim iShown As Integer = 0
            For Each oControl As Control In alAllControls
                If iShown >= iNumberOfSearchItemsShown Then Exit For
                Dim oButton As CustomButton = TryCast(oControl, CustomButton)
                If oButton Is Nothing OrElse InStr(oButton.Text, sText, CompareMethod.Text) = 0 Then Continue For
                If Not EmployeeAccessPermited(oButton.SecurityFunctionID, False) Then Continue For
                flpSearch_Results.Controls.Add(oButton)
                iShown += 1
            Next
        End If
        flpSearch_Results.ResumeLayout()
    End Sub

    ''' <summary>
    ''' A task link of the Tasks band (frmMain.9 CreateNewTaskItem): its Tag holds the TaskID, and
    ''' frmTasks opens on that task alone.
    ''' </summary>
    Private Sub lnkTask_1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            If Me.FormLoaded("frmTasks") Then Exit Sub
            Dim frm As New frmTasks()
            frm.CalritroOwner = Me
            frm.FromMainAlert = True
            frm.TaskID = CInt(CType(sender, LinkLabel).Tag)
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
