' Lets the user find a dealer return through a web-service search and hands the chosen row back to
' the form that opened it. On load the dialog adapts to CalritroOwner's name, builds fixed grid
' columns, fills the status list with a leading "Not Set" entry and presets the date pickers. A
' search replaces dsResults and dvResult, which the Select button then reads. The Select button
' flags the grid's current row, writes its IDs onto the owner form and closes. Option Compare Text
' makes every string comparison here, including the owner-name checks, case-insensitive.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Search dialog for dealer returns. Its behaviour depends on which form opened it, identified by
''' CalritroOwner, and the pick is written back onto that form's properties.
''' </summary>
Public Class frmDealerReturnSearch
    ''' <summary>
    ''' While True, a search sends empty filters and only the product text. btnSearch sets it to
    ''' False, and nothing sets it back.
    ''' </summary>
    Dim DefaultSearchOn As Boolean = True
    ''' <summary>
    ''' View whose current row btnSelect_Click reads through the form's BindingContext.
    ''' </summary>
    Private dvResult As DataView
    ''' <summary>
    ''' Holds the last search result. It is cleared at the start of each search and stays Nothing
    ''' until one has run.
    ''' </summary>
    Private dsResults As DataSet

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The Tag keeps the untranslated caption, so the toggle still works when TranslateText
        ' changes the visible Text.
        If LinkLabel1.Tag = "Advanced Search >>" Then
            LinkLabel1.Text = Calritro.View.Common.mCommon.TranslateText("<< Simple")
            LinkLabel1.Tag = "<< Simple"
            pnlAdvanced.Visible = True
        Else
            pnlAdvanced.Visible = False
            LinkLabel1.Text = Calritro.View.Common.mCommon.TranslateText("Advanced Search >>")
            LinkLabel1.Tag = "Advanced Search >>"
        End If
    End Sub


    Private Sub frmDealerReturnSearch_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        LinkLabel1.Tag = "Advanced Search >>"
        ' For the receive owners the search forces its own state value, so the status filter is
        ' hidden.
        If CalritroOwner.Name = "frmDealerReturnReceive" Or CalritroOwner.Name = "frmDealerReturnReceiveNew" Then
            Me.cmbStatus.Visible = False
            Me.lblStatus.Visible = False
        End If
        CreateGridColumnStyle()

        LoadStatus()

        mCommon.GridStyling(dgvResults)
        InitializeDate()
        pnlAdvanced.Visible = False
    End Sub

    Private Sub InitializeDate()
        ' The pickers are preset to one month back through today but left unchecked, so dates are
        ' ignored until the user ticks one.
        Me.dtpStartRequestSubmitted.Value = DateTime.Today.Date.AddMonths(-1)
        Me.dtpEndRequestSubmitted.Value = DateTime.Today
        Me.dtpStartRequestSubmitted.Checked = False
        Me.dtpEndRequestSubmitted.Checked = False
    End Sub

    Private Sub LoadStatus()
        Dim ds As DataSet = ListDealerReturnStatus()
        If ds Is Nothing Then Exit Sub
        ' A row with ID 0 is inserted at the top and selected, so the default status value sent to
        ' the search is 0.
        Dim drAll As DataRow = ds.Tables("tblDealerReturnStatus").NewRow()
        drAll("DealerReturnStatusID") = 0
        drAll("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>")
        ds.Tables("tblDealerReturnStatus").Rows.InsertAt(drAll, 0)
        With cmbStatus
            .DisplayMember = "Name"
            .ValueMember = "DealerReturnStatusID"
            .DataSource = ds.Tables("tblDealerReturnStatus").DefaultView
            .SelectedIndex = 0
        End With
    End Sub

    Private Sub LoadDealerReturnSearchresults()
        dsResults = Nothing
        Dim intMode As Integer
        Dim intState As Integer = 0
        ' Any other owner, such as frmDealerReturnNew, leaves both intMode and intState at their
        ' Integer default of 0.
        If CalritroOwner.Name = "frmDealerReturn" Then
            intMode = 0
        ElseIf CalritroOwner.Name = "frmDealerReturnReceive" Or CalritroOwner.Name = "frmDealerReturnReceiveNew" Then
            intMode = 1
            intState = 4
        End If

        If DefaultSearchOn Then
            dsResults = oWS.DealerReturnSearchForOpen("", "", "", "", "1/1/1800", "1/1/1800", intMode, txtProduct.Text.Trim, intState, cSession.DealerCode)
        Else

            Dim dtFrom As Date
            Dim dtTo As Date
            ' Ticking either box sends both values. If only the start box is ticked, the end is
            ' still today from InitializeDate.
            If dtpStartRequestSubmitted.Checked Or dtpEndRequestSubmitted.Checked Then
                dtFrom = dtpStartRequestSubmitted.Value
                dtTo = dtpEndRequestSubmitted.Value
            Else
                ' With no date ticked, both bounds are 1 Jan 1800, the same value the default
                ' search passes as text.
                dtFrom = #1/1/1800#
                dtTo = #1/1/1800#
            End If
            ' The status argument is the forced state when one was set. For a receive owner it is
            ' 4; for other owners it is the combo value, e.g. 0 while "<<Not Set>>" is chosen.
            dsResults = oWS.DealerReturnSearchForOpen(txtReference.Text.Trim, txtDealer.Text.Trim, txtRANumber.Text.Trim, txtTrackableNumber.Text.Trim, dtFrom, dtTo, intMode, txtProduct.Text.Trim, If(intState <> 0, intState, cmbStatus.SelectedValue), cSession.DealerCode)
        End If
        Try
            ' The Selected flag column is added only when missing. Its default of 0 reads as
            ' False, so the later Select("Selected=True") finds only rows flagged in
            ' btnSelect_Click.
            If dsResults.Tables("tblDealerReturnSearchForOpen").Columns("Selected") Is Nothing Then
                Dim col As DataColumn = New DataColumn("Selected", Type.GetType("System.Boolean"))
                col.DefaultValue = 0
                dsResults.Tables("tblDealerReturnSearchForOpen").Columns.Add(col)
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

        dvResult = dsResults.Tables("tblDealerReturnSearchForOpen").DefaultView
        ' Only editing is allowed, which lets btnSelect_Click write the Selected flag through the
        ' view.
        dvResult.AllowNew = False
        dvResult.AllowEdit = True
        dvResult.AllowDelete = False

        If dsResults.Tables.Count > 0 Then
            dgvResults.DataSource = dsResults.Tables(0).DefaultView
        End If
    End Sub

    Private Sub BindData()
        CreateGridColumnStyle()
        ' For the receive owners, no search runs here, but the columns and status list are still
        ' rebuilt.
        If CalritroOwner.Name <> "frmDealerReturnReceive" And CalritroOwner.Name <> "frmDealerReturnReceiveNew" Then
            LoadDealerReturnSearchresults()
        End If
        LoadStatus()
    End Sub

    Private Sub CreateGridColumnStyle(Optional ByVal IsEditable As Boolean = True)
        Try
            ' With auto-generation off, only the six columns added below appear. Each is bound by
            ' its second argument to a result column; for example, Status shows the "Name" field.
            dgvResults.AutoGenerateColumns = False
            dgvResults.EnableHeadersVisualStyles = False
            dgvResults.RowHeadersVisible = True
            dgvResults.AllowUserToAddRows = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.ScrollBars = ScrollBars.Both

            With dgvResults.Columns
                ' Clearing first lets this run again from BindData without duplicating columns.
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Reference Number", "Reference", 170, DataGridViewContentAlignment.MiddleLeft, True, , , , , , , DataGridViewColumnSortMode.Automatic))
                .Add(mCommon.AddDataGridViewColumn("Dealer", "OrganisationName", 200, DataGridViewContentAlignment.MiddleLeft, True, , , , , , , DataGridViewColumnSortMode.Automatic))
                .Add(mCommon.AddDataGridViewColumn("Authorisation Issued Date", "AuthorizationIssuedDate", 100, DataGridViewContentAlignment.TopLeft, True, , "dd-MMM-yyy", , , , , DataGridViewColumnSortMode.Automatic))
                .Add(mCommon.AddDataGridViewColumn("Requested By", "RequestSubmittedBy", 275, DataGridViewContentAlignment.TopLeft, True, , , , , , , DataGridViewColumnSortMode.Automatic))
                .Add(mCommon.AddDataGridViewColumn("Request Submitted On", "RequestSubmittedDate", 100, DataGridViewContentAlignment.TopLeft, True, , , , , , , DataGridViewColumnSortMode.Automatic))
                .Add(mCommon.AddDataGridViewColumn("Status", "Name", 100, DataGridViewContentAlignment.TopLeft, True, , , , , , , DataGridViewColumnSortMode.Automatic))
            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Function ListDealerReturnStatus() As DataSet
        Try
            ' On an exception the message is shown and the function returns Nothing, which
            ' LoadStatus checks before using the result.
            Return oWS.ListDealerReturnStatus(cSession.DealerCode)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Close Form
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    Private Sub dgvResults_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub

    Private Sub dgvResults_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvResults.MouseUp

    End Sub

    ''' <summary>
    ''' Select appropriate record and continue
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' Guards against Select being pressed before any search, or after a search that returned
        ' no rows.
        If dsResults Is Nothing OrElse dsResults.Tables(0).Rows.Count = 0 Then
            mCommon.MsgBox("Please select a record.", MsgBoxStyle.Information, "calritro connect")
            Exit Sub
        End If
        ' The grid's current row is flagged in the Selected column and read back through
        ' Select("Selected=True"). AcceptChanges commits the edit so the filter sees it.
        Dim cm As CurrencyManager = Me.BindingContext.Item(dvResult)
        CType(cm.Current, DataRowView)("Selected") = 1
        dsResults.AcceptChanges()
        Dim dr() As DataRow = dsResults.Tables("tblDealerReturnSearchForOpen").Select("Selected=True")
        ' The first three owners are matched by Name and the last by type. The receive-new form
        ' gets the DealerID rather than the status. If no branch matches, the dialog just closes.
        If CalritroOwner.Name = "frmDealerReturn" Then
            CType(CalritroOwner, frmDealerReturn).DealerReturnRef = dr(0)("DealerReturnID").ToString
            CType(CalritroOwner, frmDealerReturn).ReturnStatus = dr(0)("DealerReturnStatusID").ToString
        ElseIf CalritroOwner.Name = "frmDealerReturnReceive" Then
            Me.Text = Calritro.View.Common.mCommon.TranslateText("new dealer return")
            CType(CalritroOwner, frmDealerReturnReceive).DealerReturnRef = dr(0)("DealerReturnID").ToString
            CType(CalritroOwner, frmDealerReturnReceive).ReturnStatus = dr(0)("DealerReturnStatusID").ToString
        ElseIf CalritroOwner.Name = "frmDealerReturnReceiveNew" Then
            Me.Text = Calritro.View.Common.mCommon.TranslateText("new dealer return")
            CType(CalritroOwner, frmDealerReturnReceiveNew).DealerReturnID = dr(0)("DealerReturnID").ToString
            CType(CalritroOwner, frmDealerReturnReceiveNew).DealerID = dr(0)("DealerID").ToString
        ElseIf TypeOf (CalritroOwner) Is frmDealerReturnNew Then
            CType(CalritroOwner, frmDealerReturnNew).DealerReturnID = dr(0)("DealerReturnID").ToString
        End If
        Me.Close()
    End Sub

    Private Sub pnlAdvanced_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlAdvanced.Paint

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            ' The Finally block restores the cursor even when the search throws.
            Me.Cursor = Cursors.WaitCursor
            DefaultSearchOn = False
            LoadDealerReturnSearchresults()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
End Class
