' Records a clock-in or clock-out for one employee at a site against data from the web service.
' The constructor loads a dataset through ClockInOutSelect, sets the captions for clock-in or
' clock-out, and uses the site's ClockInMethodID to choose the keyboard or barcode panel. Load
' then fills the reason and user combos. OK, or Enter, calls Save, which runs ValidateInputs,
' AssignMasterData and UpdateData in that order; UpdateData sends the pending rows to
' ClockInOutUpdate and merges the reply back into dsMain. Mode is a set of bit flags that records
' the direction and whether the advanced or attendance-reason step is open. Option Compare Text
' makes the VB string comparisons here case-insensitive, including the password check and the "<<"
' caption test.
Option Compare Text

Public Class frmClockInOutRegister
    Inherits callarel.frmBase

#Region " CONST & USING & VARIABLE"

    Public Const SHOW_EXCEPTION As Boolean = True
    ''' <summary>
    ''' The constructor sets this to the panel that matches the site's clock-in method.
    ''' </summary>
    Private ActivePanel As Panel = pnlAdvanced
    ''' <summary>
    ''' AssignMasterData copies these into the saved row. ClockInMethodID is 0 when the site has no
    ''' method, which the method switches treat as their Case Else.
    ''' </summary>
    Public SiteID, WorkstationID, ClockInMethodID As Integer
    Public ClockInOutDate As DateTime
    Public IsClockOut As Boolean
    ''' <summary>
    ''' Mode holds TMode flags combined with Or. PrevMode keeps the value from before the advanced
    ''' panel opened so closing the panel can restore it.
    ''' </summary>
    Public Mode, PrevMode As TMode
    ''' <summary>
    ''' The employee being clocked. It is set from the session on the login path, from a barcode
    ''' match in ValidateInputs, or from the user combo in btnAdvanced_Click, and AssignMasterData
    ''' writes it for non-keyboard methods.
    ''' </summary>
    Private UserID As Integer ' delegate from Login
    ''' <summary>
    ''' Written as CreatedEmployeeID on a new row or as UpdatedEmployeeID on an existing one.
    ''' </summary>
    Public LoggedInEmployeeID As Integer

    'owner the controls
    Public ofrmOwner As callarel.frmMain
    'reference in dsMain
    Public dsMain As DataSet

#End Region

#Region "Enum"

    ''' <summary>
    ''' The nonzero values are distinct bits, so they can be combined with Or and tested with And.
    ''' For example, ClockIn Or Advanced = 3, and 3 And Advanced = 1 means the advanced step is on.
    ''' Start is 0, so it can never be detected with And.
    ''' </summary>
    Public Enum TMode As Short
        Start = 0
        Advanced = 1
        ClockIn = 2
        ClockOut = 4
        AttendanceReason = 8 'in clock-in, clock-out or absent mode
    End Enum

    ''' <summary>
    ''' The values start at 0 so they line up with the site's stored ClockInMethodID. Only Keyboard
    ''' (1) and Barcode (2) get their own handling; every other value falls into Case Else.
    ''' </summary>
    Public Enum TClockInMethod As Short
        None
        Keyboard
        Barcode
        Fingerprint
        Magnetic
        Smartcard
    End Enum

#End Region

#Region "Messages"

    ''' <summary>
    ''' Each helper shows a modal box with the product caption and returns the button pressed. Only
    ''' ShowConfirm and ShowWarning offer a second button, so only their results carry a choice.
    ''' </summary>
    Public Function ShowInfo(ByVal Info As String) As DialogResult
        Return MessageBox.Show(Info, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
    End Function

    Public Function ShowConfirm(ByVal Msg As String) As DialogResult
        Return MessageBox.Show(Msg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
    End Function

    Public Function ShowExclamation(ByVal Msg As String) As DialogResult
        Return MessageBox.Show(Msg, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
    End Function

    Public Function ShowWarning(ByVal Warning As String) As DialogResult
        Return MessageBox.Show(Warning, "calritro connect", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
    End Function

#End Region

    ''' <summary>
    ''' Rows.Find needs a primary key on tblEmployee. A null part is dropped, so First "Ann" with a
    ''' null LastName gives "Ann ". An ID that is not in the table leaves dr Nothing, and the
    ''' indexer then throws.
    ''' </summary>
    Public Function GetEmployeeFullName(ByVal EmployeeID As Integer) As String
        Dim dr As DataRow = dsMain.Tables("tblEmployee").Rows.Find(EmployeeID)
        Return IIf(IsDBNull(dr("FirstName")), "", dr("FirstName") & " ") & IIf(IsDBNull(dr("LastName")), "", dr("LastName"))
    End Function
#Region "Function Form"

    ''' <summary>
    ''' _IsFromLogin is ByRef, so the caller's variable shows afterwards whether the logged-in
    ''' employee was found in the loaded data.
    ''' </summary>
    Public Sub New(ByVal _SiteID As Integer, Optional ByVal _IsClockOut As Boolean = False, Optional ByRef _IsFromLogin As Boolean = False)
        Me.InitializeComponent()

        Me.IsClockOut = _IsClockOut
        'loading
        dsMain = LoadData(Calritro.View.Common.cSession.LogedInSiteID, 0, Now, Me.IsClockOut)
        If _IsFromLogin Then
            Dim dtEmployee As DataTable = Me.dsMain.Tables("tblEmployee").Copy()
            ' If the logged-in employee is missing from the loaded employees, the constructor
            ' returns here. The form then keeps its designer captions, Mode stays Start and no
            ' clock-in method is read.
            If dtEmployee.Select("EmployeeID=" & Calritro.View.Common.cSession.LogedInEmployeeID).Length > 0 Then
                UserID = Calritro.View.Common.cSession.LogedInEmployeeID
                _IsFromLogin = True
            Else
                _IsFromLogin = False
            End If
            If Not _IsFromLogin Then Return
        End If

        If Me.IsClockOut Then
            'warning clock out
            Me.Text = Calritro.View.Common.mCommon.TranslateText("clock out", "")
            Me.pbxClockIn.Visible = False
            Me.pbxClockOut.Visible = True
            Me.btnAdvanced.Text = Calritro.View.Common.mCommon.TranslateText("Early reason >>", "")
            Me.lblTimeReason.Text = Calritro.View.Common.mCommon.TranslateText("Early clock out reason:", "")
            Me.Mode = TMode.ClockOut
        Else
            Me.Text = Calritro.View.Common.mCommon.TranslateText("clock in", "")
            Me.pbxClockIn.Visible = True
            Me.pbxClockOut.Visible = False
            Me.btnAdvanced.Text = Calritro.View.Common.mCommon.TranslateText("Late reason >>", "")
            Me.lblTimeReason.Text = Calritro.View.Common.mCommon.TranslateText("Late clock in reason:", "")
            Me.Mode = TMode.ClockIn
        End If
        ' Appends the current time in 12-hour form, for example "02:05 PM", to the translated
        ' label text.
        Me.lblCurrentTime.Text = Calritro.View.Common.mCommon.TranslateText(Me.lblCurrentTime.Text, "") & "  " & Format(Now, "hh:mm tt")

        Dim dsSite As DataSet = Calritro.View.Common.Common.oWS.SiteList(_SiteID, Calritro.View.Common.cSession.DealerCode)
        ' Takes the first site row, so an empty tblSite result throws here.
        Dim drSite As DataRow = dsSite.Tables("tblSite").Rows(0)

        If IsDBNull(drSite("ClockInMethodID")) Then Me.ClockInMethodID = 0 Else Me.ClockInMethodID = CInt(drSite("ClockInMethodID"))
        Select Case CType(Me.ClockInMethodID, TClockInMethod)
            Case TClockInMethod.Keyboard
                ActivePanel = pnlKeyboard
                pnlAdvanced.Visible = False
                pnlKeyboard.Visible = True
                pnlBarcode.Visible = False
                Me.btnOK.Enabled = True
                Me.btnCancel.Enabled = True
                Me.txtPassword.Focus()
                Me.Width = 420
                Me.Height = 225
            Case TClockInMethod.Barcode
                ActivePanel = pnlBarcode
                pnlAdvanced.Visible = False
                pnlKeyboard.Visible = False
                pnlBarcode.Visible = True
                Me.btnOK.Enabled = True
                Me.btnCancel.Enabled = True
                Me.Width = 420
                Me.Height = 225
            ' No keyboard or barcode method: all input panels and the advanced button are hidden
            ' and OK is disabled, leaving Cancel as the only action.
            Case Else
                ActivePanel = pnlAdvanced
                pnlAdvanced.Visible = False
                pnlKeyboard.Visible = False
                pnlBarcode.Visible = False
                Me.btnAdvanced.Visible = False
                Me.btnOK.Enabled = False
                Me.btnCancel.Enabled = True
                Me.Width = 420
                Me.Height = 430
        End Select
        ' The time is captured when the form is built, not when OK is pressed. AssignMasterData
        ' saves it as both ClockInOutDate and ClockInTime.
        Me.ClockInOutDate = Now
        Me.SiteID = _SiteID
        Me.LoggedInEmployeeID = Calritro.View.Common.cSession.LogedInEmployeeID
        Me.WorkstationID = Calritro.View.Common.cSession.LogedInWorkstationID
    End Sub

    ''' <summary>
    ''' Returns the last value assigned to the function name. If no branch assigns one, for example
    ''' a non-keyboard, non-barcode method with no Advanced bit, the result is False.
    ''' </summary>
    Private Function ValidateInputs() As Boolean

        ' Read before the method switch. A Nothing SelectedValue converts to 0.
        Dim EmployeeID As Integer = CInt(Me.cmbUserName.SelectedValue)

        Select Case CType(Me.ClockInMethodID, TClockInMethod)
            Case TClockInMethod.Keyboard
                If Me.cmbUserName.Items.Count > 0 Then
                    Dim drEmployee As DataRow = Me.dsMain.Tables("tblEmployee").Rows.Find(EmployeeID)
                    ' When the stored Password is null the check is skipped and any entry passes.
                    ' Otherwise the trimmed input is encoded and compared with the stored value.
                    If Not IsDBNull(drEmployee("Password")) AndAlso Calritro.View.Common.Common.EncodePassword(Trim(Me.txtPassword.Text)) <> drEmployee("Password") Then
                        Me.ShowExclamation("Invalid password")
                        ValidateInputs = False
                        Exit Function
                    Else
                        ValidateInputs = True
                    End If
                Else
                    Me.ShowExclamation("No user has been selected")
                    ValidateInputs = False
                    Exit Function
                End If
            Case TClockInMethod.Barcode
                ' Apostrophes are doubled so the barcode can sit inside the quoted
                ' DataTable.Select filter literal.
                Dim drEmployees() As DataRow = Me.dsMain.Tables("tblEmployee").Select("Barcode='" & Me.txtBarcode.Text.Trim.Replace("'", "''") & "'")
                Select Case drEmployees.Length
                    Case 0
                        If IsClockOut Then
                            Me.ShowExclamation("Bar code either invalid or already registered in clock-out for the day")
                        Else
                            Me.ShowExclamation("Bar code either invalid or already registered in clock-in for the day")
                        End If
                        ValidateInputs = False
                        Exit Function
                    Case 1
                        ' UserID set here is what AssignMasterData writes as the row's UserID for
                        ' barcode entry.
                        UserID = CInt(drEmployees(0)("EmployeeID")) ' propagate back
                        Me.txtUserName.Tag = UserID
                        Me.txtUserName.Text = CStr(drEmployees(0)("UserName"))
                        ValidateInputs = True
                    Case Else
                        Me.ShowExclamation("Multiple users having same barcode")
                        ValidateInputs = False
                        Exit Function
                End Select
        End Select

        ' A comment is required only when the Advanced bit is set and a real reason is chosen;
        ' index 0 is the "<< Select >>" placeholder.
        If (Me.Mode And TMode.Advanced) = TMode.Advanced Then
            If Me.cmbClockInTimeReason.SelectedIndex > 0 Then 'reason specified
                If Trim(Me.txtAdvComment.Text) = "" Then
                    Me.ShowExclamation("Please enter a comment")
                    ValidateInputs = False
                    Exit Function
                Else
                    ValidateInputs = True
                End If
            Else
                ValidateInputs = True
            End If
        End If
    End Function
    Protected Function LoadData(ByVal SiteID As Integer, ByVal EmployeeID As Integer, ByVal ClockInOutDate As Date, ByVal bClockOut As Boolean) As DataSet
        Try
            Return Calritro.View.Common.Common.oWS.ClockInOutSelect(SiteID, EmployeeID, ClockInOutDate, bClockOut, Calritro.View.Common.cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Stops at the first failing step. Falling off the end returns the default False, so the
    ''' caller keeps the form open.
    ''' </summary>
    Public Function Save(ByRef ds As DataSet, ByVal IsClockOut As Boolean) As Boolean
        If ValidateInputs() Then
            AssignMasterData(ds, UserID, IsClockOut)
            If UpdateData(ds) Then
                BindMasterData(ds)
                Return True
            End If
        End If
    End Function
    Public Function UpdateData(ByRef ds As DataSet) As Boolean
        ' GetChanges returns Nothing when nothing is pending. UpdateData then returns False, and
        ' Save fails without a message.
        Dim dsChanges As DataSet = ds.GetChanges
        If Not dsChanges Is Nothing Then
            Try
                'save return dsMain
                Dim dsReturn As DataSet = Calritro.View.Common.Common.oWS.ClockInOutUpdate(dsChanges, Calritro.View.Common.cSession.DealerCode)

                ' Both tables are emptied before the merge so the rows returned by the service
                ' replace the local ones instead of sitting beside them. Merge with
                ' preserveChanges False and MissingSchemaAction.Ignore drops returned tables or
                ' columns that dsMain lacks.
                ds.Tables("tblEmployee").Clear()
                ds.Tables("tblClockInOut").Clear()
                'merge back
                ds.Merge(dsReturn, False, MissingSchemaAction.Ignore)
                Return True
            Catch ex As Exception
                ' On failure the error is shown and False is returned, and dsMain keeps its
                ' pending edits.
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            End Try
        End If
    End Function
    Public Sub BindMasterData(ByVal ds As DataSet) ' to display
        Try
            If ds.Tables("tblClockInOut").Rows.Count > 0 Then
                Dim dr As DataRow = ds.Tables("tblClockInOut").Rows(0)
            Else
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Protected Sub BindLookUpData(ByVal ds As DataSet)
        Try
            'ClockInTimeReason
            Dim dv As DataView = ds.Tables("tblClockInTimeReason").Copy.DefaultView
            ' The placeholder has ID 0 and flags that pass the filter for the current direction.
            ' Inserting it at position 0 makes SelectedIndex 0 mean "no reason".
            Dim drSelect As DataRow = dv.Table.NewRow
            drSelect("ClockInTimeReasonID") = 0
            drSelect("Name") = "<< Select >>"
            drSelect("bIsClockInReason") = Not IsClockOut
            drSelect("bIsClockOutReason") = IsClockOut
            drSelect("bIsAbsentReason") = Not IsClockOut
            dv.Table.Rows.InsertAt(drSelect, 0)
            If IsClockOut Then
                ' Concatenating the Boolean produces the filter text "bIsClockOutReason=True".
                dv.RowFilter = "bIsClockOutReason=" & True
            Else
                dv.RowFilter = "(bIsClockInReason=" & True & ")"
            End If
            With Me.cmbClockInTimeReason
                .Items.Clear()
                .DataSource = dv
                .ValueMember = "ClockInTimeReasonID"
                .DisplayMember = "Name"
            End With
            'UserID
            With Me.cmbUserName
                .Items.Clear()
                ' Bound to a copy, so combo selection never edits dsMain's employee rows.
                .DataSource = ds.Tables("tblEmployee").Copy
                .ValueMember = "EmployeeID"
                .DisplayMember = "UserName"
                ' Preselects the employee taken from the login path, when there is one.
                If .Items.Count > 0 AndAlso UserID > 0 Then .SelectedValue = UserID
            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Public Sub AssignMasterData(ByRef ds As DataSet, ByVal _UserEmployeeID As Integer, ByVal IsClosed As Boolean) ' to clone keyed in data
        Dim dr As DataRow
        Try
            ' Reuses the first clock row if one was loaded, otherwise adds a new one, so at most
            ' one row is written per save.
            If ds.Tables("tblClockInOut").Rows.Count < 1 Then
                dr = ds.Tables("tblClockInOut").NewRow
                dr("CreatedEmployeeID") = LoggedInEmployeeID
                ds.Tables("tblClockInOut").Rows.Add(dr)
            Else
                dr = ds.Tables("tblClockInOut").Rows(0)
                dr("UpdatedEmployeeID") = LoggedInEmployeeID
            End If

            dr("SiteID") = Me.SiteID
            dr("WorkstationID") = Me.WorkstationID
            dr("ClockInMethodID") = Me.ClockInMethodID
            dr("ClockInOutDate") = Me.ClockInOutDate
            dr("IPAddress") = mCommon.GetLocalIPAddress(mCommon.GetMachineName)

            dr("bClockOut") = Me.IsClockOut
            ' Tag holds the comment already on record, set in cmbUserName_SelectedValueChanged. On
            ' clock-out the new text is appended, for example Tag "Bus late" and text "Left early"
            ' give "Bus late, Left early".
            If IsClockOut Then
                dr("Comment") = Me.txtAdvComment.Tag & ", " & Me.txtAdvComment.Text.Trim
            Else
                ' On clock-in the text box was prefilled with the old comment, so text that still
                ' contains it is saved as typed. An empty Tag is contained in any text, so the
                ' text alone is saved.
                If Me.txtAdvComment.Text.Trim.Contains(CStr(Me.txtAdvComment.Tag)) Then
                    dr("Comment") = Me.txtAdvComment.Text.Trim
                Else
                    dr("Comment") = Me.txtAdvComment.Tag & ", " & Me.txtAdvComment.Text.Trim
                End If
            End If
            ' ClockInTime is set only for clock-in outside the attendance-reason step.
            If Not Me.IsClockOut AndAlso (Me.Mode And TMode.AttendanceReason) <> TMode.AttendanceReason Then
                dr("ClockInTime") = CDate(Me.ClockInOutDate)
            End If
            ' SelectedValue 0 is the placeholder, so it writes no reason link.
            If Me.cmbClockInTimeReason.Items.Count > 0 AndAlso Me.cmbClockInTimeReason.SelectedValue > 0 Then
                If Me.IsClockOut Then
                    dr("ClockOutTimeReasonID") = Me.cmbClockInTimeReason.SelectedValue 'reason link
                Else
                    dr("ClockInTimeReasonID") = Me.cmbClockInTimeReason.SelectedValue 'reason link
                End If
            End If
            Select Case CType(Me.ClockInMethodID, TClockInMethod)
                Case TClockInMethod.Keyboard
                    ' Keyboard entry takes the employee straight from the combo. The other methods
                    ' use UserID.
                    dr("UserID") = Me.cmbUserName.SelectedValue
                Case TClockInMethod.Barcode
                    dr("UserID") = Me.UserID
                Case Else
                    dr("UserID") = Me.UserID
            End Select
        Catch ex As Exception
            ' Undoes every pending edit in tblClockInOut, including a row just added above, so a
            ' failed assignment leaves nothing half-filled for UpdateData.
            ds.Tables("tblClockInOut").RejectChanges()
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

    Private Function ClockInTimeReasonHandled() As Boolean
        Try
            ' Shows the reason dialog modally and returns True only for OK. An exception skips
            ' Dispose and is rethrown to the caller.
            Dim frmCITR As New frmClockInTimeReason(Me.UserID, Me.IsClockOut)
            frmCITR.CalritroOwner = Me
            Dim DR As DialogResult = frmCITR.ShowDialog
            If DR = Windows.Forms.DialogResult.OK Then ClockInTimeReasonHandled = True Else ClockInTimeReasonHandled = False
            frmCITR.Dispose()
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#Region "Form Handlers"

    Private Sub frmClockInOutRegister_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "calritro connect - " & Calritro.View.Common.mCommon.TranslateText(Me.Text, "")
        'owner the controls
        Me.ofrmOwner = CType(Me.CalritroOwner, callarel.frmMain)
        ' Without a logged-in employee the combos are never bound.
        If Calritro.View.Common.cSession.LogedInEmployeeID = 0 Then Exit Sub 'no handled not login before

        Me.BindLookUpData(Me.dsMain)

        Select Case CType(Me.ClockInMethodID, TClockInMethod)
            Case TClockInMethod.Keyboard
                Me.txtPassword.Focus()
        End Select
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Replaces Mode with Advanced alone, which drops the direction bit, so the comment rule in
        ' ValidateInputs applies.
        Me.Mode = TMode.Advanced
        If Me.Save(Me.dsMain, IsClockOut) Then Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Me.Save(Me.dsMain, IsClockOut) Then
            ' On a modal form, setting DialogResult closes it and returns OK to the ShowDialog
            ' caller.
            If Me.Modal Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                Me.Close()
            End If
        End If
    End Sub

    Private Sub btnAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click
        ' Any caption other than "<<" opens the advanced panel. The current mode is saved first,
        ' and then the Advanced bit is added, for example ClockIn 2 becomes 3.
        If Me.btnAdvanced.Text <> "<<" Then
            Me.PrevMode = Me.Mode
            Me.Mode = Me.Mode Or TMode.Advanced
            Me.pnlAdvanced.Visible = True
            Me.btnAdvanced.Visible = False
            If Not Me.IsClockOut Then
                Select Case CType(Me.ClockInMethodID, TClockInMethod)
                    Case TClockInMethod.Keyboard
                        ' Keyboard takes UserID from the combo, while barcode moves the combo to
                        ' the already matched UserID, so the reason and comment prefill for the
                        ' same employee.
                        If Me.cmbUserName.Items.Count > 0 Then Me.UserID = CInt(Me.cmbUserName.SelectedValue)
                    Case TClockInMethod.Barcode
                        If Me.UserID > 0 Then Me.cmbUserName.SelectedValue = Me.UserID
                End Select
            End If
            Me.Width = 420
            Me.Height = 430

        Else
            ' Returns to the compact height and the saved mode. Any nonzero saved mode restores
            ' the late clock-in captions.
            Me.Width = 420
            Me.Height = 225
            Me.Mode = Me.PrevMode
            If (Me.Mode) <> Nothing Then
                Me.btnAdvanced.Text = "Late reason >>"
                Me.lblTimeReason.Text = "Late clock in reason"
            ElseIf (Me.Mode And TMode.Start) <> Nothing Then
                Me.btnAdvanced.Text = "Early reason >>"
                Me.lblTimeReason.Text = "Early clock out reason"
            End If
        End If
    End Sub

    Private Sub txtBarcode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBarcode.KeyUp
        ' Enter in the barcode box submits as if OK were clicked, passing Nothing for the event
        ' args.
        If e.KeyCode = Keys.Enter Then Me.btnOK_Click(sender, Nothing)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub cmbUserName_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUserName.SelectedValueChanged
        Dim drv As DataRowView = CType(Me.cmbUserName.SelectedItem, DataRowView)
        ' Placeholder or empty selections are ignored. The reason and comment columns come from
        ' the employee's row in the loaded data.
        If Not drv Is Nothing AndAlso CInt(drv.Row("EmployeeID")) > 0 Then
            If Not Me.IsClockOut Then
                If Not IsDBNull(drv.Row("ClockInTimeReasonID")) Then
                    Me.cmbClockInTimeReason.SelectedValue = drv.Row("ClockInTimeReasonID")
                Else
                    Me.cmbClockInTimeReason.SelectedIndex = 0
                End If
            End If

            If Not IsDBNull(drv.Row("Comment")) Then

                ' Clock-out starts with an empty comment box and keeps the old comment in Tag for
                ' AssignMasterData to prefix. Clock-in shows the old comment and also keeps it in
                ' Tag.
                If Me.IsClockOut Then
                    Me.txtAdvComment.Text = ""
                    ' Adding "" turns the stored comment into a string for Tag.
                    Me.txtAdvComment.Tag = drv.Row("Comment") + ""
                Else
                    Me.txtAdvComment.Text = CStr(drv.Row("Comment"))
                    Me.txtAdvComment.Tag = drv.Row("Comment") + ""
                End If
            Else
                Me.txtAdvComment.Text = ""
                Me.txtAdvComment.Tag = ""
            End If

        End If
    End Sub

    Private Sub cmbAdvUserName_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnTimeReason_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The AttendanceReason bit is set only while the dialog is open, so a save from inside it
        ' skips ClockInTime. Xor clears the bit because it was just set, but an exception from the
        ' dialog leaves it set.
        Me.Mode = Me.Mode Or TMode.AttendanceReason
        If Me.ClockInTimeReasonHandled Then
        End If
        Me.Mode = Me.Mode Xor TMode.AttendanceReason
    End Sub

    Private Sub frmClockInOutRegister_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' The form's KeyUp sees keys from focused child controls only when KeyPreview is enabled.
        ' Up and Down are ignored so list navigation never submits.
        Select Case e.KeyCode
            Case Keys.Up, Keys.Down
            Case Else
                If e.KeyCode = Keys.Enter Then Me.btnOK_Click(Me, e)
        End Select
    End Sub

    Private Sub btnOK_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnOK.KeyUp
        Select Case e.KeyCode
            Case Keys.Up, Keys.Down
            Case Else
                If e.KeyCode = Keys.Enter Then
                    e.Handled = True 'Enter on the focused button already raises btnOK.Click
                End If
        End Select
    End Sub

#End Region

End Class
