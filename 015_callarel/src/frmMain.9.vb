' Keeps the main form's side panels and session state in step with the server: it logs the card
' terminal in and out, rebuilds the message and task lists, and decides whether shift menu items
' are enabled. The refresh methods call the web service, clear the matching flow panel, and build
' one small panel per row. They add those panels through the Set…/AddControls helpers, which move
' the work onto the form's UI thread when called from another thread. bMessagesAvailable,
' bTasksAvailable, mdsTasks, mdsShift and cSession are shared with the rest of the form. Option
' Compare Text makes the `=` and `<>` string tests here case-insensitive.
Option Compare Text

Imports System.Threading
Imports Calritro.View.Common
Imports callarel.mCommon
Imports calritro.cardtransaction

Partial Public Class frmMain
    Inherits callarel.frmBase

    ''' <summary>
    ''' Reads the first supplier row whose IntegrationTypeID is 1 and copies its user name and
    ''' password into the session. It logs in only when that row's ExternalSupplierID is 9 and an
    ''' install path is set. Any exception ends the method silently, including a Select that finds
    ''' no type-1 row, so startup is never interrupted.
    ''' </summary>
    Private Sub StartOcius()

        Try
            Dim oCardPayment As New cCardPayment
            Dim iIntegratedSupplierID As Integer
            Dim sIPAdd As String
            Dim sPort As String

            ' When the table is empty, iIntegratedSupplierID keeps its default of 0, so the login
            ' branch below is skipped.
            If cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").Rows.Count > 0 Then
                iIntegratedSupplierID = cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").Select("IntegrationTypeID = 1")(0).Item("ExternalSupplierID")
                cSession.OciusUserName = cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").Select("IntegrationTypeID = 1")(0).Item("UserName")
                cSession.OciusPassword = cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").Select("IntegrationTypeID = 1")(0).Item("Password")
            End If

            ' `And` evaluates both sides; both must hold before the terminal is contacted.
            If iIntegratedSupplierID = 9 And cSession.OciusInstallPath <> "" Then
                'Login
                Dim sResult() As String

                ' Session pin pad settings win when present. Otherwise the supplier row's
                ' ServiceAddress and PortNo are used. A Nothing address also counts as empty,
                ' because VB string equality treats Nothing as "".
                If IsDBNull(cSession.PinPadIPAddress) Or cSession.PinPadIPAddress = "" Then
                    sIPAdd = cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").Select("IntegrationTypeID = 1")(0).Item("ServiceAddress")
                    sPort = cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").Select("IntegrationTypeID = 1")(0).Item("PortNo")
                Else
                    sIPAdd = cSession.PinPadIPAddress
                    sPort = cSession.PinPadPort
                End If

                sResult = oCardPayment.Login(1, cSession.OciusInstallPath, sIPAdd, sPort, cSession.OciusUserName, cSession.OciusPassword)
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Mirrors StartOcius but needs only the port. It uses the same precedence of session value
    ''' over supplier row, so logout targets the port that login used. Exceptions are swallowed.
    ''' </summary>
    Private Sub StopOcius()

        Try
            Dim oCardPayment As New cCardPayment
            Dim iIntegratedSupplierID As Integer
            Dim sPort As String

            If cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").Rows.Count > 0 Then
                iIntegratedSupplierID = cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").Select("IntegrationTypeID = 1")(0).Item("ExternalSupplierID")
            End If

            If iIntegratedSupplierID = 9 And cSession.OciusInstallPath <> "" Then
                'Logout
                Dim sResult() As String

                If IsDBNull(cSession.PinPadIPAddress) Or cSession.PinPadIPAddress = "" Then
                    sPort = cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").Select("IntegrationTypeID = 1")(0).Item("PortNo")
                Else
                    sPort = cSession.PinPadPort
                End If

                sResult = oCardPayment.LogOut(1, sPort)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fetches the employee's messages for the logged-in site and, if the messages panel is
    ''' visible, rebuilds it. It shows at most iNumberOfMessagesShown items, plus a "Showing n of m"
    ''' link. It sets bMessagesAvailable when an unread row is shown. That flag is reset first, so
    ''' it stays False whenever the panel is hidden.
    ''' </summary>
    Private Function CheckForNewMessages() As Boolean
        Dim bNewMessages As Boolean = False
        Dim ldtToday As Date = "01/01/1800"
        Dim ldtEmpty As Date = "01/01/1800"
        Dim ldrow As DataRow
        bMessagesAvailable = False
        Try
            ' Both date arguments get the same fixed value.
            Dim lds As DataSet = oWS.MessageSearchSelect(0, cSession.LogedInEmployeeID, cSession.LogedInSiteID, Nothing, Nothing, ldtToday, ldtEmpty, True, False, True, False, cSession.DealerCode)
            Dim dt As DataTable = lds.Tables("tblMessage")
            If flpMessages.Visible Then
                SetVisible(pnlMessageNew_More, False)
                SetVisible(lnkMessage_More, False)
                SetText(lnkMessage_More, "")
                ' Passing Nothing makes AddControls remove and dispose every existing item before
                ' the new ones are added.
                AddControls(flpMessages, Nothing)
                If dt.Rows.Count > 0 Then
                    Dim iMessageCount As Integer = 0
                    Dim bRead As Boolean = False
                    Dim sSubject As String = ""
                    Dim sMessageId As String = ""
                    Dim sSender As String = ""
                    Dim iLength As Integer = 0
                    For Each ldrow In dt.Rows
                        ' The flag is inverted relative to its name: a row with bHasRead true
                        ' yields bRead False. Because bRead is passed as the bold flag, unread
                        ' rows (including a DBNull bHasRead) are shown bold and cut at 35
                        ' characters, while read rows are plain and cut at 40.
                        If Not IsDBNull(ldrow.Item("bHasRead")) AndAlso ldrow.Item("bHasRead") Then
                            bRead = False
                            iLength = 40
                        Else
                            bRead = True
                            iLength = 35
                            ' The messages band button is revealed only if that band is not
                            ' already active. ShowNotificationAlerts runs once for every unread
                            ' row that is shown.
                            If Not NaviBarRight.ActiveBand.Name.Equals(NaviBandMessages.Name) Then
                                SetVisible(NaviBandMessages.Button, True)
                            End If
                            bMessagesAvailable = True
                            ShowNotificationAlerts()
                        End If
                        sSender = "From: " & ldrow.Item("SenderFirstName") & ""
                        ' Example: an unread message whose "Subject: …" text is 50 characters long
                        ' keeps its first 35 characters plus "...", giving 38 characters. At
                        ' exactly 35 characters it is shown unchanged.
                        If ("Subject: " & ldrow.Item("MessageHeader") & "").Length > iLength Then
                            sSubject = Strings.Left("Subject: " & ldrow.Item("MessageHeader") & "", iLength) + "..."
                        Else
                            sSubject = "Subject: " & ldrow.Item("MessageHeader") & ""
                        End If
                        sMessageId = ldrow.Item("MessageID")
                        AddControls(flpMessages, CreateNewMessageItem(bRead, sSender, sSubject, sMessageId, lnkMessage_More, flpMessages))
                        iMessageCount += 1
                        ' Stops after the configured number of items. Later rows, read or unread,
                        ' never raise the notification.
                        If iMessageCount >= iNumberOfMessagesShown Then
                            Exit For
                        End If
                    Next
                    If iMessageCount >= 1 Then
                        SetVisible(pnlMessageNew_More, True)
                        SetVisible(lnkMessage_More, True)
                        ' m is dt.Rows.Count, every returned message including read ones. For
                        ' example, 5 shown of 12 rows reads "Showing 5 of 12 Messages...".
                        SetText(lnkMessage_More, TranslateText("Showing ", "") & " " & iMessageCount & " " & TranslateText(" of", "") & " " & dt.Rows.Count & " " & TranslateText("Messages...", ""))
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function

    ''' <summary>
    ''' Builds a 31-pixel-high row with the icon at (3,0) and the link at (30,8). The row is 35
    ''' pixels narrower than the parent. The task ID goes in the link's Tag for
    ''' lnkTask_1_LinkClicked. Each row gets its own Font object, based on the reference link's font
    ''' and colour.
    ''' </summary>
    Private Function CreateNewTaskItem(ByVal bBoldFontDesc As Boolean, ByVal sDesc As String, ByVal sLinkTag As String, ByVal ReferingControl As LinkLabel, ByVal ParentContainer As Panel) As Panel
        Dim newPanelTaskItem As New Panel
        Dim newLinkLabelTaskControl As New LinkLabel
        Dim newPictureBox As New PictureBox

        newLinkLabelTaskControl.LinkBehavior = LinkBehavior.HoverUnderline
        newLinkLabelTaskControl.BackColor = Color.Transparent
        newLinkLabelTaskControl.Anchor = AnchorStyles.None
        newLinkLabelTaskControl.AutoSize = True
        newLinkLabelTaskControl.Location = New Point(30, 8)
        newLinkLabelTaskControl.Text = sDesc
        newLinkLabelTaskControl.Tag = sLinkTag
        newLinkLabelTaskControl.LinkColor = ReferingControl.LinkColor
        AddHandler newLinkLabelTaskControl.LinkClicked, AddressOf lnkTask_1_LinkClicked

        If bBoldFontDesc Then
            newLinkLabelTaskControl.Font = New Font(ReferingControl.Font, FontStyle.Bold)
        Else
            newLinkLabelTaskControl.Font = New Font(ReferingControl.Font, FontStyle.Regular)
        End If

        newPictureBox.Height = 24
        newPictureBox.Width = 24
        newPictureBox.Image = WinResourceFile.message_new_new
        newPictureBox.Location = New Point(3, 0)

        newPanelTaskItem.Height = 31
        newPanelTaskItem.Width = ParentContainer.Width - 35
        newPanelTaskItem.BackColor = Color.Transparent

        newPanelTaskItem.Controls.Add(newLinkLabelTaskControl)
        newPanelTaskItem.Controls.Add(newPictureBox)

        Return newPanelTaskItem
    End Function

    ''' <summary>
    ''' Builds a 40-pixel-high row with the sender label at y=3 above the subject link at y=15. The
    ''' sender font is 2 points smaller than the link font; for example, a 10 pt reference font
    ''' gives a 10 pt subject and an 8 pt sender. Both fonts are created new for each row and are
    ''' disposed later by DisposeItem.
    ''' </summary>
    Private Function CreateNewMessageItem(ByVal bBoldFontDesc As Boolean, ByVal sSender As String, ByVal sSubject As String, ByVal sLinkTag As String, ByVal ReferingControl As LinkLabel, ByVal ParentContainer As Panel) As Panel
        Dim newPanelTaskItem As New Panel
        Dim newLinkLabelTaskControl As New LinkLabel
        Dim newPictureBox As New PictureBox
        Dim newLabel As New Label

        newLinkLabelTaskControl.LinkBehavior = LinkBehavior.HoverUnderline
        newLinkLabelTaskControl.BackColor = Color.Transparent
        newLinkLabelTaskControl.Anchor = AnchorStyles.None
        newLinkLabelTaskControl.AutoSize = True
        newLinkLabelTaskControl.Location = New Point(30, 15)
        newLinkLabelTaskControl.Text = sSubject

        newLinkLabelTaskControl.Tag = sLinkTag
        newLabel.Text = sSender
        newLabel.AutoSize = True
        newLabel.BackColor = Color.Transparent
        newLabel.Anchor = AnchorStyles.None
        newLabel.Location = New Point(30, 3)
        AddHandler newLinkLabelTaskControl.LinkClicked, AddressOf lnkMessageNew_1_LinkClicked

        If bBoldFontDesc Then
            Dim fontLink As New Font(ReferingControl.Font, FontStyle.Bold)
            Dim fontSmall As New Font(fontLink.FontFamily, fontLink.Size - 2, FontStyle.Bold, GraphicsUnit.Point)
            newLinkLabelTaskControl.Font = fontLink
            newLabel.Font = fontSmall
        Else
            Dim fontLink As New Font(ReferingControl.Font, FontStyle.Regular)
            Dim fontSmall As New Font(fontLink.FontFamily, fontLink.Size - 2, FontStyle.Regular, GraphicsUnit.Point)
            newLinkLabelTaskControl.Font = fontLink
            newLabel.Font = fontSmall
        End If

        newPictureBox.Height = 24
        newPictureBox.Width = 24
        newPictureBox.Image = WinResourceFile.message_new_new
        newPictureBox.Location = New Point(3, 0)

        newPanelTaskItem.Height = 40
        newPanelTaskItem.Width = ParentContainer.Width - 35
        newPanelTaskItem.BackColor = Color.Transparent

        newPanelTaskItem.Controls.Add(newLinkLabelTaskControl)
        newPanelTaskItem.Controls.Add(newPictureBox)
        newPanelTaskItem.Controls.Add(newLabel)

        Return newPanelTaskItem
    End Function

    'Setting image properties using a delegate across threads;
    Private Delegate Sub SetImagePropertiesDelegate(ByVal control As PictureBox, ByVal width As Integer, ByVal left As Integer, ByVal imageLocation As String)
    ''' <summary>
    ''' This helper and the setters below share one pattern. On a non-UI thread the method
    ''' re-invokes itself through Me.Invoke, which blocks until the form's thread has applied the
    ''' change. On the UI thread it sets the property directly.
    ''' </summary>
    Private Sub SetImageProperties(ByVal control As PictureBox, ByVal width As Integer, ByVal left As Integer, ByVal imageLocation As String)
        If control.InvokeRequired Then
            Dim d As New SetImagePropertiesDelegate(AddressOf SetImageProperties)
            Me.Invoke(d, New Object() {control, width, left, imageLocation})
        Else
            control.Width = width
            control.Left = left
            control.ImageLocation = imageLocation
        End If
    End Sub

    'setting the image using a delegate;
    Private Delegate Sub SetImageDelegate(ByVal control As PictureBox, ByVal image As Image)
    Private Sub SetImage(ByVal control As PictureBox, ByVal image As Image)
        If control.InvokeRequired Then
            Dim d As New SetImageDelegate(AddressOf SetImage)
            Me.Invoke(d, New Object() {control, image})
        Else
            control.Image = image
        End If
    End Sub


    'Setting link behaviour using a delegate across threads;
    Private Delegate Sub SetLinkBehaviourDelegate(ByVal control As LinkLabel, ByVal behavior As LinkBehavior)
    Private Sub SetLinkBehaviour(ByVal control As LinkLabel, ByVal behavior As LinkBehavior)
        If control.InvokeRequired Then
            Dim d As New SetLinkBehaviourDelegate(AddressOf SetLinkBehaviour)
            Me.Invoke(d, New Object() {control, behavior})
        Else
            control.LinkBehavior = behavior
        End If
    End Sub


    'Setting suspend or eresum using a delegate across threads;
    Private Delegate Sub LayoutStatusDelegate(ByVal control As Control, ByVal suspend As Boolean)
    ''' <summary>
    ''' Suspend and resume calls must be paired. CheckForNewTasks resumes in its Finally block so
    ''' that an error cannot leave the panel's layout suspended.
    ''' </summary>
    Private Sub SetLayoutStatus(ByVal control As Control, ByVal suspend As Boolean)
        If control.InvokeRequired Then
            Dim d As New LayoutStatusDelegate(AddressOf SetLayoutStatus)
            Me.Invoke(d, New Object() {control, suspend})
        Else
            If suspend Then
                control.SuspendLayout()
            Else
                control.ResumeLayout()
            End If
        End If
    End Sub

    'Setting text on the control using a delegate across threads
    Private Delegate Sub SetTextDelegate(ByVal control As Control, ByVal text As String)
    Private Sub SetText(ByVal control As Control, ByVal text As String)
        If control.InvokeRequired Then
            Dim d As New SetTextDelegate(AddressOf SetText)
            Me.Invoke(d, New Object() {control, text})
        Else
            control.Text = text
        End If
    End Sub

    'adding controls using a delegate across threads
    Private Delegate Sub AddControlsDelegate(ByVal source As Control, ByVal [set] As Control)
    ''' <summary>
    ''' A non-Nothing control is appended to source. Nothing means clear: the children are copied
    ''' into an array first, so they can still be disposed after Clear has detached them. An empty
    ''' panel gives a zero-length array and nothing is disposed.
    ''' </summary>
    Private Sub AddControls(ByVal source As Control, ByVal [set] As Control)
        If source.InvokeRequired Then
            Dim d As New AddControlsDelegate(AddressOf AddControls)
            Me.Invoke(d, New Object() {source, [set]})
        Else
            If [set] IsNot Nothing Then
                source.Controls.Add([set])
            Else
                Dim removed(source.Controls.Count - 1) As Control
                source.Controls.CopyTo(removed, 0)
                source.Controls.Clear()
                For Each item As Control In removed
                    DisposeItem(item)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Disposes the per-row fonts that the Create…Item methods made for each direct Label child,
    ''' which includes LinkLabel because it derives from Label. The row itself is disposed
    ''' afterwards.
    ''' </summary>
    Private Sub DisposeItem(ByVal item As Control)
        For Each child As Control In item.Controls
            If TypeOf child Is Label Then
                child.Font.Dispose()
            End If
        Next
        item.Dispose()
    End Sub


    'setting enable using a delegate across threads;
    Private Delegate Sub SetEnableDelegate(ByVal control As Control, ByVal enable As Boolean)
    Private Sub SetEnable(ByVal control As Control, ByVal enable As Boolean)
        If control.InvokeRequired Then
            Dim d As New SetEnableDelegate(AddressOf SetEnable)
            Me.Invoke(d, New Object() {control, enable})
        Else
            control.Enabled = enable
        End If
    End Sub

    ''' <summary>
    ''' Loads the employee's task list into mdsTasks, keeps only rows with TaskStatusID 1, and, if
    ''' the tasks panel is visible, rebuilds it. The panel's layout is suspended while its items are
    ''' replaced.
    ''' </summary>
    Private Sub CheckForNewTasks()

        Try
            bTasksAvailable = False

            mdsTasks = oWS.TaskList(cSession.LogedInEmployeeID, 1, cSession.DealerCode)
            Dim rsNew As DataRow() = mdsTasks.Tables(0).Select("TaskStatusID=1")
            ' Clone copies the schema without rows, so dsNew holds only the filtered new tasks.
            ' That count is what the footer reports. dsNew is typed Object, so its members are
            ' late bound.
            Dim dsNew As Object = mdsTasks.Clone
            For Each row In rsNew
                dsNew.Tables(0).ImportRow(row)
            Next

            If flpTasks.Visible Then
                SetLayoutStatus(flpTasks, True)
                SetVisible(pnlTaskNew_more, False)
                SetVisible(lnkTask_More, False)
                SetText(lnkTask_More, "")
                AddControls(flpTasks, Nothing)

                If dsNew.Tables(0).Rows.Count > 0 AndAlso dsNew.Tables(0) IsNot Nothing Then

                    Dim iTaskCount As Integer = 0
                    Dim bNewTasks As Boolean = False
                    Dim sDesc As String = ""
                    Dim sTaskId As String = ""

                    For Each ldrow As DataRow In dsNew.Tables(0).Rows

                        ' Every row here already passed the TaskStatusID=1 filter, so each item is
                        ' drawn bold. bTasksAvailable and the alert are set only when the tasks
                        ' band is not the active one, unlike the message refresh.
                        If Not IsDBNull(ldrow.Item("TaskStatusID")) AndAlso ldrow.Item("TaskStatusID") = 1 Then
                            bNewTasks = True
                            If Not NaviBarRight.ActiveBand.Name.Equals(NaviBandTasks.Name) Then
                                SetVisible(NaviBandTasks.Button, True)
                                bTasksAvailable = True
                                ShowNotificationAlerts()
                            End If
                        Else
                            bNewTasks = False
                        End If

                        SetVisible(flpTasks, True)

                        sDesc = TranslateText("Task:", "") & " " & ldrow.Item("Description") & ""

                        ' Task text is always cut at 35 characters. For example, a 60-character
                        ' "Task: …" becomes its first 35 characters plus "...".
                        If sDesc.Length > 35 Then
                            sDesc = Strings.Left(TranslateText("Task:", "") & " " & ldrow.Item("Description") & "", 35) + "..."
                        Else
                            sDesc = TranslateText("Task:", "") & " " & ldrow.Item("Description") & ""
                        End If

                        sTaskId = ldrow.Item("TaskID")

                        AddControls(flpTasks, CreateNewTaskItem(bNewTasks, sDesc, sTaskId, lnkTask_More, flpTasks))

                        iTaskCount += 1

                        If iTaskCount >= iNumberOfTasksShown Then
                            Exit For
                        End If
                    Next

                    If iTaskCount >= 1 Then
                        SetVisible(pnlTaskNew_more, True)
                        SetVisible(lnkTask_More, True)
                        ' The total is the number of new tasks, not the full task list. For
                        ' example, 3 shown of 7 reads "Showing 3 of 7 Tasks...".
                        SetText(lnkTask_More, TranslateText("Showing ", "") & " " & iTaskCount & " " & TranslateText(" of", "") & " " & dsNew.Tables(0).Rows.Count & " " & TranslateText("Tasks...", ""))
                    End If

                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            SetLayoutStatus(flpTasks, False)
        End Try

    End Sub

    ''' <summary>
    ''' Sets the controls directly, without the marshalling helpers, so it relies on being called on
    ''' the UI thread.
    ''' </summary>
    Private Sub HideTaskElements()
        pnlTaskNew_more.Visible = False
        lnkTask_More.Visible = False
        lnkTask_More.Text = ""
    End Sub

    ''' <summary>
    ''' Reads the latest shift for the site and sets the session ShiftID and shift menu state from
    ''' it. With one shift per site, workstation 0 is queried; otherwise the logged-in workstation
    ''' is. A closed shift or no row gives ShiftID 0 and disabled items. A DBNull IsClosed counts as
    ''' open. Exceptions are rethrown to the caller.
    ''' </summary>
    Public Sub EnableShiftMenuItems()
        Try

            If cSession.bSingleShiftForSite Then

                mdsShift = oWS.ShiftLastSelect(-1, cSession.LogedInSiteID, 0, cSession.DealerCode)

            Else

                mdsShift = oWS.ShiftLastSelect(-1, cSession.LogedInSiteID, cSession.LogedInWorkstationID, cSession.DealerCode)

            End If

            If mdsShift.Tables("tblLastShift").Rows.Count > 0 Then
                Dim sdr As DataRow = mdsShift.Tables("tblLastShift").Rows(0)
                If Not IsDBNull(sdr("IsClosed")) AndAlso CBool(sdr("IsClosed")) Then
                    cSession.ShiftID(False) = 0
                    ShiftEnable(False)
                Else
                    cSession.ShiftID(False) = sdr("ShiftID")
                    ShiftEnable(True)
                End If
            Else
                cSession.ShiftID(False) = 0
                ShiftEnable(False)
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
