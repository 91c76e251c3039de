' Lets the user pick one document file of at most 1MB, reads its bytes into memory and fills the
' name and description boxes from the file name. Saving writes those values into one existing row
' of a communication history DataSet that the caller supplies, then sends only the changed rows to
' the web service. Before saving, the caller must set CurrentCommHistory and SelectedRowID, and
' either CustomerID or isLead with LeadID. The byte buffer and extension are set by the browse
' handler and read by validation and save, and ClearAudioData resets them after a successful save.
Option Compare Text

Public Class frmDocBrowse

    ''' <summary>
    ''' Holds the bytes of the last file read; an empty file leaves an empty array here, which
    ''' validation rejects.
    ''' </summary>
    Private fileData As Byte()
    Private sExtention As String
    Private sPreviousAudioFilePath As String

    Private miCustomerID As Integer
    Private miCustomerHistoryID As Integer
    Private miCallID As Integer
    Private miSelectedRowID As Integer
    ''' <summary>
    ''' Holds the caller's own DataSet, so edits and the Clear done after saving change the caller's
    ''' data too.
    ''' </summary>
    Private mdsCommHistory As DataSet
    Private bLead As Boolean = False
    Private miLeadID As Integer

    ''' <summary>
    ''' Decides whether save writes LeadID or CustomerID into the row; the other column is left as
    ''' it was.
    ''' </summary>
    Public Property isLead() As Boolean
        Get
            Return bLead
        End Get
        Set(ByVal value As Boolean)
            bLead = value
        End Set
    End Property

    Public Property LeadID() As Integer
        Get
            Return miLeadID
        End Get
        Set(ByVal value As Integer)
            miLeadID = value
        End Set
    End Property


    Public Property CustomerID() As Integer
        Get
            Return miCustomerID
        End Get
        Set(ByVal Value As Integer)
            miCustomerID = Value
        End Set
    End Property

    ''' <summary>
    ''' A position in the Rows collection of tblCustomerCommunicationHistory, not a key value; an
    ''' index outside the rows throws inside save and the message is shown.
    ''' </summary>
    Public Property SelectedRowID() As Integer
        Get
            Return miSelectedRowID
        End Get
        Set(ByVal Value As Integer)
            miSelectedRowID = Value
        End Set
    End Property

    Public Property CurrentCommHistory() As DataSet
        Get
            Return mdsCommHistory
        End Get
        Set(ByVal value As DataSet)
            mdsCommHistory = value
        End Set
    End Property

    ''' <summary>
    ''' Each successful browse replaces the buffer, the extension and both text boxes, and enables
    ''' Save only once the file has been read.
    ''' </summary>
    Private Sub btnDocBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocBrowse.Click
        Try

            If sPreviousAudioFilePath <> "" Then
                If My.Computer.FileSystem.FileExists(sPreviousAudioFilePath) = True Then
                    My.Computer.FileSystem.DeleteFile(sPreviousAudioFilePath)
                End If
            End If

            Dim dlg As New OpenFileDialog
            Dim fi As System.IO.FileInfo
            Dim sFileName, sFullPath As String

            dlg.DefaultExt = "doc"
            dlg.Filter = "Document Files (*.doc;*.docx;*.pdf,*.xls,*.xlsx,*.csv,*.jpeg,*.jpg,*.png, *.htm, *.html)|*.doc;*.docx;*.pdf;*.xls;*.xlsx;*.csv;*.jpeg;*.jpg;*.png;*.htm;*.html"

            ' Cancelling the dialog leaves the earlier selection and Save state unchanged.
            If dlg.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

            If My.Computer.FileSystem.FileExists(dlg.FileName) = False Then Exit Sub

            fi = New System.IO.FileInfo(dlg.FileName)

            sFileName = fi.Name
            sFullPath = fi.Name
            sExtention = fi.Extension

            ' 1048576 is 1024 times 1024 bytes, so a file of exactly 1048576 bytes is accepted and
            ' 1048577 is refused.
            If fi.Length > 1048576 Then
                mCommon.MsgBox("File size should not be larger than 1MB", MsgBoxStyle.Exclamation, "calritro connect")
                Exit Sub
            End If

            Using oFileStream As System.IO.FileStream = fi.OpenRead()
            Dim lBytes As Long = oFileStream.Length
            ' A length of 0 gives an upper bound of -1, which VB treats as an empty array rather
            ' than an error.
            Dim fileData(lBytes - 1) As Byte
            If lBytes > 0 Then
                oFileStream.Read(fileData, 0, lBytes)
                oFileStream.Close()
            Else
                mCommon.MsgBox("Invalid content in file", MsgBoxStyle.Information, "calritro connect")
            End If

            ' The field is set even after the empty-file message, so a later save stops at the
            ' empty-length check.
            Me.fileData = fileData
            End Using

            ' Keeps only the text before the first dot, so "report.v2.pdf" becomes "report".
            txtAudioName.Text = sFileName.Split(".")(0)
            txtAudioDescription.Text = sFullPath

            btnDocAddSave.Enabled = True

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Zeroes the buffer in place and empties every table of the shared DataSet, so the form holds
    ''' no document afterwards.
    ''' </summary>
    Private Sub ClearAudioData()
        Try
            If Not fileData Is Nothing AndAlso fileData.Length > 0 Then
                Array.Clear(fileData, 0, fileData.Length)
            End If

            sExtention = ""

            txtAudioName.Text = ""
            txtAudioDescription.Text = ""
            dtpDocConversationDate.Value = Date.Now
            ' Unchecking makes the next save fall back to today's date.
            dtpDocConversationDate.Checked = False

            btnDocAddSave.Enabled = False
            mdsCommHistory.Clear()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Function ValidateCommunicationAudioDetails(ByVal bIsNew As Boolean) As Boolean
        ' With a file loaded, only a missing name is reported; with no file and an empty name, the
        ' user is asked to browse instead.
        If Not fileData Is Nothing AndAlso fileData.Length > 0 Then
            If txtAudioName.Text = "" Then
                mCommon.MsgBox("Please enter document name.", MsgBoxStyle.Information, "calritro connect")
                txtAudioName.Focus()
                Return False
            End If
        Else
            If txtAudioName.Text = "" Then
                mCommon.MsgBox("Please browse a document.", MsgBoxStyle.Information, "calritro connect")
                txtAudioName.Focus()
                Return False
            End If
        End If

        If dtpDocConversationDate.Checked = True AndAlso dtpDocConversationDate.Value.ToString = "" Then
            mCommon.MsgBox("Please enter regarding date.", MsgBoxStyle.Information, "calritro connect")
            dtpDocConversationDate.Focus()
            Return False
        End If

        ' Save always passes True, so a non-empty buffer and an extension are both required.
        If bIsNew Then
            If fileData Is Nothing OrElse fileData.Length = 0 Then
                mCommon.MsgBox("Selected file's length is empty.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If

            If sExtention = "" Then
                mCommon.MsgBox("Invalid file type selected.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If
        End If

        Return True
    End Function

    Private Sub btnDocAddSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocAddSave.Click
        Try
            Dim bValidate As Boolean

            ' If the DataSet, the table or any row is missing, the click does nothing and shows no
            ' message.
            If Not mdsCommHistory Is Nothing AndAlso Not mdsCommHistory.Tables("tblCustomerCommunicationHistory") Is Nothing AndAlso mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows.Count > 0 Then

                bValidate = ValidateCommunicationAudioDetails(True)
                If bValidate = False Then Exit Sub

                mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows(SelectedRowID).Item("Name") = txtAudioName.Text
                mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows(SelectedRowID).Item("Description") = txtAudioDescription.Text
                If dtpDocConversationDate.Checked Then
                    mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows(SelectedRowID).Item("ConversationDate") = dtpDocConversationDate.Value
                Else
                    ' An unchecked picker stores today's date with the time removed, while
                    ' UpdatedDate below keeps the full time.
                    mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows(SelectedRowID).Item("ConversationDate") = Date.Now.Date
                End If

                mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows(SelectedRowID).Item("Media") = fileData
                If isLead Then
                    mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows(SelectedRowID).Item("LeadID") = miLeadID
                Else
                    mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows(SelectedRowID).Item("CustomerID") = miCustomerID
                End If
                mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows(SelectedRowID).Item("FileType") = sExtention
                ' The same fixed media type value is written for every document saved through this
                ' form.
                mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows(SelectedRowID).Item("CommunicationMediaTypeID") = 3
                mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows(SelectedRowID).Item("UpdatedDate") = Date.Now
                mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows(SelectedRowID).Item("UpdatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID

                ' GetChanges passes only the rows edited since the last AcceptChanges; a return
                ' value of 0 is treated as failure.
                miCustomerHistoryID = Calritro.View.Common.Common.oWS.SaveCommunicationHistory(mdsCommHistory.GetChanges, Calritro.View.Common.cSession.DealerCode)

                If miCustomerHistoryID <> 0 Then
                    ' This runs only after a non-zero result, so a failed save keeps the selected
                    ' file and the row edits for another try.
                    ClearAudioData()

                    mCommon.MsgBox("Successfully saved.", MsgBoxStyle.Information, "calritro connect")
                    Me.Close()
                Else
                    mCommon.MsgBox("Unable to save.", MsgBoxStyle.Information, "calritro connect")
                End If
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' The handler has an empty Try block, so loading the form does no setup of its own.
    ''' </summary>
    Private Sub frmDocBrowse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
End Class
