' Background timers and navigation-bar events for the main form. The key-indicator timer starts
' four background refresh workers, and the idle timer locks the session behind a re-login dialog.
' The memory timer compares process and system memory against configured thresholds. The
' thread-status timer waits for the login calls to finish before prompting for clock-in, shift
' close and banking. Band switching moves the menu buttons between their home panels and the
' Recent or Search panels, with ResetMenuControls putting them back. The setup buttons each open a
' single non-modal instance of their form.
Option Compare Text
Imports DA = libTaskAlertLogic.DataAccess
Imports callarel.Enums
Imports Calritro.View.Common
Imports Calritro.View
Imports Calritro.View.Stock
Imports Calritro.View.Sale
Imports Calritro.View.Commission
Imports Calritro.View.New_Customer
Imports Calritro.View.New_Sale
Imports Calritro.View.New_Setup
Imports Calritro.View.Utility
Imports Calritro.View.HR
Imports Calritro.View.Accounts
Imports Calritro.View.Dealer
Imports callarel.VideoControlForm.frmVideoControl
Imports Calritro.View.UserControls.ucTaskNotif
Imports Calritro.View.Repair
Imports Guifreaks.NavigationBar
Imports System.Configuration
Imports Calritro.Reports
Imports Calritro.View.StaffCommission
Imports Microsoft.Office.Interop
Imports System.ComponentModel
Imports System.Data.SqlClient
Partial Public Class frmMain
    Inherits frmBase

    Private Sub BackgroundWorker2_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        ' RunWorkerCompleted is raised on the UI thread when the worker was started from it, so
        ' ApplySecurity can update controls directly here.
        ApplySecurity()
    End Sub
    Private Sub tmrAutoRefreshKeyIndictor_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrAutoRefreshKeyIndictor.Tick
        Try
            ' The refresh only runs when a network connection is available; offline ticks do
            ' nothing and the indicators keep their current state.
            If My.Computer.Network.IsAvailable Then
                HideKeyIndicatorElements()
                ' RunWorkerAsync throws InvalidOperationException if that worker is still busy
                ' from the previous tick. The Catch below then reports it, and any workers already
                ' started in this tick keep running.
                BackgroundWorker1.RunWorkerAsync()
                BackgroundWorker4.RunWorkerAsync()
                bgwMessageNew.RunWorkerAsync()
                bgwAlerts.RunWorkerAsync()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub tmrBanking_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrBanking.Tick
        PromptForBanking()
    End Sub
    Private Sub tmrCheckIdleTime_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrCheckIdleTime.Tick
        Dim st As IdleTime = New IdleTime
        ' The upper bound for locking comes from a new IdleTime instance on every tick, so a
        ' changed value applies on the next tick.
        Dim iMaxIdleTime As Integer = st.tt

        ' The lock only triggers while iIdleTime is between 60 and iMaxIdleTime inclusive. For
        ' example, with a maximum of 300, a value of 75 locks and 400 does nothing.
        If iIdleTime >= 60 Then
            If iIdleTime <= iMaxIdleTime Then
                ' The timer is stopped before the modal dialog opens so that later ticks cannot
                ' stack a second lock dialog while this one waits.
                tmrCheckIdleTime.Stop()
                Dim frm As New frmAfterIdleTimeLogin
                frm.ShowInTaskbar = False
                ' The dialog is given the session's user name and password, so the typed password
                ' is presumably checked against them.
                frm.UserName = cSession.UserName
                frm.PassWord = cSession.Password
                frm.DisplayMsg = "The system has been locked. Please enter your password to login. "
                frm.ShowDialog(Me)
                If frm.DialogResult = Windows.Forms.DialogResult.OK Then
                    ' CallTimerStart is posted to run after this handler returns. If the dialog
                    ' closes without OK, nothing restarts the idle timer here.
                    Me.BeginInvoke(CallTimerStart)

                End If
                frm.Dispose()
            End If
        End If


    End Sub
    Private Sub tmrMemoryTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrMemoryTimer.Tick
        Try
            ' If a memory warning is already open, the whole check is skipped, so at most one
            ' warning shows at a time.
            If FormLoaded("frmMemoryMsgBox") Then Exit Sub
            Dim pMemoryUsage As System.Diagnostics.Process
            pMemoryUsage = System.Diagnostics.Process.GetCurrentProcess
            ' WorkingSet is in bytes and the two divisions give megabytes. For example, 734003200
            ' bytes becomes 700, and the Double result is rounded into the Integer.
            Dim iCurrentUsage As Integer = pMemoryUsage.WorkingSet / 1024 / 1024
            pMemoryUsage.Dispose()
            Dim pcToCheckMemory As System.Diagnostics.PerformanceCounter = Nothing
            ' If the performance counter cannot be created, the tick ends silently with no warning
            ' and the label left as it was.
            Try
                pcToCheckMemory = New System.Diagnostics.PerformanceCounter("Memory", "Available MBytes")
            Catch ex As Exception
                Exit Sub
            End Try
            ' The Memory "Available MBytes" counter reports system-wide free memory in megabytes.
            ' It is compared directly with the free-memory threshold below.
            Dim fFreeMemory As Single = pcToCheckMemory.NextValue
            pcToCheckMemory.Dispose()
            ' The label is hidden on every tick and only shown again in the free-memory-only case,
            ' so it reflects the latest check.
            lblMemoryMsg.Visible = False
            ' When the session flag is set, all warnings are suppressed, though the label is still
            ' hidden above.
            If Not cSession.bDonotAskMemoryMsg Then
                Dim iMemoryTreshold As Integer
                ' A configured value is used only if it is greater than zero; otherwise the
                ' process threshold defaults to 500 MB.
                If System.Configuration.ConfigurationSettings.AppSettings("Config_SS_Memory") > 0 Then
                    iMemoryTreshold = System.Configuration.ConfigurationSettings.AppSettings("Config_SS_Memory")
                Else
                    iMemoryTreshold = 500
                End If
                Dim iMemoryFreeTreshold As Integer
                ' The free-memory threshold works the same way, defaulting to 100 MB.
                If System.Configuration.ConfigurationSettings.AppSettings("Config_Free_Memory") > 0 Then
                    iMemoryFreeTreshold = System.Configuration.ConfigurationSettings.AppSettings("Config_Free_Memory")
                Else
                    iMemoryFreeTreshold = 100
                End If
                ' Both limits must be hit for dialog mode 1. With thresholds of 500 and 100, usage
                ' 600 with 80 free gives mode 1; usage 300 with 80 free falls to mode 2; anything
                ' with more than 100 free shows nothing.
                If iCurrentUsage >= iMemoryTreshold And fFreeMemory <= iMemoryFreeTreshold Then
                    'ALL
                    Dim frmMemoryMsgBox1 As New frmMemoryMsgBox(1)
                    frmMemoryMsgBox1.CalritroOwner = Me
                    frmMemoryMsgBox1.StartPosition = FormStartPosition.CenterScreen
                    frmMemoryMsgBox1.ShowDialog()
                    frmMemoryMsgBox1.Dispose()
                    Exit Sub
                ElseIf fFreeMemory <= iMemoryFreeTreshold Then
                    'JUST MEMORY LEFT
                    Dim frmMemoryMsgBox2 As New frmMemoryMsgBox(2)
                    frmMemoryMsgBox2.CalritroOwner = Me
                    frmMemoryMsgBox2.StartPosition = FormStartPosition.CenterScreen
                    frmMemoryMsgBox2.ShowDialog()
                    lblMemoryMsg.Visible = True
                    frmMemoryMsgBox2.Dispose()
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub tmrThreadStatus_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrThreadStatus.Tick
        ' The timer keeps ticking until the login-time calls finish. It then stops itself, so the
        ' three prompts run once and in this order.
        If Not bCallingMethodsAtLogin Then
            tmrThreadStatus.Stop()
            PromptForClockIn()
            PromptForShiftClose()
            PromptForBanking()
        End If
    End Sub
    Private Sub NG_Sales_Distribution_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NG_Sales_Distribution.MouseClick
        ' Every Sales group handler passes the same Sales composition list, so the shared helper
        ' can act on all groups in the band, not just the one clicked.
        HandleNaviGroupClick(NaviBand_Sales_GroupComposition, CType(sender, NaviGroup), e)
    End Sub
    Private Sub NG_Sales_Callcenter_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles NG_Sales_CallCenter.MouseClick
        HandleNaviGroupClick(NaviBand_Sales_GroupComposition, CType(sender, NaviGroup), e)
    End Sub
    Private Sub NG_Sales_B2B_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles NG_Sales_B2B.MouseClick
        HandleNaviGroupClick(NaviBand_Sales_GroupComposition, CType(sender, NaviGroup), e)
    End Sub
    Private Sub NG_Sales_Fulfilment_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles NG_Sales_Fulfilment.MouseClick
        HandleNaviGroupClick(NaviBand_Sales_GroupComposition, CType(sender, NaviGroup), e)
    End Sub
    Private Sub NG_Sales_Internet_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles NG_Sales_Internet.MouseClick
        HandleNaviGroupClick(NaviBand_Sales_GroupComposition, CType(sender, NaviGroup), e)
    End Sub
    Private Sub NG_Sales_Other_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles NG_Sales_Other.MouseClick
        HandleNaviGroupClick(NaviBand_Sales_GroupComposition, CType(sender, NaviGroup), e)
    End Sub
    Private Sub NG_Sales_Retail_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles NG_Sales_Retail.MouseClick
        HandleNaviGroupClick(NaviBand_Sales_GroupComposition, CType(sender, NaviGroup), e)
    End Sub

    Private Sub NaviBandSales_ClientSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NaviBandSales.ClientSizeChanged
        ' The reduction height depends on how many groups are currently visible, so it is
        ' recomputed on every resize.
        HandleNaviBandClientResize(NaviBandSales, NaviBand_Sales_GroupComposition, Me.GetClientReducionHeight(NaviBand_Sales_GroupComposition))
    End Sub
    ''' <summary>
    ''' Each visible group adds 20 and one group's worth is taken off. For example, 4 visible groups
    ''' give 60, while one or zero visible give 0.
    ''' </summary>
    Private Function GetClientReducionHeight(ByRef NaviGroupItems As List(Of NaviGroup)) As Integer
        Dim iDoDoubling As Integer = 0
        For Each ngi As NaviGroup In NaviGroupItems
            If ngi.Visible Then iDoDoubling += 20
        Next
        If iDoDoubling > 0 Then
            Return iDoDoubling - 20
        Else
            Return 0
        End If
    End Function

    Private Sub NaviBandCustomerService_ClientSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NaviBandCustomerService.ClientSizeChanged
        HandleNaviBandClientResize(NaviBandCustomerService, NaviBand_CustomerService_GroupComposition, Me.GetClientReducionHeight(NaviBand_CustomerService_GroupComposition))
    End Sub

    Private Sub NG_CustomerService_Customer_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NG_CustomerService_Customer.MouseClick
        HandleNaviGroupClick(NaviBand_CustomerService_GroupComposition, CType(sender, NaviGroup), e)
    End Sub

    Private Sub NG_CustomerService_Connection_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NG_CustomerService_Connection.MouseClick
        HandleNaviGroupClick(NaviBand_CustomerService_GroupComposition, CType(sender, NaviGroup), e)
    End Sub

    Private Sub NG_CustomerService_LeadNOthers_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NG_CustomerService_LeadNOthers.MouseClick
        HandleNaviGroupClick(NaviBand_CustomerService_GroupComposition, CType(sender, NaviGroup), e)
    End Sub

    Private Sub NaviBandSetup_ClientSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NaviBandSetup.ClientSizeChanged
        HandleNaviBandClientResize(NaviBandSetup, NaviBand_Setup_GroupComposition, Me.GetClientReducionHeight(NaviBand_Setup_GroupComposition))
    End Sub

    Private Sub NG_Setup_Campaign_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NG_Setup_Campaign.MouseClick
        HandleNaviGroupClick(NaviBand_Setup_GroupComposition, CType(sender, NaviGroup), e)
    End Sub
    Private Sub NG_Setup_CustomerNLead_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NG_Setup_CustomerNLead.MouseClick
        HandleNaviGroupClick(NaviBand_Setup_GroupComposition, CType(sender, NaviGroup), e)
    End Sub
    Private Sub NG_Setup_ImportNExport_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NG_Setup_ImportNExport.MouseClick
        HandleNaviGroupClick(NaviBand_Setup_GroupComposition, CType(sender, NaviGroup), e)
    End Sub
    Private Sub NG_Setup_Other_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NG_Setup_Other.MouseClick
        HandleNaviGroupClick(NaviBand_Setup_GroupComposition, CType(sender, NaviGroup), e)
    End Sub
    Private Sub NG_Setup_PriceBook_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NG_Setup_PriceBook.MouseClick
        HandleNaviGroupClick(NaviBand_Setup_GroupComposition, CType(sender, NaviGroup), e)
    End Sub
    Private Sub NG_Setup_Product_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NG_Setup_Product.MouseClick
        HandleNaviGroupClick(NaviBand_Setup_GroupComposition, CType(sender, NaviGroup), e)
    End Sub
    Private Sub NG_Setup_UserManagement_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NG_Setup_UserManagement.MouseClick
        HandleNaviGroupClick(NaviBand_Setup_GroupComposition, CType(sender, NaviGroup), e)
    End Sub
    ''' <summary>
    ''' Adding a control to another container's Controls removes it from its current parent. This
    ''' therefore moves every stored button back from the Search or Recent panels to its home panel,
    ''' in list order.
    ''' </summary>
    Private Sub ResetMenuControls()
        For Each item As Button In alSales_0
            flpSales_0.Controls.Add(item)
        Next
        For Each item As Button In alSales_1
            flpSales_1.Controls.Add(item)
        Next
        For Each item As Button In alSales_2
            flpSales_2.Controls.Add(item)
        Next
        For Each item As Button In alSales_3
            flpSales_3.Controls.Add(item)
        Next
        For Each item As Button In alSales_4
            flpSales_4.Controls.Add(item)
        Next
        For Each item As Button In alSales_5
            flpSales_5.Controls.Add(item)
        Next
        For Each item As Button In alSales_6
            flpSales_6.Controls.Add(item)
        Next
        For Each item As Button In alWarehouse_0
            flpWarehouse_0.Controls.Add(item)
        Next
        For Each item As Button In alMarketing_0
            flpMarketing_0.Controls.Add(item)
        Next
        For Each item As Button In alAccounts_0
            flpAccounts_0.Controls.Add(item)
        Next
        For Each item As Button In alCustomerService_0
            flpCustomerService_0.Controls.Add(item)
        Next
        For Each item As Button In alCustomerService_1
            flpCustomerService_1.Controls.Add(item)
        Next
        For Each item As Button In alCustomerService_2
            flpCustomerService_2.Controls.Add(item)
        Next
        For Each item As Button In alSetup_0
            flpSetup_0.Controls.Add(item)
        Next
        For Each item As Button In alSetup_1
            flpSetup_1.Controls.Add(item)
        Next
        For Each item As Button In alSetup_2
            flpSetup_2.Controls.Add(item)
        Next
        For Each item As Button In alSetup_3
            flpSetup_3.Controls.Add(item)
        Next
        For Each item As Button In alSetup_4
            flpSetup_4.Controls.Add(item)
        Next
        For Each item As Button In alSetup_5
            flpSetup_5.Controls.Add(item)
        Next
        For Each item As Button In alSetup_6
            flpSetup_6.Controls.Add(item)
        Next
        For Each item As Button In alDefectManagment_0
            flpDefectManagment.Controls.Add(item)
        Next
        For Each item As Button In alWeb_0
            flpWeb_0.Controls.Add(item)
        Next
    End Sub

    Private Sub NaviBarButtonLeft_ActiveBandChanging(ByVal sender As Object, ByVal e As Guifreaks.NavigationBar.NaviBandEventArgs) Handles NaviBarButtonLeft.ActiveBandChanging
        ' Band changes raised before initialization are ignored, so the designer's initial band
        ' selection does not trigger the logic below.
        If Not bInitialized Then Exit Sub
        ' The Management band never becomes active. Selecting it is always cancelled and
        ' frmManager is opened instead, after the permission check and the single-instance check.
        If e.NewActiveBand.Name = NaviBandManagement.Name Then
            If Not EmployeeAccessPermited(127, True) Then
                e.Canceled = True

                Exit Sub
            End If
            If FormLoaded("frmManager") Then
                e.Canceled = True
                Exit Sub
            End If
            Try
                ' The change is cancelled before the form is created, so the current band stays
                ' even if opening the form fails. That error is discarded and the cursor is
                ' restored in Finally.
                e.Canceled = True
                Me.Cursor = Calritro.View.Common.cSession.BusyMousePointer
                Dim frm As New frmManager
                frm.CalritroOwner = Me
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
            Catch ex As Exception
            Finally
                Me.Cursor = Calritro.View.Common.cSession.NormalMousePointer
            End Try
            Exit Sub
        End If
        ' The early exits above all return before this, so SuspendLayout is always matched by the
        ' ResumeLayout at the end.
        e.NewActiveBand.SuspendLayout()
        ' During ActiveBandChanging, ActiveBand is still the band being left. This block runs when
        ' leaving Search: it clears the query and results and returns the buttons to their home
        ' panels.
        If NaviBarButtonLeft.ActiveBand.Name = NaviBandSearch.Name Then
            txtSearchControls.Text = ""
            flpSearch_Results.Controls.Clear()
            ResetMenuControls()
            txtSearchControls.Focus()
        End If

        ' Leaving Recent clears its panel first, then returns the moved buttons home.
        If NaviBarButtonLeft.ActiveBand.Name = NaviBandRecent.Name Then
            flpRecent_0.Controls.Clear()
            ResetMenuControls()
        End If

        ' Entering Recent rebuilds the panel from stored recent entries. The manager button goes
        ' first when the session has permission 127.
        If e.NewActiveBand.Name = NaviBandRecent.Name Then
            flpRecent_0.Controls.Clear()
            Dim recentcolll As ArrayList = GetAppConfigAll()
            Dim iCount As Integer = 1
            If cSession.EmployeeFunction IsNot Nothing AndAlso EmployeeAccessPermited(127, False) Then
                btnManager.Visible = True
                flpRecent_0.Controls.Add(btnManager)
            End If
            Dim a As RecentValue
            Dim enumRecent As IEnumerator = recentcolll.GetEnumerator()
            ' Up to iNumberOfSearchItemsShown entries are shown; with a limit of 5, entries 1 to 5
            ' are taken. An entry counts toward the limit even if no control matches its name.
            Do While enumRecent.MoveNext() And iCount <= iNumberOfSearchItemsShown
                a = CType(enumRecent.Current, RecentValue)
                ' The search covers all nested controls by name. Each match is moved out of its
                ' home panel into the Recent panel until ResetMenuControls puts it back.
                Dim ctrls As Control() = Me.Controls.Find(a.sName, True)
                For Each item As Control In ctrls
                    flpRecent_0.Controls.Add(item)
                Next
                iCount += 1
            Loop

        Else
            ' Switching from Recent or Search to any other band restores the buttons, so the
            ' target band shows its full menu.
            If NaviBarButtonLeft.ActiveBand.Name = NaviBandRecent.Name OrElse NaviBarButtonLeft.ActiveBand.Name = NaviBandSearch.Name Then
                ResetMenuControls()
            End If
        End If


        e.NewActiveBand.ResumeLayout()

    End Sub

    ''' <summary>
    ''' The single-instance check uses the form name. The form is shown non-modally with this form
    ''' as CalritroOwner, and the busy cursor is reset in Finally whether or not opening succeeds.
    ''' </summary>
    Private Sub btnPriceBookCategorySetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPriceBookCategorySetup.Click
        Try
            If FormLoaded("frmPriceBookCategorySetup") Then Exit Sub
            Me.Cursor = Calritro.View.Common.cSession.BusyMousePointer
            Dim frm As New frmPriceBookCategorySetup
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Calritro.View.Common.cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' This follows the same single-instance, non-modal pattern as the price book category setup
    ''' button, for the dealer category form.
    ''' </summary>
    Private Sub btnDealerPriceBookCategory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDealerPriceBookCategory.Click
        Try
            If FormLoaded("frmDealerPriceBookCategory") Then Exit Sub
            Me.Cursor = Calritro.View.Common.cSession.BusyMousePointer
            Dim frm As New frmDealerPriceBookCategory
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Calritro.View.Common.cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' This follows the same pattern again; the form name passed to FormLoaded must match the form
    ''' for the check to stop a second instance.
    ''' </summary>
    Private Sub btnPriceBookSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPriceBookSetup.Click
        Try
            If FormLoaded("frmPriceBookSetUp") Then Exit Sub
            Me.Cursor = Calritro.View.Common.cSession.BusyMousePointer
            Dim frm As New frmPriceBookSetUp
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Calritro.View.Common.cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub lnkMessage_More_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMessage_More.LinkClicked
        ' If the message search form is already open, the click does nothing. Otherwise any error
        ' while opening it is discarded without a message.
        If FormLoaded("frmMessageSearch") Then
        Else
            Try
                Dim frm As New frmMessageSearch(True, True)

                frm.CalritroOwner = Me
                frm.Show()
            Catch ex As Exception

            End Try


        End If
    End Sub

End Class
