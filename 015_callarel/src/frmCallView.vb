' Shows one call's details and the customer communication history rows that can be allocated to
' it, and saves those allocations through the web service. The Load event calls FormLoad, which
' fetches one DataSet into dsChanges and then fills the call type and result combos, the call
' fields and the history grid, in that order. Every handler works on dsChanges. Save, audio browse
' and sorting reload or rebuild from it. CallID and CustomerID must be set before the form is
' shown, because FormLoad reads them. Option Compare Text makes the string comparisons in this
' file case-insensitive, including the form-name match and the callback-date check.
Option Compare Text

Imports Calritro.View.Common

Public Class frmCallView
    Private miCallID As Integer
    ''' <summary>
    ''' Filled from the CampaignID column in BindCallDetails and passed to the campaign form by the
    ''' campaign link. It stays 0 if tblCall has no rows.
    ''' </summary>
    Private miCampaignID As Integer
    Private miCustomerID As Integer
    Private mstrLeadReference As String
    ''' <summary>
    ''' Set through objectTypeID. The prospect link compares it with 2 (customer form) and 30 (leads
    ''' form); any other value opens nothing unless the prospect type is Lead.
    ''' </summary>
    Private miObjectTypeID As Integer
    Public Enum ProspectStatus As Short
        None = 0
        NotCalled = 1
        FollowUp = 2
        NumberAddressDead = 3
        NotInterested = 4
        Sold = 5
        VoiceMail = 6
        Other = 7
    End Enum
    ''' <summary>
    ''' Values line up with the ProspectTypeID column that BindCallDetails casts into tProspectType.
    ''' The prospect link acts only on Customer and Lead.
    ''' </summary>
    Public Enum ProspectType As Short
        None = 0
        Customer = 1
        Lead = 2
    End Enum
    Private mdsDataLookups As DataSet
    ''' <summary>
    ''' Replaced wholesale by each FormLoad. It holds the tables tblCall, tblCallType, tblCallResult
    ''' and tblCustomerCommunicationHistory that the rest of the form reads and edits.
    ''' </summary>
    Private dsChanges As DataSet = New DataSet
    Private dsCallResult As New DataSet
    Private tProspectType As ProspectType
    ''' <summary>
    ''' Created on first use in SetGridImage, then shared by every image cell so the icon is loaded
    ''' only once.
    ''' </summary>
    Private mbmpPlay As System.Drawing.Bitmap

#Region " Intialisation "

    Public Property objectTypeID() As Integer
        Get
            Return miObjectTypeID
        End Get
        Set(ByVal Value As Integer)
            miObjectTypeID = Value
        End Set
    End Property
    ''' <summary>
    ''' Read by FormLoad to fetch the data, by the history filter, and by Save, which stamps it onto
    ''' newly allocated rows.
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
    ''' Passed to the data fetch, the audio browse dialog and the customer and lead forms opened
    ''' from the prospect link.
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
    ''' Handed to the leads form as a one-element LeadReferences array.
    ''' </summary>
    Public Property LeadReference() As String
        Get
            Return mstrLeadReference
        End Get
        Set(ByVal Value As String)
            mstrLeadReference = Value
        End Set
    End Property

#End Region
    ''' <summary>
    ''' Searches only forms owned by this one. On the first name match it restores that form from
    ''' minimised and brings it forward, so callers can exit instead of opening a duplicate.
    ''' </summary>
    Private Function FormLoaded(ByVal FormName As String) As Boolean
        ' ---------------------------------------------------
        ' Purpose  : Checks whether form is already loaded
        ' ---------------------------------------------------

        Dim form As Form

        ' Enumerate Forms
        For Each form In Me.OwnedForms

            ' Found it?
            If FormName = form.Name Then

                ' Bring to Front
                form.WindowState = FormWindowState.Normal
                form.BringToFront()
                Return True
            End If
        Next

        ' Not loaded
        Return False

    End Function

    ''' <summary>
    ''' Reuses the table's DefaultView, so the filter set here stays until the next call here or in
    ''' the date search. Callers run SetGridImage afterwards so the icons are set again after the
    ''' rebind.
    ''' </summary>
    Private Sub DisplayGridData()

        Try

            Dim dataView As DataView = dsChanges.Tables("tblCustomerCommunicationHistory").DefaultView

            If chkAhowAllocated.Checked = True Then
                dataView.RowFilter = Nothing
                dgvCallView.DataSource = dataView

            Else
                ' Without the show-all tick, only rows allocated to this call appear. For example,
                ' with miCallID 42 the filter becomes bAlocated > 0 and CallID = 42.
                dataView.RowFilter = "bAlocated > 0  and CallID = " & miCallID
                dgvCallView.DataSource = dataView
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the grid's columns from nothing each time it runs, then styles, binds and decorates
    ''' them. Sorting calls it too, so it must stay safe to repeat.
    ''' </summary>
    Private Sub CreateGrid()

        Try

            If dsChanges Is Nothing = False Then

                ' Turning off auto-generation keeps only the columns added below; otherwise every
                ' table column would show.
                dgvCallView.AutoGenerateColumns = False
                dgvCallView.AllowUserToAddRows = False
                dgvCallView.AllowUserToDeleteRows = False
                dgvCallView.AutoGenerateColumns = False
                dgvCallView.MultiSelect = False
                dgvCallView.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                dgvCallView.AllowUserToResizeColumns = True
                dgvCallView.RowHeadersVisible = False
                dgvCallView.DefaultCellStyle.WrapMode = DataGridViewTriState.True


                With dgvCallView.Columns
                    .Clear()

                    ' The unheaded tick-box column shows the bAlocated flag that Save reads to
                    ' decide which rows to stamp with this call.
                    .Add(AddDataGridViewColumn("", "bAlocated", 45, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("CustomerHistoryID", "CustomerHistoryID", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Name", "Name", 150, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("CallID", "CallID", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Date", "ConversationDate", 85, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Description", "Description", 200, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("FileType", "FileType", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("", "img", 80, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.ImageColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                End With

                ' Order matters: styling first, then binding, then images, because SetGridImage
                ' walks the rows that exist after binding.
                GridStyling(dgvCallView)
                DisplayGridData()
                SetGridImage()

            End If

            dgvCallView.ColumnHeadersHeight = 32
            ' The ID and file type columns stay hidden but still carry values that the audio
            ' player buttons read from the selected row.
            dgvCallView.Columns("CallID").Visible = False
            dgvCallView.Columns("CustomerHistoryID").Visible = False
            dgvCallView.Columns("FileType").Visible = False

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub
    ''' <summary>
    ''' Gives every row the same play bitmap and the tag "wav", whatever its FileType value, and
    ''' overwrites any icon already in the cell.
    ''' </summary>
    Private Sub SetGridImage()
        For Each dgvr As DataGridViewRow In dgvCallView.Rows

            Dim conimg As DataGridViewImageCell = CType(dgvr.Cells("img"), DataGridViewImageCell)
            If mbmpPlay Is Nothing Then mbmpPlay = New Bitmap(WinResourceFile.media_play_green_16X16_)
            Dim img As System.Drawing.Bitmap = mbmpPlay
            conimg.Value = img
            conimg.Tag = "wav"
        Next

    End Sub
    ''' <summary>
    ''' Copies the call row into the header controls. If tblCall had several rows, the last one
    ''' would win, since each pass overwrites the same controls.
    ''' </summary>
    Private Sub BindCallDetails()

        Try

            If dsChanges.Tables("tblCall").Rows.Count > 0 Then

                For Each dr As DataRow In dsChanges.Tables("tblCall").Rows

                    cmbCallType.SelectedValue = CType(dr("callType"), Integer)
                    Me.lblCampaign.Text = dr("CampaignName")
                    liblProspect.Text = CType(dr("Prospect"), String)
                    ' IIf evaluates both branches, so a null is turned into 0 and the date is
                    ' turned into text before the comparison. The text form of the date follows
                    ' the current culture.
                    Dim sCheck As String = IIf(IsDBNull(dr("CallBackAfter")), 0, dr("CallBackAfter"))
                    ' A null date, or one whose text is 1/1/1800, means no callback. In that case
                    ' the date picker keeps whatever value it already had.
                    If IsDBNull(dr("CallBackAfter")) OrElse sCheck = "1/1/1800" Then
                    Else
                        dtpCallBack.Value = IIf(IsDBNull(dr("CallBackAfter")), 0, dr("CallBackAfter"))
                    End If

                    txtNote.Text = IIf(IsDBNull(dr("Note")), "", dr("Note"))
                    ' Needs the result combo to be bound first, which FormLoad ensures by calling
                    ' LoadData before this. A DBNull here throws, and the Catch skips the
                    ' remaining fields.
                    cbCallResult.SelectedValue = CType(dr("CallResultID"), Integer)
                    miCampaignID = CType(dr("CampaignID"), Integer)
                    ' Drives the branch the prospect link takes.
                    tProspectType = CType(dr("ProspectTypeID"), ProspectType)
                Next

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub frmCallView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            FormLoad()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Also used as a full refresh after a save and after the audio browse dialog closes. It
    ''' discards any edits not yet saved, because dsChanges is replaced.
    ''' </summary>
    Private Sub FormLoad()

        Try
            dsChanges = oWS.CallViewList(miCustomerID, miCallID, cSession.DealerCode)
            ' The combos must hold their items before BindCallDetails sets SelectedValue, and the
            ' grid comes last because it depends on the same DataSet.
            LoadData()
            BindCallDetails()
            CreateGrid()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub
    Private Sub LoadData()

        Try
            BindCallType()
            BindCallResult()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Binds the call type combo to a merged copy of tblCallType, not to the table inside
    ''' dsChanges. If the table is missing, it returns quietly and leaves the combo empty.
    ''' </summary>
    Private Sub BindCallType()
        Try

            Dim dr As DataRow
            Dim ds As DataSet

            If dsChanges.Tables("tblCallType") Is Nothing Then Exit Sub

            ds = New DataSet
            ds.Merge(dsChanges.Tables("tblCallType"))

            dr = ds.Tables(0).NewRow
            With cmbCallType
                .DisplayMember = "Name"
                .ValueMember = "CallTypeID"
                .DataSource = ds.Tables(0)
                ' Selects the first item as a default that BindCallDetails overwrites. On an empty
                ' table this assignment throws, and the Catch shows the message.
                .SelectedIndex = 0
            End With

            ds = Nothing
            dr = Nothing

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Works the same way as BindCallType but for tblCallResult, keyed on CallResultID.
    ''' </summary>
    Private Sub BindCallResult()
        Try

            Dim dr As DataRow
            Dim ds As DataSet

            If dsChanges.Tables("tblCallResult") Is Nothing Then Exit Sub

            ds = New DataSet
            ds.Merge(dsChanges.Tables("tblCallResult"))

            dr = ds.Tables(0).NewRow
            With cbCallResult
                .DisplayMember = "Name"
                .ValueMember = "CallResultID"
                .DataSource = ds.Tables(0)
                .SelectedIndex = 0
            End With

            ds = Nothing
            dr = Nothing

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' The dialog is modal. After it closes, FormLoad reloads everything so the grid shows whatever
    ''' the dialog changed on the server.
    ''' </summary>
    Private Sub btnAudioBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAudioBrowse.Click
        Dim dlg As New frmAudioBrowse
        Try
            If FormLoaded("frmAudioBrowse") Then Exit Sub
            dlg.SalestarOwner = Me
            dlg.CustomerID = miCustomerID
            dlg.CallID = miCallID
            dlg.StartPosition = FormStartPosition.CenterScreen
            dlg.ShowDialog()
            dlg.Dispose()
            FormLoad()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Reapplies the allocation filter from DisplayGridData, which replaces any date filter set by
    ''' the date search.
    ''' </summary>
    Private Sub chkAhowAllocated_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAhowAllocated.CheckedChanged

        Try
            DisplayGridData()
            SetGridImage()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Sends only changed rows to the web service. If nothing changed, bEnabled stays False and
    ''' neither message appears, because the second test also finds no changes.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim bEnabled As Boolean
        Dim dr As DataRow
        Dim iCheck As Integer
        Try
            If dsChanges.GetChanges Is Nothing = False Then
                ' dsDelta holds only changed rows, so the loop and the update deal with edits
                ' alone, while dsChanges keeps the full set.
                Dim dsDelta As DataSet = dsChanges.GetChanges
                If dsDelta.Tables("tblCustomerCommunicationHistory").Rows.Count > 0 Then
                    For Each dr In dsDelta.Tables("tblCustomerCommunicationHistory").Rows
                        ' A null flag counts as 0, so only rows whose flag reads 1 are treated as
                        ' allocated here.
                        iCheck = IIf(IsDBNull(dr("bAlocated")), 0, dr("bAlocated"))
                        ' Only ticked rows with no call yet are stamped. For example, a row with
                        ' bAlocated 1 and a null CallID gets 42 when miCallID is 42. A row already
                        ' tied to another call keeps that call.
                        If iCheck = 1 AndAlso IIf(IsDBNull(dr("CallID")), 0, dr("CallID")) = 0 Then
                            dr("CallID") = miCallID
                        End If
                    Next
                End If

                ' Calling GetChanges again on the delta picks up the CallID values just written,
                ' since those rows are already in a modified state.
                bEnabled = oWS.CallViewUpdate(dsDelta.GetChanges, cSession.DealerCode)
            End If
            If bEnabled Then
                MsgBox("successfully saved.", MsgBoxStyle.Information, "salestar connect")
                ' A successful save reloads from the server, which resets the grid filter and the
                ' change tracking.
                FormLoad()
            ElseIf dsChanges.GetChanges Is Nothing = False Then
                MsgBox("could not be saved.", MsgBoxStyle.Critical, "salestar connect")
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Filters the history grid by conversation date, combined with the allocation rule. If the
    ''' start date is not ticked, no branch matches and the current filter stays.
    ''' </summary>
    Private Sub btnDateSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDateSearch.Click

        Dim dataView As DataView
        Dim sFilter As String
        Dim sFilter1 As String
        Dim sFilter2 As String
        Dim sFilter3 As String

        Try

            dataView = dsChanges.Tables("tblCustomerCommunicationHistory").DefaultView

            If chkAhowAllocated.Checked = True And dtpStartDate.Checked = True And dtpEndDate.Checked = False Then

                ' Formats the date with a month abbreviation inside # delimiters, the date literal
                ' form DataView filter expressions accept.
                sFilter = "ConversationDate >= #" & Format(dtpStartDate.Value, "dd/MMM/yyyy") & "#"
                dataView.RowFilter = sFilter
                dgvCallView.DataSource = dataView

            ElseIf chkAhowAllocated.Checked = True And dtpStartDate.Checked = True And dtpEndDate.Checked = True Then

                ' One day is added to the end date and compared with less than, so rows at any
                ' time on the end day are still included.
                sFilter1 = "ConversationDate >= #" & Format(dtpStartDate.Value, "dd/MMM/yyyy") & _
                "#  and ConversationDate < #" & Format(dtpEndDate.Value.AddDays(1), "dd/MMM/yyyy") & "#"
                dataView.RowFilter = sFilter1
                dgvCallView.DataSource = dataView

            ElseIf chkAhowAllocated.Checked = False And dtpStartDate.Checked = True And dtpEndDate.Checked = False Then

                sFilter2 = "ConversationDate >= #" & Format(dtpStartDate.Value, "dd/MMM/yyyy") & "#"
                ' Unlike DisplayGridData, this only asks for allocated rows and does not restrict
                ' them to the current call.
                dataView.RowFilter = "bAlocated >  0 and " & sFilter2
                dgvCallView.DataSource = dataView

            ElseIf chkAhowAllocated.Checked = False And dtpStartDate.Checked = True And dtpEndDate.Checked = True Then

                sFilter3 = "ConversationDate >= #" & Format(dtpStartDate.Value, "dd/MMM/yyyy") & _
                            "#  and ConversationDate < #" & Format(dtpEndDate.Value.AddDays(1), "dd/MMM/yyyy") & "#"

                dataView.RowFilter = "bAlocated >  0 and " & sFilter3
                dgvCallView.DataSource = dataView
            End If
            ' The rebind above can drop the icons, so they are reassigned here.
            SetGridImage()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Opens the campaign read-only in display mode, using the campaign ID stored by
    ''' BindCallDetails.
    ''' </summary>
    Private Sub lblCampaign_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblCampaign.LinkClicked
        Try
            Dim frmMarketing As New frmMarketingCampaign
            frmMarketing.CampaignID = miCampaignID
            frmMarketing.SetMode = frmMarketingCampaign.Mode.Display
            frmMarketing.SalestarOwner = Me
            frmMarketing.StartPosition = FormStartPosition.CenterParent
            frmMarketing.ShowDialog()
            frmMarketing.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub liblProspect_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles liblProspect.LinkClicked
        Try
            Dim dt As DataTable
            Dim dr As DataRow

            ' The link does nothing unless this form's owner is the manager form.
            If TypeOf SalestarOwner Is frmManager = False Then Exit Sub

            ' Customer prospects need the customer Select right for the logged-in employee before
            ' any form opens. Lead prospects open the leads form with no rights check.
            If tProspectType = ProspectType.Customer Then

                If frmUserRightsValidate.VerifyUserRight(UserRightsBaseclass.eAreaOf.Customer, UserRightsBaseclass.eAccessRight.Select, _
                  cSession.LogedInEmployeeID, False) = False Then
                    MsgBox("you are not authorised to view personal customer.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                Else
                    ' Object type 2 loads the customer's first search row and opens the customer
                    ' form. Type 30 opens the leads form instead. For a customer, any other value
                    ' opens nothing.
                    If miObjectTypeID = 2 Then

                        'bind customer datarow to dlg
                        dt = oWS.CustomerListForSale(miCustomerID, cSession.DealerCode).Tables("tblCustomerSearch")
                        ' If the search returns no rows, nothing opens and no message is shown.
                        If dt Is Nothing = False AndAlso dt.Rows.Count > 0 Then
                            dr = dt.Rows(0)
                            Dim frm As New frmCustomer
                            frm.CustomerID = miCustomerID
                            frm.SalestarOwner = Me
                            frm.CustomerDataRow = dr
                            frm.StartPosition = FormStartPosition.CenterParent
                            frm.ShowDialog()
                            frm.Dispose()
                        End If
                    ElseIf miObjectTypeID = 30 Then
                        Dim frm As New frmLeads
                        Dim val() As Integer = {miCustomerID}
                        frm.LeadID = val
                        frm.SalestarOwner = Me
                        frm.StartPosition = FormStartPosition.CenterParent

                        frm.ShowDialog()
                        frm.Dispose()
                    End If

                End If

            ElseIf tProspectType = ProspectType.Lead Then
                Dim frm As New frmLeads
                Dim val() As Integer = {miCustomerID}
                Dim str() As String = {mstrLeadReference}
                frm.LeadReferences = str
                frm.LeadID = val
                frm.SalestarOwner = Me
                frm.StartPosition = FormStartPosition.CenterParent

                frm.ShowDialog()
                frm.Dispose()
            ElseIf miObjectTypeID = 30 Then
                Dim frm As New frmLeads
                Dim val() As Integer = {miCustomerID}
                Dim str() As String = {mstrLeadReference}
                frm.LeadID = val
                frm.LeadReferences = str
                frm.SalestarOwner = Me
                frm.StartPosition = FormStartPosition.CenterParent

                frm.ShowDialog()
                frm.Dispose()

            ElseIf miObjectTypeID = 2 Then
                dt = oWS.CustomerListForSale(miCustomerID, cSession.DealerCode).Tables("tblCustomerSearch")
                If dt Is Nothing = False AndAlso dt.Rows.Count > 0 Then
                    dr = dt.Rows(0)
                    Dim frm As New frmCustomer
                    frm.CustomerID = miCustomerID
                    frm.SalestarOwner = Me
                    frm.CustomerDataRow = dr
                    frm.StartPosition = FormStartPosition.CenterParent
                    frm.ShowDialog()
                    frm.Dispose()
                End If
            Else
                Exit Sub
            End If

        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the IDs from the selected row, not from the clicked cell. Full-row, single-row
    ''' selection makes these the same row. The player opens modeless and without the duplicate
    ''' check used by Button1.
    ''' </summary>
    Private Sub dgvCallView_CellContentDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCallView.CellContentDoubleClick
        Dim dlg As New frmAudioPlayView
        Try
            ' With no selected row, Item(0) throws, and the Catch reports it.
            Dim iCallID As Integer = CType(dgvCallView.SelectedRows.Item(0).Cells("CallID").Value, Integer)
            Dim iCustomerHistoryID As Integer = CType(dgvCallView.SelectedRows.Item(0).Cells("CustomerHistoryID").Value, Integer)

            dlg.SalestarOwner = Me
            dlg.CallID = iCallID
            dlg.CustomerHistoryID = iCustomerHistoryID
            dlg.StartPosition = FormStartPosition.CenterScreen
            dlg.Show()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the whole grid after each sort, which also resets the filter through
    ''' DisplayGridData and puts the play icons back.
    ''' </summary>
    Private Sub dgvCallView_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvCallView.Sorted
        Try
            CreateGrid()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the player for the selected row unless a form with that name is already owned here or
    ''' the grid is empty. Both checks run before the Try, so an error in them is not caught here.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim dlg As New frmAudioPlayView
        Dim iCallID As Integer
        Dim iCustomerHistoryID As Integer
        If FormLoaded("frmAudioPlayView") Then Exit Sub
        If dgvCallView.Rows.Count = 0 Then
            Exit Sub
        End If
        Try
            iCallID = CType(dgvCallView.SelectedRows.Item(0).Cells("CallID").Value, Integer)

            iCustomerHistoryID = CType(dgvCallView.SelectedRows.Item(0).Cells("CustomerHistoryID").Value, Integer)

            dlg.SalestarOwner = Me
            dlg.CallID = iCallID
            dlg.CustomerHistoryID = iCustomerHistoryID
            dlg.StartPosition = FormStartPosition.CenterScreen
            ' Show is modeless, so this form stays usable while the player is open.
            dlg.Show()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

End Class
