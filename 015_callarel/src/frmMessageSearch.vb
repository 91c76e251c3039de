' Lets the user search messages through the oWS web service, view them in a grid, tick and delete
' some of them, or open one in frmMessageReader. The constructor fills dsMain with a tblMessage
' table and merges in tblEmployee. That must happen before the Load event, which binds the grid
' and the employee combo to those tables. Search and delete both rebuild the filter from the same
' controls and replace the contents of tblMessage in place. The grid's view therefore stays bound
' to the same table. MessageID carries the chosen message out of the form, and is -1 when nothing
' was chosen.
Option Compare Text

Imports Calritro.View.Common

Public Class frmMessageSearch

    ''' <summary>
    ''' Shared by every handler: it holds tblMessage (with the added bSelected column) and the
    ''' merged tblEmployee lookup.
    ''' </summary>
    Private dsMain As DataSet
    Public MessageID As Integer

    Private ReadOnly Property LoggedInEmployeeID() As Integer
        Get
            Return cSession.LogedInEmployeeID
        End Get
    End Property

    Private ReadOnly Property LoggedInSiteID() As Integer
        Get
            Return cSession.LogedInSiteID
        End Get
    End Property

    ''' <summary>
    ''' When both flags are True, the first search uses sender 0, the logged-in employee as
    ''' recipient and the 1800 placeholder dates for both ends. Otherwise LoadData fills dsMain
    ''' through its ByRef parameter. If the employee lookup cannot be merged, the form closes
    ''' itself.
    ''' </summary>
    Public Sub New(Optional ByVal _bNonExpired As Boolean = False, Optional ByVal _bNonIgnored As Boolean = False)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If _bNonExpired And _bNonIgnored Then
            Dim dNull As Date = "01/01/1800"
            Dim dNullTo As Date = "01/01/1800"
            Try
                dsMain = oWS.MessageSearchSelect(0, cSession.LogedInEmployeeID, cSession.LogedInSiteID, Nothing, Nothing, dNull, dNullTo, True, False, True, False, cSession.DealerCode)
                Me.AddSelectColumn(dsMain.Tables("tblMessage"))
                If Not MergeLookUps(dsMain) Then
                    Me.Close()
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            End Try
        Else
            LoadData(dsMain)
        End If

    End Sub

    ''' <summary>
    ''' The column is added before its DefaultValue is set, so rows that already exist get DBNull
    ''' here and only rows added later get False. The delete handler checks for DBNull for this
    ''' reason.
    ''' </summary>
    Private Sub AddSelectColumn(ByRef DT As DataTable)
        DT.Columns.Add("bSelected", Type.GetType("System.Boolean"))
        DT.Columns("bSelected").DefaultValue = False
    End Sub

    ''' <summary>
    ''' ds is ByRef, so passing dsMain makes the newly returned DataSet become the form's dataset.
    ''' </summary>
    Protected Sub LoadData(ByRef ds As DataSet)
        Try
            ds = oWS.MessageSearchSelect(-1, -1, -1, Nothing, Nothing, Now, Now, False, False, False, False, cSession.DealerCode)
            Me.AddSelectColumn(ds.Tables("tblMessage"))
            MergeLookUps(ds)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Sets the session credentials on oWS before calling EmployeeList and merges the result into
    ''' ds. It returns True on success and False after showing a message for a SOAP failure. Known
    ''' authentication texts are shown on their own, and any other SOAP message is shown verbatim.
    ''' Other exceptions are rethrown to the outer handler, which only shows them.
    ''' </summary>
    Private Function MergeLookUps(ByRef ds As DataSet)
        Try
            Dim oAuth As New Calritro.View.Common.ws.cCalritroAuthentication
            Try
                oAuth.UserName = cSession.UserName
                oAuth.Password = cSession.Password
                oWS.cCalritroAuthenticationValue = oAuth

                ds.Merge(oWS.EmployeeList(0, cSession.DealerCode))
                Return True
            Catch sxe As Web.Services.Protocols.SoapException
                If sxe.Message.Contains("Authentication failed") Then
                    MessageBox.Show("Authentication failed", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf sxe.Message.Contains("Please supply credentials") Then
                    MessageBox.Show("Please supply credentials", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show(sxe.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Return False
            Catch ex As Exception
                Throw ex
            End Try
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Grid columns are built by hand. With AutoGenerateColumns off, only From, Subject and Type
    ''' appear, even though tblMessage has more columns such as MessageID and bSelected.
    ''' </summary>
    Private Sub CreateGridColumnStyle(Optional ByVal IsReadOnly As Boolean = False)
        Try
            GridStyling(dgvSearchResults)

            With dgvSearchResults
                .AutoGenerateColumns = False
                .EnableHeadersVisualStyles = False
                .RowHeadersVisible = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .ScrollBars = ScrollBars.Both
                .AllowUserToAddRows = False
            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

        Try
            ' Binds to the DefaultView so later Clear/Merge calls on tblMessage update the grid
            ' without rebinding.
            dgvSearchResults.DataSource = dsMain.Tables("tblMessage").DefaultView
            With dgvSearchResults.Columns
                ' Clear comes first so calling this again does not duplicate the three columns.
                .Clear()
                .Add(AddDataGridViewColumn("From", "SenderFullName", 200, DataGridViewContentAlignment.MiddleLeft, IsReadOnly, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Subject", "MessageHeader", 400, DataGridViewContentAlignment.MiddleLeft, IsReadOnly, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Type", "MessageType", 120, DataGridViewContentAlignment.MiddleLeft, IsReadOnly, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Protected Sub BindData(ByVal ds As DataSet)
        Try
            ' A copy is used so the extra "Any" row stays out of dsMain's tblEmployee.
            Dim ndtEmpl As DataTable = ds.Tables("tblEmployee").Copy()
            Dim nrEmp As DataRow = ndtEmpl.NewRow
            ' EmployeeID 0 stands for "any employee". The search handlers pass the combo's value
            ' straight through, so choosing this row sends 0 as the sender or recipient filter.
            nrEmp("EmployeeID") = 0
            nrEmp("FullName") = TranslateText("<< Any >>", "")
            ndtEmpl.Rows.InsertAt(nrEmp, 0)
            With cmbEmployee
                .DataSource = ndtEmpl.DefaultView
                .ValueMember = "EmployeeID"
                .DisplayMember = "FullName"
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub MergeSearch(ByRef ds As DataSet, ByVal SenderEmployeeID As Integer, ByVal RecipientEmployeeID As Integer, ByVal RecipientSiteID As Integer, ByVal Subject As String, ByVal Contains As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal bSent As Boolean)
        Try
            ' Clears the old results first, so the merge leaves only the new search rows. Merging,
            ' rather than replacing the table, keeps the grid bound to the same DataTable.
            ds.Tables("tblMessage").Clear()
            Dim ds2 As DataSet = oWS.MessageSearchSelect(SenderEmployeeID, RecipientEmployeeID, RecipientSiteID, Subject, Contains, FromDate, ToDate, False, False, False, bSent, cSession.DealerCode)
            ds.Merge(ds2, True)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Sends only the pending changes of ds to MessageSearchUpdate together with the current
    ''' filter. It then refills ds's tblMessage with the rows the service returns. With no changes,
    ''' or when the call fails, the function ends without a Return and so yields False.
    ''' </summary>
    Public Function UpdateData(ByRef ds As DataSet, ByVal SenderEmployeeID As Integer, ByVal RecipientEmployeeID As Integer, ByVal RecipientSiteID As Integer, ByVal Subject As String, ByVal Contains As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal bSent As Boolean) As Boolean
        Dim dsChanges As DataSet = ds.GetChanges
        If dsChanges IsNot Nothing Then
            Try
                Dim dsReturn As DataSet = oWS.MessageSearchUpdate(dsChanges, SenderEmployeeID, RecipientEmployeeID, RecipientSiteID, Subject, Contains, FromDate, ToDate, False, False, False, bSent, cSession.DealerCode)
                ds.Tables("tblMessage").Clear()
                ds.Merge(dsReturn, False, MissingSchemaAction.Ignore)
                Return True
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            End Try
        End If
    End Function

    Private Sub frmMessageSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "calritro connect - " & TranslateText(GetResourceString("frmMessageSearch_Text"), "")
        ' True makes the three grid columns read-only; dsMain must already be loaded by the
        ' constructor at this point.
        CreateGridColumnStyle(True)
        BindData(dsMain)
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        Dim nEmployeeID As Integer = 0
        Try
            ' An unchecked picker is replaced by the same 1800 date the constructor uses.
            Dim dtFromDate As Date = IIf(dtpFromDate.Checked, dtpFromDate.Value, CDate("01/01/1800"))
            Dim dtToDate As Date = IIf(dtpToDate.Checked, dtpToDate.Value, CDate("01/01/1800"))

            Dim nSenderEmployeeID As Integer
            Dim nRecipientEmployeeID As Integer

            ' The Sent option fixes the logged-in user as sender and uses the combo as the
            ' recipient filter; otherwise the roles swap. Example: Received with "Any" chosen
            ' gives sender 0 and recipient = logged-in employee.
            If rbtnSent.Checked Then
                nSenderEmployeeID = LoggedInEmployeeID
                nRecipientEmployeeID = IIf(cmbEmployee.SelectedValue > -1, cmbEmployee.SelectedValue, 0)
            Else
                nSenderEmployeeID = IIf(cmbEmployee.SelectedValue > -1, cmbEmployee.SelectedValue, 0)
                nRecipientEmployeeID = LoggedInEmployeeID
            End If

            MergeSearch(dsMain, nSenderEmployeeID, nRecipientEmployeeID, LoggedInSiteID, txtSubject.Text.Trim, txtContains.Text.Trim, dtFromDate, dtToDate, rbtnSent.Checked)
            dgvSearchResults.DataSource = dsMain.Tables("tblMessage").DefaultView
        Catch iex As InvalidCastException
            MsgBox("Invalid Number: " & iex.Message, MsgBoxStyle.Critical, "calritro connect")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Function ConfirmDelete() As Boolean
        Dim Ans As DialogResult = MsgBox("Are you sure you want to delete the selected messages?", MsgBoxStyle.YesNo, "calritro connect")
        Return (Ans = Windows.Forms.DialogResult.Yes)
    End Function

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        Dim DT1 As DataTable = dsMain.Tables("tblMessage")
        ' Select("bSelected") is used only to decide whether any row is ticked before asking the
        ' user to confirm.
        If DT1.Select("bSelected").Length > 0 AndAlso ConfirmDelete() Then
            Dim nSenderEmployeeID As Integer
            Dim nRecipientEmployeeID As Integer
            Dim nEmployeeID As Integer = 0
            Dim dsNew As DataSet
            Try
                ' Only rows whose state is Modified are scanned, that is, rows whose checkbox was
                ' changed since the last load or merge. Each of these is deleted if its tick is
                ' True.
                For Each Row As DataRow In DT1.Select("", "", DataViewRowState.ModifiedCurrent)
                    If Not IsDBNull(Row("bSelected")) AndAlso CBool(Row("bSelected")) Then
                        Row.Delete()
                    End If
                Next
                ' dsNew holds just the deleted rows. UpdateData sends them, clears dsNew's
                ' tblMessage and fills it with the rows the service returns. Those rows are then
                ' copied back into dsMain.
                dsNew = dsMain.GetChanges(DataRowState.Deleted)
                If dsNew IsNot Nothing Then
                    Dim dFromDate As Date = IIf(dtpFromDate.Checked, dtpFromDate.Value, CDate("01/01/1800"))
                    Dim dToDate As Date = IIf(dtpToDate.Checked, dtpToDate.Value, CDate("01/01/1800"))

                    If rbtnSent.Checked Then
                        nSenderEmployeeID = LoggedInEmployeeID
                        nRecipientEmployeeID = IIf(cmbEmployee.SelectedValue > -1, cmbEmployee.SelectedValue, 0)
                    Else
                        nSenderEmployeeID = IIf(cmbEmployee.SelectedValue > -1, cmbEmployee.SelectedValue, 0)
                        nRecipientEmployeeID = LoggedInEmployeeID
                    End If

                    If UpdateData(dsNew, nSenderEmployeeID, nRecipientEmployeeID, LoggedInSiteID, txtSubject.Text.Trim, txtContains.Text.Trim, dFromDate, dToDate, rbtnSent.Checked) Then
                        dsMain.Tables("tblMessage").Clear()
                        dsMain.Merge(dsNew.Tables("tblMessage"), False, MissingSchemaAction.Ignore)
                    Else
                        ' On failure the deletions are undone, so the rows reappear in the grid.
                        dsMain.RejectChanges()
                    End If
                    dgvSearchResults.DataSource = dsMain.Tables("tblMessage").DefaultView
                End If
            Catch iex As InvalidCastException
                MsgBox("Invalid Number: " & iex.Message, MsgBoxStyle.Critical, "calritro connect")
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            End Try
        Else
        End If
    End Sub

    ''' <summary>
    ''' A double-click on the grid takes the same path as the Select button.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelect.Click, dgvSearchResults.DoubleClick
        Dim nDR As Integer = -1
        If dgvSearchResults.RowCount > 0 Then
            nDR = dgvSearchResults.CurrentRow.Index
        End If

        Try
            ' The grid index is checked against the table's row count before the bound row is
            ' read.
            If nDR > -1 AndAlso dsMain.Tables("tblMessage").Rows.Count > nDR Then
                ' DataBoundItem is the DataRowView behind the current row, so MessageID is read
                ' from tblMessage even though that column is not shown.
                MessageID = dgvSearchResults.CurrentRow.DataBoundItem("MessageID")

                ' The Sent option is passed on so the reader knows whether the message was sent or
                ' received.
                Dim myFrmReader As New frmMessageReader(MessageID, False, rbtnSent.Checked)
                Try
                    myFrmReader.CalritroOwner = Me.CalritroOwner
                    myFrmReader.Show()
                    Me.Close()
                Catch ex As Exception

                End Try
            Else
                MessageID = -1
            End If

            ' OK is set whether or not a message was chosen; callers must check MessageID for -1.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
