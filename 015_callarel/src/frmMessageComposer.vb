' Composes, replies to, forwards or edits one message, using a DataSet fetched from a web service,
' and sends only the changed rows back. The constructor stores the mode flags and IDs first, then
' calls LoadData and BindMasterData, so the mode must be fixed when the form is created. The Send
' button runs Save, which calls ValidateInputs, then AssignMasterData to write into dsMain, then
' UpdateData to post the changes and merge the returned rows. SaveInBackGround follows the same
' path without validation and takes its text from the constructor arguments. The recipient dialog
' gets a reference to this form.
Option Compare Text

Imports Calritro.View.Common

Public Class frmMessageComposer
    Inherits frmBase

    Public ofrmOwner As frmMain
    Public dsMain As DataSet
    ''' <summary>
    ''' Written into each saved message row. AssignMasterData forces it to 1 for reply and
    ''' background sends; otherwise it keeps whatever the caller set, with 0 as the default.
    ''' </summary>
    Public MessageTypeID As Integer

    ''' <summary>
    ''' The ID of the message to fetch. The constructor overwrites the -1 default with its argument
    ''' before LoadData runs.
    ''' </summary>
    Private fMessageID As Integer = -1
    ''' <summary>
    ''' Becomes the UserID of the single recipient row built for reply and background sends. In
    ''' reply mode BindMasterData replaces it with the loaded SenderID.
    ''' </summary>
    Private fMessageRecipientID As Integer = 0
    Private fbHasRead As Boolean = False
    Private fbReply As Boolean = False
    Private fbForward As Boolean = False
    Private fbInBackGround As Boolean = False
    Private fSubject As String = ""
    Private fMessage As String = ""

    Public ReadOnly Property bHasRead() As Boolean
        Get
            Return fbHasRead
        End Get
    End Property

    Public ReadOnly Property bReply() As Boolean
        Get
            Return fbReply
        End Get
    End Property

    Public ReadOnly Property bForward() As Boolean
        Get
            Return fbForward
        End Get
    End Property

    Public ReadOnly Property bInBackGround() As Boolean
        Get
            Return fbInBackGround
        End Get
    End Property

    Public ReadOnly Property MessageID() As Integer
        Get
            Return fMessageID
        End Get
    End Property

    Public ReadOnly Property MessageRecipientID() As Integer
        Get
            Return fMessageRecipientID
        End Get
    End Property

    ''' <summary>
    ''' Stamped into the created, updated and sender columns by AssignMasterData.
    ''' </summary>
    Public ReadOnly Property LoggedInEmployeeID() As Integer
        Get
            Return cSession.LogedInEmployeeID
        End Get
    End Property

    Public ReadOnly Property Subject() As String
        Get
            Return fSubject
        End Get
    End Property

    Public ReadOnly Property Message() As String
        Get
            Return fMessage
        End Get
    End Property

    Public Function ShowInfo(ByVal Info As String) As DialogResult
        Return MessageBox.Show(Info, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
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

    ''' <summary>
    ''' Loading and binding happen here, before the form is shown. If LoadData returns Nothing,
    ''' dsMain stays Nothing and the controls keep their designer values.
    ''' </summary>
    Public Sub New(Optional ByVal _MessageID As Integer = -1, Optional ByVal _MessageRecipientID As Integer = -1, Optional ByVal _bHasRead As Boolean = False, _
                   Optional ByVal _bReply As Boolean = False, Optional ByVal _bForward As Boolean = False, Optional ByVal _bInBackGround As Boolean = False, _
                   Optional ByVal _Subject As String = "", Optional ByVal _Message As String = "")
        InitializeComponent()
        fMessageID = _MessageID
        fMessageRecipientID = _MessageRecipientID
        fbHasRead = _bHasRead
        fbReply = _bReply
        fbForward = _bForward
        fbInBackGround = _bInBackGround
        fSubject = _Subject
        fMessage = _Message
        Try
            dsMain = LoadData(MessageID)
            If dsMain Is Nothing Then
                Exit Sub
            End If
            BindMasterData(dsMain)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Adds a Boolean bSelected column whose default value is False for rows created after this
    ''' call.
    ''' </summary>
    Private Sub AddSelectColumn(ByRef DT As DataTable)
        DT.Columns.Add("bSelected", Type.GetType("System.Boolean"))
        DT.Columns("bSelected").DefaultValue = False
    End Sub

    ''' <summary>
    ''' Fetches the message by ID together with the employee, site and security-group tables. Each
    ''' of these tables gets a bSelected column. If any of the three tables is missing,
    ''' AddSelectColumn throws and the error reaches the constructor's handler.
    ''' </summary>
    Private Function LoadData(ByVal MessageID As Integer) As DataSet
        Try
            Dim SAuth As New ws.cCalritroAuthentication
            Try
                SAuth.UserName = cSession.UserName
                SAuth.Password = cSession.Password
                ' The session's user name and password are attached to the service before the
                ' secured call, so the call carries them.
                oWS.cCalritroAuthenticationValue = SAuth
                LoadData = oWS.MessageComposeSelect_Secure(MessageID, cSession.DealerCode)
            Catch soapEx As System.Web.Services.Protocols.SoapException
                ' These two SOAP messages are shown as fixed texts; any other SoapException shows
                ' its own message. All of them return Nothing, which makes the constructor stop
                ' before binding.
                If soapEx.Message.Contains("Authentication failed") Then
                    MessageBox.Show("Authentication failed", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf soapEx.Message.Contains("Please supply credentials") Then
                    MessageBox.Show("Please supply credentials", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show(soapEx.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                LoadData = Nothing
                Exit Function
            Catch ex As Exception
                Throw ex
            End Try
            AddSelectColumn(LoadData.Tables("tblEmployee"))
            AddSelectColumn(LoadData.Tables("tblSite"))
            AddSelectColumn(LoadData.Tables("tblSecurityGroup"))
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub BindMasterData(ByVal ds As DataSet)
        Try
            ' A loaded row means reply, forward or edit. An empty table means a new message.
            If ds.Tables("tblMessage").Rows.Count > 0 Then
                Dim dr As DataRow = ds.Tables("tblMessage").Rows(0)
                Dim sMsg As String
                If Me.bReply Then
                    ' Concatenating with "" turns a DBNull value into an empty string. For
                    ' example, a header of "Budget" becomes "Re: Budget".
                    txtSubject.Text = "Re: " & dr("MessageHeader") & ""
                    txtRecipient.Text = dr("SenderFullName") & ""
                    ' A null SenderID gives -1, and that value becomes the recipient row's UserID
                    ' when the form saves.
                    fMessageRecipientID = IIf(IsDBNull(dr("SenderID")), -1, dr("SenderID"))
                    ' The quote starts with two blank lines, so the user's own text goes above the
                    ' original message.
                    sMsg = vbCrLf & vbCrLf & "----- Original Message -----" & vbCrLf
                    sMsg += "From: " & dr("SenderFullName") & "" & vbCrLf
                    sMsg += "To: " & cSession.UserFullName & vbCrLf
                    ' "f" is the full date and short time pattern of the current culture.
                    sMsg += "Sent: " & Format(dr("CreatedDate"), "f") & vbCrLf
                    sMsg += "Subject: " & dr("MessageHeader") & "" & vbCrLf & vbCrLf
                    sMsg += dr("MessageText") & ""

                    txtMessage.Text = sMsg
                    txtMessage.DeselectAll()
                    txtRecipient.Focus()
                ElseIf Me.bForward Then
                    ' A forward leaves the recipient box empty, so the user must pick recipients
                    ' before ValidateInputs will pass.
                    txtSubject.Text = "Fw: " & dr("MessageHeader") & ""
                    sMsg = vbCrLf & vbCrLf & "----- Original Message -----" & vbCrLf
                    sMsg += "From: " & dr("SenderFullName") & "" & vbCrLf
                    sMsg += "To: " & cSession.UserFullName & vbCrLf
                    sMsg += "Sent: " & Format(dr("CreatedDate"), "f") & vbCrLf
                    sMsg += "Subject: " & dr("MessageHeader") & "" & vbCrLf & vbCrLf
                    sMsg += dr("MessageText") & ""
                    txtMessage.Text = sMsg
                    txtMessage.DeselectAll()
                    txtMessage.Focus()
                Else
                    txtSubject.Text = dr("MessageHeader") & ""
                    txtMessage.Text = dr("MessageText") & ""
                    txtRecipient.Focus()
                End If
                ' A reply keeps the original sender as its only recipient, so choosing other
                ' recipients is disabled. When no row was loaded, the button keeps its designer
                ' state.
                btnTo.Enabled = Not bReply
            Else
                txtRecipient.Text = ""
                txtSubject.Text = ""
                txtMessage.Text = ""
                txtRecipient.Focus()
            End If
            ' Expiry resets to today on every bind, except a plain edit of a loaded message with a
            ' stored ExpiryDate, which shows that date.
            If ds.Tables("tblMessage").Rows.Count > 0 AndAlso Not (Me.bReply Or Me.bForward Or Me.bInBackGround) _
                    AndAlso Not IsDBNull(ds.Tables("tblMessage").Rows(0)("ExpiryDate")) Then
                dtpExpiryDate.Value = CDate(ds.Tables("tblMessage").Rows(0)("ExpiryDate"))
            Else
                dtpExpiryDate.Value = Now().Date
            End If
        Catch ex As Exception
            ' Errors are shown here and not rethrown, so the constructor finishes and the form can
            ' still open.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Runs the checks in order and stops at the first failure with a message. Only when every
    ''' check passes does it return True.
    ''' </summary>
    Protected Function ValidateInputs() As Boolean
        ValidateInputs = False
        If txtRecipient.Text.Trim = "" Then
            ShowExclamation("Please select recipients")
            Exit Function
        End If
        If txtSubject.Text.Trim = "" Then
            ShowExclamation("Please enter a subject")
            Exit Function
        End If
        ' A 500-character subject passes and a 501-character subject fails.
        If txtSubject.Text.Length > 500 Then
            mCommon.MsgBox("Subject should not exceed 500 characters", MsgBoxStyle.Exclamation, "calritro connect")
            Exit Function
        End If
        ' Only dates are compared, so today at any time passes and yesterday fails.
        If dtpExpiryDate.Value.Date < Now().Date Then
            mCommon.MsgBox("Expiry cannot be on a past date", MsgBoxStyle.Exclamation, "calritro connect")
            Exit Function
        End If
        Return True
    End Function

    Public Sub AssignMasterData(ByRef ds As DataSet)
        Try
            Dim dr As DataRow
            ' Reply, forward and background sends always add a new row, so the loaded message is
            ' never modified. For example, replying leaves the original row unchanged beside the
            ' new one, and GetChanges picks up only the new row.
            If ds.Tables("tblMessage").Rows.Count < 1 Or Me.bReply Or Me.bForward Or Me.bInBackGround Then
                dr = ds.Tables("tblMessage").NewRow
                dr("CreatedEmployeeID") = LoggedInEmployeeID
                ds.Tables("tblMessage").Rows.Add(dr)
                If Me.bReply Or Me.bInBackGround Then
                    ' Clear removes the loaded recipient rows without marking them deleted, so the
                    ' change set carries only the one recipient row added below.
                    ds.Tables("tblMessageRecipient").Clear()
                    Dim drMR As DataRow = ds.Tables("tblMessageRecipient").NewRow
                    If Me.bReply Then
                        ' Only a reply carries the new message row's ID on its recipient row. A
                        ' background send leaves MessageID unset.
                        drMR("MessageID") = dr("MessageID")
                    End If
                    drMR("UserID") = MessageRecipientID
                    drMR("CreatedEmployeeID") = LoggedInEmployeeID
                    drMR("bHasRead") = False
                    ds.Tables("tblMessageRecipient").Rows.Add(drMR)
                    ' Set here so that the assignment further down writes type 1 into the new
                    ' message row.
                    MessageTypeID = 1
                End If
            Else
                ' A plain edit updates the loaded row in place and records who changed it.
                dr = ds.Tables("tblMessage").Rows(0)
                dr("UpdatedEmployeeID") = LoggedInEmployeeID
            End If
            ' Background sends take their subject and text from the constructor arguments, not
            ' from the text boxes.
            If Me.bInBackGround Then
                dr("MessageHeader") = Subject
                dr("MessageText") = Message
            Else
                dr("MessageHeader") = txtSubject.Text
                dr("MessageText") = txtMessage.Text
            End If
            ' In background mode the picker holds today's date, because BindMasterData never
            ' restores a stored expiry date when bInBackGround is set.
            dr("ExpiryDate") = dtpExpiryDate.Value
            ' The sender is always the logged-in employee, even when an existing message is
            ' edited.
            dr("SenderID") = LoggedInEmployeeID
            dr("MessageTypeID") = MessageTypeID
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function UpdateData(ByRef ds As DataSet) As Boolean
        ' GetChanges returns Nothing when nothing is pending. In that case no call is made and the
        ' result stays False, so Save reports failure and the form stays open.
        Dim dsChanges As DataSet = ds.GetChanges
        If Not dsChanges Is Nothing Then
            Try
                Dim dsSaved As DataSet = oWS.MessageComposeUpdate(dsChanges, cSession.DealerCode)
                ' Clearing the table first lets the rows returned by the server replace the local
                ' ones instead of sitting beside them. MissingSchemaAction.Ignore drops any
                ' returned columns or tables that dsMain lacks.
                ds.Tables("tblMessage").Clear()
                ds.Merge(dsSaved, False, MissingSchemaAction.Ignore)
                UpdateData = True
            Catch ex As Exception
                ' Rolls tblMessage back: an added row is removed and an edited row gets its loaded
                ' values again. Only tblMessage is rolled back, and the exception then passes on
                ' to the caller.
                ds.Tables("tblMessage").RejectChanges()
                Throw
            End Try
        End If
    End Function

    ''' <summary>
    ''' Returns True only when validation passed and UpdateData reported success. btnSend_Click
    ''' closes the form only in that case.
    ''' </summary>
    Private Function Save(ByRef ds As DataSet) As Boolean
        Try
            Dim bValid As Boolean = ValidateInputs()
            If bValid Then
                AssignMasterData(ds)
                bValid = UpdateData(ds)
                If bValid Then
                    Save = True
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Skips ValidateInputs, so it can be called without showing the form or filling its text
    ''' boxes.
    ''' </summary>
    Function SaveInBackGround(ByRef ds As DataSet) As Boolean
        Try
            AssignMasterData(ds)
            If UpdateData(ds) Then
                SaveInBackGround = True
            End If
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    Private Sub frmMessageCompose_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The title is a fixed prefix followed by a translated resource string.
        Me.Text = "calritro connect - " & mCommon.TranslateText(mCommon.GetResourceString("frmMessageComposer_Text"), "")
    End Sub

    Private Sub btnTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTo.Click
        ' Opens the recipient picker modally and passes this form as its owner reference. Using
        ' disposes the dialog once it closes.
        Using frm As New frmMessageRecipient
            Try
                frm.CalritroOwner = Me
                Dim dr As DialogResult = frm.ShowDialog
                If dr = Windows.Forms.DialogResult.OK Then
                Else
                End If
            Catch ex As Exception
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            End Try
        End Using
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Try
            ' If Save throws, the error is shown and the form stays open with the user's input
            ' intact.
            If Save(dsMain) Then
                Me.Close()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
