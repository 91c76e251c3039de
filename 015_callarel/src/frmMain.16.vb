' These handlers on the main form open the application's feature windows from its buttons, mostly
' following one pattern: show the wait cursor, return early when FormLoaded returns True for the
' target form's name, create the form, set CalritroOwner to this form and a start position, and
' call Show so it opens without blocking. Where a handler uses a Finally block, the cursor is
' restored on every exit path, including the early Exit Sub returns. The two staff commission
' reports are created by reflection from a separately loaded assembly and only when system setting
' 118 is true. The retail return handler picks between two return forms using system setting 67.
' Several handlers also refuse to open anything while cSession.bRefreshDataAfterSaleInProgress is
' set. Option Compare Text makes = and <> string comparisons in this file case-insensitive.
Option Compare Text
Imports System.Text.RegularExpressions
Imports System.Reflection
Imports Calritro.View.Common
Partial Public Class frmMain
    Inherits frmBase


    Private Sub btnStaffCommissionSummeryReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStaffCommissionSummeryReport.Click
        Try
            ' The module is enabled only when all three tests pass: the settings table exists, a
            ' row with SystemSettingID 118 exists, and its value converts to True. AndAlso stops
            ' at the first failed test, so a missing row never reaches the (0) index. A DBNull
            ' value makes Convert.ToBoolean throw InvalidCastException, and the Catch block below
            ' shows that message.
            If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=118").Length > 0 AndAlso Convert.ToBoolean(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=118")(0)("value")) Then

                ' The wait cursor is set only in the enabled branch, but the Finally block resets
                ' it on both branches.
                Me.Cursor = Cursors.WaitCursor

                Dim objAssembly As System.Reflection.Assembly = Nothing
                Dim objType As System.Type = Nothing
                Dim obj As Object = Nothing
                Dim sUnlockKey As String = ""

                ' The clicked button is passed in before the assembly load, so this call still
                ' runs when the load then fails.
                mCommon.UpdateAppConfig(sender)
                ' Assembly.LoadFrom resolves a relative path against the process's current
                ' directory. A missing file throws an exception whose message the Catch block
                ' recognises.
                objAssembly = System.Reflection.Assembly.LoadFrom("Calritro.View.StaffCommission.dll")
                ' Assembly.GetType with only a name returns Nothing when the type is absent.
                ' Activator.CreateInstance then throws, and the raw message is shown.
                objType = objAssembly.GetType("Calritro.View.StaffCommission.frmStaffCommissionSummaryReport")
                obj = Activator.CreateInstance(objType)

                ' obj is typed Object, so the members set below are bound late at run time. A
                ' member the loaded form does not have raises an exception at that point instead
                ' of failing the build.
                obj = Activator.CreateInstance(objType)
                obj.Com.DealerCode = cSession.DealerCode
                obj.Com.Username = cSession.UserName
                obj.Com.Password = cSession.Password
                obj.Com.EmployeeID = cSession.LogedInEmployeeID
                ' A DBNull bTestSystem becomes False; otherwise the stored value is passed
                ' through. IIf evaluates both branches before choosing, and Rows(0) throws when
                ' tblCompany has no rows.
                obj.IsTestSystem = IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0)("bTestSystem")), False, cSession.CompanyData.Tables("tblCompany").Rows(0)("bTestSystem"))
                ' This check runs after the instance is created and its credentials are set. When
                ' it returns True, that instance is never shown and the handler leaves through
                ' Finally.
                If FormLoaded("frmStaffCommissionSummaryReport") = True Then Exit Sub
                obj.StartPosition = FormStartPosition.CenterScreen
                obj.CalritroOwner = Me

                obj.Show()

            Else
                ' Shown both when setting 118 is missing and when it is false.
                MessageBox.Show("This module has not yet been enabled. " & vbCrLf & _
                               "Please contact the calritro Help Desk for assistance.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Exit Sub
        Catch ex As Exception
            Dim rex As Match = Regex.Match(ex.Message.ToString(), "Could not load file or assembly 'file:.+'\sor one of its dependencies. The system cannot find the file specified.")
            If rex.Success = True Then
                MessageBox.Show("Staff commission module not found", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' This handler repeats the summary report handler step for step, differing only in the type
    ''' name and the FormLoaded name. Changes to either handler usually belong in both.
    ''' </summary>
    Private Sub btnStaffCommissionEmployeeDetailReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStaffCommissionEmployeeDetailReport.Click
        Try
            If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=118").Length > 0 AndAlso Convert.ToBoolean(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=118")(0)("value")) Then

                Me.Cursor = Cursors.WaitCursor

                Dim objAssembly As System.Reflection.Assembly = Nothing
                Dim objType As System.Type = Nothing
                Dim obj As Object = Nothing
                Dim sUnlockKey As String = ""

                mCommon.UpdateAppConfig(sender)
                objAssembly = System.Reflection.Assembly.LoadFrom("Calritro.View.StaffCommission.dll")
                objType = objAssembly.GetType("Calritro.View.StaffCommission.frmStaffCommissionEmployeeDetailReport")
                obj = Activator.CreateInstance(objType)
                obj = Activator.CreateInstance(objType)
                obj.Com.DealerCode = cSession.DealerCode
                obj.Com.Username = cSession.UserName
                obj.Com.Password = cSession.Password
                obj.Com.EmployeeID = cSession.LogedInEmployeeID
                ' Same DBNull-to-False rule as the summary report. An empty tblCompany throws here
                ' and is reported by the Catch block.
                obj.IsTestSystem = IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0)("bTestSystem")), False, cSession.CompanyData.Tables("tblCompany").Rows(0)("bTestSystem"))
                If FormLoaded("frmStaffCommissionEmployeeDetailReport") = True Then Exit Sub
                obj.StartPosition = FormStartPosition.CenterScreen
                obj.CalritroOwner = Me
                obj.Show()

            Else
                MessageBox.Show("This module has not yet been enabled. " & vbCrLf & _
                               "Please contact the calritro Help Desk for assistance.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Exit Sub
        Catch ex As Exception
            ' Only a missing-assembly message is replaced with the short text; any other failure,
            ' such as a missing type or member, shows ex.Message as is.
            Dim rex As Match = Regex.Match(ex.Message.ToString(), "Could not load file or assembly 'file:.+'\sor one of its dependencies. The system cannot find the file specified.")
            If rex.Success = True Then
                MessageBox.Show("Staff commission module not found", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the report handlers, UpdateAppConfig is called only after the already-loaded check
    ''' passes, so it is skipped when the form is open.
    ''' </summary>
    Private Sub btnSelfbillSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelfbillSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            ' The name checked here differs in letter case from the class created below. Option
            ' Compare Text covers = and <> only in this file, not any comparison done inside
            ' FormLoaded.
            If FormLoaded("frmSelfBillSearch") = True Then Exit Sub

            mCommon.UpdateAppConfig(sender)
            Dim SO As New frmSelfbillSearch
            SO.CalritroOwner = Me
            SO.StartPosition = FormStartPosition.CenterScreen
            SO.Show()
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally

            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' This handler has no Try block, so an exception from the settings lookup or from a form
    ''' constructor leaves the handler unhandled, and the cursor is never changed.
    ''' </summary>
    Private Sub btnRetailConsumerReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRetailConsumerReturn.Click
        ' Stays False when setting 67 has no row, which sends the click to the plain frmSaleReturn
        ' branch.
        Dim IsConsumerReturnEnabled As Boolean

        ' Unlike the setting 118 check, this does not first test whether tblSystemSetting is
        ' Nothing.
        If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=67").Length > 0 Then
            Dim dvConsumerReturnSetting As DataRow = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=67")(0)
            ' Only a value that trims to "TRUE" enables consumer returns. For example, " true "
            ' gives True, while "1", "yes" or DBNull give False.
            IsConsumerReturnEnabled = IIf((IsDBNull(dvConsumerReturnSetting("Value"))) OrElse (CStr(dvConsumerReturnSetting("Value")).Trim().ToUpper() <> "TRUE"), False, True)
        End If

        ' Any open sale form blocks a return. Or, unlike OrElse, evaluates every FormLoaded call
        ' even after one returns True.
        If FormLoaded("frmSale") = True Or FormLoaded("frmSaleExternalCallCentre") = True Or FormLoaded("frmSaleCallCentre") = True Or FormLoaded("frmSaleB2B") = True Or FormLoaded("frmSaleBase") = True Or FormLoaded("frmFulfilmentSales") = True Or FormLoaded("frmSaleFulfillment") = True Or FormLoaded("frmSaleInternet") = True Or FormLoaded("frmRetailNew") = True Then Exit Sub
        ' With a tabbed main window, retail and sale forms hosted in tabs are checked as well.
        If cSession.isTabbedMain <> 0 AndAlso (FormLoadedInTabbed("frmRetailNew") Or FormLoadedInTabbed("frmSale")) Then Exit Sub
        If IsConsumerReturnEnabled Then
            ' The refresh check comes before the already-loaded checks, so the message appears
            ' even when the return form is already open.
            If cSession.bRefreshDataAfterSaleInProgress Then mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect") : Exit Sub
            If FormLoaded("frmConsumerReturn") = True Then Exit Sub
            ' Application.OpenForms is indexed by the form's Name and yields Nothing when no form
            ' matches. A match is restored from minimised and brought forward instead of opening a
            ' consumer return.
            If (System.Windows.Forms.Application.OpenForms.Count > 0 AndAlso Not IsNothing(Application.OpenForms("frmSaleReturnForChannel"))) Then
                System.Windows.Forms.Application.OpenForms("frmSaleReturnForChannel").WindowState = FormWindowState.Normal
                System.Windows.Forms.Application.OpenForms("frmSaleReturnForChannel").BringToFront()
                Exit Sub
            End If
            ' Both return forms require a default location, and the message text comes from the
            ' resource string table.
            If IsDefaultLocationExist() = False Then mCommon.MsgBox(mCommon.GetResourceString("frmSaleReturn_DefaultLocationValidation"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "calritro connect") : Exit Sub

            Dim SO As New frmConsumerReturn(True)
            SO.CalritroOwner = Me
            SO.StartPosition = FormStartPosition.CenterScreen
            SO.Show()
        Else
            If cSession.bRefreshDataAfterSaleInProgress Then mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect") : Exit Sub
            If FormLoaded("frmSaleReturn") = True Then Exit Sub

            If IsDefaultLocationExist() = False Then mCommon.MsgBox(mCommon.GetResourceString("frmSaleReturn_DefaultLocationValidation"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "calritro connect") : Exit Sub

            Dim SO As New frmSaleReturn
            SO.CalritroOwner = Me
            ' Set before Show so the form has it when it first loads.
            SO.bReturnableSalesOnly = True
            SO.StartPosition = FormStartPosition.CenterScreen
            SO.Show()
        End If
    End Sub

    Private Sub btnDealerReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDealerReturn.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            ' The already-loaded check runs after the wait cursor is set, and Exit Sub still
            ' passes through Finally to reset it.
            If FormLoaded("frmDealerReturn") = True Then Exit Sub

            Dim SO As New frmDealerReturn
            SO.CalritroOwner = Me
            SO.StartPosition = FormStartPosition.CenterScreen
            SO.Show()

            Exit Sub
        Catch ex As Exception

            ' A failure here ends the click without any message; only the cursor reset in Finally
            ' runs.
            Exit Sub
        Finally

            Me.Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub btnDealerReturnReceive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDealerReturnReceive.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' While sales data is refreshing, the message is shown and nothing opens, and Finally
            ' still restores the cursor.
            If cSession.bRefreshDataAfterSaleInProgress Then mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect") : Exit Sub
            If FormLoaded("frmDealerReturnReceiveNew") = True Then Exit Sub
            ' Called only after both early-exit checks pass.
            mCommon.UpdateAppConfig(sender)
            Dim SO As New frmDealerReturnReceiveNew
            SO.CalritroOwner = Me
            SO.StartPosition = FormStartPosition.CenterParent
            SO.Show()

            Exit Sub
        Catch ex As Exception

            Exit Sub
        Finally

            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnStockTracker_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStockTracker.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            If FormLoaded("frmStockTracker") = True Then Exit Sub

            Dim SO As New frmStockTracker
            SO.CalritroOwner = Me
            SO.StartPosition = FormStartPosition.CenterScreen
            SO.Show()

            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnStockTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStockTransfer.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If cSession.bRefreshDataAfterSaleInProgress Then mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect") : Exit Sub
            If FormLoaded("frmStockTransfer") = True Then Exit Sub

            Dim SO As New frmStockTransfer
            SO.CalritroOwner = Me
            ' No StartPosition is set, so the form keeps the position defined in its own designer.
            SO.Show()
            Exit Sub

        Catch ex As Exception
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnDespatchOLD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDespatchOLD.Click
        Try
            ' The already-loaded check runs before the wait cursor is set, so an early return
            ' never changes the cursor.
            If FormLoaded("frmDespatchN") = True Then Exit Sub

            Me.Cursor = Cursors.WaitCursor

            Dim SO As New frmDespatchN
            SO.CalritroOwner = Me
            SO.Show()

            Exit Sub
        Catch ex As Exception
            Exit Sub
        Finally

            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnHOReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHOReturn.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            If FormLoaded("frmHeadOfficeReturn") = True Then Exit Sub

            ' Opens without setting StartPosition, like the other head office and transfer forms
            ' in this file.
            Dim SO As New frmHeadOfficeReturn
            SO.CalritroOwner = Me
            SO.Show()

            Exit Sub
        Catch ex As Exception
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub btnHOReturnReceive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHOReturnReceive.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            If FormLoaded("frmStockReturnGRN") = True Then Exit Sub

            Dim SO As New frmStockReturnGRN
            SO.CalritroOwner = Me
            SO.Show()

            Exit Sub
        Catch ex As Exception
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnStockInternalTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStockInternalTransfer.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            If FormLoaded("frmInternalTransfer") = True Then Exit Sub

            Dim SO As New frmInternalTransfer
            SO.CalritroOwner = Me
            SO.StartPosition = FormStartPosition.CenterScreen
            SO.Show()

            Exit Sub
        Catch ex As Exception
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnStockDiscrepancy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStockDiscrepancy.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Same pattern as the stock take and overview handlers: check, create, set the owner,
            ' centre, show.
            If FormLoaded("frmStockDiscrepancy") = True Then Exit Sub

            Dim SO As New frmStockDiscrepancy
            SO.CalritroOwner = Me
            SO.StartPosition = FormStartPosition.CenterScreen
            SO.Show()

            Exit Sub
        Catch ex As Exception
            Exit Sub
        Finally

            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnDiscrepancyOverview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDiscrepancyOverview.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If FormLoaded("frmStockDiscrepancyOverView") = True Then Exit Sub

            Dim SO As New frmStockDiscrepancyOverView
            SO.CalritroOwner = Me
            SO.StartPosition = FormStartPosition.CenterScreen
            SO.Show()

            Exit Sub
        Catch ex As Exception
            Exit Sub
        Finally

            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnStockTake_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStockTake.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            If FormLoaded("frmStockTake") = True Then Exit Sub

            Dim SO As New frmStockTake
            SO.CalritroOwner = Me
            SO.StartPosition = FormStartPosition.CenterScreen
            SO.Show()

            Exit Sub
        Catch ex As Exception
            Exit Sub
        Finally

            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnImportDespatchDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportDespatchDetails.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            ' UpdateAppConfig runs only after the already-loaded check passes. Failures show
            ' ex.Message with an error icon, unlike the silent handlers.
            If FormLoaded("frmImportDespatchDetails") = True Then Exit Sub
            mCommon.UpdateAppConfig(sender)
            Dim SO As New frmImportDespatchDetails
            SO.CalritroOwner = Me
            SO.StartPosition = FormStartPosition.CenterParent
            SO.Show()

            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally

            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnStockInventory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStockInventory.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            ' The refresh message here reads "Refreshing data" rather than "Refreshing sales
            ' data", but the same session flag blocks the form.
            If cSession.bRefreshDataAfterSaleInProgress Then mCommon.MsgBox("Refreshing data, please wait", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect") : Exit Sub
            If FormLoaded("frmStockInventory") = True Then Exit Sub

            Dim SO As New frmStockInventory
            SO.CalritroOwner = Me
            SO.StartPosition = FormStartPosition.CenterScreen
            SO.Show()

            Exit Sub
        Catch ex As Exception

            Exit Sub
        Finally

            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnStockForcast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStockForcast.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            ' A failure after this point is dropped without a message, and Finally resets the
            ' cursor.
            If FormLoaded("frmStockForcast") = True Then Exit Sub

            Dim SO As New frmStockForcast
            SO.CalritroOwner = Me
            SO.StartPosition = FormStartPosition.CenterScreen
            SO.Show()

            Exit Sub
        Catch ex As Exception

            Exit Sub
        Finally

            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
