' Lets a user browse, play, add and edit audio items from a customer's communication history and
' mark which of them belong to a sale, keeping all edits in the in-memory DataSet mdsAudio until
' the form closes. The caller sets the sale, customer and name through cp or the properties before
' the form loads. Load then merges the history list from oWS into mdsAudio and binds its
' tblCustomerCommunicationHistory view to dgvAudio. Browse reads a file into fileData, AddSave
' adds a row with a negative placeholder ID or edits the selected row, and Select writes a row's
' Media bytes to a temp file for wmPlayer. On closing, the bSelect checkboxes become tblSaleAudio
' inserts and deletes, and only the DataSet's pending changes are handed to the owning sale form.
Option Compare Text
Option Explicit On

Imports Calritro.View.Common
Imports System.IO
Imports System.Web

Public Class frmAudio
    Inherits frmBase

    ' Fields having default values
    Private miCustomerID As Integer
    Private msCustomerName As String
    ''' <summary>
    ''' Sale the audio links are built for; also the value in the grid's default SaleOrderID row
    ''' filter and the SaleOrderID stamped on rows checked in the grid.
    ''' </summary>
    Private miSaleOrderID As Integer
    ''' <summary>
    ''' When False the form is view-only: the editing controls and the bSelect column are locked,
    ''' and Select no longer prompts when nothing is chosen.
    ''' </summary>
    Private mIsUpdateAllow As Boolean

    ' Temporary Variables
    Private sPreviousAudioFilePath As String
    ''' <summary>
    ''' Path of the temp file btnAudioSelect_Click last wrote for playback; every handler that stops
    ''' the player deletes this file if it still exists.
    ''' </summary>
    Private sPreviousFileExtention As String
    Private iNewAudioID As Integer
    ''' <summary>
    ''' Next placeholder ID for rows added in this form, counting down from -1 (-1, -2, -3 ...), so
    ''' these IDs stay apart from database rows, which FormClosing picks out as CustomerHistoryID
    ''' greater than 0.
    ''' </summary>
    Private tempAudioID As Integer = -1

    ' Audio Variables
    Private miAudioID As Integer
    ''' <summary>
    ''' Holds tblCustomerCommunicationHistory, which is the grid's source, and tblSaleAudio, which
    ''' gets the sale links built on close; its pending changes are what the owner receives.
    ''' </summary>
    Private mdsAudio As DataSet = New DataSet
    ''' <summary>
    ''' Bytes of the last browsed file. ClearAudioData zeroes its contents in place but keeps the
    ''' array, so its Length does not change after a clear.
    ''' </summary>
    Private fileData As Byte()
    ''' <summary>
    ''' Extension of the browsed file including its dot, for example ".mp3"; it is stored as
    ''' FileType on new rows and later appended to the name to build the temp file name.
    ''' </summary>
    Private sExtention As String
    Private mbCommunicationLoadedForCustomer As Boolean = False
    Private mdsCommHistory As DataSet
    Private miCustomerHistoryID As Integer

    Private imgCommuniProof As Image
    Private miFileExtention As String

    Public Property CustomerID() As Integer
        Get
            Return miCustomerID
        End Get
        Set(ByVal Value As Integer)
            miCustomerID = Value
        End Set
    End Property

    Public Property CustomerName() As String
        Get
            Return msCustomerName
        End Get
        Set(ByVal Value As String)
            msCustomerName = Value
        End Set
    End Property

    Public Property SaleOrderID() As Integer
        Get
            Return miSaleOrderID
        End Get
        Set(ByVal Value As Integer)
            miSaleOrderID = Value
        End Set
    End Property

    Public Property IsUpdateAllow() As Boolean
        Get
            Return mIsUpdateAllow
        End Get
        Set(ByVal Value As Boolean)
            mIsUpdateAllow = Value
        End Set
    End Property

    ''' <summary>
    ''' Reconciles the grid's checkboxes with the sale's saved audio list before the form goes away.
    ''' Rows added here and left checked become tblSaleAudio rows, and added rows left unchecked are
    ''' removed. Database rows that are checked but not yet linked get a new link, and database rows
    ''' that are unchecked but linked lose their local link row. The resulting changes are then
    ''' handed to the owner.
    ''' </summary>
    Private Sub frmAudio_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Stop playing and clear media if file is created

        wmPlayer.Ctlcontrols.stop()
        ' The player is stopped and detached before the temp file it may be playing is deleted.
        wmPlayer.URL = ""

        ' Delete to temp file

        If sPreviousAudioFilePath <> "" Then
            If My.Computer.FileSystem.FileExists(sPreviousAudioFilePath) Then
                My.Computer.FileSystem.DeleteFile(sPreviousAudioFilePath)
            End If
        End If

        ' Clear Temporary Bytes
        If Not fileData Is Nothing AndAlso fileData.Length > 0 Then
            ' Zeroes the browsed audio bytes so they do not stay in memory after the form closes.
            Array.Clear(fileData, 0, fileData.Length)
        End If

        If Not mdsAudio Is Nothing AndAlso Not mdsAudio.Tables("tblCustomerCommunicationHistory") Is Nothing AndAlso mdsAudio.Tables("tblCustomerCommunicationHistory").Rows.Count > 0 Then
            ' Audio already linked to this sale, fetched from the service; its AudioID values are
            ' compared with CustomerHistoryID below to tell which links already exist.
            Dim TmpdsAudio As DataSet = oWS.ListSaleAudio(0, Me.miSaleOrderID, 0, 0, cSession.DealerCode)

            If Not mdsAudio Is Nothing AndAlso Not mdsAudio.Tables("tblCustomerCommunicationHistory") Is Nothing AndAlso mdsAudio.Tables("tblCustomerCommunicationHistory").Rows.Count > 0 Then

                ' keep the new items which you sldet from tblCustomerCommuniationHistory table
                If mdsAudio.Tables(0).Select("bSelect =" & 1, Nothing, DataViewRowState.Added).Length > 0 Then
                    ' Added rows that are still checked. Their CustomerHistoryID is only a
                    ' negative placeholder, so the new link row stores tempAudioID rather than an
                    ' AudioID.
                    For Each drSelect As DataRow In mdsAudio.Tables("tblCustomerCommunicationHistory").Select("bSelect =" & 1, Nothing, DataViewRowState.Added)
                        Dim drAudio As DataRow = mdsAudio.Tables("tblSaleAudio").NewRow()
                        drAudio("SaleOrderID") = Me.miSaleOrderID
                        drAudio("CustomerID") = Me.miCustomerID
                        drAudio("CreatedDate") = DateTime.Now()
                        drAudio("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        drAudio("tempAudioID") = drSelect("tempAudioID")
                        mdsAudio.Tables("tblSaleAudio").Rows.Add(drAudio)
                    Next
                End If

                ' remove the items which you added newly to tblCustomerCommunicationHistory table
                If mdsAudio.Tables("tblCustomerCommunicationHistory").Select("bSelect =" & 0, Nothing, DataViewRowState.Added).Length > 0 Then
                    ' Added rows the user unchecked are deleted. Calling Delete on a row in the
                    ' Added state removes it from the table outright, so it is not sent with the
                    ' changes.
                    For Each drAudio As DataRow In mdsAudio.Tables("tblCustomerCommunicationHistory").Select("bSelect =" & 0, Nothing, DataViewRowState.Added)
                        Dim drGridRowArray As DataRow() = mdsAudio.Tables("tblCustomerCommunicationHistory").Select("tempAudioID =" & drAudio("tempAudioID"))
                        drGridRowArray(0).Delete()
                        drAudio.Delete()
                    Next
                End If

                ' remove the items which you turned to unchecked which existed in DB
                If mdsAudio.Tables("tblCustomerCommunicationHistory").Select("CustomerHistoryID >" & 0, Nothing, DataViewRowState.CurrentRows).Length > 0 Then
                    ' Only rows with CustomerHistoryID > 0, that is rows loaded from the database,
                    ' are compared against the sale's saved links.
                    For Each drAudio As DataRow In mdsAudio.Tables("tblCustomerCommunicationHistory").Select("CustomerHistoryID >" & 0, Nothing, DataViewRowState.CurrentRows)
                        If drAudio("bSelect") = True Then

                            If Not TmpdsAudio Is Nothing Then
                                Dim tmpSaleAudio() As DataRow = TmpdsAudio.Tables(0).Select("AudioID =" & drAudio("CustomerHistoryID"))

                                ' No saved link with this AudioID exists yet, so a link row is
                                ' queued; a row that is already linked is left alone so no second
                                ' link is added.
                                If tmpSaleAudio.Length <= 0 Then
                                    Dim drAudioSelected As DataRow = mdsAudio.Tables("tblSaleAudio").NewRow()
                                    drAudioSelected("AudioID") = drAudio("CustomerHistoryID")
                                    drAudioSelected("SaleOrderID") = Me.miSaleOrderID
                                    drAudioSelected("CustomerID") = Me.miCustomerID
                                    drAudioSelected("CreatedDate") = DateTime.Now()
                                    drAudioSelected("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                    mdsAudio.Tables("tblSaleAudio").Rows.Add(drAudioSelected)
                                End If
                            End If

                        End If

                        If drAudio("bSelect") = False Then
                            If Not TmpdsAudio Is Nothing AndAlso Not TmpdsAudio.Tables(0) Is Nothing AndAlso TmpdsAudio.Tables(0).Rows.Count > 0 Then
                                Dim tmpSaleAudio() As DataRow = TmpdsAudio.Tables(0).Select("AudioID =" & drAudio("CustomerHistoryID"))

                                If tmpSaleAudio.Length > 0 Then
                                    If Not mdsAudio.Tables("tblSaleAudio") Is Nothing AndAlso mdsAudio.Tables("tblSaleAudio").Rows.Count > 0 Then
                                        ' The row is unchecked but present in the saved list, so
                                        ' the matching tblSaleAudio row in mdsAudio, if any, is
                                        ' marked deleted and the change set removes the link.
                                        Dim drTempSaleImage() As DataRow = mdsAudio.Tables("tblSaleAudio").Select("AudioID =" & drAudio("CustomerHistoryID"))
                                        If Not drTempSaleImage Is Nothing AndAlso drTempSaleImage.Length > 0 Then
                                            drTempSaleImage(0).Delete()
                                        End If
                                    End If
                                End If
                            End If

                        End If
                    Next
                End If

            End If
        End If

        ' GetChanges returns Nothing when nothing changed, so the owner's dsAudio is replaced only
        ' when there is something to save. CalritroOwner must be a frmSaleBase, or the CType
        ' throws.
        If Not mdsAudio Is Nothing AndAlso Not mdsAudio.GetChanges() Is Nothing Then
            CType(CalritroOwner, frmSaleBase).dsAudio = mdsAudio.GetChanges()
        End If

    End Sub

    Private Sub frmAudio_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Load form

        Try

            ' Assign values
            lblCustomerName.Text = msCustomerName

            ' Load Data
            LoadData(chkSeePrevious.Checked)

            ' Set Controls
            SetControls(IsUpdateAllow)

            'Disable the Select Button when no Audio Files available for Sale but allow to select Audio Files from Customer Communication(When reached from Sale Process)
            If IsUpdateAllow = False Then
                ' This must come after SetControls, which always re-enables btnAudioSelect.
                DisableSelectWhenNoAudiosForSale()
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Sets the sale, customer and display name in one call. It must run before the form loads,
    ''' because Load and LoadData read these values.
    ''' </summary>
    Public Sub cp(ByVal iSaleOrderID As Integer, ByVal iCustomerID As Integer, ByVal sCustomerName As String)
        SaleOrderID = iSaleOrderID
        CustomerID = iCustomerID
        CustomerName = sCustomerName
    End Sub

    ' LoadData
    Private Sub LoadData(ByVal bSeePrevious As Boolean)

        Try

            If miCustomerID <> 0 Then
                ' Loads only when a customer is set. Merging into mdsAudio instead of replacing it
                ' keeps the rows added in this form, which have negative IDs, in the table when
                ' chkSeePrevious triggers a reload.
                mdsAudio.Merge(oWS.CommunicationHistoryList(miCustomerID, 0, 0, 0, 5, miSaleOrderID, 2, cSession.DealerCode))
            End If

            ' Set Grid
            If Not mdsAudio Is Nothing Then

                ' Set Styles
                dgvAudio.AutoGenerateColumns = False
                dgvAudio.AllowUserToAddRows = False
                dgvAudio.AllowUserToDeleteRows = False
                dgvAudio.AutoGenerateColumns = False
                dgvAudio.MultiSelect = False
                dgvAudio.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                dgvAudio.AllowUserToResizeColumns = True
                dgvAudio.RowHeadersWidth = 22
                dgvAudio.DefaultCellStyle.WrapMode = DataGridViewTriState.True

                ' Set Columns

                With dgvAudio.Columns
                    ' Columns are rebuilt on every load. The second argument of each call is the
                    ' column name used by the Columns and Cells lookups elsewhere
                    ' (CustomerHistoryID, bSelect, FileType, Name, Description, ConversationDate).
                    .Clear()
                    .Add(AddDataGridViewColumn("CustomerHistoryID", "CustomerHistoryID", 0, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ""))
                    .Add(AddDataGridViewColumn("", "bSelect", 25, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn))
                    .Add(AddDataGridViewColumn("MediaTypeID", "CommunicationMediaTypeID", 0, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ""))
                    .Add(AddDataGridViewColumn("FileType", "FileType", 0, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ""))
                    .Add(AddDataGridViewColumn("Name", "Name", 70, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ""))
                    .Add(AddDataGridViewColumn("Description", "Description", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ""))
                    .Add(AddDataGridViewColumn("Media Type", "MediaType", 40, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, ""))
                    .Add(AddDataGridViewColumn("Date", "ConversationDate", 85, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy"))
                End With

                GridStyling(dgvAudio)

            End If

            dgvAudio.ColumnHeadersHeight = 30
            ' The key, file type and media type columns stay in the grid but hidden, so their
            ' values can still be read from the selected row.
            dgvAudio.Columns("CustomerHistoryID").Visible = False
            dgvAudio.Columns("FileType").Visible = False
            dgvAudio.Columns("CommunicationMediaTypeID").Visible = False
            If mIsUpdateAllow = False Then
                ' In view-only mode the checkboxes cannot be changed.
                dgvAudio.Columns("bSelect").ReadOnly = True
            End If


            ' Load Data
            Dim dvAudio As DataView = mdsAudio.Tables("tblCustomerCommunicationHistory").DefaultView
            ' With See Previous checked, every history row of the customer is shown. Otherwise
            ' only rows whose SaleOrderID equals this sale are shown; for example, sale 42 gives
            ' the filter "SaleOrderID = 42".
            If bSeePrevious = True Then
                dvAudio.RowFilter = Nothing
                dgvAudio.DataSource = dvAudio
            Else
                dvAudio.RowFilter = "SaleOrderID = " & miSaleOrderID
                dgvAudio.DataSource = dvAudio
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ' Browse Audio 
    Private Sub btnAudioBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAudioBrowse.Click

        Dim sNewFilePath As String
        Dim NewFileName As String
        Dim buffer As Byte()
        Dim strm As FileStream
        Dim MyFile As OpenFileDialog

        ' The player and the edit fields are reset first, so a cancelled dialog leaves the form in
        ' insert mode with nothing loaded and Save disabled.
        Try

            ' Stop Media Player

            wmPlayer.Ctlcontrols.stop()
            wmPlayer.URL = ""

            ' Delete Previous temporary file

            If sPreviousAudioFilePath <> "" Then
                If My.Computer.FileSystem.FileExists(sPreviousAudioFilePath) Then
                    My.Computer.FileSystem.DeleteFile(sPreviousAudioFilePath)
                End If
            End If

            ' Clear Audio Data

            ClearAudioData()

            ' Browse Audio

            MyFile = New OpenFileDialog()

            MyFile.DefaultExt = "jpg"
            ' Only mp3 and wav files are listed by the filter.
            MyFile.Filter = "Audio Files (*.mp3;*.wav)|*.mp3;*.wav"

            If MyFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' A cancelled dialog, or a path that no longer exists, ends the handler with the
                ' form already cleared.
                If My.Computer.FileSystem.FileExists(MyFile.FileName) = False Then
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

            Dim oImageFile As New IO.FileInfo(MyFile.FileName)
            NewFileName = oImageFile.Name
            sNewFilePath = oImageFile.Name
            sExtention = oImageFile.Extension

            strm = oImageFile.OpenRead
            Try
                Dim intLength As Long = strm.Length
                ' Sizes the buffer to the file: a 1000-byte file gives indices 0 to 999. An empty
                ' file gives ReDim buffer(-1), an empty array, which ValidateAudioDetails later
                ' rejects when a new row is saved.
                ReDim buffer(CInt(intLength - 1))
                If intLength > 0 Then
                    strm.Read(buffer, 0, CInt(intLength))
                Else
                    MsgBox("Invalid content in file", MsgBoxStyle.Information, "calritro connect")
                End If
            Finally
                ' The Finally closes the stream even if Read throws.
                strm.Close()
            End Try

            fileData = buffer
            ' The default name is the file name up to its first dot, so "call.2.mp3" gives "call".
            ' The description gets the full file name with its extension.
            txtAudioName.Text = NewFileName.Split("."c)(0)

            txtAudioDescription.Text = sNewFilePath
            ' The browsed file is played from its own location, so no temp file is recorded for
            ' later deletion.
            wmPlayer.URL = MyFile.FileName

            btnAudioAddSave.Enabled = True


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ' Add Save Audio
    Private Sub btnAudioAddSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAudioAddSave.Click

        Try

            ' Stop and clear if file is created

            wmPlayer.Ctlcontrols.stop()
            wmPlayer.URL = ""

            If sPreviousAudioFilePath <> "" Then
                If My.Computer.FileSystem.FileExists(sPreviousAudioFilePath) Then
                    My.Computer.FileSystem.DeleteFile(sPreviousAudioFilePath)
                End If
            End If

            ' If Update
            If miAudioID <> 0 Then

                ' Update
                If Not mdsAudio Is Nothing AndAlso Not mdsAudio.Tables("tblCustomerCommunicationHistory") Is Nothing AndAlso mdsAudio.Tables("tblCustomerCommunicationHistory").Rows.Count > 0 Then
                    ' miAudioID is non-zero only after btnAudioSelect_Click picked a row, and it
                    ' is negative for a row added in this form. So this branch edits that row, and
                    ' ClearAudioData sets it back to 0, which switches the button back to
                    ' inserting.
                    Dim drAudio() As DataRow = mdsAudio.Tables("tblCustomerCommunicationHistory").Select("CustomerHistoryID =" & miAudioID)
                    If Not drAudio Is Nothing AndAlso drAudio.Length > 0 Then

                        ' Validate Audio Details
                        Dim bAudioDetails As Object = Me.ValidateAudioDetails(False)
                        ' The update path passes False, so only the name and date are checked; the
                        ' row's stored Media bytes are never replaced here.
                        If Not bAudioDetails Then Exit Sub

                        ' Update
                        drAudio(0)("Name") = Trim(txtAudioName.Text)
                        drAudio(0)("Description") = Trim(txtAudioDescription.Text)
                        drAudio(0)("CustomerID") = miCustomerID
                        If dtpAudioConversationDate.Checked = True Then
                            drAudio(0)("ConversationDate") = dtpAudioConversationDate.Value
                        End If
                        drAudio(0)("UpdatedDate") = DateTime.Now()
                        drAudio(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        miAudioID = CInt(drAudio(0)("CustomerHistoryID"))

                        ' Clear Audio Data

                        ClearAudioData()

                    End If
                End If

                ' Insert if New 
            Else

                ' Save
                If miAudioID <= 0 Then

                    ' Validate Audio Details
                    If Not Me.ValidateAudioDetails(True) Then Exit Sub

                    ' Add Audio

                    If Not mdsAudio Is Nothing AndAlso Not mdsAudio.Tables("tblCustomerCommunicationHistory") Is Nothing Then

                        Dim drAudio As DataRow

                        ' Add Audio Row
                        drAudio = mdsAudio.Tables("tblCustomerCommunicationHistory").NewRow()
                        ' The placeholder ID fills both CustomerHistoryID, which the grid lookups
                        ' and Select use, and tempAudioID, which FormClosing copies into the sale
                        ' link.
                        drAudio("CustomerHistoryID") = Me.tempAudioID
                        drAudio("bSelect") = True
                        drAudio("SaleOrderID") = Me.miSaleOrderID
                        drAudio("Name") = txtAudioName.Text
                        drAudio("Description") = txtAudioDescription.Text
                        If dtpAudioConversationDate.Checked = True Then
                            drAudio("ConversationDate") = dtpAudioConversationDate.Value
                        End If
                        drAudio("CustomerID") = miCustomerID
                        drAudio("FileType") = sExtention
                        drAudio("CommunicationMediaTypeID") = 5
                        ' ValidateAudioDetails(True) has already rejected a missing or empty
                        ' fileData, so the upper bound is at least 0. The copy gives the row its
                        ' own array, which stays intact when ClearAudioData zeroes fileData just
                        ' below.
                        Dim tmpFileData(fileData.Length - 1) As Byte
                        Array.Copy(fileData, tmpFileData, fileData.Length)
                        drAudio("Media") = tmpFileData
                        drAudio("CreatedDate") = DateTime.Now()
                        drAudio("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        drAudio("tempAudioID") = tempAudioID
                        mdsAudio.Tables("tblCustomerCommunicationHistory").Rows.Add(drAudio)
                        ' Counts down so the next added row gets the next unused negative ID, for
                        ' example -1 and then -2.
                        tempAudioID = tempAudioID - 1
                        miAudioID = 0

                        ' Clear Audio Data

                        ClearAudioData()

                        ' Bind Grid
                        Dim dvAudio As DataView = mdsAudio.Tables("tblCustomerCommunicationHistory").DefaultView
                        ' The grid is rebound with the current-sale filter even when See Previous
                        ' is checked. The new row carries this SaleOrderID, so it is visible.
                        dvAudio.RowFilter = "SaleOrderID = " & miSaleOrderID
                        dgvAudio.DataSource = dvAudio
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally

            ' Stop and clear if file is created
            wmPlayer.Ctlcontrols.stop()
            wmPlayer.URL = ""

            ' The cleanup is repeated in Finally, so the temp file is deleted even when validation
            ' exits early or an error occurs.
            If sPreviousAudioFilePath <> "" Then
                If My.Computer.FileSystem.FileExists(sPreviousAudioFilePath) Then
                    My.Computer.FileSystem.DeleteFile(sPreviousAudioFilePath)
                End If
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Loads the highlighted grid row into the edit fields and makes it the update target through
    ''' miAudioID. It then writes the row's Media bytes to a temp file and points the player at that
    ''' file.
    ''' </summary>
    Private Sub btnAudioSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAudioSelect.Click

        Try

            ' Stop and clear if file is created

            wmPlayer.Ctlcontrols.stop()
            wmPlayer.URL = ""
            If sPreviousAudioFilePath <> "" Then
                If My.Computer.FileSystem.FileExists(sPreviousAudioFilePath) Then
                    My.Computer.FileSystem.DeleteFile(sPreviousAudioFilePath)
                End If
            End If

            ' Select

            If My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.SpecialDirectories.Temp.ToString()) = True Then

                If Not mdsAudio Is Nothing AndAlso Not mdsAudio.Tables("tblCustomerCommunicationHistory") Is Nothing AndAlso mdsAudio.Tables("tblCustomerCommunicationHistory").Rows.Count > 0 Then

                    If dgvAudio.SelectedRows.Count > 0 Then

                        Dim sFileExtention As String = ""

                        ' Populate Image Details
                        miAudioID = CInt(dgvAudio.SelectedRows(0).Cells("CustomerHistoryID").Value)
                        txtAudioName.Text = CStr(dgvAudio.SelectedRows(0).Cells("Name").Value)
                        txtAudioDescription.Text = CStr(dgvAudio.SelectedRows(0).Cells("Description").Value)
                        sFileExtention = CStr(dgvAudio.SelectedRows(0).Cells("FileType").Value)
                        ' An empty or null ConversationDate leaves the picker unchecked, so a
                        ' later save does not write a date.
                        If IsDBNull(dgvAudio.SelectedRows(0).Cells("ConversationDate").Value) = True OrElse _
                                dgvAudio.SelectedRows(0).Cells("ConversationDate").Value.ToString() = "" Then
                            dtpAudioConversationDate.Value = DateTime.Now
                            dtpAudioConversationDate.Checked = False
                        Else
                            dtpAudioConversationDate.Value = CDate(dgvAudio.SelectedRows(0).Cells("ConversationDate").Value)
                            dtpAudioConversationDate.Checked = True
                        End If

                        If mIsUpdateAllow = True Then
                            btnAudioAddSave.Enabled = True
                        End If

                        ' Populate Audio
                        Dim drAudio() As DataRow = mdsAudio.Tables("tblCustomerCommunicationHistory").Select("CustomerHistoryID =" & miAudioID)

                        If Not drAudio Is Nothing AndAlso drAudio.Length > 0 Then
                            ' The temp file name is the trimmed name plus the stored extension,
                            ' with each character that is invalid in file names replaced by an
                            ' underscore; for example, "a/b" with ".mp3" gives "a_b.mp3".
                            ' FileMode.Create overwrites an existing file of that name.
                            Dim sFilePath As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\" & String.Join("_", (Trim(txtAudioName.Text) & Trim(sFileExtention)).Split(Path.GetInvalidFileNameChars()))
                            Dim byAudio As Byte() = CType(drAudio(0)("Media"), Byte())
                            Dim objFileStream As New FileStream(sFilePath, FileMode.Create)
                            objFileStream.Write(byAudio, 0, byAudio.Length)
                            objFileStream.Close()
                            wmPlayer.URL = sFilePath
                            ' Recorded so the next stop-and-clean step deletes this file.
                            sPreviousAudioFilePath = sFilePath
                            sPreviousFileExtention = sFileExtention
                        End If

                    Else
                        ' In view-only mode an empty selection is ignored without a message.
                        If mIsUpdateAllow = True Then
                            MsgBox("Please select an audio file.", MsgBoxStyle.Information, "calritro connect")
                        End If
                    End If
                End If
            Else
                MsgBox("Cannot access to the current users temp directory to create audio file.", MsgBoxStyle.Information, "calritro connect")
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ' Clear Audio Data
    Private Sub ClearAudioData()

        ' Resetting miAudioID to 0 puts btnAudioAddSave back into insert mode; the button stays
        ' disabled until the next browse or select.
        miAudioID = 0
        If Not fileData Is Nothing AndAlso fileData.Length > 0 Then Array.Clear(fileData, 0, fileData.Length)
        sExtention = ""
        txtAudioName.Text = ""
        txtAudioDescription.Text = ""
        dtpAudioConversationDate.Value = DateTime.Now
        dtpAudioConversationDate.Checked = False
        btnAudioAddSave.Enabled = False

    End Sub

    'Disable the Select Button when no Audio Files available
    Private Sub DisableSelectWhenNoAudiosForSale()

        ' Disables Select only when a tblAudio table is present and empty. If mdsAudio has no
        ' tblAudio table, Tables returns Nothing and the button stays enabled.
        If Not mdsAudio Is Nothing AndAlso Not mdsAudio.Tables("tblAudio") Is Nothing AndAlso mdsAudio.Tables("tblAudio").Rows.Count <= 0 Then btnAudioSelect.Enabled = False

    End Sub

    ' Validate Audio Details
    Private Function ValidateAudioDetails(ByVal bIsNew As Boolean) As Boolean

        ' With bytes loaded, only a name is needed. Without bytes, an empty name means nothing was
        ' browsed, hence the browse prompt.
        If Not fileData Is Nothing AndAlso fileData.Length > 0 Then

            ' Name
            If txtAudioName.Text = "" Then
                MsgBox("Please enter audio clip name.", MsgBoxStyle.Information, "calritro connect")
                txtAudioName.Focus()
                Return False
            End If

        Else
            ' Name
            If txtAudioName.Text = "" Then
                MsgBox("Please browse a audio clip.", MsgBoxStyle.Information, "calritro connect")
                txtAudioName.Focus()
                Return False
            End If
        End If

        If dtpAudioConversationDate.Checked = True AndAlso dtpAudioConversationDate.Value.ToString = "" Then
            MsgBox("Please enter conversation date.", MsgBoxStyle.Information, "calritro connect")
            dtpAudioConversationDate.Focus()
            Return False
        End If

        ' Only new rows need actual bytes and an extension; updates keep the row's existing Media
        ' and FileType.
        If bIsNew = True Then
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

    ' Enable / Disable Controls
    Private Sub SetControls(ByVal bUpdateAllowed As Boolean)

        ' If update allow
        btnAudioBrowse.Enabled = bUpdateAllowed
        ' Close and Select stay enabled in view-only mode so items can still be played; Load may
        ' disable Select afterwards.
        btnClose.Enabled = True
        btnAudioSelect.Enabled = True
        chkSeePrevious.Enabled = bUpdateAllowed
        txtAudioDescription.Enabled = bUpdateAllowed
        txtAudioName.Enabled = bUpdateAllowed
        dtpAudioConversationDate.Enabled = bUpdateAllowed

    End Sub

    ''' <summary>
    ''' Toggling See Previous drops any edit in progress and reloads, which runs the service merge
    ''' and the grid setup again with the new filter.
    ''' </summary>
    Private Sub chkSeePrevious_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSeePrevious.CheckedChanged

        Try

            Me.Cursor = Cursors.WaitCursor

            ' Stop Media Player

            wmPlayer.Ctlcontrols.stop()
            wmPlayer.URL = ""

            ' Delete Previous temporary file

            If sPreviousAudioFilePath <> "" Then
                If My.Computer.FileSystem.FileExists(sPreviousAudioFilePath) Then
                    My.Computer.FileSystem.DeleteFile(sPreviousAudioFilePath)
                End If
            End If

            ' Clear Audio Data

            ClearAudioData()

            ' Load Data
            LoadData(chkSeePrevious.Checked)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        ' Stop Media Player

        wmPlayer.Ctlcontrols.stop()
        wmPlayer.URL = ""

        ' Delete Previous temporary file

        If sPreviousAudioFilePath <> "" Then
            If My.Computer.FileSystem.FileExists(sPreviousAudioFilePath) Then
                My.Computer.FileSystem.DeleteFile(sPreviousAudioFilePath)
            End If
        End If

        ' Commits a checkbox edit still pending in the grid, so that its value is in place before
        ' Close raises FormClosing, which reads bSelect.
        dgvAudio.CommitEdit(DataGridViewDataErrorContexts.Commit)
        Me.Close()

    End Sub

    ''' <summary>
    ''' When a row is checked, it is stamped with this sale's SaleOrderID, so it stays visible under
    ''' the current-sale filter. Unchecking changes nothing here. The lookup by CustomerHistoryID
    ''' also finds rows added in this form, since they store their negative placeholder in that
    ''' column.
    ''' </summary>
    Private Sub dgvAudio_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAudio.CellValueChanged

        If Not dgvAudio.DataSource Is Nothing Then

            If dgvAudio.Columns(e.ColumnIndex).Name = "bSelect" AndAlso CBool(dgvAudio.Rows(e.RowIndex).Cells("bSelect").Value) Then

                'Help us to track the new items(newly selected images) from Customer Communication
                Dim drGridRowArray As DataRow()
                drGridRowArray = mdsAudio.Tables("tblCustomerCommunicationHistory").Select("CustomerHistoryID =" & CInt(dgvAudio.Rows(e.RowIndex).Cells("CustomerHistoryID").Value))

                'Mark the selected images from Customer Communication
                drGridRowArray(0)("SaleOrderID") = miSaleOrderID
            End If

        End If
    End Sub

    Private Sub dgvAudio_RowPrePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles dgvAudio.RowPrePaint
        ' Resizes each row before it is painted, so wrapped cell text (WrapMode is True) is shown
        ' in full.
        dgvAudio.AutoResizeRow(e.RowIndex)
    End Sub
End Class
