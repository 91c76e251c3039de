' Lists the audio content records for a customer history or a call, and starts playback when the
' user clicks a row's play icon. CustomerHistoryID and CallID must be set before the form loads,
' because the Load handler reads them only once. It fetches a DataSet from the web service with
' those IDs and the session's dealer code, binds the named table to the grid, then builds the
' columns and gives every row one shared play bitmap. That bitmap is created lazily and released
' when the form is disposed.
Imports Calritro.View.Common

Public Class frmAudioPlayView

    ''' <summary>
    ''' Set through CallID before Load runs. When both this and the history ID are zero, nothing is
    ''' fetched.
    ''' </summary>
    Private miCallId As Integer
    Private miCustomerHistoryID As Integer

    Public Property CallID() As Integer
        Get
            Return miCallId
        End Get
        Set(ByVal Value As Integer)
            miCallId = Value
        End Set
    End Property
    Public Property CustomerHistoryID() As Integer
        Get
            Return miCustomerHistoryID
        End Get
        Set(ByVal Value As Integer)
            miCustomerHistoryID = Value
        End Set
    End Property

    Private sPreviousAudioFilePath As String
    Private sPreviousFileExtention As String
    ''' <summary>
    ''' Holds the web service result, whose named table becomes the grid's data source.
    ''' </summary>
    Private mdsChanges As DataSet
    ''' <summary>
    ''' Created on first use from the resource image, owned by this form, and disposed in the
    ''' Disposed handler.
    ''' </summary>
    Private moPlayIcon As Bitmap
    Private Sub CreateDataGridStyle()
        Try
            ' Columns are defined by hand below, so only these six appear, whatever fields the
            ' bound table contains.
            dgvAudio.AutoGenerateColumns = False
            dgvAudio.AllowUserToAddRows = False
            dgvAudio.AllowUserToDeleteRows = False
            dgvAudio.AutoGenerateColumns = False
            dgvAudio.MultiSelect = False
            dgvAudio.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvAudio.AllowUserToResizeColumns = True
            dgvAudio.RowHeadersVisible = False
            dgvAudio.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgvAudio.Columns
                ' Clearing first means a repeat call replaces the columns instead of adding
                ' duplicates.
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("CustomerHistoryID", "CustomerHistoryID", 0))
                .Add(mCommon.AddDataGridViewColumn("FileType", "FileType", 0))
                .Add(mCommon.AddDataGridViewColumn("Name", "Name", 100))
                .Add(mCommon.AddDataGridViewColumn("Description", "Description", 80))
                ' The format string shows a day number, an abbreviated month name and a four-digit
                ' year.
                .Add(mCommon.AddDataGridViewColumn("Conversation Date", "ConversationDate", 85, , , , "dd/MMM/yyyy"))
                'icon
                .Add(mCommon.AddDataGridViewColumn("", "img", 80, , , mCommon.GridColumnType.ImageColumn))
            End With

            dgvAudio.ColumnHeadersHeight = 35
            ' These columns stay in each row so their values can be read, but are never shown.
            dgvAudio.Columns("CustomerHistoryID").Visible = False
            dgvAudio.Columns("FileType").Visible = False

            GridStyling(dgvAudio)

            SetGridImage()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub SetGridImage()
        Dim oDgr As DataGridViewRow
        Dim ocell As DataGridViewImageCell
        If moPlayIcon Is Nothing Then
            ' Using disposes the resource image straight after it is copied, so only moPlayIcon
            ' keeps a bitmap alive.
            Using oRes As Image = My.Resources.WinResourceFile.media_play_green_16X16_
                moPlayIcon = New Bitmap(oRes)
            End Using
        End If
        ' When no data was fetched there are no rows, so this loop sets nothing.
        For Each oDgr In dgvAudio.Rows
            ocell = DirectCast(oDgr.Cells("img"), DataGridViewImageCell)
            ' Every row shows the same shared bitmap copy of the play icon.
            ocell.Value = moPlayIcon
            ' The tag marks the icon cell's media type.
            ocell.Tag = "wav"
        Next
    End Sub
    Private Sub frmAudioPlayView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            'call proc
            If (Me.miCustomerHistoryID > 0 Or Me.miCallId > 0) Then
                mdsChanges = Common.oWS.AudioContentList(Me.miCustomerHistoryID, miCallId, cSession.DealerCode)
                ' The grid only fills when the service returns a table of this exact name.
                dgvAudio.DataSource = mdsChanges.Tables("tblCustomerAudioContent")
            End If
            ' This must run after binding, because SetGridImage only sets icons on rows that
            ' already exist.
            CreateDataGridStyle()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub frmAudioPlayView_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Setting the field to Nothing makes a second Disposed call do nothing, instead of
        ' disposing the same bitmap twice.
        If moPlayIcon IsNot Nothing Then
            moPlayIcon.Dispose()
            moPlayIcon = Nothing
        End If
    End Sub

    Private Sub dgvAudio_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAudio.CellContentDoubleClick
    End Sub

    Private Sub dgvAudio_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAudio.CellClick
        Try
            ' Index 5 is the icon column, the sixth one added in CreateDataGridStyle. Reordering
            ' those columns changes which click plays audio.
            If e.ColumnIndex = 5 Then PalyAudio()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
End Class
