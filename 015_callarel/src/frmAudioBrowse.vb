' Lets the user pick an mp3 or wav file of at most 1 MB, loads its bytes into memory and previews
' it in the embedded player, then writes them with a name, description and date into a row of a
' caller-supplied communication-history DataSet and saves the changes through a web service.
' Before saving, the caller must set CurrentCommHistory, SelectedRowID, and either CustomerID or
' isLead with LeadID. The browse handler fills fileData and sExtention, which validation and save
' then read. ClearAudioData resets them after a successful save. Option Compare Text makes string
' "=" comparisons case-insensitive, so an extension of ".WAV" still matches ".wav" when the media
' type is chosen.
Option Compare Text
Imports Calritro.View.Common

Public Class frmAudioBrowse

#Region "variables"
    ''' <summary>
    ''' Bytes of the most recently loaded file. They are written to the row's Media column and
    ''' checked for emptiness by validation.
    ''' </summary>
    Dim fileData As Byte()
    Dim sExtention As String
    Dim sPreviousAudioFilePath As String
    Dim miCustomerID As Integer
    Dim miCustomerHistoryID As Integer
    Dim miCallID As Integer
    ''' <summary>
    ''' Index into the rows of tblCustomerCommunicationHistory that the save handler overwrites. It
    ''' must be below that table's row count, or the save throws and the error is shown in the
    ''' catch.
    ''' </summary>
    Dim miSelectedRowID As Integer
    Dim mdsCommHistory As DataSet
    ''' <summary>
    ''' When True, save fills the row's LeadID column from miLeadID. Otherwise it fills CustomerID
    ''' from miCustomerID. Only one of the two columns is ever written.
    ''' </summary>
    Dim bLead As Boolean = False
    Dim miLeadID As Integer
#End Region

#Region "properties"
    Public Property isLead As Boolean
        Get
            Return bLead
        End Get
        Set(value As Boolean)
            bLead = value
        End Set
    End Property

    Public Property LeadID As Integer
        Get
            Return miLeadID
        End Get
        Set(value As Integer)
            miLeadID = value
        End Set
    End Property

    ''' <summary>
    ''' Customer ID
    ''' </summary>
    Public Property CustomerID() As Integer
        Get
            Return miCustomerID
        End Get
        Set(ByVal Value As Integer)
            miCustomerID = Value
        End Set
    End Property

    ''' <summary>
    ''' current calling id
    ''' </summary>
    Public Property CallID() As Integer
        Get
            Return miCallID
        End Get
        Set(ByVal Value As Integer)
            miCallID = Value
        End Set
    End Property

    ''' <summary>
    ''' Selected Communication history tables row Index to save
    ''' </summary>
    Property SelectedRowID() As Integer
        Set(ByVal Value As Integer)
            miSelectedRowID = Value
        End Set
        Get
            Return miSelectedRowID
        End Get
    End Property

    ''' <summary>
    ''' Current communication history Data set
    ''' </summary>
    Property CurrentCommHistory As DataSet
        Set(value As DataSet)
            mdsCommHistory = value
        End Set
        Get
            Return mdsCommHistory
        End Get
    End Property
#End Region

#Region "events"
    Private Sub btnAudioBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAudioBrowse.Click
        Dim sFilename As String
        Dim myFileInfo As System.IO.FileInfo
        Dim sFileName2 As String
        Dim fsFileStream As System.IO.FileStream
        Dim lFileLength As Long
        Dim bTempFileData As Byte()

        Try

            ' Stops and unloads the current preview before a new file is chosen.
            Me.wmPlayer.Ctlcontrols.stop()
            Me.wmPlayer.URL = ""

            If sPreviousAudioFilePath <> "" Then
                If My.Computer.FileSystem.FileExists(sPreviousAudioFilePath) Then
                    My.Computer.FileSystem.DeleteFile(sPreviousAudioFilePath)
                End If
            End If

            Dim oOpenFileDialog As New System.Windows.Forms.OpenFileDialog
            oOpenFileDialog.DefaultExt = "wav"
            oOpenFileDialog.Filter = "Audio Files (*.mp3;*.wav)|*.mp3;*.wav"

            ' Cancelling the dialog returns before fileData or sExtention change, so a previously
            ' loaded clip stays ready to save.
            If oOpenFileDialog.ShowDialog <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If


            If Not My.Computer.FileSystem.FileExists(oOpenFileDialog.FileName) Then
                Exit Sub
            End If

            myFileInfo = New System.IO.FileInfo(oOpenFileDialog.FileName)
            sFileName2 = myFileInfo.Name
            sFilename = myFileInfo.Name
            sExtention = myFileInfo.Extension
            ' The limit is 1048576 bytes (1024 × 1024). A 1,048,577-byte file is rejected, and
            ' whatever was loaded before is kept.
            If myFileInfo.Length > 1048576 Then
                MsgBox("File size should not be larger than 1MB", MsgBoxStyle.Exclamation, "calritro connect")
                Exit Sub
            End If

            fsFileStream = myFileInfo.OpenRead()
            Try
                lFileLength = fsFileStream.Length
                ' Upper bound is length − 1, giving exactly lFileLength bytes. For a zero-byte
                ' file this is ReDim(-1), an empty array. The empty array still becomes fileData,
                ' and validation later rejects it with the "length is empty" message.
                ReDim bTempFileData(CInt(lFileLength - 1))

                If lFileLength > 0 Then
                    fsFileStream.Read(bTempFileData, 0, CInt(lFileLength))
                Else
                    MsgBox("Invalid content in file", MsgBoxStyle.Information, "calritro connect")
                End If
            Finally
                ' Runs even if the read throws, so the file handle is released before the outer
                ' catch reports the error.
                fsFileStream.Close()
            End Try

            fileData = bTempFileData
            ' Keeps only the text before the first dot, so "call.rec.wav" gives the name "call".
            ' The description receives the full file name.
            txtAudioName.Text = sFileName2.Split(".")(0)
            txtAudioDescription.Text = sFilename

            Me.wmPlayer.URL = oOpenFileDialog.FileName
            ' Save becomes available only after a file has been read without error. ClearAudioData
            ' disables it again.
            btnAudioAddSave.Enabled = True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Runs only after a successful save. It zeroes the buffer's contents rather than replacing it,
    ''' so fileData keeps its length. It also empties every table of the caller's DataSet, which
    ''' this form shares by reference.
    ''' </summary>
    Private Sub ClearAudioData()
        Try
            If Not fileData Is Nothing AndAlso fileData.Length > 0 Then
                Array.Clear(fileData, 0, fileData.Length)
            End If
            sExtention = ""
            txtAudioName.Text = ""
            txtAudioDescription.Text = ""
            dtpAudioConversationDate.Value = DateTime.Now
            dtpAudioConversationDate.Checked = False
            btnAudioAddSave.Enabled = False
            mdsCommHistory.Clear()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure. A name is always required, and
    ''' its message depends on whether a file is loaded. When bIsNew is True, the file bytes and the
    ''' extension must also be non-empty. The only shown caller passes True.
    ''' </summary>
    Private Function ValidateCommunicationAudioDetails(ByVal bIsNew As Boolean) As Boolean
        If fileData IsNot Nothing AndAlso fileData.Length > 0 Then
            If txtAudioName.Text = "" Then
                MsgBox("Please enter audio clip name.", MsgBoxStyle.Information, "calritro connect")
                txtAudioName.Focus()
                Return False
            End If

        Else
            If txtAudioName.Text = "" Then
                MsgBox("Please browse a audio clip.", MsgBoxStyle.Information, "calritro connect")
                txtAudioName.Focus()
                Return False
            End If
        End If

        If dtpAudioConversationDate.Checked = True AndAlso dtpAudioConversationDate.Value.ToString() = "" Then
            MsgBox("Please enter conversation date.", MsgBoxStyle.Information, "calritro connect")
            dtpAudioConversationDate.Focus()
            Return False
        End If

        If bIsNew Then
            If fileData Is Nothing OrElse fileData.Length = 0 Then
                MsgBox("Selected audio clip's length is empty.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If

            If sExtention = "" Then
                MsgBox("Invalid file type selected.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If
        End If

        Return True
    End Function

    Private Sub btnAudioAddSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAudioAddSave.Click
        Dim bIsNew As Object
        Try
            ' Saving proceeds only when the DataSet holds the named table with at least one row.
            ' Otherwise the click does nothing and shows no message.
            If mdsCommHistory IsNot Nothing AndAlso mdsCommHistory.Tables("tblCustomerCommunicationHistory") IsNot Nothing AndAlso mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows.Count > 0 Then
                bIsNew = ValidateCommunicationAudioDetails(True)
                If Not bIsNew Then
                    Exit Sub
                End If
                mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows(SelectedRowID).Item("Name") = txtAudioName.Text
                mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows(SelectedRowID).Item("Description") = txtAudioDescription.Text
                If dtpAudioConversationDate.Checked = True Then
                    mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows(SelectedRowID).Item("ConversationDate") = dtpAudioConversationDate.Value
                Else
                    ' With the date picker unchecked, the conversation date defaults to today's
                    ' date at midnight.
                    mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows(SelectedRowID).Item("ConversationDate") = DateTime.Now.Date
                End If

                mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows(SelectedRowID).Item("Media") = fileData
                If isLead Then
                    mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows(SelectedRowID).Item("LeadID") = miLeadID
                Else
                    mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows(SelectedRowID).Item("CustomerID") = miCustomerID
                End If

                ' Because of Option Compare Text, ".wav" in any letter case gives media type 5.
                ' Every other extension, which from the dialog filter means ".mp3", gives 4.
                If sExtention = ".wav" Then
                    mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows(SelectedRowID).Item("CommunicationMediaTypeID") = 5
                Else
                    mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows(SelectedRowID).Item("CommunicationMediaTypeID") = 4
                End If
                mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows(SelectedRowID).Item("FileType") = sExtention

                mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows(SelectedRowID).Item("UpdatedDate") = DateTime.Now
                mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows(SelectedRowID).Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                ' GetChanges sends only the rows modified since the DataSet last accepted changes,
                ' and those include the row edited above. A returned ID of 0 is treated as
                ' failure.
                miCustomerHistoryID = Common.oWS.SaveCommunicationHistory(mdsCommHistory.GetChanges, cSession.DealerCode)

                ' On failure the edited row stays in the DataSet and the form stays open, so
                ' pressing save again resends the same changes.
                If miCustomerHistoryID <> 0 Then
                    Call ClearAudioData()
                    MsgBox("Successfully saved.", MsgBoxStyle.Information, "calritro connect")
                    Me.Close()
                Else
                    MsgBox("Unable to save.", MsgBoxStyle.Information, "calritro connect")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub frmAudioBrowse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region


End Class
