' Opens the main window's setup and administration forms, one click handler per button, each
' showing a single modeless child form. Nearly every handler follows the same path: set a busy
' cursor, return early if FormLoaded reports the form by name, pass the clicked control to
' mCommon.UpdateAppConfig where called, create the form, assign this window as its SalestarOwner,
' choose a start position, then Show it. Any exception is shown in a message box under the same
' caption, and the cursor is put back afterwards. Two handlers add a precondition: the deals
' button waits on a refresh flag in cSession, and the download button shows its form only if a
' flag handed to the form's constructor comes back True.
Imports System.Drawing.Printing
Imports System.Management
Imports calritro.cardtransaction
Imports Salestar.PDFGenarator
Imports Salestar.Reports
Imports Calritro.View
Imports Calritro.View.Commission
Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports Calritro.View.Repair
Imports Calritro.View.Stock
Imports Calritro.View.StaffCommission
Imports Calritro.View.Utility
Imports Calritro.View.UserControls
Imports BarTender
Imports System.IO.Ports
Imports System.Data.SqlClient
Imports System.Drawing
Imports Spire.Pdf


Partial Public Class frmMain
    Inherits frmBase

    ''' <summary>
    ''' Opens the user group form. Like the password, tariff, system, workstation, deal and target
    ''' handlers, it makes no mCommon.UpdateAppConfig call before creating its form.
    ''' </summary>
    Private Sub btnUserGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserGroup.Click
        Try
            ' The wait cursor is set before the already-open check. Because a Finally block runs
            ' even when Exit Sub leaves the Try, the early return below still gets the cursor
            ' reset to Default.
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            ' The check is keyed by a string, not by the type created on the next line, so the
            ' name and the form class must be changed together or the guard stops matching.
            If FormLoaded("frmUserGroup") Then Exit Sub
            Dim objFrmUserGroup As New frmUserGroup()
            ' SalestarOwner is assigned before Show, so it is already set when the child form
            ' first loads.
            objFrmUserGroup.SalestarOwner = Me
            objFrmUserGroup.StartPosition = FormStartPosition.CenterParent
            ' Show is modeless: the handler returns at once, so the cursor is restored as soon as
            ' the form appears, not when the user closes it.
            objFrmUserGroup.Show()
        Catch ex As Exception
            ' Errors from the constructor, from the property setters or from Show all end up here.
            ' No form is left open when construction fails.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same guard, owner and modeless show as the user group handler, but the form is centred on
    ''' the screen rather than on its parent.
    ''' </summary>
    Private Sub btnChangePassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangePassword.Click
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            ' A failure in this handler is reported to the user. The Finally block still
            ' restores the cursor.
            If FormLoaded("frmChangeUserPassword") Then Exit Sub
            Dim objfrmChangeUserPassword As New frmChangeUserPassword()
            objfrmChangeUserPassword.SalestarOwner = Me
            objfrmChangeUserPassword.StartPosition = FormStartPosition.CenterScreen
            objfrmChangeUserPassword.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Unlike most handlers, FormLoaded is checked before the cursor changes, so the early return
    ''' needs no reset. The busy and normal pointers come from cSession rather than
    ''' Windows.Forms.Cursors.
    ''' </summary>
    Private Sub btnProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProduct.Click
        Try
            If FormLoaded("frmProductSearchNew") Then Exit Sub

            ' The clicked control itself is the argument. The call comes after the open check and
            ' before construction, so reopening an existing form skips it, and if it throws, no
            ' form is built.
            mCommon.UpdateAppConfig(sender)

            Me.Cursor = cSession.BusyMousePointer
            Dim objProductSearch As New frmProductSearchNew()

            objProductSearch.SalestarOwner = Me
            objProductSearch.StartPosition = FormStartPosition.CenterScreen
            ' WindowState is set after construction, so it overrides whatever state the form would
            ' otherwise open in.
            objProductSearch.WindowState = FormWindowState.Normal

            objProductSearch.Show()
            ' This reset covers only the success path. There is no Finally here, so the matching
            ' reset in the Catch is what stops a failure leaving the busy pointer on.
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            ' The pointer is reset before the message box appears, so the user is not shown a busy
            ' cursor while reading the error.
            Me.Cursor = cSession.NormalMousePointer

            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Standard pattern: wait cursor, name check, mCommon.UpdateAppConfig with the clicked button,
    ''' then a modeless form centred on its parent.
    ''' </summary>
    Private Sub btnDepartment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDepartment.Click
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            If FormLoaded("frmProductDepartment") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            Dim objfrmProductDepartment As New frmProductDepartment()
            objfrmProductDepartment.SalestarOwner = Me
            objfrmProductDepartment.StartPosition = FormStartPosition.CenterParent
            objfrmProductDepartment.Show()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as the department handler, for the product category search form.
    ''' </summary>
    Private Sub btnProductCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductCategory.Click
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            If FormLoaded("frmProductCategorySearch") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            Dim objfrmProductCategorySearch As New frmProductCategorySearch()
            objfrmProductCategorySearch.SalestarOwner = Me
            objfrmProductCategorySearch.StartPosition = FormStartPosition.CenterParent
            objfrmProductCategorySearch.Show()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Skips mCommon.UpdateAppConfig and centres the tariff form on the screen. Otherwise it
    ''' follows the Finally-based pattern.
    ''' </summary>
    Private Sub btnTariff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTariff.Click
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            If FormLoaded("frmTariffAdd") Then Exit Sub

            Dim objfrmTariffAdd As New frmTariffAdd()
            objfrmTariffAdd.SalestarOwner = Me
            objfrmTariffAdd.StartPosition = FormStartPosition.CenterScreen

            objfrmTariffAdd.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Same sequence as the department handler. The config update runs only when no product price
    ''' form is already open.
    ''' </summary>
    Private Sub btnProductPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductPrice.Click
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            If FormLoaded("frmProductPrice") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            Dim objfrmProductPrice As New frmProductPrice()
            objfrmProductPrice.SalestarOwner = Me
            objfrmProductPrice.StartPosition = FormStartPosition.CenterParent
            objfrmProductPrice.Show()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Calls mCommon.UpdateAppConfig like the department handler, but centres the matrix form on
    ''' the screen instead of on its parent.
    ''' </summary>
    Private Sub btnProductMatrix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductMatrix.Click
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            If FormLoaded("frmProductMatrix") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            Dim objfrmProductMatrix As New frmProductMatrix()
            objfrmProductMatrix.SalestarOwner = Me
            objfrmProductMatrix.StartPosition = FormStartPosition.CenterScreen
            objfrmProductMatrix.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' The only handler whose form may be created and then not shown, depending on a flag the
    ''' form's constructor receives.
    ''' </summary>
    Private Sub btnProductDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductDownload.Click
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            If FormLoaded("frmSynchronize") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            ' The flag starts False and is read only after the frmSynchronize constructor has been
            ' given it. The form is shown only if the constructor leaves it True, which in Visual
            ' Basic requires that parameter to be ByRef.
            Dim bCanDownload As Boolean = False
            Dim obfrmSynchronize As New frmSynchronize(bCanDownload)
            ' Owner, position and Show are applied only on this branch, so a refused download
            ' never displays a half-set-up form.
            If bCanDownload Then
                obfrmSynchronize.SalestarOwner = Me
                obfrmSynchronize.StartPosition = FormStartPosition.CenterScreen
                obfrmSynchronize.Show()
            Else
                ' This path uses mCommon.MsgBox with an exclamation style rather than
                ' MessageBox.Show. The form object has already been constructed at this point,
                ' even though it is never shown.
                mCommon.MsgBox("Invalid Salestar IP address", MsgBoxStyle.Exclamation, "salestar connect")
                ' Clearing the local drops the only reference this handler holds to the unshown
                ' form.
                obfrmSynchronize = Nothing
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Mirrors the product search handler: the name check comes first, the cSession pointers are
    ''' used, the window is forced to Normal, and there is no Finally, so both the normal path and
    ''' the Catch reset the pointer themselves.
    ''' </summary>
    Private Sub btnSupplier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupplier.Click
        Try
            If FormLoaded("frmSupplierSearchNew") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            Me.Cursor = cSession.BusyMousePointer
            Dim objfrmSupplierSearch As New frmSupplierSearchNew()

            objfrmSupplierSearch.SalestarOwner = Me
            objfrmSupplierSearch.StartPosition = FormStartPosition.CenterScreen
            objfrmSupplierSearch.WindowState = FormWindowState.Normal
            objfrmSupplierSearch.Show()
            ' This success-path reset and the one in the Catch must stay paired, because no
            ' Finally restores the pointer.
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer

            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Standard pattern with the config update, centring the manufacturer form on its parent.
    ''' </summary>
    Private Sub btnManufacturer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnManufacturer.Click
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            If FormLoaded("frmManufacturer") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            Dim objfrmManufacturer As New frmManufacturer()
            objfrmManufacturer.SalestarOwner = Me
            objfrmManufacturer.StartPosition = FormStartPosition.CenterParent
            objfrmManufacturer.Show()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Skips mCommon.UpdateAppConfig and centres the system form on the screen.
    ''' </summary>
    Private Sub btnSystem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSystem.Click
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            If FormLoaded("frmSystem") Then Exit Sub
            Dim objfrmSystem As New frmSystem()
            objfrmSystem.SalestarOwner = Me
            objfrmSystem.StartPosition = FormStartPosition.CenterScreen

            objfrmSystem.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Same shape as the system handler, for the workstation list.
    ''' </summary>
    Private Sub btnWorkStation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWorkStation.Click
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            If FormLoaded("frmWorkstationList") Then Exit Sub
            Dim objfrmWorkstationList As New frmWorkstationList()
            objfrmWorkstationList.SalestarOwner = Me
            objfrmWorkstationList.StartPosition = FormStartPosition.CenterScreen

            objfrmWorkstationList.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Adds a precondition on shared session state before the usual single-instance check.
    ''' </summary>
    Private Sub btnDeal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeal.Click
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor

            ' This guard runs before the name check and before any form is built. While cSession
            ' reports the post-sale refresh as in progress, the only effect is the information
            ' message, and the Finally still resets the cursor after Exit Sub.
            If cSession.bRefreshDataAfterSaleInProgress Then
                mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            If FormLoaded("frmDeals") Then Exit Sub

            ' New without parentheses calls the same parameterless constructor as the other
            ' handlers.
            Dim objfrmDeals As New frmDeals
            objfrmDeals.SalestarOwner = Me
            objfrmDeals.StartPosition = FormStartPosition.CenterParent

            objfrmDeals.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Standard pattern with the config update, for the network form.
    ''' </summary>
    Private Sub btnNetwork_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNetwork.Click
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            If FormLoaded("frmNetwork") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            Dim objfrmNetwork As New frmNetwork()
            objfrmNetwork.SalestarOwner = Me
            objfrmNetwork.StartPosition = FormStartPosition.CenterParent

            objfrmNetwork.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Standard pattern with the config update, for the accelerator search form.
    ''' </summary>
    Private Sub btnAccelerator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccelerator.Click
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            If FormLoaded("frmAcceleratorSearch") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            Dim objfrmAcceleratorSearch As New frmAcceleratorSearch()
            objfrmAcceleratorSearch.SalestarOwner = Me
            objfrmAcceleratorSearch.StartPosition = FormStartPosition.CenterParent

            objfrmAcceleratorSearch.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Standard pattern with the config update, for the volume bonus matrix search form.
    ''' </summary>
    Private Sub btnVolumeBonusMatrix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVolumeBonusMatrix.Click
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            If FormLoaded("frmVolumeBonusMatrixSearch") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            Dim objVolumeBonusMatrixSearch As New frmVolumeBonusMatrixSearch()
            objVolumeBonusMatrixSearch.SalestarOwner = Me
            objVolumeBonusMatrixSearch.StartPosition = FormStartPosition.CenterParent

            objVolumeBonusMatrixSearch.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Standard pattern with the config update, for the dealer source form.
    ''' </summary>
    Private Sub btnDealerSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDealerSource.Click
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            If FormLoaded("frmDealerSource") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            Dim objfrmDealerSource As New frmDealerSource()
            objfrmDealerSource.SalestarOwner = Me
            objfrmDealerSource.StartPosition = FormStartPosition.CenterParent

            objfrmDealerSource.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Standard pattern with the config update, for the customer source form.
    ''' </summary>
    Private Sub btnCustomerSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomerSource.Click
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            If FormLoaded("frmCustomerSource") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            Dim objfrmCustomerSource As New frmCustomerSource()
            objfrmCustomerSource.SalestarOwner = Me
            objfrmCustomerSource.StartPosition = FormStartPosition.CenterParent

            objfrmCustomerSource.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Standard pattern with the config update, for the customer category form.
    ''' </summary>
    Private Sub btnCustomerCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomerCategory.Click
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            If FormLoaded("frmCustomerCategory") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            Dim objfrmCustomerCategory As New frmCustomerCategory()
            objfrmCustomerCategory.SalestarOwner = Me
            objfrmCustomerCategory.StartPosition = FormStartPosition.CenterParent

            objfrmCustomerCategory.Show()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Standard pattern with the config update, for the dealer category form.
    ''' </summary>
    Private Sub btnDealerCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDealerCategory.Click
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            If FormLoaded("frmDealerCategory") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            Dim objfrmDealerCategory As New frmDealerCategory()
            objfrmDealerCategory.SalestarOwner = Me
            objfrmDealerCategory.StartPosition = FormStartPosition.CenterParent

            objfrmDealerCategory.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Standard pattern with the config update, for the account code setup form.
    ''' </summary>
    Private Sub btnAccountcodeSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccountcodeSetup.Click
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            If FormLoaded("frmAccountCodeSetup") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            Dim objfrmAccountCodeSetup As New frmAccountCodeSetup()
            objfrmAccountCodeSetup.SalestarOwner = Me
            objfrmAccountCodeSetup.StartPosition = FormStartPosition.CenterParent

            objfrmAccountCodeSetup.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' The only handler that configures the new form beyond owner and position: it sets a mode
    ''' first.
    ''' </summary>
    Private Sub btnCampaign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCampaign.Click
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            If FormLoaded("frmMarketingCampaign") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            Dim objfrmCampaign As New frmMarketingCampaign()
            ' The mode is set before Show, so the form already holds NewBlank when it loads.
            ' Moving this line after Show would let the form load without it.
            objfrmCampaign.SetMode = frmMarketingCampaign.Mode.NewBlank
            objfrmCampaign.SalestarOwner = Me
            objfrmCampaign.StartPosition = FormStartPosition.CenterParent

            objfrmCampaign.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Standard pattern with the config update, for the delivery method form.
    ''' </summary>
    Private Sub btnDeliveryMethod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeliveryMethod.Click
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            If FormLoaded("frmDeliveryMethod") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            Dim objfrmDeliveryMethod As New frmDeliveryMethod()
            objfrmDeliveryMethod.SalestarOwner = Me
            objfrmDeliveryMethod.StartPosition = FormStartPosition.CenterParent

            objfrmDeliveryMethod.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Standard pattern with the config update, for the replenishing formula search form.
    ''' </summary>
    Private Sub btnReplenishingFormula_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplenishingFormula.Click
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            If FormLoaded("frmReplenishingFormulaSearch") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            Dim objfrmReplenishingSearch As New frmReplenishingFormulaSearch()
            objfrmReplenishingSearch.SalestarOwner = Me
            objfrmReplenishingSearch.StartPosition = FormStartPosition.CenterParent

            objfrmReplenishingSearch.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Skips mCommon.UpdateAppConfig and centres the target form on the screen, like the system and
    ''' workstation handlers.
    ''' </summary>
    Private Sub btnTarget_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTarget.Click
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            If FormLoaded("frmTarget") Then Exit Sub
            Dim objfrmTarget As New frmTarget()
            objfrmTarget.SalestarOwner = Me
            objfrmTarget.StartPosition = FormStartPosition.CenterScreen

            objfrmTarget.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try
    End Sub


#Region "Administration Functions"

    ''' <summary>
    ''' Same Finally-based pattern as the setup handlers above, including the config update after
    ''' the open check.
    ''' </summary>
    Private Sub btnCompanyInformation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCompanyInformation.Click
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            If FormLoaded("frmCompanyInformation") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            Dim objfrmCompanyInformation As New frmCompanyInformation()
            objfrmCompanyInformation.SalestarOwner = Me
            objfrmCompanyInformation.StartPosition = FormStartPosition.CenterParent

            objfrmCompanyInformation.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Standard pattern for the connection import configuration form. If mCommon.UpdateAppConfig
    ''' throws, the error is reported and the form is not opened.
    ''' </summary>
    Private Sub btnConnectionImportConfig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConnectionImportConfig.Click
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            If FormLoaded("frmConnectionImportConfig") Then Exit Sub

            mCommon.UpdateAppConfig(sender)

            Dim objFrmImportConfig As New frmConnectionImportConfig()
            objFrmImportConfig.SalestarOwner = Me
            objFrmImportConfig.StartPosition = FormStartPosition.CenterParent
            ' Modeless show: the handler returns at once, and the Finally resets the cursor while
            ' the import form stays open.
            objFrmImportConfig.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try

    End Sub

#End Region


End Class
