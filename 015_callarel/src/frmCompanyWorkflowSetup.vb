' Lets the user lay out sale-process steps for each sales channel. Available steps are listed in
' lvwProcess and dragged onto one flow panel per channel, and the layout is saved through oWS for
' the session's dealer code. ListChannelSaleProcess and ListCompanyWorkflowLookup fill the
' DataTables that every later method reads, so they must run before DisplayAvailbelProcess and
' DisplayChannelSaleProcess build the controls. Each drop passes bValidate, which checks the
' channel/step pairing and the predecessor rules; CreateChannelSaleProcess then adds a tile and a
' new row to mdtChannelSaleProcess. Saving checks mandatory steps with bValidateUpdates, sets the
' channel flag columns, sends only changed rows and reloads. Option Compare Text makes plain
' string comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports BelraTix

Public Class frmCompanyWorkflowSetup
    ''' <summary>
    ''' Tracks whether the side panel listing available steps is open; it is set True when the panel
    ''' is shown and False whenever it is hidden.
    ''' </summary>
    Private bExpand As Boolean = False
    ''' <summary>
    ''' Lookup of sale processes (Name, SaleProcessID, bWithExtraDetail); it feeds the list view,
    ''' the name lookup after the settings dialog, and the Details link check.
    ''' </summary>
    Private mdtSaleProcesses As DataTable
    ''' <summary>
    ''' Allowed channel/step pairs, with bMandatory, display names and the FlagToSetasUsedorNot
    ''' column name; a step may only be dropped on a channel that has a row here.
    ''' </summary>
    Private mdtSaleProcessChannel As DataTable
    ''' <summary>
    ''' Predecessor rules: each row names a step (SaleProcessID), a step that may come before it
    ''' (SaleProcessBeforeID) and whether that predecessor is mandatory.
    ''' </summary>
    Private mdtPreviousProcesses As DataTable
    ''' <summary>
    ''' Steps currently placed in channels, one row per tile; it is Shared, so each instance that
    ''' loads data replaces it for all code using this class.
    ''' </summary>
    Public Shared mdtChannelSaleProcess As DataTable
    ''' <summary>
    ''' Channel rows with bActive and the flag columns that SetChannelValues writes before saving.
    ''' </summary>
    Private mdtChannels As DataTable
    ''' <summary>
    ''' Step name handed back through the Processes property and read after the settings dialog
    ''' returns Yes.
    ''' </summary>
    Private _Processes As String
    Private Sub frmCompanyWorkflowSetup_Load(ByVal sender As System.Object, _
ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.pnlRight.Visible = False
            Me.pcbMore.Visible = True
            ' Order matters: the two List calls fill the tables that the Display methods read, and
            ' DisplayAvailbelProcess also shows the active channel panels. A failed load leaves
            ' the tables Nothing, and each Display method then reports its own error.
            Call ListChannelSaleProcess()
            Call ListCompanyWorkflowLookup()
            Call DisplayAvailbelProcess()
            Call DisplayChannelSaleProcess()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub pcbMore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbMore.Click
        Try
            Me.pnlRight.Visible = True
            Me.pcbMore.Visible = False
            bExpand = True
            ' Focusing the list means its LostFocus handler collapses the panel again as soon as
            ' focus moves elsewhere.
            Me.lvwProcess.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub lvwProcess_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles lvwProcess.ItemDrag
        Try
            ' The ListViewItem itself is the drag payload; the channel panels' DragDrop handler
            ' retrieves it by its full type name.
            Me.DoDragDrop(e.Item, DragDropEffects.Move)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Losing focus undoes pcbMore_Click, so the list is visible only while it holds focus or until
    ''' pcbLess is clicked.
    ''' </summary>
    Private Sub lvwProcess_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwProcess.LostFocus
        Try
            Me.pnlRight.Visible = False
            Me.pcbMore.Visible = True
            bExpand = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub pcbLess_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbLess.Click
        Try
            Me.pnlRight.Visible = False
            Me.pcbMore.Visible = True
            bExpand = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by all five channel panels; sender is the panel dropped on, and its Tag holds the
    ''' channel ID that bValidate uses and the new row stores.
    ''' </summary>
    Private Sub flpRetailProcesses_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles flpCallCenterProcesses.DragDrop, flpB2B.DragDrop, flpRetailProcesses.DragDrop, flpDistribution.DragDrop, flpInternet.DragDrop
        Dim lvwItem As ListViewItem
        Try

            ' If the dragged data is not a ListViewItem, GetData returns Nothing and the Tag
            ' access below throws into the Catch.
            lvwItem = CType(e.Data.GetData("System.Windows.Forms.ListViewItem"), System.Windows.Forms.ListViewItem)
            ' The item's Tag is its SaleProcessID, as set in DisplayAvailbelProcess.
            If bValidate(lvwItem.Tag, sender) Then
                CreateChannelSaleProcess(lvwItem.Text, lvwItem.Tag, sender)
            Else
                mCommon.MsgBox(lvwItem.Text & " " & Calritro.View.Common.mCommon.TranslateText("not allow to add this position of the sequence", "") & ".", MsgBoxStyle.Information, "calritro connect")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub flpRetailProcesses_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles flpCallCenterProcesses.DragEnter, flpB2B.DragEnter, flpRetailProcesses.DragEnter, flpDistribution.DragEnter, flpInternet.DragEnter
        Try
            ' Any drag is accepted as a move without looking at the data; all filtering happens in
            ' the DragDrop handler.
            e.Effect = DragDropEffects.Move
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkRetail_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles _
    lnkRetail.LinkClicked, _
    lnkCallCenter.LinkClicked, _
    lnkB2B.LinkClicked, _
    lnkInternet.LinkClicked, _
    lnkDistribution.LinkClicked
        Try
            ' Opens the settings dialog in its channel-details mode at the cursor; StartPosition
            ' Manual is what makes the Left and Top values take effect. Here sender is the clicked
            ' link label, not a flow panel.
            Dim ofrm As New frmCompanyWorkflowSettings
            ofrm.Left = MousePosition.X
            ofrm.Top = MousePosition.Y
            ofrm.SelectedPanel = "ChannelDetails"
            ofrm.SelectedChannel = sender
            ofrm.Channels = mdtChannels
            ofrm.StartPosition = FormStartPosition.Manual
            ofrm.ShowDialog()
            ' Disposed explicitly because a form shown with ShowDialog is not disposed when it
            ' closes.
            ofrm.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub flpRetailProcesses_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles flpCallCenterProcesses.MouseDown, flpB2B.MouseDown, flpRetailProcesses.MouseDown, flpDistribution.MouseDown, flpInternet.MouseDown
        Try
            ' Only the right button opens the control-details dialog; other buttons do nothing
            ' here.
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' When the dialog's default instance reports IsAccessible, no new dialog is
                ' opened.
                If frmCompanyWorkflowSettings.IsAccessible Then Exit Sub
                Dim ofrm As New frmCompanyWorkflowSettings
                ofrm.Left = MousePosition.X
                ofrm.Top = MousePosition.Y
                ofrm.SelectedPanel = "ControlDetails"
                ofrm.SelectedChannel = sender
                ' The dialog receives the same lookup tables this form validates against, and this
                ' form as CalritroOwner.
                ofrm.SaleProcesses = mdtSaleProcesses
                ofrm.PreviousProcess = mdtPreviousProcesses
                ofrm.SaleProcessChannel = mdtSaleProcessChannel
                ofrm.StartPosition = FormStartPosition.Manual
                ofrm.CalritroOwner = Me
                ofrm.ShowDialog()
                ' A Yes result adds the step named in Processes to the right-clicked panel. The
                ' name is mapped back to its ID through mdtSaleProcesses, and nothing is added if
                ' no row matches. Unlike a drop, this path does not call bValidate.
                If ofrm.DialogResult = Windows.Forms.DialogResult.Yes Then
                    Dim dr() As DataRow
                    ' Single quotes are doubled so the name survives the Select filter; for
                    ' example, Cust's Quote becomes 'Cust''s Quote'. The name is trimmed only for
                    ' the lookup, so the tile title keeps any surrounding spaces.
                    dr = mdtSaleProcesses.Select("Name = '" & _Processes.Trim.Replace("'", "''") & "'")
                    If dr.Length > 0 Then
                        CreateChannelSaleProcess(_Processes, dr(0).Item("SaleProcessID"), sender)
                    End If
                End If
                ofrm.Dispose()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' bValidateUpdates returns Object. If it throws, it returns Nothing, which CBool turns
            ' into False, so nothing is saved.
            If CBool((bValidateUpdates())) Then
                Call ChannelSaleProcessUpdate()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "Display"
    Public Sub ListChannelSaleProcess()
        Dim ds As DataSet
        Try
            ' Both tables come from one dataset for the session's dealer; if the service returns
            ' Nothing, the previous tables are kept.
            ds = oWS.ListChannelSaleProcess(cSession.DealerCode)
            If ds IsNot Nothing Then
                mdtChannelSaleProcess = ds.Tables("tblChannelSaleProcess")
                mdtChannels = ds.Tables("tblChannel")
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub ListCompanyWorkflowLookup()
        Dim ds As DataSet
        Try
            ds = oWS.ListCompanyWorkflowLookup(cSession.DealerCode)
            ' Unlike ListChannelSaleProcess, an empty dataset is also ignored here; a table name
            ' absent from the dataset still assigns Nothing.
            If (Not ds Is Nothing) AndAlso ds.Tables.Count > 0 Then
                mdtSaleProcesses = ds.Tables("tblSaleProcess")
                mdtPreviousProcesses = ds.Tables("tblPreviousProcesses")
                mdtSaleProcessChannel = ds.Tables("tblSaleProcessChannel")
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Public Sub ListCompanyChannels()
        Dim ds As DataSet, drChannel As DataRow
        Try
            If mdtChannels IsNot Nothing Then
                ' Only active channels are handled, and this method never hides a channel panel.
                For Each drChannel In mdtChannels.Select("bActive = True")
                    Select Case drChannel.Item("ChannelID")
                        Case 1 : Me.pnlRetail.Visible = True
                        Case 2 : Me.pnlCallCentre.Visible = True
                        Case 3 : Me.pnlB2B.Visible = True
                        Case 4 : Me.pnlDistribution.Visible = True
                        Case 5
                            Me.pnlInternet.Visible = True
                            ' The active count is queried again on this pass; five active rows
                            ' give 5 > 4 and hide gbInternet, while four leave it unchanged.
                            If mdtChannels.Select("bActive = True").Length > 4 Then
                                Me.gbInternet.Visible = False
                            End If
                    End Select
                Next
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a tile for one step on the given panel and records it as a new, unsaved row; the
    ''' panel's Tag supplies the channel ID.
    ''' </summary>
    Public Sub CreateChannelSaleProcess(ByVal sDealTitle As String, ByVal iSaleProcessesID As Integer, ByVal oChannelID As FlowLayoutPanel)
        Try
            Dim ofont As New System.Drawing.Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            Dim SP As New CustomProcesses
            SP.BackgroundImage = My.Resources.WinResourceFile.processes_bg
            SP.BackgroundImageLayout = ImageLayout.Stretch
            SP.DealTitle = sDealTitle
            SP.DealTitleColor = System.Drawing.Color.Black
            SP.DealTitleFont = ofont
            ' The Details link appears only when the step's lookup row has bWithExtraDetail set.
            If mdtSaleProcesses.Select("SaleProcessID = " & iSaleProcessesID & " And bWithExtraDetail = True").Length > 0 Then 'Show Link
                SP.LinkName = "Details." 'LinkName
            End If
            SP.Tag = iSaleProcessesID
            SP.BackgroundImageSelected = My.Resources.WinResourceFile.deals_selected_bg

            ' Images are indexed by SaleProcessID minus one, so step 1 uses image 0. An ID with no
            ' matching image throws into the Catch before the tile is added.
            Dim img As System.Drawing.Image = Me.ImageList1.Images(iSaleProcessesID - 1)
            Dim bytes() As Byte = Images.ResizeImage(img.Clone, 32, 32, True, 75)
            ' The resized bytes are read back into a Bitmap to serve as the tile image.
            Dim bmp As Bitmap = New Bitmap(New System.IO.MemoryStream(bytes))
            SP.HandsetImage = bmp
            SP.Name = sDealTitle
            SP.Size = New System.Drawing.Size(150, 50)
            oChannelID.Controls.Add(SP)
            Dim dr As DataRow = mdtChannelSaleProcess.NewRow
            dr.Item("SaleProcessID") = iSaleProcessesID
            dr.Item("ChannelID") = oChannelID.Tag
            ' Position is read after the Add, so it is 1-based: a panel already holding 2 tiles
            ' gives the new row Position 3.
            dr.Item("Position") = oChannelID.Controls.Count
            ' The row exists only in memory; it reaches the server through GetChanges on save.
            mdtChannelSaleProcess.Rows.Add(dr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds all five channel panels from mdtChannelSaleProcess and discards any tile that has
    ''' no row.
    ''' </summary>
    Public Sub DisplayChannelSaleProcess()
        Try
            Dim iCurID As Integer
            Dim ofont As New System.Drawing.Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            Dim FontLink As New System.Drawing.Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            Dim FontB As New System.Drawing.Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            Dim FontN As New System.Drawing.Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            Me.flpRetailProcesses.Controls.Clear()
            Me.flpCallCenterProcesses.Controls.Clear()
            Me.flpB2B.Controls.Clear()
            Me.flpDistribution.Controls.Clear()
            Me.flpInternet.Controls.Clear()
            ' Tiles are appended in table row order, so that order decides each panel's sequence.
            ' iCurID numbers tiles across all channels, giving the names CustomPanel1,
            ' CustomPanel2 and so on, with matching TabIndex values.
            For Each dr As DataRow In mdtChannelSaleProcess.Rows
                iCurID = iCurID + 1
                Dim SP As New CustomProcesses
                SP.BackgroundImage = My.Resources.WinResourceFile.processes_bg
                SP.BackgroundImageLayout = ImageLayout.Stretch
                SP.DealTitle = dr.Item("ProcessName").ToString
                SP.DealTitleFont = FontLink

                ' Rows here read ProcessName and bWithExtraDetail from the loaded table; rows
                ' added by CreateChannelSaleProcess set only the ID, the channel and the position.
                If dr.Item("bWithExtraDetail") = True Then 'Show Link
                    SP.LinkName = "Details." 'LinkName
                End If
                SP.BackgroundImageSelected = My.Resources.WinResourceFile.deals_selected_bg
                SP.DealDescriptionColor = System.Drawing.Color.Black
                SP.DealPriceColor = System.Drawing.Color.Red
                SP.DealTitleColor = System.Drawing.Color.Black
                Dim img As System.Drawing.Image = Me.ImageList1.Images.Item(dr.Item("SaleProcessID") - 1)
                Dim bytes() As Byte = Images.ResizeImage(img.Clone, 32, 32, True, 75)
                Dim bmp As Bitmap = New Bitmap(New System.IO.MemoryStream(bytes))
                SP.HandsetImage = bmp
                SP.Name = "CustomPanel" & iCurID.ToString
                SP.Size = New System.Drawing.Size(150, 50)
                SP.TabIndex = iCurID
                ' Tag holds the SaleProcessID, which bValidate compares against the predecessor
                ' rules.
                SP.Tag = dr.Item("SaleProcessID")
                ' A row whose ChannelID is not 1 to 5 produces a tile that is added to no panel.
                Select Case dr.Item("ChannelID")
                    Case 1 : Me.flpRetailProcesses.Controls.Add(SP)
                    Case 2 : Me.flpCallCenterProcesses.Controls.Add(SP)
                    Case 3 : Me.flpB2B.Controls.Add(SP)
                    Case 4 : Me.flpDistribution.Controls.Add(SP)
                    Case 5 : Me.flpInternet.Controls.Add(SP)
                End Select

            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub DisplayAvailbelProcess()
        Dim item As ListViewItem
        Try
            ' Shows the active channel panels first, then refills the list with every step from
            ' the lookup.
            ListCompanyChannels()
            Me.lvwProcess.Items.Clear()
            For Each dr As DataRow In mdtSaleProcesses.Rows
                ' The second argument is the image key (the ID as text), so the list icon is found
                ' by key rather than by index as on the tiles.
                item = New ListViewItem(dr.Item("Name").ToString, dr.Item("SaleProcessID").ToString)
                item.Tag = dr.Item("SaleProcessID")
                Me.lvwProcess.Items.Add(item)
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Public Sub ChannelSaleProcessUpdate()
        Try
            Dim ods As DataSet
            Try
                ods = New DataSet
                ' Changes from both tables are merged into one dataset, so only changed rows are
                ' sent.
                Me.Cursor = cSession.BusyMousePointer
                If mdtChannelSaleProcess.GetChanges IsNot Nothing Then
                    ods.Merge(mdtChannelSaleProcess.GetChanges)
                    ' SetChannelValues runs after the step changes are merged but before
                    ' mdtChannels.GetChanges, so the flag values it writes to channel rows go out
                    ' in the same upload.
                    Call SetChannelValues()
                End If
                If mdtChannels.GetChanges IsNot Nothing Then
                    ods.Merge(mdtChannels.GetChanges)
                End If
                ' ods is always created above, so this only tests whether any table was merged;
                ' with no changes, nothing is sent and no message appears.
                If (Not ods Is Nothing) And ods.Tables.Count > 0 Then
                    oWS.ChannelSaleProcessUpdate(ods, cSession.DealerCode)
                    MessageBox.Show("Successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Reloading replaces both channel tables with the server's copy, which clears
                    ' the pending changes, and the panels are then redrawn from it.
                    Call ListChannelSaleProcess()
                    Call DisplayChannelSaleProcess()
                End If
            Catch ex As Exception
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            End Try

        Finally
            ' The Finally restores the cursor whether or not the inner Catch handled an error.
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub
#End Region

#Region "bValidate"
    ''' <summary>
    ''' For each channel, each allowed step with a non-empty FlagToSetasUsedorNot names a Boolean
    ''' column on the channel row, and that column is updated.
    ''' </summary>
    Public Sub SetChannelValues()
        Dim row As DataRow, rows() As DataRow, drCh As DataRow
        Try
            If mdtChannelSaleProcess IsNot Nothing Then
                For Each row In mdtChannels.Rows
                    rows = mdtSaleProcessChannel.Select("ChannelID = " & row.Item("ChannelID"))
                    For Each drCh In rows
                        Try
                            If Not drCh.Item("FlagToSetasUsedorNot").ToString = "" Then
                                ' A flag is set True when the step occurs at least once in
                                ' that channel. For example, a step placed once or twice gives True, and a
                                ' step not placed at all gives False.
                                If mdtChannelSaleProcess.Select("SaleProcessID = " & _
                                                            drCh.Item("SaleProcessID") & " And ChannelID = " & _
                                                            drCh.Item("ChannelID")).Length > 0 Then
                                    row.Item(drCh.Item("FlagToSetasUsedorNot")) = True
                                Else : row.Item(drCh.Item("FlagToSetasUsedorNot")) = False
                                End If
                            End If
                        Catch
                            ' A missing column is reported by name, and the loop continues with
                            ' the next step.
                            MessageBox.Show(drCh.Item("FlagToSetasUsedorNot") & " field not found.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        End Try

                    Next
                Next
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Before saving, every mandatory step of each active channel must be placed in that channel;
    ''' the first missing one is reported and stops the save.
    ''' </summary>
    Private Function bValidateUpdates()
        Dim rows() As DataRow, row As DataRow
        Try
            rows = mdtSaleProcessChannel.Select("bMandatory = True")
            For Each row In rows
                ' Mandatory rows for channels not in mdtChannels, or for inactive channels, are
                ' skipped.
                If mdtChannels.Select("ChannelID = " & row.Item("ChannelID") & " And bActive = True").Length > 0 Then 'show in the intrface
                    If mdtChannelSaleProcess.Select("SaleProcessID = " & row.Item("SaleProcessID") & _
                                                    " And ChannelID = " & row.Item("ChannelID")).Length = 0 Then 'not exis then mandatory
                        MessageBox.Show(row.Item("ProcessName") & " process missing in channel " & row.Item("ChannelName"), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                End If

            Next
            ' Also True when there are no mandatory rows at all.
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Decides whether a step may be appended to a channel panel. oChannel is late-bound, so its
    ''' Tag and Controls are resolved at run time. If an exception is caught, the result is the
    ''' Boolean default, False.
    ''' </summary>
    Private Function bValidate(ByVal iSaleProcessID As Integer, ByVal oChannel As Object) As Boolean
        Dim drSaleProcessChannel As DataRow()
        Dim oItem As System.Windows.Forms.Control, oSaleProcessLast As System.Windows.Forms.Control
        Dim drSaleProcessesBeforeMandatory() As DataRow, drsp As DataRow, oMandatory As System.Windows.Forms.Control
        Dim bMandatorySelected As Boolean = False
        Try
            ' First rule: the step must be listed for this channel in mdtSaleProcessChannel.
            drSaleProcessChannel = mdtSaleProcessChannel.Select("SaleProcessID = " & iSaleProcessID & " And ChannelID = " & oChannel.Tag)
            If drSaleProcessChannel.Length = 0 Then
                Return False
            End If

            ' A step with any predecessor rows cannot start an empty channel and must directly
            ' follow one of its listed predecessors. For example, with predecessors 3 and 5, a
            ' panel ending in 5 passes and one ending in 2 fails.
            If mdtPreviousProcesses.Select("SaleProcessID = " & iSaleProcessID).Length > 0 Then
                If oChannel.Controls.Count > 0 Then 'control for drag and drop
                    'check last item assign
                    For Each oItem In oChannel.Controls
                        ' The loop keeps the last control, which is the tile currently at the end
                        ' of the panel.
                        oSaleProcessLast = oItem
                    Next
                    ' If the last tile's step is not listed for this channel, the direct-follow
                    ' check is skipped.
                    If mdtSaleProcessChannel.Select("ChannelID = " & oChannel.Tag & " And SaleProcessID = " & oSaleProcessLast.Tag).Length > 0 Then
                        If mdtPreviousProcesses.Select("SaleProcessID = " & iSaleProcessID & " And SaleProcessBeforeID = " & oSaleProcessLast.Tag).Length = 0 Then
                            Return False
                        End If
                    End If
                Else
                    Return False
                End If

            End If
            ' Second rule: every mandatory predecessor must be present somewhere in the channel,
            ' not necessarily last.
            If mdtPreviousProcesses.Select("SaleProcessID = " & iSaleProcessID & " And bMandatory = True").Length > 0 Then
                bMandatorySelected = False
                drSaleProcessesBeforeMandatory = mdtPreviousProcesses.Select("SaleProcessID = " & iSaleProcessID & " And bMandatory = True")

                ' The flag is reset for each mandatory predecessor, and the loop stops at the first
                ' one missing from the channel. For example, with mandatory predecessors 4 and 7, a
                ' channel holding only 7 fails.
                For Each drsp In drSaleProcessesBeforeMandatory
                    bMandatorySelected = False
                    For Each oMandatory In oChannel.Controls
                        If oMandatory.Tag = drsp.Item("SaleProcessBeforeID") Then
                            bMandatorySelected = True
                            Exit For
                        End If
                    Next
                    If Not bMandatorySelected Then Exit For
                Next
                If Not bMandatorySelected Then
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function


#End Region

    ''' <summary>
    ''' This property is the only place _Processes is assigned in this class; the right-click
    ''' handler reads it after the settings dialog returns Yes.
    ''' </summary>
    Public Property Processes() As String
        Get
            Return _Processes
        End Get
        Set(ByVal value As String)
            _Processes = value
        End Set
    End Property
End Class
