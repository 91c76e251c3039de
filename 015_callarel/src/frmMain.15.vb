' Opens the main form's child windows for reports, bonus calculations, cash back, payments and
' commission setup, with one click handler per window. Most handlers first ask FormLoaded with the
' window's class name and leave if it reports true. Otherwise they build the form, give it this
' form as SalestarOwner, centre it and show it modelessly, so control returns here at once.
' Handlers that switch to the wait cursor reset it in Finally, which also runs on an early Exit
' Sub. Three handlers load their window by reflection from a separate DLL and set its members
' through late binding on Object; the two commission setups also require system setting 118.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.cSession
Imports System.Data.SqlClient
Imports System.Reflection
Imports WMPLib
Imports System.IO
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports System.Web

Partial Public Class frmMain
    Inherits callarel.frmBase


    ''' <summary>
    ''' Opens the network volume bonus window. Before it builds the form, it passes the clicked
    ''' button to UpdateAppConfig. A failure in the check, that call or the construction is shown in
    ''' a message box.
    ''' </summary>
    Private Sub btnNetworkVolBonusCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNetworkVolBonusCal.Click
        Try
            ' A true result means a window of this class name is already open, so no second copy
            ' is made.
            If FormLoaded("frmNetworkVolumeBornusCalculate") Then
                Exit Sub
            End If
            UpdateAppConfig(sender)
            Dim frm As New frmNetworkVolumeBornusCalculate
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The FormLoaded check and the constructor run before the Try. An exception from either of
    ''' them leaves this handler without reaching the message box; only the property sets and Show
    ''' are covered.
    ''' </summary>
    Private Sub btnVolumeBonusCalculate_Click(sender As System.Object, e As System.EventArgs) Handles btnVolumeBonusCalculate.Click

        If FormLoaded("frmVolumeBonusCalculate") Then Exit Sub

        Dim frm As New frmVolumeBonusCalculate

        Try
            ' The wait cursor set here is reset in Finally whether Show succeeds or throws.
            Cursor = Cursors.WaitCursor
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnDebtorReport_Click(sender As System.Object, e As System.EventArgs) Handles btnDebtorReport.Click

        Try

            Cursor = Cursors.WaitCursor

            ' Exit Sub inside the Try still runs the Finally block, so the wait cursor set above
            ' is reset when the window is already open.
            If FormLoaded("frmAgedDebt") Then Exit Sub

            Dim frm As New frmAgedDebt

            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()

        Catch ex As Exception

        Finally

            Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' There is no Try block here, so an exception from FormLoaded, the constructor or Show goes to
    ''' the caller of this event handler. The same holds for the next two handlers.
    ''' </summary>
    Private Sub btnPriceProtectionReport_Click(sender As System.Object, e As System.EventArgs) Handles btnPriceProtectionReport.Click
        If FormLoaded("frmPriceProtectionReport") Then Exit Sub

        Dim frm As New frmPriceProtectionReport

        frm.SalestarOwner = Me
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.Show()

    End Sub

    Private Sub btnCommissionClaim_Click(sender As System.Object, e As System.EventArgs) Handles btnCommissionClaim.Click
        If FormLoaded("frmCommissionClaimReport") Then Exit Sub

        Dim frm As New frmCommissionClaimReport

        frm.SalestarOwner = Me
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.Show()
    End Sub

    Private Sub btnExtensiveConnecitonReport_Click(sender As System.Object, e As System.EventArgs) Handles btnExtensiveConnecitonReport.Click
        If FormLoaded("frmExtensiveConnReport") Then Exit Sub

        Dim frm As New frmExtensiveConnReport

        frm.SalestarOwner = Me
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.Show()
    End Sub

    ''' <summary>
    ''' Opens frmDashboard maximized. The wait cursor covers the check and the construction, and
    ''' Finally resets it, including on the early Exit Sub.
    ''' </summary>
    Private Sub btnEmployeePerformance_Click(sender As System.Object, e As System.EventArgs) Handles btnEmployeePerformance.Click
        Try
            Cursor = Cursors.WaitCursor
            If FormLoaded("frmDashboard") Then Exit Sub
            Dim frm As New frmDashboard

            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.WindowState = FormWindowState.Maximized
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnCashBackExport_Click(sender As System.Object, e As System.EventArgs) Handles btnCashBackExport.Click
        Try
            If FormLoaded("frmCashBackExport") Then Exit Sub
            Dim frm As New frmCashBackExport

            frm.SalestarOwner = Me

            frm.StartPosition = FormStartPosition.CenterScreen


            frm.Show()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens frmTpointSelection under the wait cursor. Finally resets the cursor, also when the
    ''' FormLoaded check exits early.
    ''' </summary>
    Private Sub btnInsuranceReview_Click(sender As System.Object, e As System.EventArgs) Handles btnInsuranceReview.Click
        Try
            Cursor = Cursors.WaitCursor
            If FormLoaded("frmTpointSelection") Then Exit Sub
            Dim frm As New frmTpointSelection

            frm.SalestarOwner = Me

            frm.StartPosition = FormStartPosition.CenterScreen

            frm.Show()
        Catch ex As Exception

        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnInvoiceReport_Click(sender As System.Object, e As System.EventArgs) Handles btnInvoiceReport.Click
        If FormLoaded("frmInvoiceReport") Then Exit Sub

        Dim frm As New frmInvoiceReport

        frm.SalestarOwner = Me
        frm.StartPosition = FormStartPosition.CenterScreen
        ' Setting WindowState to Normal opens this report at its designed size rather than
        ' maximized as frmDashboard is.
        frm.WindowState = FormWindowState.Normal
        frm.Show()
    End Sub

    Private Sub btnUpfrontSubsidyClaimReport_Click(sender As System.Object, e As System.EventArgs) Handles btnUpfrontSubsidyClaimReport.Click
        Try
            If FormLoaded("frmUpfrontSubsidyClaimReport") Then Exit Sub
            Dim frm As New frmUpfrontSubsidyClaimReport

            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen

            frm.Show()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the report address from column ReportWebAddress in the first row of the first
    ''' CompanyData table and hands it to Internet Explorer as a command-line argument. When
    ''' CompanyData is Nothing, the click does nothing.
    ''' </summary>
    Private Sub btnReportWebAddress_Click(sender As System.Object, e As System.EventArgs) Handles btnReportWebAddress.Click

        Try

            Cursor = Cursors.WaitCursor
            If CompanyData IsNot Nothing Then
                Try
                    ' The inner Finally switches to NormalMousePointer, but the outer Finally then
                    ' sets Cursors.Default, so Default is the cursor the user ends with.
                    Cursor = BusyMousePointer
                    ' CStr throws on a DBNull value, and Rows(0) throws on an empty table. Either
                    ' is caught by the inner Catch, so no browser starts and the outer message box
                    ' is not shown.
                    Dim path As String = CStr(CompanyData.Tables(0).Rows(0).Item("ReportWebAddress"))
                    ' Process.Start resolves iexplore as an executable name and passes path as its
                    ' argument, so the address opens in that browser and not the default one.
                    Process.Start("iexplore", path)
                Catch ex As Exception

                Finally
                    Cursor = NormalMousePointer
                End Try
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnCustomerCashBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomerCashBack.Click
        Try
            If FormLoaded("frmCustomerCashBack") Then
                Exit Sub
            End If

            Dim frm As New frmCustomerCashBack

            frm.SalestarOwner = Me

            frm.StartPosition = FormStartPosition.CenterScreen

            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the received payment batch window. A failure in the check, the construction or Show is
    ''' reported in the standard message box.
    ''' </summary>
    Private Sub cbtnReceivedPaymentBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbtnReceivedPaymentBatch.Click

        Try


            If FormLoaded("frmReceivedPaymentBatch") Then
                Exit Sub
            End If

            Dim frm As New frmReceivedPaymentBatch

            frm.SalestarOwner = Me

            frm.StartPosition = FormStartPosition.CenterScreen

            frm.Show()

        Catch ex As Exception

            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub btnSalesAndConnectionSummary_Click(sender As System.Object, e As System.EventArgs) Handles btnSalesAndConnectionSummary.Click
        Try

            Cursor = Cursors.WaitCursor
            ' The early Exit Sub still passes through Finally, so the wait cursor is reset when
            ' the summary is already open.
            If FormLoaded("frmSalesAndConnectionSummary") Then Exit Sub

            Dim frm As New frmSalesAndConnectionSummary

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
    ''' Opens the product commission setup window from Calritro.View.StaffCommission.dll, and only
    ''' when system setting 118 is enabled. A missing settings table, a missing row 118 and a false
    ''' value all show the same "not enabled" message.
    ''' </summary>
    Private Sub btnProductCommissionSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductCommissionSetup.Click

        Try


            ' Each level of this check falls to the same not-enabled message. The window opens
            ' only when the table exists, has a row with SystemSettingID 118, and that row's value
            ' converts to True.
            If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing Then
                ' Select filters with the expression SystemSettingID=118. Checking Length first
                ' keeps the (0) index on the next line from throwing on an empty result.
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=118").Length > 0 Then
                    ' CBool accepts a Boolean, a number (non-zero gives True) or text such as
                    ' True, False or 1. A DBNull value throws InvalidCastException, which the
                    ' Catch below shows as its raw message.
                    If CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=118")(0)("value")) = True Then
                        Cursor = Cursors.WaitCursor

                        Dim objAssembly As Assembly = Nothing
                        Dim objType As Type = Nothing
                        Dim objForm As Object = Nothing
                        Dim frmName As String = ""

                        UpdateAppConfig(sender)

                        ' Loading by file name at run time means a missing DLL surfaces only here,
                        ' as an exception whose message the Catch below recognises.
                        objAssembly = Assembly.LoadFrom("Calritro.View.StaffCommission.dll")
                        ' GetType returns Nothing when the name is not in the DLL. CreateInstance
                        ' then throws ArgumentNullException, which is shown as a raw message.
                        objType = objAssembly.GetType("Calritro.View.StaffCommission.frmProductCommissionSetup")

                        ' CreateInstance needs a public parameterless constructor on the form
                        ' type.
                        objForm = Activator.CreateInstance(objType)
                        objForm = Activator.CreateInstance(objType)

                        ' objForm is typed Object, so these member accesses bind at run time. If
                        ' the form lacks a Com member or one of these properties, a
                        ' MissingMemberException reaches the Catch. The session's dealer code,
                        ' credentials and employee ID are handed over before the form is shown.
                        objForm.Com.DealerCode = cSession.DealerCode
                        objForm.Com.Username = cSession.UserName
                        objForm.Com.Password = cSession.Password
                        objForm.Com.EmployeeID = cSession.LogedInEmployeeID

                        ' IIf evaluates both branches before choosing, so the column is read
                        ' twice. A DBNull bTestSystem becomes False; otherwise the stored value
                        ' passes through, so True stays True. Rows(0) throws if tblCompany has no
                        ' rows.
                        objForm.IsTestSystem = IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0).Item("bTestSystem")) = True, False, cSession.CompanyData.Tables("tblCompany").Rows(0).Item("bTestSystem"))

                        ' If the window is already open, the new instance is dropped without being
                        ' shown, and Finally still resets the cursor.
                        If FormLoaded("frmProductCommissionSetup") Then Exit Sub

                        objForm.StartPosition = FormStartPosition.CenterScreen
                        objForm.SalestarOwner = Me
                        objForm.Show()
                    Else
                        MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("This module has not yet been enabled. ", "MSG_") + vbNewLine + Calritro.View.Common.mCommon.TranslateText("Please contact the salestar Help Desk for assistance.", "MSG_"), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("This module has not yet been enabled. ", "MSG_") + vbNewLine + Calritro.View.Common.mCommon.TranslateText("Please contact the salestar Help Desk for assistance.", "MSG_"), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("This module has not yet been enabled. ", "MSG_") + vbNewLine + Calritro.View.Common.mCommon.TranslateText("Please contact the salestar Help Desk for assistance.", "MSG_"), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If


        Catch ex As Exception
            Dim tmatch As Match = Regex.Match(ex.Message.ToString, "Could not load file or assembly 'file:.+'\sor one of its dependencies. The system cannot find the file specified.")
            If tmatch.Success Then
                MessageBox.Show("Staff commission module not found", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Opens the tariff commission setup from the same DLL behind the same setting 118 gate. Its
    ''' not-enabled messages are literal English and do not pass through TranslateText as the
    ''' product setup's do.
    ''' </summary>
    Private Sub btTariffCommissionSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTariffCommissionSetup.Click

        Try


            If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing Then
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=118").Length > 0 Then
                    If CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=118")(0)("value")) = True Then
                        Cursor = Cursors.WaitCursor

                        Dim objAssembly As Assembly = Nothing
                        Dim objType As Type = Nothing
                        Dim objForm As Object = Nothing
                        Dim frmName As String = ""

                        UpdateAppConfig(sender)

                        objAssembly = Assembly.LoadFrom("Calritro.View.StaffCommission.dll")
                        objType = objAssembly.GetType("Calritro.View.StaffCommission.frmTariffCommissionSetup")

                        objForm = Activator.CreateInstance(objType)
                        objForm = Activator.CreateInstance(objType)

                        objForm.Com.DealerCode = cSession.DealerCode
                        objForm.Com.Username = cSession.UserName
                        objForm.Com.Password = cSession.Password
                        objForm.Com.EmployeeID = cSession.LogedInEmployeeID

                        objForm.IsTestSystem = IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0).Item("bTestSystem")) = True, False, cSession.CompanyData.Tables("tblCompany").Rows(0).Item("bTestSystem"))

                        If FormLoaded("frmTariffCommissionSetup") Then Exit Sub

                        objForm.StartPosition = FormStartPosition.CenterScreen
                        objForm.SalestarOwner = Me
                        objForm.Show()
                    Else
                        MessageBox.Show("This module has not yet been enabled. " + vbNewLine + "Please contact the salestar Help Desk for assistance.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox.Show("This module has not yet been enabled. " + vbNewLine + "Please contact the salestar Help Desk for assistance.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox.Show("This module has not yet been enabled. " + vbNewLine + "Please contact the salestar Help Desk for assistance.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If


        Catch ex As Exception
            ' As in the product setup handler, only the runtime's English file-not-found message
            ' maps to the short notice.
            Dim tmatch As Match = Regex.Match(ex.Message.ToString, "Could not load file or assembly 'file:.+'\sor one of its dependencies. The system cannot find the file specified.")
            If tmatch.Success Then
                MessageBox.Show("Staff commission module not found", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Finally
            Cursor = Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' Loads frmGPByTariffCategory from the Accounts DLL with no system setting check. Whether it
    ''' opens depends only on the DLL, the type and the FormLoaded result.
    ''' </summary>
    Private Sub cbtnGPByTariffCategoryReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbtnGPByTariffCategoryReport.Click

        Try

            Cursor = Cursors.WaitCursor


            Dim objAssembly As Assembly = Nothing
            Dim objType As Type = Nothing
            Dim objForm As Object = Nothing

            UpdateAppConfig(sender)


            objAssembly = Assembly.LoadFrom("Calritro.View.Accounts.dll")
            objType = objAssembly.GetType("Calritro.View.Accounts.frmGPByTariffCategory")
            objForm = Activator.CreateInstance(objType)


            ' If the window is already open, the newly created instance is dropped unshown, and
            ' Finally resets the cursor.
            If FormLoaded("frmGPByTariffCategory") Then Exit Sub
            objForm.StartPosition = FormStartPosition.CenterScreen

            objForm.Show()

            objForm.SalestarOwner = Me


        Catch ex As Exception
            ' Matches the runtime's missing-file message as the commission handlers do, but names
            ' the GP by tariff category module in the notice.
            Dim tmatch As Match = Regex.Match(ex.Message.ToString, "Could not load file or assembly 'file:.+'\sor one of its dependencies. The system cannot find the file specified.")
            If tmatch.Success Then
                MessageBox.Show("GP by tariff category module not found", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub


End Class
