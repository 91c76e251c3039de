' Lets a user open sale orders from the campaign screen's sales history grid, start a new sale for
' the current prospect, set call-back times and save before closing. The grid click and the
' new-sale command follow the same pattern: a series of guards that exit early, then a choice of
' sale form by channel, then showing that form. Both paths refuse to run while a sales refresh is
' in progress or while any sale screen is already open somewhere up the owner chain, as found by
' FormLoaded. The edit handlers set bUserEdited, which the save-and-close button reads to decide
' whether to offer saving. Option Compare Text also makes the Select Case on sender names
' case-insensitive.
Option Compare Text

Imports callarel.Common
Imports Calritro.View.Common

Partial Public Class frmProcessCampaign
    Inherits callarel.frmBase

    ''' <summary>
    ''' Opens the sale order behind a clicked SaleOrderRef cell. Every guard exits without opening
    ''' anything: null key cells, viewing rights, channel site permission, refresh in progress, or
    ''' another sale screen already open. Retail and most channels open a modeless screen.
    ''' Fulfilment opens a modal details form that is disposed afterwards. Cash-buy orders open
    ''' nothing.
    ''' </summary>
    Private Sub dgvSalesHistory_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvSalesHistory.CellContentClick
        Try
            ' Clicks on the column header give a row index of -1, which cannot be used to index
            ' Rows.
            If e.RowIndex = -1 Then Exit Sub
            If Not dgvSalesHistory Is Nothing AndAlso dgvSalesHistory.Rows.Count > 0 Then
                If dgvSalesHistory.Columns(e.ColumnIndex).Name = "SaleOrderRef" Then
                    Dim iSaleCustomerID As Integer
                    Dim iSaleOperationID As Integer
                    Dim iSaleOrderID As Integer

                    ' A row with any of these four cells null cannot be opened, so it ends here
                    ' before the conversions below, which would throw on DBNull.
                    If IsDBNull(dgvSalesHistory.Rows(e.RowIndex).Cells("SaleOrderID").Value) Then Exit Sub
                    If IsDBNull(dgvSalesHistory.Rows(e.RowIndex).Cells("ChannelID").Value) Then Exit Sub
                    If IsDBNull(dgvSalesHistory.Rows(e.RowIndex).Cells("SaleOrderTypeID").Value) Then Exit Sub
                    If IsDBNull(dgvSalesHistory.Rows(e.RowIndex).Cells("SaleEmployeeID").Value) Then Exit Sub

                    Dim iChannelID As mCommon.SaleOrderChannel = dgvSalesHistory.Rows(e.RowIndex).Cells("ChannelID").Value

                    iSaleOrderID = dgvSalesHistory.Rows(e.RowIndex).Cells("SaleOrderID").Value
                    iSaleOperationID = dgvSalesHistory.Rows(e.RowIndex).Cells("SaleOrderTypeID").Value
                    ' Despite the variable's name, this holds the sale's employee, which the
                    ' viewing check below compares with the logged-in employee.
                    iSaleCustomerID = dgvSalesHistory.Rows(e.RowIndex).Cells("SaleEmployeeID").Value

                    ' Without bAllowToViewing a user may only open their own sales. For example, a
                    ' row with employee 12 viewed by employee 7 gets the message and stops.
                    If bAllowToViewing = False AndAlso iSaleCustomerID <> Calritro.View.Common.cSession.LogedInEmployeeID Then
                        mCommon.MsgBox("No permission to view this sale order.", MsgBoxStyle.Information, "calritro connect")
                        Exit Sub
                    End If

                    ' A denied channel ends here without a message; CheckChannelSitePermission
                    ' shows one only when its own call fails.
                    If CheckChannelSitePermission(iChannelID) = False Then
                        Exit Sub
                    End If

                    If Calritro.View.Common.cSession.bRefreshDataAfterSaleInProgress = True Then
                        mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "calritro connect")
                        Exit Sub
                    End If

                    ' Or evaluates every FormLoaded call, not just until the first match. If any
                    ' listed sale screen is open, the click is ignored silently, so only one sale
                    ' screen is open at a time.
                    If FormLoaded("frmSale") Or FormLoaded("frmRetailNew") Or FormLoaded("frmSaleDistribution") Or FormLoaded("frmSaleExternalCallCentre") Or FormLoaded("frmSaleCallCentre") Or FormLoaded("frmSaleB2B") Or FormLoaded("frmDealsandMatrix") Or FormLoaded("frmSaleBase") Or FormLoaded("frmFulfilmentSales") Or FormLoaded("frmSale") Or FormLoaded("frmSaleInternet") Then
                        Exit Sub
                    End If

                    ' Cash-buy orders take no action when clicked.
                    If iSaleOperationID = mCommon.SaleOperationType.CashBuy Then

                    Else

                        Dim SaleScreen As mCommon.SaleScreenRight

                        ' Maps the order's channel to the screen right that EmployeeAccessPermited
                        ' checks next.
                        Select Case iChannelID
                            Case mCommon.SaleOrderChannel.ExternalCallCentre
                                SaleScreen = mCommon.SaleScreenRight.ExternalCallCentre
                            Case mCommon.SaleOrderChannel.CallCentre
                                SaleScreen = mCommon.SaleScreenRight.CallCentre
                            Case mCommon.SaleOrderChannel.Retail
                                SaleScreen = mCommon.SaleScreenRight.Retail
                            Case mCommon.SaleOrderChannel.B2B
                                SaleScreen = mCommon.SaleScreenRight.B2B
                            Case mCommon.SaleOrderChannel.Distribution
                                SaleScreen = mCommon.SaleScreenRight.Distribution
                            Case mCommon.SaleOrderChannel.FulFillment
                                SaleScreen = mCommon.SaleScreenRight.Fulfillment
                            Case mCommon.SaleOrderChannel.Internet
                                SaleScreen = mCommon.SaleScreenRight.Internet
                        End Select

                        If Not EmployeeAccessPermited(SaleScreen, True) Then
                            Exit Sub
                        End If

                        Dim bUseOldRetailSaleScreen As Boolean = False

                        ' Chooses between the older frmSale and frmRetailNew, and only matters for
                        ' retail orders.
                        bUseOldRetailSaleScreen = UseOldRetailScreen()

                        Dim frmBaseScreen As frmSaleBase
                        Dim frmRetailSale As frmSale
                        Dim frmRetailSaleV2012 As frmRetailNew

                        ' Creates the screen for the channel. Retail fills one of the two retail
                        ' variables and the other channels fill frmBaseScreen. Fulfilment is
                        ' handled separately below with its own details form.
                        Select Case iChannelID
                            Case mCommon.SaleOrderChannel.ExternalCallCentre
                                frmBaseScreen = New frmSaleExternalCallCentre
                            Case mCommon.SaleOrderChannel.CallCentre
                                frmBaseScreen = New frmSaleCallCentre(cmbPhoneNumber.Text)
                            Case mCommon.SaleOrderChannel.B2B
                                frmBaseScreen = New frmSaleB2B
                            Case mCommon.SaleOrderChannel.Distribution
                                frmBaseScreen = New frmSaleDistribution
                            Case mCommon.SaleOrderChannel.Retail
                                If bUseOldRetailSaleScreen Then
                                    frmRetailSale = New frmSale
                                Else
                                    frmRetailSaleV2012 = New frmRetailNew
                                End If
                            Case mCommon.SaleOrderChannel.Internet
                                frmBaseScreen = New frmSaleInternet
                        End Select

                        ' Retail and base-channel screens are shown modeless with this form's
                        ' CalritroOwner as their owner, so control returns here at once.
                        If iChannelID = mCommon.SaleOrderChannel.Retail Then
                            If bUseOldRetailSaleScreen Then
                                frmRetailSale.SaleOrderID = iSaleOrderID
                                frmRetailSale.CalritroOwner = Me.CalritroOwner
                                frmRetailSale.StartPosition = FormStartPosition.CenterParent
                                frmRetailSale.Show()
                            Else
                                frmRetailSaleV2012.SaleOrderID = iSaleOrderID
                                frmRetailSaleV2012.CalritroOwner = Me.CalritroOwner
                                frmRetailSaleV2012.StartPosition = FormStartPosition.CenterParent
                                frmRetailSaleV2012.Show()
                            End If

                        ElseIf iChannelID = mCommon.SaleOrderChannel.FulFillment Then
                            ' The fulfilment details form is modal and owned by this form. It is
                            ' disposed after it closes because a form shown with ShowDialog is not
                            ' disposed on closing.
                            Dim FfmtOrderDetail As New frmFulfilmentOrderDetails
                            FfmtOrderDetail.CalritroOwner = Me
                            FfmtOrderDetail.SaleOrderID = iSaleOrderID
                            FfmtOrderDetail.StartPosition = FormStartPosition.CenterScreen
                            FfmtOrderDetail.ShowDialog()
                            FfmtOrderDetail.Dispose()
                        Else
                            frmBaseScreen.SaleOrderID = iSaleOrderID
                            frmBaseScreen.CalritroOwner = Me.CalritroOwner
                            frmBaseScreen.StartPosition = FormStartPosition.CenterParent
                            frmBaseScreen.Show()
                        End If

                    End If


                End If
            End If
        Catch ex As Exception
            ' Any failure in the steps above ends the click with an error box and leaves no screen
            ' open.
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Looks for an open form by its Name among forms owned by this screen and up to three
    ''' CalritroOwner levels above it. Option Compare Text makes the name match case-insensitive.
    ''' Any exception while walking the owner chain is reported as not loaded.
    ''' </summary>
    Private Function FormLoaded(ByVal FormName As String) As Boolean
        Dim frm As Form
        Try

            For Each frm In Me.OwnedForms
                If FormName = frm.Name Then Return True
            Next

            For Each frm In Me.CalritroOwner.OwnedForms
                If FormName = frm.Name Then Return True
            Next

            ' Each further level is reached by casting the previous owner to frmBase to read its
            ' CalritroOwner. The Nothing test stops the walk where the chain ends.
            If Not DirectCast(Me.CalritroOwner, frmBase).CalritroOwner Is Nothing Then
                For Each frm In DirectCast(Me.CalritroOwner, frmBase).CalritroOwner.OwnedForms
                    If FormName = frm.Name Then Return True
                Next
            End If

            If Not DirectCast(DirectCast(Me.CalritroOwner, frmBase).CalritroOwner, frmBase).CalritroOwner Is Nothing Then
                For Each frm In DirectCast(DirectCast(Me.CalritroOwner, frmBase).CalritroOwner, frmBase).CalritroOwner.OwnedForms
                    If FormName = frm.Name Then Return True
                Next
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Asks the web service for this channel's settings at the logged-in site and dealer, and
    ''' permits the channel only if the first table holds at least one active row. A missing dataset
    ''' or table gives False. A failed call, including a dataset with no tables, shows the error and
    ''' also gives False.
    ''' </summary>
    Private Function CheckChannelSitePermission(ByVal ChannelID As Integer) As Boolean
        Try
            Dim dsResults As DataSet = oWS.SiteChannelList(cSession.LogedInSiteID, ChannelID, cSession.DealerCode)

            If dsResults Is Nothing Then
                Return False
            ElseIf dsResults.Tables(0) Is Nothing Then
                Return False
            ElseIf dsResults.Tables(0).Select("bActive = True").Length > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Ticking defaults the "after" time to one hour from now, stored as hours.minutes. Unticking
    ''' disables the field and zeroes it. Either way the call counts as edited.
    ''' </summary>
    Private Sub chkCallBackAfterTime_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkCallBackAfterTime.CheckedChanged
        Try
            If chkCallBackAfterTime.Checked Then
                Dim dtime As Decimal
                dtime = Decimal.Zero
                ' Minutes are divided by 100 so they fill the two decimal places rather than being
                ' a fraction of an hour. At 14:35 this gives 15 + 0.35 = 15.35.
                dtime = CDec(Date.Now.Hour() + 1) + CDec(Date.Now.Minute()) / 100D
                ' After 23:00 the hour rolls past 23. For example, 23:10 gives 24.10, which is
                ' capped to 23.59 so the time stays within the same day.
                If Convert.ToDouble(dtime) > 23.59 Then
                    dtime = 23.59D
                End If
                NumCallBAckAfter.Enabled = True
                ' NumericUpDown throws if the value lies outside its Minimum and Maximum. That
                ' error would be reported by the Catch below.
                NumCallBAckAfter.Value = dtime
            Else
                NumCallBAckAfter.Enabled = False
                NumCallBAckAfter.Value = Decimal.Zero
            End If
            bUserEdited = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the "after" time but two hours ahead: 14:35 gives 16.35, and any time from 22:00 on
    ''' gives 24.xx or more, capped to 23.59.
    ''' </summary>
    Private Sub chkCallBackBeforeTime_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkCallBackBeforeTime.CheckedChanged
        Try
            If chkCallBackBeforeTime.Checked Then
                Dim dtime As Decimal
                dtime = Decimal.Zero
                ' The hour offset here is 2, so the "before" default is one hour later than the
                ' "after" default set at the same moment.
                dtime = CDec(Date.Now.Hour() + 2) + CDec(Date.Now.Minute()) / 100D
                If Convert.ToDouble(dtime) > 23.59 Then
                    dtime = 23.59D
                End If
                NumCallBackBefore.Enabled = True
                NumCallBackBefore.Value = dtime
            Else
                NumCallBackBefore.Enabled = False
                NumCallBackBefore.Value = Decimal.Zero
            End If
            bUserEdited = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Ties the "after" time checkbox to the date. A checked picker set to today ticks it, which
    ''' runs its handler and fills a default time. Any other date, or an unchecked picker, unticks
    ''' it, which disables and zeroes the time. CheckedChanged fires only when the value actually
    ''' changes, so re-setting the same state does nothing.
    ''' </summary>
    Private Sub dtpCallBackAfterDate_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dtpCallBackAfterDate.ValueChanged
        Try
            bUserEdited = True
            If dtpCallBackAfterDate.Checked Then
                ' Both sides are built at midnight, so only the calendar day is compared and the
                ' picker's time of day is ignored.
                If New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, 0, 0, 0) = New Date(dtpCallBackAfterDate.Value.Year, dtpCallBackAfterDate.Value.Month, dtpCallBackAfterDate.Value.Day) Then
                    chkCallBackAfterTime.Checked = True
                Else
                    chkCallBackAfterTime.Checked = False
                End If
            Else
                chkCallBackAfterTime.Checked = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the "after" date handler for the "before" date and its time checkbox.
    ''' </summary>
    Private Sub dtpCallBackBeforeDate_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dtpCallBackBeforeDate.ValueChanged
        Try
            bUserEdited = True
            If dtpCallBackBeforeDate.Checked Then
                If New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, 0, 0, 0) = New Date(dtpCallBackBeforeDate.Value.Year, dtpCallBackBeforeDate.Value.Month, dtpCallBackBeforeDate.Value.Day) Then
                    chkCallBackBeforeTime.Checked = True
                Else
                    chkCallBackBeforeTime.Checked = False
                End If
            Else
                chkCallBackBeforeTime.Checked = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the call as edited so save-and-close offers to save it.
    ''' </summary>
    Private Sub txtVoiceRecordingPath_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtVoiceRecordingPath.TextChanged
        Try
            bUserEdited = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the call as edited so save-and-close offers to save it.
    ''' </summary>
    Private Sub txtNotes_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtNotes.TextChanged
        Try
            bUserEdited = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The save prompt appears only when there is a prospect list with rows and something was
    ''' edited. Answering No closes without saving. Answering Yes requires a call result and valid
    ''' call-back times, then saves and closes. A failed check leaves the form open.
    ''' </summary>
    Private Sub btnSaveNClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveNClose.Click
        Try
            If Not dtCampaignProspectList Is Nothing AndAlso dtCampaignProspectList.Rows.Count > 0 Then
                If bUserEdited Then
                    If mCommon.MsgBox("Current call details have not been saved. Do you want to save the changes?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                        ' A SelectedValue of 0 means no result is chosen. If SelectedValue is
                        ' Nothing, this check is skipped and validation continues.
                        If Not cmbCallResult Is Nothing AndAlso Not cmbCallResult.SelectedValue Is Nothing Then
                            If cmbCallResult.SelectedValue = 0 Then
                                mCommon.MsgBox("Please select a call result for current call.", MsgBoxStyle.Information, "calritro connect")
                                Exit Sub
                            End If
                        End If

                        ' SetCallData runs before Save, so the values from the screen are gathered
                        ' before they are stored.
                        If ValidateCallBackTimes() Then
                            SetCallData()
                            Me.Save()
                        Else
                            Exit Sub
                        End If
                    Else
                    End If
                Else
                End If
            End If
            ' Reached with no prospects, no edits, a No answer, or a completed save. An exception
            ' from Save skips this line, so the form stays open.
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Starts a new sale for the current prospect from the New Sale split button or its channel
    ''' menu items. It needs a Sold call result to be set up, a prospect ID, no refresh in progress,
    ''' no sale screen already open, a valid sender and a default location. It then finds or creates
    ''' the customer, opens the chosen channel's sale screen as a modal dialog, and disposes it
    ''' afterwards.
    ''' </summary>
    Private Sub DisplaySaleScreen(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tssbNewSale.ButtonClick, tsmiCallCentre.Click, tsmiB2B.Click, tsmiRetail.Click, tsmiDistribution.Click
        Try

            If Not ProspectSoldStatusAvailable() Then
                mCommon.MsgBox("Please setup a call result with the prospect status ‘Sold’ to continue with the sale.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            ' All later choices depend on this name. A sender of any other type leaves it empty,
            ' which matches no Case.
            Dim sSenderName As String = ""

            If TypeOf sender Is ToolStripMenuItem Then
                sSenderName = CType(sender, ToolStripMenuItem).Name
            End If
            If TypeOf sender Is ToolStripSplitButton Then
                sSenderName = CType(sender, ToolStripSplitButton).Name
            End If
            If TypeOf sender Is Button Then
                sSenderName = CType(sender, Button).Name
            End If

            ' With no prospect loaded (ID 0 or less) the click does nothing.
            If iCustomerLeadID > 0 Then

                If Calritro.View.Common.cSession.bRefreshDataAfterSaleInProgress = True Then
                    mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If

                If FormLoaded("frmSale") Or FormLoaded("frmRetailNew") Or FormLoaded("frmSaleDistribution") Or FormLoaded("frmSaleExternalCallCentre") Or FormLoaded("frmSaleCallCentre") Or FormLoaded("frmSaleB2B") Or FormLoaded("frmDealsandMatrix") Or FormLoaded("frmSaleBase") Or FormLoaded("frmFulfilmentSales") Or FormLoaded("frmSaleInternet") Then
                    Exit Sub
                End If

                If Not ValidateSender(sSenderName) Then Exit Sub

                Dim SaleScreen As mCommon.SaleScreenRight
                Dim iChannelID As SaleOrderChannel

                ' The split button is treated as call centre for the credit-terms lookup, but the
                ' screen it opens is chosen from iPreferredSalesChannelID further down.
                Select Case sSenderName

                    Case "tsmiRetail"
                        SaleScreen = mCommon.SaleScreenRight.Retail
                        iChannelID = SaleOrderChannel.Retail
                    Case "tsmiCallCentre"
                        SaleScreen = mCommon.SaleScreenRight.CallCentre
                        iChannelID = SaleOrderChannel.CallCentre
                    Case "tsmiB2B"
                        SaleScreen = mCommon.SaleScreenRight.B2B
                        iChannelID = SaleOrderChannel.B2B
                    Case "tsmiDistribution"
                        SaleScreen = mCommon.SaleScreenRight.Distribution
                        iChannelID = SaleOrderChannel.Distribution
                    Case "tssbNewSale"
                        SaleScreen = mCommon.SaleScreenRight.CallCentre
                        iChannelID = SaleOrderChannel.CallCentre
                End Select

                ' Builds a filter such as "ChannelID = 2" and reads the first matching channel
                ' row.
                Dim dr() As DataRow = cSession.ChannelList.Tables("tblChannel").Select("ChannelID = " & iChannelID)

                If dr.Length > 0 Then
                    ' A null bCheckCreditTerms becomes 0, which compares as False. No matching
                    ' channel row also leaves credit terms unchecked.
                    If IIf(IsDBNull(dr(0).Item("bCheckCreditTerms")) = True, 0, dr(0).Item("bCheckCreditTerms")) = True Then
                        bCheckCreditTerms = True
                    Else
                        bCheckCreditTerms = False
                    End If
                Else
                    bCheckCreditTerms = False
                End If

                If Not IsDefaultLocationExist() Then
                    mCommon.MsgBox(mCommon.GetResourceString("frmSale_DefaultLocationValidate"), MsgBoxStyle.Exclamation, "calritro connect")
                    Exit Sub
                End If

                Dim bUseOldRetailSaleScreen As Boolean = False

                bUseOldRetailSaleScreen = UseOldRetailScreen()

                Dim ds As DataSet
                ' Customers are looked up directly. Leads must first pass mandatory-field
                ' validation and are then converted with SetLeadAsCustomer, which returns the
                ' customer data. Any other prospect type leaves ds as Nothing, so no screen opens.
                If tProspectType = ProspectType.Customer Then
                    ds = oWS.CustomerSearchSaleForID(iCustomerLeadID, bCheckCreditTerms, Calritro.View.Common.cSession.DealerCode)
                ElseIf tProspectType = ProspectType.Lead Then
                    If LeadMandetoryFieldValidation() Then
                        ds = oWS.SetLeadAsCustomer(iCustomerLeadID, cSession.LogedInSiteID, cSession.LogedInWorkstationID, cSession.LogedInEmployeeID, bCheckCreditTerms, Calritro.View.Common.cSession.DealerCode)
                    Else
                        Exit Sub
                    End If
                End If

                Dim frmBaseScreen As frmSaleBase
                Dim frmRetailSale As frmSale
                Dim frmRetailSaleV2012 As frmRetailNew

                ' The first row of the first table is used, and only when that table has a
                ' CustomerID column.
                If Not ds Is Nothing AndAlso Not ds.Tables(0) Is Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
                    If ds.Tables(0).Columns.Contains("CustomerID") Then
                        Dim drSalesCustomer As DataRow
                        drSalesCustomer = ds.Tables(0).Rows(0)

                        ' A null CustomerID becomes 0, and no screen is opened for it.
                        iCustomerID = IIf(IsDBNull(drSalesCustomer("CustomerID")), 0, drSalesCustomer("CustomerID"))
                        If iCustomerID > 0 Then
                            Select Case sSenderName
                                Case "tsmiCallCentre"
                                    frmBaseScreen = New frmSaleCallCentre(cmbPhoneNumber.Text)

                                Case "tsmiB2B"
                                    ' B2B sales go to the web application, and this method ends
                                    ' without opening a local form.
                                    OpenB2BNewSaleOrderFromWebApplication()
                                    Exit Sub
                                Case "tsmiRetail"
                                    If bUseOldRetailSaleScreen Then
                                        frmRetailSale = New frmSale
                                    Else
                                        frmRetailSaleV2012 = New frmRetailNew
                                    End If
                                Case "tsmiDistribution"
                                    frmBaseScreen = New frmSaleDistribution
                                Case "tssbNewSale"

                                    ' The split button opens the prospect's preferred channel. Any
                                    ' channel not listed falls back to the call centre screen.
                                    Select Case iPreferredSalesChannelID
                                        Case SaleOrderChannel.Retail
                                            If bUseOldRetailSaleScreen Then
                                                frmRetailSale = New frmSale
                                            Else
                                                frmRetailSaleV2012 = New frmRetailNew
                                            End If
                                        Case SaleOrderChannel.CallCentre
                                            frmBaseScreen = New frmSaleCallCentre(cmbPhoneNumber.Text)
                                        Case SaleOrderChannel.B2B
                                            OpenB2BNewSaleOrderFromWebApplication()
                                            Exit Sub
                                        Case SaleOrderChannel.Distribution
                                            frmBaseScreen = New frmSaleDistribution
                                        Case Else
                                            frmBaseScreen = New frmSaleCallCentre(cmbPhoneNumber.Text)
                                    End Select

                                    If Not ValidateSender(sSenderName) Then Exit Sub

                            End Select

                            ' Call centre screens also require bCallCenterSalesAllowed. The form
                            ' already created is disposed before leaving.
                            If Not frmBaseScreen Is Nothing AndAlso TypeOf frmBaseScreen Is frmSaleCallCentre Then

                                If Not bCallCenterSalesAllowed Then
                                    If Not frmBaseScreen Is Nothing Then frmBaseScreen.Dispose()
                                    Exit Sub
                                End If

                            End If


                            ' This condition matches the two paths above that create a retail
                            ' form, so the retail variable used here has been set.
                            If sSenderName = "tsmiRetail" OrElse (sSenderName = "tssbNewSale" AndAlso iPreferredSalesChannelID = SaleOrderChannel.Retail) Then
                                If bUseOldRetailSaleScreen Then
                                    frmRetailSale.CalritroOwner = Me
                                    frmRetailSale.StartPosition = FormStartPosition.CenterScreen
                                    frmRetailSale.CampaignID = iCampaignId
                                    If Not drSalesCustomer Is Nothing Then frmRetailSale.CampaignSaleCustomer = drSalesCustomer
                                    frmRetailSale.ShowDialog()
                                Else
                                    frmRetailSaleV2012.CalritroOwner = Me
                                    frmRetailSaleV2012.StartPosition = FormStartPosition.CenterScreen
                                    frmRetailSaleV2012.CampaignID = iCampaignId
                                    If Not drSalesCustomer Is Nothing Then frmRetailSaleV2012.CampaignSaleCustomer = drSalesCustomer
                                    frmRetailSaleV2012.ShowDialog()
                                End If


                            Else
                                ' Sets frmBaseScreen's two-argument default property to True with
                                ' the customer ID and customer row before the screen is shown.
                                frmBaseScreen(iCustomerID, drSalesCustomer) = True
                                frmBaseScreen.CampaignID = iCampaignId
                                frmBaseScreen.CalritroOwner = Me
                                frmBaseScreen.StartPosition = FormStartPosition.CenterScreen
                                frmBaseScreen.ShowDialog()
                            End If

                            ' ShowDialog does not dispose a form when it closes, so whichever
                            ' screen was created is disposed here. The unused variables are
                            ' Nothing and are skipped.
                            If Not frmBaseScreen Is Nothing Then frmBaseScreen.Dispose()
                            If Not frmRetailSale Is Nothing Then frmRetailSale.Dispose()
                            If Not frmRetailSaleV2012 Is Nothing Then frmRetailSaleV2012.Dispose()

                        End If
                    End If
                End If


            End If

        Catch ex As Exception
            ' Errors from the service calls or from the sale screens are shown here, and the sale
            ' is abandoned.
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
