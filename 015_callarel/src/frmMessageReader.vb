' A Windows form that shows one message to the logged-in employee and lets them mark it as
' ignored. On load it fetches the message and its recipient row through oWS.MessageReadSelect into
' dsMain, then binds the sender, subject, HTML body, expiry and read/ignored flags to the
' controls. Toggling the ignored checkbox runs Save, which stamps dsMain's rows, sends only the
' changed rows through oWS.MessageComposeUpdate and merges the result back. Reply and forward open
' a composer for the same message and close this form, and closing asks the owner form's
' bgwMessageNew worker to run.
Option Compare Text
Imports System.Data.SqlClient
Imports callarel.mCommon
Imports calritro.view.Common.NumberFormat
Imports Calritro.View.Common


Public Class frmMessageReader
    Inherits frmBase
    Public ofrmOwner As frmMain
    Public dsMain As DataSet

    Private fMessageID As Integer
    Public ReadOnly Property MessageID As Integer
        Get
            Return fMessageID
        End Get
    End Property

    Private fMessageRecipientID As Integer
    Public ReadOnly Property MessageRecipientID As Integer
        Get
            Return fMessageRecipientID
        End Get
    End Property

    Private fbHasRead As Boolean
    Public ReadOnly Property bHasRead As Boolean
        Get
            Return fbHasRead
        End Get
    End Property

    Private fbSent As Boolean
    Public ReadOnly Property bSent As Boolean
        Get
            Return fbSent
        End Get
    End Property


    Public ReadOnly Property LoggedInEmployeeID As Integer
        Get
            Return cSession.LogedInEmployeeID
        End Get
    End Property

    ''' <summary>
    ''' Only stores the ids and flags. The data is fetched later in the Load handler, and bSent
    ''' decides there whether the ignored checkbox is shown.
    ''' </summary>
    Sub New(ByVal _MessageID As Integer, Optional ByVal _bHasRead As Boolean = False, Optional ByVal _bSent As Boolean = False)
        ' This call is required by the designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        fMessageID = _MessageID
        fbHasRead = _bHasRead
        fbSent = _bSent
    End Sub

    Private Function LoadData(ByVal MessageID As Integer) As DataSet
        Try
            Return oWS.MessageReadSelect(MessageID, LoggedInEmployeeID, cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub BindMasterData(ByVal ds As DataSet)
        Try

            ' Only the first row of each table is used. With no message row, the text fields are
            ' blanked and the checkboxes keep their current state.
            If ds.Tables("tblMessage").Rows.Count > 0 Then
                Dim drMessage As DataRow = ds.Tables("tblMessage").Rows(0)
                txtSender.Text = drMessage("SenderFullName") & ""
                txtSubject.Text = drMessage("MessageHeader") & ""
                wbMessage.DocumentText = drMessage("MessageText") & ""
                If Not IsDBNull(drMessage("ExpiryDate")) Then
                    ' Shows the day, the abbreviated month name and a four-digit year. A null
                    ' expiry leaves the label empty.
                    lblExpiry.Text = Format(drMessage("ExpiryDate"), "dd/MMM/yyyy")
                Else
                    lblExpiry.Text = ""
                End If
                If ds.Tables("tblMessageRecipient").Rows.Count > 0 Then
                    Dim drMessageRecipient As DataRow = ds.Tables("tblMessageRecipient").Rows(0)
                    drMessageRecipient = ds.Tables("tblMessageRecipient").Rows(0)
                    ' A null bHasRead is shown as unread. IIf evaluates both branches, which is
                    ' harmless here because each only reads the row.
                    cbxRead.Checked = IIf(IsDBNull(drMessageRecipient("bHasRead")), False, drMessageRecipient("bHasRead"))
                    cbxIgnored.Enabled = True
                    ' The handler is detached so that loading the stored value does not count as a
                    ' user toggle and trigger a save. The Finally block reattaches it even if the
                    ' assignment throws.
                    RemoveHandler cbxIgnored.CheckedChanged, AddressOf cbxRead_CheckedChanged
                    Try
                        cbxIgnored.Checked = IIf(IsDBNull(drMessageRecipient("bIgnored")), False, drMessageRecipient("bIgnored"))
                    Finally
                        AddHandler cbxIgnored.CheckedChanged, AddressOf cbxRead_CheckedChanged
                    End Try
                Else
                    ' Without a recipient row there is nothing to record an ignore against, so the
                    ' checkbox is disabled.
                    cbxIgnored.Enabled = False
                End If

            Else
                txtSender.Text = ""
                txtSubject.Text = ""
                wbMessage.DocumentText = ""
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the current employee and the checkbox state into the loaded rows. Nothing is written
    ''' when there is no message row, and errors are shown rather than raised.
    ''' </summary>
    Public Sub AssignMasterData(ByRef ds As DataSet)
        Try
            If ds.Tables("tblMessage").Rows.Count > 0 Then
                Dim drMessage As DataRow = ds.Tables("tblMessage").Rows(0)
                drMessage("UpdatedEmployeeID") = LoggedInEmployeeID

                If ds.Tables("tblMessageRecipient").Rows.Count > 0 Then
                    Dim drMessageRecipient As DataRow = ds.Tables("tblMessageRecipient").Rows(0)
                    drMessageRecipient("MessageID") = MessageID
                    drMessageRecipient("UpdatedEmployeeID") = LoggedInEmployeeID
                    ' Only the ignored flag is copied back from the form. The read checkbox is
                    ' display-only here.
                    drMessageRecipient("bIgnored") = cbxIgnored.Checked
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' GetChanges returns Nothing when no row was modified. In that case nothing is sent and the
    ''' function falls through to its default result of False.
    ''' </summary>
    Public Function UpdateData(ByRef ds As DataSet) As Boolean
        Dim dsChanges As DataSet
        dsChanges = ds.GetChanges()
        If Not dsChanges Is Nothing Then
            Try
                Dim dsSave As DataSet = oWS.MessageComposeUpdate(dsChanges, cSession.DealerCode)

                ' Clears the message table so that the service's returned copy replaces the old
                ' row instead of sitting beside it. MissingSchemaAction.Ignore drops any returned
                ' columns or tables that ds lacks.
                ds.Tables("tblMessage").Clear()
                ds.Merge(dsSave, False, MissingSchemaAction.Ignore)
                Return True

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Returns True only when UpdateData succeeded, and the default False otherwise, including when
    ''' there were no changes.
    ''' </summary>
    Private Function Save(ByRef ds As DataSet) As Boolean
        AssignMasterData(ds)
        If UpdateData(ds) Then
            Return True
        End If
    End Function


    Private Sub frmMessageReader_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' RunWorkerAsync throws if the worker is already busy. That case lands in the Catch
            ' and is reported.
            Me.ofrmOwner.bgwMessageNew.RunWorkerAsync()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#Region "Button Handlers"

    Private Sub frmMessageReader_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ofrmOwner = Me.CalritroOwner
            Me.Text = "calritro connect - " & TranslateText(GetResourceString("frmMessageReader_Text"), "")
            ' Reply and forward are enabled only when the employee's function table contains a row
            ' for eReplyMessage.
            btnReply.Enabled = (cSession.EmployeeFunction.Tables(0).Select("FunctionID=" & FunctionID.eReplyMessage).Length > 0)
            btnForward.Enabled = btnReply.Enabled
            cbxIgnored.Visible = Not bSent
            ' Permissions and visibility are set before binding. BindMasterData sets cbxIgnored
            ' with its handler detached, so loading never saves.
            dsMain = LoadData(MessageID)
            BindMasterData(dsMain)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both buttons share this handler. The sender's Name sets either the reply flag or the forward
    ''' flag for the composer, and the composer gets the same owner before this form closes.
    ''' </summary>
    Private Sub btnReply_Click(sender As System.Object, e As System.EventArgs) Handles btnForward.Click, btnReply.Click

        Dim frm As New frmMessageComposer(MessageID, -1, False, CType(sender, Button).Name = "btnReply",
                                          CType(sender, Button).Name = "btnForward", False, "", "")
        Try
            frm.CalritroOwner = Me.CalritroOwner
            frm.Show()
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' Runs on every user toggle of the ignored checkbox and saves the whole of dsMain at once.
    ''' </summary>
    Private Sub cbxRead_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles cbxIgnored.CheckedChanged
        Save(dsMain)
    End Sub

#End Region

End Class
