' Handles events on the despatch form: keeping the despatch date after the last account statement
' date, saving the customer received date, opening batch selection and scan dialogs for trackable
' products, and opening the linked sale in the screen for its channel. The handlers share the
' form's despatch tables (dtDespatch, dsDespatch, dtDespatchDetail, dtProduct, dtProductClass) and
' its IDs (iDespatchID, iSaleID, iChannelID, iStockSiteID). Saving the received date has a set
' order: save, take the new ID, reload, rebuild lookups, then choose the mode from the despatch
' status. Option Compare Text makes the string = tests here, such as form-name matching,
' case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmDespatchN
    Inherits frmBase


#Region " Fields "

    ' Tables

    ' Integral Fields

#End Region

#Region " Private "

    ''' <summary>
    ''' Looks for an open form with this name among the forms owned by this form, its CalritroOwner,
    ''' that owner's CalritroOwner and one more level up. The first match is restored and brought to
    ''' front. Each owner in the chain must be a frmBase or the DirectCast throws.
    ''' </summary>
    Private Function FormLoaded(ByVal FormName As String) As Boolean
        'Method to check if a form with the same name as the supplied form name is already loaded.
        Dim frmChild As Form
        Dim frm As Form
        ' Forms owned directly by this form are searched first, and the search stops at the first
        ' name match.
        For Each frmChild In Me.OwnedForms
            If FormName = frmChild.Name Then
                frmChild.WindowState = FormWindowState.Normal
                frmChild.BringToFront()
                Return True
            End If
        Next

        'The code below checks for a loaded form of the same name belonging to the form's CalritroOwner Form and its owners
        If CalritroOwner Is Nothing Then
            ' With no CalritroOwner the walk ends here, so only this form's own owned forms were
            ' searched.
            Return False
        Else
            For Each frmChild In CalritroOwner.OwnedForms
                If FormName = frmChild.Name Then
                    frmChild.WindowState = FormWindowState.Normal
                    frmChild.BringToFront()
                    Return True
                End If
            Next
            ' The owner's CalritroOwner is read through a frmBase cast to reach the second level
            ' of the chain.
            If DirectCast(CalritroOwner, frmBase).CalritroOwner Is Nothing Then
                Return False
            Else
                For Each frm In DirectCast(CalritroOwner, frmBase).CalritroOwner.OwnedForms
                    If FormName = frm.Name Then
                        frm.WindowState = FormWindowState.Normal
                        frm.BringToFront()
                        Return True
                    End If
                Next
                ' The third level is the last one searched, so a matching form owned any higher up
                ' is not found.
                If DirectCast(DirectCast(CalritroOwner, frmBase).CalritroOwner, frmBase).CalritroOwner Is Nothing Then
                    Return False
                Else
                    For Each frm In DirectCast(DirectCast(CalritroOwner, frmBase).CalritroOwner, frmBase).CalritroOwner.OwnedForms
                        If FormName = frm.Name Then
                            frm.WindowState = FormWindowState.Normal
                            frm.BringToFront()
                            Return True
                        End If
                    Next
                    Return False
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Reads SystemSettingID 39 and runs the check only when its Value is False. If
    ''' LastAccountStatementPrintDate is set and falls on or after the despatch date, the date moves
    ''' to the day after the statement. Example: statement 10 Mar and despatch 10 Mar gives a
    ''' despatch date of 11 Mar, with a message.
    ''' </summary>
    Private Sub Check_LastAccountStatementPrintDate()
        Dim rows As DataRow() = cSession.SystemSettings.Tables(0).[Select]("SystemSettingID = 39")
        If rows.Length > 0 Then
            ' A DBNull Value counts as True, so a missing setting skips the date check.
            If IIf(IsDBNull(rows(0)("Value")), True, rows(0)("Value")) = False Then
                ' For a Date, Nothing is DateTime.MinValue, so an unset statement date skips the
                ' check.
                If LastAccountStatementPrintDate <> Nothing Then
                    If LastAccountStatementPrintDate >= dtpDespatchDate.Value.Date Then
                        dtpDespatchDate.Value = LastAccountStatementPrintDate.AddDays(1)
                        mCommon.MsgBox("Despatch date cannot be earlier than the last statement date ( " & Format(LastAccountStatementPrintDate, "dd - MMM - yyyy") & " ).", MsgBoxStyle.Information, "calritro connect")
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The statement-date check runs when the picker loses focus, not on every value change.
    ''' </summary>
    Private Sub dtpDespatchDate_LostFocus(sender As Object, e As EventArgs) Handles dtpDespatchDate.LostFocus
        Check_LastAccountStatementPrintDate()
    End Sub

    Private Sub dtpDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpDespatchDate.ValueChanged

    End Sub

    Private Sub btnCustomerReceived_Click(sender As Object, e As EventArgs) Handles btnCustomerReceived.Click
        ' Status value 1 needs a checked received date that is not Nothing before anything is
        ' saved. Example: status 1 with the date box unchecked gives the message and moves focus
        ' to the date.
        If (Not (cmbCustomerDeliveryStatus.SelectedValue Is Nothing)) AndAlso cmbCustomerDeliveryStatus.SelectedValue = 1 AndAlso Not (dtCustomerReceivedDate.Checked AndAlso dtCustomerReceivedDate.Value <> Nothing) Then
            mCommon.MsgBox("Selected customer delivery status is resolved. You must enter customer received date.", MsgBoxStyle.OkOnly, Nothing)
            dtCustomerReceivedDate.Focus()
        Else
            If dtCustomerReceivedDate.Checked Then
                ' A checked picker holding DateTime.MinValue counts as no date entered.
                If (dtCustomerReceivedDate.Value = DateTime.MinValue) Then
                    MessageBox.Show("Please enter customer received date.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    dtCustomerReceivedDate.Focus()
                Else
                    ' Saving only happens when a despatch row is loaded; otherwise the click does
                    ' nothing further.
                    If Not dtDespatch Is Nothing AndAlso dtDespatch.Rows.Count > 0 Then
                        ' These flags are set and miButton is cleared before Save is called.
                        bUpdateCustomerReceived = True
                        blSaveComplete = True

                        miButton = ""

                        If Save() Then
                            ' A new despatch has no ID before saving, so it is read from the first
                            ' tblDespatch row once Save succeeds.
                            If iDespatchID < 1 Then
                                'Lets load the despatchId after save, as new record is added
                                iDespatchID = dsDespatch.Tables("tblDespatch").Rows(0).Item("DespatchID")
                            End If
                            ' The despatch and sale are reloaded before the lookups are rebuilt,
                            ' and the status used for the mode comes from the reloaded row.
                            LoadDespatchAndSale()

                            PopulateLookups(False)
                            Dim iStatus As Integer = dsDespatch.Tables("tblDespatch").Rows(0).Item("DespatchStatusID")
                            ' Example: a despatch in Created, Modified, Completed or Collected
                            ' status stays editable; any other status switches the form to view
                            ' mode.
                            Select Case iStatus
                                Case lstDespatchStatusType("Created"), lstDespatchStatusType("Modified"), lstDespatchStatusType("Completed"), _
                                     lstDespatchStatusType("Collected")
                                    eMode = enumMode.Edit

                                Case Else
                                    eMode = enumMode.nView
                            End Select

                        End If
                    End If
                End If
            Else
                ' Reached when the received-date picker is unchecked.
                MessageBox.Show("Please enter customer received date.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs after the received date passes validation. A date earlier than the despatch date is
    ''' reset to now and unchecked.
    ''' </summary>
    Private Sub dtCustomerReceivedDate_Validated(sender As Object, e As EventArgs) Handles dtCustomerReceivedDate.Validated
        If dtCustomerReceivedDate.Checked Then
            If dtCustomerReceivedDate.Value = DateTime.MinValue Then
                MessageBox.Show("Please enter customer received date.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                dtCustomerReceivedDate.Focus()
            ElseIf dtpDespatchDate.Value <> DateTime.MinValue Then
                If IsDate(dtpDespatchDate.Value) Then
                    ' Full DateTime values are compared, so on the same day a received time
                    ' earlier than the despatch time also fails.
                    If (dtCustomerReceivedDate.Value < dtpDespatchDate.Value) Then
                        MessageBox.Show("Customer received date should be greater than despatch date.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        dtCustomerReceivedDate.Value = DateTime.Now
                        dtCustomerReceivedDate.Checked = False
                    End If
                Else
                    MessageBox.Show("Please enter despatch date to set the customer received date.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changing the courier refreshes the default weight, and any error is shown in a message box
    ''' instead of being raised.
    ''' </summary>
    Private Sub cmbCourier_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCourier.SelectedIndexChanged
        Try
            SetDefaultWeight()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try
    End Sub


    ''' <summary>
    ''' Opens batch selection for the selected detail line, but only when its despatched and
    ''' disregarded quantities still match the values first loaded. DBNull counts as 0. Example:
    ''' loaded 5 despatched, now 6, gives the save prompt and exits.
    ''' </summary>
    Private Sub btnBatch_Click(sender As Object, e As EventArgs) Handles btnBatch.Click

        Try
            Dim drvSelectedRow As DataRow = GetSelectedProduct(Me.BindingContext, Me.dgvDetails())
            If IsNothing(drvSelectedRow) Then Exit Sub

            Dim iDespatchDetailId As Integer = drvSelectedRow("DespatchDetailID")
            Dim drvOriginal As DataRow() = dtDespatchDetailInitaiallyLoaded.Select("DespatchDetailID =" & iDespatchDetailId, "", DataViewRowState.CurrentRows)
            Dim drvCurrent As DataRow() = dtDespatchDetail.Select("DespatchDetailID =" & iDespatchDetailId, "", DataViewRowState.CurrentRows)
            Dim QtyDesregarded As Integer
            Dim QtyDespatched As Integer
            Dim QtyUpdateDesregarded As Integer
            Dim QtyUpdateDespatched As Integer

            'if despatch details updated in memory table is not equal to originally loaded data  then save them
            If drvOriginal.Length > 0 And drvCurrent.Length > 0 Then
                QtyDespatched = IIf(IsDBNull(drvOriginal(0)("QtyDespatched")), 0, drvOriginal(0)("QtyDespatched"))
                QtyDesregarded = IIf(IsDBNull(drvOriginal(0)("QtyDesregarded")), 0, drvOriginal(0)("QtyDesregarded"))
                QtyUpdateDespatched = IIf(IsDBNull(drvCurrent(0)("QtyDespatched")), 0, drvCurrent(0)("QtyDespatched"))
                QtyUpdateDesregarded = IIf(IsDBNull(drvCurrent(0)("QtyDesregarded")), 0, drvCurrent(0)("QtyDesregarded"))
                If (QtyDespatched <> QtyUpdateDespatched) Or (QtyDesregarded <> QtyUpdateDesregarded) Then
                    mCommon.MsgBox("Save the changes in order to continue with the batch despatch.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
            End If

            ' Rows.Find looks up by dtProduct's primary key, which must be defined on that table.
            Dim drvProduct As DataRow = dtProduct.Rows.Find(drvSelectedRow("ProductID"))

            If Not (IsNothing(drvSelectedRow)) AndAlso Not (IsNothing(drvProduct)) Then

                Dim arrPC As DataRow() = frmDespatchNSimple.FindProductClass(CInt(drvProduct("ProductClassID")), dtProductClass)
                ' Only products whose product class has bTrackable set get the dialog; other
                ' products do nothing.
                If arrPC.Length > 0 AndAlso CBool(arrPC(0)("bTrackable")) = True Then

                    'need to check that this item is trackable 
                    'product class need to find from datatable ProductClass object

                    'then based upon trackable or not assign new value for display batch form.
                    Dim frmSelectBatch As New frmDespatchNBatchSelect(iStockSiteID, drvSelectedRow("ProductID"), iDespatchDetailId, dtDespatchDetail)
                    ' The dialog gets this form as CalritroOwner and the same dtDespatchDetail
                    ' object, so its changes land in this form's detail table.
                    frmSelectBatch.CalritroOwner = Me
                    frmSelectBatch.StartPosition = FormStartPosition.CenterScreen
                    frmSelectBatch.ShowDialog()
                    ' A form shown with ShowDialog is not disposed when it closes, so it is
                    ' disposed here.
                    frmSelectBatch.Dispose()
                End If
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Works like the batch button, but opens the scan dialog and has no check for unsaved quantity
    ''' changes.
    ''' </summary>
    Private Sub btnScanBatch_Click(sender As Object, e As EventArgs) Handles btnScanBatch.Click
        Try
            Dim drvSelectedRow As DataRow = GetSelectedProduct(Me.BindingContext, Me.dgvDetails())
            If IsNothing(drvSelectedRow) Then Exit Sub

            Dim iDespatchDetailId As Integer = drvSelectedRow("DespatchDetailID")
            Dim drvProduct As DataRow = dtProduct.Rows.Find(drvSelectedRow("ProductID"))

            If Not (IsNothing(drvSelectedRow)) AndAlso Not (IsNothing(drvProduct)) Then

                Dim arrPC As DataRow() = frmDespatchNSimple.FindProductClass(CInt(drvProduct("ProductClassID")), dtProductClass)
                If arrPC.Length > 0 AndAlso CBool(arrPC(0)("bTrackable")) = True Then

                    'need to check that this item is trackable 
                    'product class need to find from datatable ProductClass object

                    'then based upon trackable or not assign new value for display batch form.
                    Dim frmScanItem As New frmDespatchNScanItem(iStockSiteID, drvSelectedRow("ProductID"), iDespatchDetailId, dtDespatchDetail)
                    frmScanItem.CalritroOwner = Me
                    frmScanItem.StartPosition = FormStartPosition.CenterScreen
                    frmScanItem.ShowDialog()
                    frmScanItem.Dispose()

                End If
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub


    Private Sub lblSaleReference_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblSaleReference.LinkClicked
        'Opens the sales screen on sale reference click while despatch
        Try

            ' A despatch with no linked sale has iSaleID of 0 or less, and the link does nothing.
            If iSaleID > 0 Then
                ' A sale screen cannot be opened while a sale data refresh is in progress.
                If cSession.bRefreshDataAfterSaleInProgress Then
                    mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
                'Ensures that if one instance of any sale screen is open then another sale 
                'screen cannot be opened when refresh in progress from  summary screen
                If FormLoaded("frmSale") _
                Or FormLoaded("frmRetailNew") _
                Or FormLoaded("frmSaleDistribution") _
                Or FormLoaded("frmSaleExternalCallCentre") _
                Or FormLoaded("frmSaleCallCentre") _
                Or FormLoaded("frmSaleB2B") _
                Or FormLoaded("frmDealsandMatrix") _
                Or FormLoaded("frmSaleBase") _
                Or FormLoaded("frmFulfilmentSales") _
                 Or FormLoaded("frmSaleInternet") Then
                    ' Reached when any listed sale form is already open. The test uses Or rather
                    ' than OrElse, so every name was checked, and each open match was restored and
                    ' brought to front.
                    Exit Sub
                Else
                    'if employee does not have access to any screen field then no need to open the screen.
                    Dim iAccessID As mCommon.SaleScreenRight
                    ' Maps the channel ID to the screen right to check: 7 external call centre, 2
                    ' call centre, 1 retail, 3 B2B, 4 distribution, 6 internet.
                    Select Case iChannelID
                        Case 7
                            iAccessID = mCommon.SaleScreenRight.ExternalCallCentre
                        Case 2
                            iAccessID = mCommon.SaleScreenRight.CallCentre
                        Case 1
                            iAccessID = mCommon.SaleScreenRight.Retail
                        Case 3
                            iAccessID = mCommon.SaleScreenRight.B2B
                        Case 4
                            iAccessID = mCommon.SaleScreenRight.Distribution
                        Case 6
                            iAccessID = mCommon.SaleScreenRight.Internet
                    End Select

                    ' Without the right for the channel, the sale screen is not opened.
                    If mCommon.EmployeeAccessPermited(iAccessID, True) = False Then
                        Exit Sub
                    End If

                    Dim bUseOldRetailScreen As Boolean = False

                    ' Read once here to choose between the old and new retail screens for channel
                    ' 1.
                    bUseOldRetailScreen = mCommon.UseOldRetailScreen()
                    'Determine which sales screen needs to be opened, based on the 

                    'current ChannelID.

                    Dim frmSaleOrder As frmSaleBase

                    Dim frmSaleOldRetail As frmSale

                    Dim frmSaleNewRetail As frmRetailNew

                    ' Channel 1 uses its own variables because its two screens are typed
                    ' separately from frmSaleBase; the other channels all go through frmSaleOrder.
                    Select Case iChannelID

                        '003 - Fulfilment

                        Case 7

                            frmSaleOrder = New frmSaleExternalCallCentre

                            '033 - Inbound TeleSales

                        Case 2

                            frmSaleOrder = New frmSaleCallCentre

                            '002 - B2B

                        Case 3

                            frmSaleOrder = New frmSaleB2B

                            '001 - Distribution

                        Case 4

                            frmSaleOrder = New frmSaleDistribution

                            '004 - Retail
                        Case 1
                            If bUseOldRetailScreen Then
                                frmSaleOldRetail = New frmSale
                            Else
                                frmSaleNewRetail = New frmRetailNew
                            End If
                        Case 6
                            frmSaleOrder = New frmSaleInternet

                    End Select

                    ' Retail screens set the sale through SaleOrderID(True), while the other
                    ' screens use the plain SaleOrderID property.
                    If iChannelID = 1 Then
                        If bUseOldRetailScreen Then
                            frmSaleOldRetail.SaleOrderID(True) = iSaleID
                            ' The sale screen gets this form's CalritroOwner as its owner, not
                            ' this form.
                            frmSaleOldRetail.CalritroOwner = Me.CalritroOwner
                            frmSaleOldRetail.StartPosition = FormStartPosition.CenterParent
                            frmSaleOldRetail.ShowDialog()
                            ' The screen may already be disposed when the dialog returns, so
                            ' Dispose is called only if it is not.
                            If Not frmSaleOldRetail.IsDisposed Then
                                frmSaleOldRetail.Dispose()
                            End If
                        Else
                            frmSaleNewRetail.SaleOrderID(True) = iSaleID
                            frmSaleNewRetail.CalritroOwner = Me.CalritroOwner
                            frmSaleNewRetail.StartPosition = FormStartPosition.CenterParent
                            frmSaleNewRetail.ShowDialog()
                            If Not frmSaleNewRetail.IsDisposed Then
                                frmSaleNewRetail.Dispose()
                            End If
                        End If
                    Else
                        ' Channels other than 1 use the frmSaleBase instance created in the Select
                        ' above.
                        frmSaleOrder.SaleOrderID = iSaleID
                        frmSaleOrder.CalritroOwner = Me.CalritroOwner
                        frmSaleOrder.StartPosition = FormStartPosition.CenterParent
                        frmSaleOrder.ShowDialog()
                        If Not frmSaleOrder.IsDisposed Then
                            frmSaleOrder.Dispose()
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any error while opening the sale is shown in a message box instead of being raised.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try


    End Sub

#End Region

End Class
