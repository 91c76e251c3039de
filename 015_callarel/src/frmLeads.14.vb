' Manages the audio clips in a lead's communication history tab. Browsing for an mp3 or wav file
' reads its bytes into fileData and plays it in the player. Saving either edits the name,
' description and date of the existing row whose ID is in miCustomerHistoryID, or adds a new row
' carrying the bytes, and sends only the changed rows to the web service. Delete first refuses
' clips that a sale already uses, then marks the fetched rows deleted and saves them. After a
' successful save or delete, ClearCommunicationHistoryData resets the inputs, reloads the list and
' calls SetGridImage to redraw the row icons. Option Compare Text makes the = and <> string tests
' ignore case, so ".WAV" matches ".wav".
Option Compare Text

Imports System.Web.Services
Imports WMPLib
Imports System.math
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Management
Imports Calritro.View.Common
Partial Public Class frmLeads
    Inherits frmBase

    ''' <summary>
    ''' Playback is stopped and the URL cleared before the previous audio file is deleted, so the
    ''' player no longer points at it. ClearCommunicationHistoryData runs before the dialog opens,
    ''' so even a cancelled dialog leaves the form cleared with miCustomerHistoryID at 0, which
    ''' routes the next save to the insert path.
    ''' </summary>
    Private Sub btnComBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComBrowse.Click

        Try
            wmComPlayer.Ctlcontrols.stop()
            wmComPlayer.URL = ""

            ' An empty path or a file that no longer exists is skipped without any message.
            If sPreviousAudioFilePath <> "" Then
                If My.Computer.FileSystem.FileExists(sPreviousAudioFilePath) = True Then
                    My.Computer.FileSystem.DeleteFile(sPreviousAudioFilePath)
                End If
            End If

            ClearCommunicationHistoryData()

            Dim diOpen As New OpenFileDialog
            diOpen.DefaultExt = "jpg"
            diOpen.Filter = "Audio Files (*.mp3;*.wav)|*.mp3;*.wav"

            'Show the dialog
            If diOpen.ShowDialog <> DialogResult.OK Then
                Exit Sub
            End If

            ' Guards against a file that disappeared after it was picked in the dialog.
            If Not My.Computer.FileSystem.FileExists(diOpen.FileName) Then
                Exit Sub
            End If

            Dim oFile As New System.IO.FileInfo(diOpen.FileName)

            Dim sPath As String
            Dim sFName As String

            sFName = oFile.Name
            ' Both fields start from the file name with its extension, but only the name box later
            ' cuts at the first dot. For example, "call.one.mp3" gives the name "call" and the
            ' description "call.one.mp3".
            sPath = oFile.Name
            ' The extension keeps its leading dot, such as ".wav". The save path compares against
            ' that form when it picks the media type.
            sExtention = oFile.Extension
            Using oStream As System.IO.FileStream = oFile.OpenRead()

            Dim iBytes As Long = oStream.Length()
            ' For an empty file iBytes is 0, so the upper bound is -1 and the array has zero
            ' length. fileData then ends up empty, and new-row validation rejects it.
            Dim byteBuffer(iBytes - 1) As Byte
            If iBytes > 0 Then
                oStream.Read(byteBuffer, 0, iBytes)
                oStream.Close()
            Else
                mCommon.MsgBox("Invalid content in file", MsgBoxStyle.Information, "calritro connect")
            End If

            ' fileData keeps the clip bytes until the next save, or until
            ' ClearCommunicationHistoryData zeroes them.
            fileData = byteBuffer
            End Using
            txtComName.Text = sFName.Split(".")(0)
            txtComDesc.Text = sPath

            ' The clip is previewed straight from the location the user picked.
            wmComPlayer.URL = diOpen.FileName

            ' Save becomes available only once a file has been loaded.
            btnComSave.Enabled = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Resets the editing state and rebinds the history grid; save, delete and browse all end up
    ''' here. Array.Clear zeroes the bytes but keeps the array and its length, so fileData stays
    ''' non-null with its old Length.
    ''' </summary>
    Private Sub ClearCommunicationHistoryData()
        Try

            ' An ID of 0 means no existing row is being edited, so the next save inserts.
            miCustomerHistoryID = 0

            If Not fileData Is Nothing AndAlso fileData.Length > 0 Then
                Array.Clear(fileData, 0, fileData.Length)
            End If
            sExtention = ""

            txtComName.Text = ""
            txtComDesc.Text = ""

            ' The picker is reset to the current time but left unchecked, so no date is written on
            ' save unless the user ticks it again.
            dtpComAudioConversationDate.Value = DateTime.Now
            dtpComAudioConversationDate.Checked = False

            ' The list is fetched again only for a saved lead (non-zero ID); otherwise the dataset
            ' that is already loaded stays bound.
            If miLeadID <> 0 Then
                mdsCommHistory = Common.oWS.CommunicationHistoryForLeadScreenList(0, miLeadID, 0, 0, 0, 0, 1, cSession.LogedInEmployeeID, cSession.DealerCode)
            End If

            If Not mdsCommHistory Is Nothing Then
                dgvCommHis.DataSource = mdsCommHistory.Tables("tblCustomerCommunicationHistory")
            End If

            ' Rebinding creates new grid rows, so their icons must be set again.
            SetGridImage()

            btnCommSave.Enabled = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets an icon and matching Tag on each row of the two history grids. dgvCommHis is skipped
    ''' when cboCustomerType.SelectedValue is 2. Otherwise each row is mapped by FileType: ".wav"
    ''' and ".mp3" both get the wav icon, ".doc", ".docx" and ".txt" get the word icon, and any
    ''' other extension leaves the cell unchanged.
    ''' </summary>
    Private Sub SetGridImage()
        Try

            If cboCustomerType.SelectedValue <> 2 Then
                For Each [each] As DataGridViewRow In dgvCommHis.Rows

                    Dim dgvImage As DataGridViewImageCell = CType([each].Cells("Collaps"), DataGridViewImageCell)

                    ' A null FileType skips only that row, and it gets no icon.
                    If IsDBNull([each].Cells("FileType").Value) Then
                        Continue For
                    End If

                    If CType([each].Cells("FileType").Value, String) = ".wav" Then
                        dgvImage.Value = wav
                        dgvImage.Tag = "wav"
                    ElseIf CType([each].Cells("FileType").Value, String) = ".mp3" Then
                        dgvImage.Value = wav
                        dgvImage.Tag = "wav"
                    Else
                        If CType([each].Cells("FileType").Value, String) = ".doc" Or CType([each].Cells("FileType").Value, String) = ".docx" Then
                            dgvImage.Value = word
                            dgvImage.Tag = "word"
                        End If
                        If CType([each].Cells("FileType").Value, String) = ".txt" Then
                            dgvImage.Value = word
                            dgvImage.Tag = "word"
                        End If
                    End If

                Next
            End If

            ' dgvComHistory is always processed and is keyed on CommunicationMediaTypeID. IDs 4
            ' and 5 get wav, the same IDs the save path writes for audio; 3 gets word; 1 and 2 get
            ' email. Failing those, CallTypeID 2 gives wav when BPlayButton is above 0 and inBound
            ' when it is not, and every other row gets noFile. For example, media ID 0 with
            ' CallTypeID 2 and BPlayButton 1 shows the wav icon.
            For Each [each] As DataGridViewRow In dgvComHistory.Rows

                Dim dgvImage As DataGridViewImageCell = CType([each].Cells("img"), DataGridViewImageCell)

                ' OrElse stops at the ".wav" string test, so a cell holding ".wav" never reaches
                ' the CInt conversions.
                If CType([each].Cells("CommunicationMediaTypeID").Value, String) = ".wav" OrElse CInt([each].Cells("CommunicationMediaTypeID").Value) = 4 OrElse CInt([each].Cells("CommunicationMediaTypeID").Value) = 5 Then
                    dgvImage.Value = wav
                    dgvImage.Tag = "wav"
                ElseIf CInt([each].Cells("CommunicationMediaTypeID").Value) = 3 Then
                    dgvImage.Value = word
                    dgvImage.Tag = "word"
                ElseIf CInt([each].Cells("CommunicationMediaTypeID").Value) = 1 Or CInt([each].Cells("CommunicationMediaTypeID").Value) = 2 Then
                    dgvImage.Value = email
                    dgvImage.Tag = "email"
                ElseIf CInt([each].Cells("CallTypeID").Value) = 2 Then
                    If CInt([each].Cells("BPlayButton").Value) > 0 Then
                        dgvImage.Value = wav
                        dgvImage.Tag = "wav"
                    Else
                        dgvImage.Value = inBound
                        dgvImage.Tag = "inBound"
                    End If
                Else
                    dgvImage.Value = noFile
                    dgvImage.Tag = "noFile"
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Branches on miCustomerHistoryID: a non-zero value updates the matching row, and 0 inserts a
    ''' new row built from the loaded file.
    ''' </summary>
    Private Sub btnComSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComSave.Click
        Try

            wmComPlayer.Ctlcontrols.stop()
            wmComPlayer.URL = ""

            If sPreviousAudioFilePath <> "" Then
                If My.Computer.FileSystem.FileExists(sPreviousAudioFilePath) = True Then
                    My.Computer.FileSystem.DeleteFile(sPreviousAudioFilePath)
                End If
            End If

            If miCustomerHistoryID <> 0 Then

                ' The update does nothing, and shows no message, when the table is missing, empty
                ' or has no row with that ID.
                If Not mdsCommHistory Is Nothing AndAlso Not mdsCommHistory.Tables("tblCustomerCommunicationHistory") Is Nothing AndAlso mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows.Count > 0 Then
                    Dim oDataArrayRow() As DataRow
                    ' The filter is built from the integer ID; an ID of 17 gives
                    ' "CustomerHistoryID =17". Only the first match is edited.
                    oDataArrayRow = mdsCommHistory.Tables("tblCustomerCommunicationHistory").Select("CustomerHistoryID =" & miCustomerHistoryID)
                    If Not oDataArrayRow Is Nothing AndAlso oDataArrayRow.Length > 0 Then
                        Dim ob As Object
                        ' False skips the checks on new-file bytes and extension, so an update
                        ' changes only the text and date fields and never the stored media.
                        ob = ValidateCommunicationAudioDetails(False)
                        If Not ob Then Exit Sub
                        ' The update path trims name and description; the insert path below stores
                        ' them as typed.
                        oDataArrayRow(0)("Name") = Trim(txtComName.Text)
                        oDataArrayRow(0)("Description") = Trim(txtComDesc.Text)
                        ' With the picker unchecked, the row keeps whatever ConversationDate it
                        ' already had.
                        If dtpComAudioConversationDate.Checked Then
                            oDataArrayRow(0)("ConversationDate") = dtpComAudioConversationDate.Value
                        End If
                        oDataArrayRow(0)("UpdatedDate") = DateTime.Now
                        oDataArrayRow(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                        ' GetChanges sends only the rows modified since the last accept. Any
                        ' non-zero return counts as success.
                        Dim iSavedID As Integer = Common.oWS.SaveCommunicationHistory(mdsCommHistory.GetChanges, cSession.DealerCode)

                        If iSavedID <> 0 Then
                            ClearCommunicationHistoryData()
                            mCommon.MsgBox("Successfully saved.", MsgBoxStyle.Information, "calritro connect")
                        Else
                            mCommon.MsgBox("Unable to save.", MsgBoxStyle.Information, "calritro connect")
                        End If
                    End If
                End If

            Else
                If miCustomerHistoryID <= 0 Then
                    ' An insert needs the dataset to be loaded already. If it is Nothing, for
                    ' example because the lead is unsaved, nothing happens and no message is
                    ' shown.
                    If Not mdsCommHistory Is Nothing AndAlso Not mdsCommHistory.Tables("tblCustomerCommunicationHistory") Is Nothing Then
                        Dim abc As Object
                        abc = ValidateCommunicationAudioDetails(True)
                        If Not abc Then Exit Sub
                        Dim oDR As DataRow
                        oDR = mdsCommHistory.Tables("tblCustomerCommunicationHistory").NewRow
                        oDR("Name") = txtComName.Text
                        oDR("Description") = txtComDesc.Text
                        If dtpComAudioConversationDate.Checked Then
                            oDR("ConversationDate") = dtpComAudioConversationDate.Value
                        End If
                        ' The bytes come from the last browse. The extension decides the media
                        ' type: ".wav" gives 5 and anything else, in practice ".mp3", gives 4,
                        ' which matches the icon mapping in SetGridImage.
                        oDR("Media") = fileData
                        oDR("LeadID") = miLeadID
                        oDR("FileType") = sExtention
                        If sExtention = ".wav" Then
                            oDR("CommunicationMediaTypeID") = 5
                        Else
                            oDR("CommunicationMediaTypeID") = 4
                        End If
                        oDR("CreatedDate") = DateTime.Now
                        oDR("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        ' Adding the row to the table marks it as Added, so GetChanges includes
                        ' it.
                        mdsCommHistory.Tables("tblCustomerCommunicationHistory").Rows.Add(oDR)

                        ' The returned ID is kept in miCustomerHistoryID. On success
                        ' ClearCommunicationHistoryData sets it back to 0.
                        miCustomerHistoryID = Common.oWS.SaveCommunicationHistory(mdsCommHistory.GetChanges, cSession.DealerCode)

                        If miCustomerHistoryID <> 0 Then
                            ClearCommunicationHistoryData()
                            mCommon.MsgBox("Successfully saved.", MsgBoxStyle.Information, "calritro connect")
                        Else
                            mCommon.MsgBox("Unable to save.", MsgBoxStyle.Information, "calritro connect")
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each time the tab is entered, the grid is rebuilt through LeadCommunicationHistory.
    ''' </summary>
    Private Sub tpComHis_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpComHis.Enter
        Try
            LeadCommunicationHistory()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows a message and returns False at the first failed check, moving focus to the relevant
    ''' field where it does. A name is required whether or not bytes are loaded; only the wording
    ''' changes: "enter a name" when bytes are loaded, "browse a clip" when they are not. Only new
    ''' rows must also have non-empty bytes and an extension. For example, an update with no file
    ''' and the name "x" passes.
    ''' </summary>
    Private Function ValidateCommunicationAudioDetails(ByVal bIsNew As Boolean) As Boolean

        If Not fileData Is Nothing AndAlso fileData.Length > 0 Then

            If txtComName.Text = "" Then
                mCommon.MsgBox("Please enter audio clip name.", MsgBoxStyle.Information, "calritro connect")
                txtComName.Focus()
                Return False
            End If
        Else
            If txtComName.Text = "" Then
                mCommon.MsgBox("Please browse a audio clip.", MsgBoxStyle.Information, "calritro connect")
                txtComName.Focus()
                Return False
            End If
        End If

        If dtpComAudioConversationDate.Checked AndAlso dtpComAudioConversationDate.Value.ToString = "" Then
            mCommon.MsgBox("Please enter conversation date.", MsgBoxStyle.Information, "calritro connect")
            dtpComAudioConversationDate.Focus()
            Return False
        End If

        ' Inserts must carry media and a file type; updates leave the stored media as it is.
        If bIsNew Then
            If fileData Is Nothing OrElse fileData.Length = 0 Then
                mCommon.MsgBox("Selected audio clip's length is empty.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If

            If sExtention = "" Then
                mCommon.MsgBox("Invalid file type selected.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Deletes the clip in the selected dgvCommHis row after a confirmation. The grid allows only
    ''' one selected row. The delete is refused when ListSaleAudio returns any rows for that history
    ''' ID.
    ''' </summary>
    Private Sub btnCommDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCommDelete.Click
        Try

            wmComPlayer.Ctlcontrols.stop()
            wmComPlayer.URL = ""

            If sPreviousAudioFilePath <> "" Then
                If My.Computer.FileSystem.FileExists(sPreviousAudioFilePath) = True Then
                    My.Computer.FileSystem.DeleteFile(sPreviousAudioFilePath)
                End If
            End If

            If dgvCommHis.SelectedRows.Count = 0 Then
                Exit Sub
            End If

            ' The prompt joins name and file type with nothing between them, so "call" and ".mp3"
            ' show as "call.mp3". A DBNull file type adds nothing, because DBNull.ToString returns
            ' an empty string.
            If mCommon.MsgBox("Are you sure you want to delete " & dgvCommHis.SelectedRows(0).Cells("Name").Value.ToString & dgvCommHis.SelectedRows(0).Cells("FileType").Value.ToString, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "calritro connect") = DialogResult.Yes Then

                Dim iCustomerHistoryID As Integer = CInt(dgvCommHis.SelectedRows(0).Cells("CustomerHistoryID").Value)

                Dim dsAudioSales As DataSet

                dsAudioSales = Common.oWS.ListSaleAudio(0, 0, iCustomerHistoryID, 0, cSession.DealerCode)

                If dsAudioSales.Tables(0).Rows.Count > 0 Then
                    mCommon.MsgBox("Cannot delete audio clip. Selected audio clip already used in a sale order", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If

                Dim ds As DataSet

                ' The rows to delete are fetched fresh from the service into a separate DataSet
                ' rather than taken from the bound one. The grid refreshes only through
                ' ClearCommunicationHistoryData after a successful save.
                ds = Common.oWS.CommunicationHistoryForLeadScreenList(0, miLeadID, 0, iCustomerHistoryID, 0, 0, 1, cSession.LogedInEmployeeID, cSession.DealerCode)


                ' Delete on fetched, unchanged rows only marks their RowState as Deleted and does
                ' not remove them from the collection, so the For Each can keep going.
                For Each odr As DataRow In ds.Tables(0).Rows
                    odr.Delete()
                Next

                Dim j As Integer

                j = Common.oWS.SaveCommunicationHistory(ds.GetChanges, cSession.DealerCode)

                ' Only a positive return counts as a successful delete, while the save handler
                ' treats any non-zero return as success.
                If j > 0 Then
                    mCommon.MsgBox("Successfully deleted.", MsgBoxStyle.Information, "calritro connect")
                    ClearCommunicationHistoryData()
                Else
                    mCommon.MsgBox("Unable to delete.", MsgBoxStyle.Information, "calritro connect")
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the input fields and hides the preview and view buttons. If
    ''' mbCommunicationLoadedForCustomer is False it then loads the lead's history, defines the grid
    ''' columns, binds the grid, hides the ID columns and sets the icons. An unsaved lead gets a
    ''' message and is sent back to the first tab.
    ''' </summary>
    Private Sub LeadCommunicationHistory()
        Try
            txtComName.Text = ""
            txtComDesc.Text = ""

            dtpComAudioConversationDate.Value = DateTime.Now
            dtpComAudioConversationDate.Checked = False

            btnPreview.Visible = False
            btnCommView.Visible = False

            ' The flag is set back to False at the end of this block, so this code alone reloads
            ' the grid on every entry to the tab.
            If Not mbCommunicationLoadedForCustomer Then

                If miLeadID <> 0 Then
                    mdsCommHistory = Common.oWS.CommunicationHistoryForLeadScreenList(0, miLeadID, 0, 0, 0, 0, 1, cSession.LogedInEmployeeID, cSession.DealerCode)
                Else
                    mCommon.MsgBox("Please save the lead to manage the lead history content.", MsgBoxStyle.Information, "calritro connect")
                    ' Switching to the first tab moves the user off the history tab until the lead
                    ' has an ID.
                    tcMain.SelectedIndex = 0
                    Exit Sub
                End If

                If Not mdsCommHistory Is Nothing Then

                    dgvCommHis.AutoGenerateColumns = False
                    dgvCommHis.AllowUserToAddRows = False
                    dgvCommHis.AllowUserToDeleteRows = False
                    dgvCommHis.AutoGenerateColumns = False
                    dgvCommHis.MultiSelect = False
                    dgvCommHis.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                    dgvCommHis.AllowUserToResizeColumns = True
                    dgvCommHis.RowHeadersVisible = False
                    dgvCommHis.DefaultCellStyle.WrapMode = DataGridViewTriState.True

                    With dgvCommHis.Columns
                        ' The columns are cleared before they are re-added, so repeated loads do
                        ' not stack duplicate columns. The first column, "Collaps", is the image
                        ' cell that SetGridImage fills.
                        .Clear()
                        .Add(AddDataGridViewColumn("", "Collaps", 15, DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.ImageColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                        .Add(AddDataGridViewColumn("CustomerHistoryID", "CustomerHistoryID", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                        .Add(AddDataGridViewColumn("MediaTypeID", "CommunicationMediaTypeID", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                        .Add(AddDataGridViewColumn("FileType", "FileType", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                        .Add(AddDataGridViewColumn("Name", "Name", 70, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                        .Add(AddDataGridViewColumn("Description", "Description", 150, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                        .Add(AddDataGridViewColumn("Media Type", "FileType", 40, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                        ' The date column shows a two-digit day, an abbreviated month name and a
                        ' four-digit year, separated by slashes.
                        .Add(AddDataGridViewColumn("Date", "ConversationDate", 85, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                        .Add(AddDataGridViewColumn("CallID", "CallID", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                        .Add(AddDataGridViewColumn("BPlayButton", "BPlayButton", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    End With

                    ' With AutoGenerateColumns off, binding fills only the columns defined above.
                    GridStyling(dgvCommHis)
                    dgvCommHis.DataSource = mdsCommHistory.Tables("tblCustomerCommunicationHistory")
                End If
                dgvCommHis.ColumnHeadersHeight = 30
                dgvCommHis.Columns("CustomerHistoryID").Visible = False
                dgvCommHis.Columns("FileType").Visible = False
                dgvCommHis.Columns("CallID").Visible = False
                dgvCommHis.Columns("BPlayButton").Visible = False
                dgvCommHis.Columns("CommunicationMediaTypeID").Visible = False
                mbCommunicationLoadedForCustomer = False

                ' Icons can only be set after binding has created the rows.
                SetGridImage()

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
