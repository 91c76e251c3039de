' Edits one commission statement and the networks it covers, then hands control back to whichever
' screen opened it. On load, supplier and network lookups are fetched from Common.oWS and bound,
' and the statement for iCommissionStatementID is loaded into mdsCommissionStatment and copied
' onto the controls by ShowData. Saving runs PageValidate, then SetValues (controls into dataset
' rows and sSelectedNetworks), then SaveChanges (changed rows sent to the service, dataset and ID
' replaced by the reply), then ShowData again. That order matters, because SetValues decides
' between insert and update from iCommissionStatementID, which SaveChanges then overwrites. Option
' Compare Text makes string comparisons here, such as the form-name checks in FormLoaded,
' case-insensitive.
Option Compare Text
Imports Calritro.View.Common

Public Class frmCommissionStatement

    ''' <summary>
    ''' Holds tblSupplier for the provider combo and tblNetwork for the network list and the
    ''' optional dynamic checkboxes.
    ''' </summary>
    Private mdsLookUp As DataSet
    ''' <summary>
    ''' Working copy of the statement (tblCommissionStatement, row 0) and its network links
    ''' (tblCommissionStatementNetwork); SetValues edits it and SaveChanges replaces it with the
    ''' service's reply.
    ''' </summary>
    Private mdsCommissionStatment As DataSet
    ''' <summary>
    ''' -1 marks a statement not yet saved; ShowData and SetValues both branch on this value, and
    ''' SaveChanges replaces it with the saved ID.
    ''' </summary>
    Private iCommissionStatementID As Integer = -1
    ''' <summary>
    ''' Comma-separated IDs of the checked networks, built by SetValues and passed on to the
    ''' reconciliation form.
    ''' </summary>
    Private sSelectedNetworks As String
    ''' <summary>
    ''' One of the FromScreen values; it decides where btnSave_Click routes after a save and whether
    ''' the reconciliation button is shown.
    ''' </summary>
    Private iFromScreen As Integer

    ''' <summary>
    ''' Identifies the calling screen; btnSave_Click casts CalritroOwner to a different form type
    ''' for each value, so the value set must match the actual owner.
    ''' </summary>
    Public Enum FromScreen
        Start = 0
        Commission = 1
        Disputes = 2
        RecStatement = 3
        ComPayment = 4
        Search = 5
    End Enum

    ''' <summary>
    ''' Setting the ID reloads the statement from the service and repaints the controls immediately,
    ''' so it must only be set after Load has bound the lookups.
    ''' </summary>
    Public Property CommissionStatementID() As Integer
        Get
            Return iCommissionStatementID
        End Get
        Set(ByVal Value As Integer)
            iCommissionStatementID = Value
            LoadCommissionStatement(iCommissionStatementID)
            ShowData()
        End Set
    End Property

    ''' <summary>
    ''' Stored as a plain Integer and compared against FromScreen values; set it before the form is
    ''' shown, because Load reads it to decide whether the reconciliation button is visible.
    ''' </summary>
    Public Property Screen() As Integer
        Get
            Return iFromScreen
        End Get
        Set(ByVal Value As Integer)
            iFromScreen = Value
        End Set
    End Property

    Private Sub frmCommissionStatement_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadLookUps()
            BindLookUps()

            ' ShowData for a new statement selects combo index 0, which needs at least one
            ' supplier; with none, nothing is loaded and saving is blocked.
            If mdsLookUp.Tables("tblSupplier").Rows.Count <> 0 Then
                LoadCommissionStatement(iCommissionStatementID)
                ShowData()
            Else
                btnSave.Enabled = False
            End If

            ' The direct reconciliation button is offered only when the form was opened from the
            ' search screen.
            If iFromScreen = FromScreen.Search Then
                btnReconcilliaion.Visible = True
            Else
                btnReconcilliaion.Visible = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If PageValidate() Then
                ' SetValues must run before SaveChanges, or GetChanges would find no edits to
                ' send.
                SetValues()
                SaveChanges()
                MessageBox.Show("Commission Statement successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ShowData()

                ' Each branch passes the just-saved ID back to the calling form, which must be the
                ' CalritroOwner type named in its cast; a mismatch raises an InvalidCastException
                ' that the Catch shows as a message.
                Select Case iFromScreen
                    ' From the start screen a reconciliation is opened with this form as its
                    ' owner, seeded with the values that were just saved.
                    Case FromScreen.Start
                        'start a new reconciliation
                        If Not FormLoaded("frmCommissionReconciliation") Then
                            'not loaded
                            Dim frmReconciliation As New frmCommissionReconciliation
                            With frmReconciliation
                                .CalritroOwner = Me
                                .StartPosition = FormStartPosition.CenterScreen
                                .ServiceProvider = cmbServiceProvider.SelectedValue
                                .PeriodStartDate = dtpMainPeriodStart.Value
                                .PeriodEndDate = dtpMainPeriodEnd.Value
                                .StatementDate = dtpStatementDate.Value
                                .StatementRef = txtStatementRef.Text.Trim
                                .CommissionStatementID = iCommissionStatementID
                                .SelectedNetworks = sSelectedNetworks
                                .Note = txtNotes.Text.Trim
                                .FromCommissionStatement = True
                                Me.Hide()
                                ' Modal, so this form stays hidden until the reconciliation
                                ' closes; it is then disposed and this form closes.
                                .ShowDialog()
                                .Dispose()
                            End With

                        Else
                            'Already loaded
                        End If
                        ' Runs whether or not a reconciliation was already open, so in the
                        ' already-loaded case the form simply closes.
                        Me.Close()

                    ' The owner re-reads the statement for the selected provider using the new ID.
                    Case FromScreen.Commission
                        CType(CalritroOwner, frmCommissionReconciliation).CommissionStatementID = iCommissionStatementID
                        CType(CalritroOwner, frmCommissionReconciliation).FindStatement(cmbServiceProvider.SelectedValue)

                        Me.Close()

                    Case FromScreen.Disputes
                        CType(CalritroOwner, frmCommissionReconciliationResolve).CommissionStatementID = iCommissionStatementID
                        CType(CalritroOwner, frmCommissionReconciliationResolve).FindStatement(cmbServiceProvider.SelectedValue)
                        Me.Close()

                    ' This owner only receives the ID; no reload call is made here.
                    Case FromScreen.RecStatement
                        CType(CalritroOwner, frmCommissionReconciliationStatement).CommissionStatementID = iCommissionStatementID
                        Me.Close()

                    Case FromScreen.ComPayment
                        CType(CalritroOwner, frmCommissionPayment).CommissionStatementID = iCommissionStatementID
                        CType(CalritroOwner, frmCommissionPayment).LoadStatement()
                        Me.Close()

                    ' The search screen needs nothing back, so the form just closes.
                    Case FromScreen.Search
                        Me.Close()

                End Select
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            CreateNewCommissionStatement()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Dim frmStatementSearch As New frmCommissionStatementSearch
            With frmStatementSearch
                .CalritroOwner = Me
                ' 0 tells the search form it was opened from this commission statement screen.
                .Screen = 0 'commission statement
                .StartPosition = FormStartPosition.CenterScreen
                .ShowDialog()
                .Dispose()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the statement exactly as btnSave_Click does, then starts a reconciliation whatever
    ''' FromScreen value is set.
    ''' </summary>
    Private Sub btnReconcilliaion_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReconcilliaion.Click
        Try
            If PageValidate() Then
                SetValues()
                SaveChanges()
                MessageBox.Show("Commission Statement successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ShowData()

                'start a new reconciliation
                If Not FormLoaded("frmCommissionReconciliation") Then
                    'not loaded
                    Dim frmReconciliation As New frmCommissionReconciliation
                    With frmReconciliation
                        .StartPosition = FormStartPosition.CenterScreen
                        .ServiceProvider = cmbServiceProvider.SelectedValue
                        .PeriodStartDate = dtpMainPeriodStart.Value
                        .PeriodEndDate = dtpMainPeriodEnd.Value
                        .StatementDate = dtpStatementDate.Value
                        .StatementRef = txtStatementRef.Text.Trim
                        .CommissionStatementID = iCommissionStatementID
                        .SelectedNetworks = sSelectedNetworks
                        .Note = txtNotes.Text.Trim
                        .FromCommissionStatement = True
                        ' Shown modelessly, so Me.Close below runs straight away rather than
                        ' waiting for the reconciliation. Unlike the Save path, no CalritroOwner
                        ' is set.
                        .Show()
                    End With

                Else
                    'Already loaded
                End If
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function LoadLookUps() As Object
        Try
            mdsLookUp = New DataSet
            ' Both results are merged into one DataSet; later code expects them as the tables
            ' tblSupplier and tblNetwork.
            mdsLookUp.Merge(Common.oWS.ActiveServiceProviderList(cSession.DealerCode))
            mdsLookUp.Merge(Common.oWS.NetworkSelect(0, cSession.DealerCode))

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Binds the supplier combo to tblSupplier and the network checked list to the active networks,
    ''' exposing Name as text and the ID columns as values.
    ''' </summary>
    Private Function BindLookUps() As Object
        Try
            With cmbServiceProvider
                .DisplayMember = "Name"
                .ValueMember = "SupplierID"
                .DataSource = mdsLookUp.Tables("tblSupplier")
            End With

            ' The view wraps a copy, so its Active=1 filter leaves mdsLookUp's tblNetwork whole
            ' for CreateCheckFotNetwork; each list item is a DataRowView, which the casts in
            ' ShowData and SetValues rely on.
            Dim dv As DataView = New DataView(mdsLookUp.Tables("tblNetwork").Copy)
            dv.RowFilter = "Active=1"
            With clstNetwork
                .DataSource = dv
                .DisplayMember = "Name"
                .ValueMember = "NetworkID"
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds one checkbox per active network in pnlBody, named "chk" plus the NetworkID and tagged
    ''' with that ID.
    ''' </summary>
    Private Function CreateCheckFotNetwork() As Object
        Try
            Dim dt As DataTable = mdsLookUp.Tables("tblNetwork")
            Dim iControlCount As Integer = 0

            Dim bActive As Boolean
            For Each dr As DataRow In dt.Rows
                ' A DBNull Active value counts as inactive.
                bActive = IIf(dr.Item("Active") Is DBNull.Value, False, dr.Item("Active"))

                If bActive Then
                    iControlCount = iControlCount + 1
                    Dim sName As String = "chk" & dr.Item("NetworkID")
                    Dim chk As New CheckBox
                    chk.Name = sName
                    chk.Text = dr.Item("Name")
                    chk.Tag = dr.Item("NetworkID")
                    ' The counter rises only for active rows, so the third active network gets
                    ' slot 3 even if inactive rows come between.
                    AddControl(chk, iControlCount)
                End If
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Places a checkbox by its slot number in a two-column grid of three rows: slots 1 to 3 in the
    ''' left column, 4 to 6 in the right.
    ''' </summary>
    Private Function AddControl(ByVal chk As CheckBox, ByVal iNumber As Integer) As Object
        Try
            chk.Size = New Size(126, 18)
            ' Numbers outside 1 to 6 match no case, so the checkbox keeps its default location.
            Select Case iNumber
                Case 1
                    chk.Location = New Point(168, 9)
                Case 2
                    chk.Location = New Point(168, 30)
                Case 3
                    chk.Location = New Point(168, 51)
                Case 4
                    chk.Location = New Point(312, 9)
                Case 5
                    chk.Location = New Point(312, 30)
                Case 6
                    chk.Location = New Point(312, 51)
            End Select
            pnlBody.Controls.Add(chk)

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Going through the property reloads with ID -1 and resets every control to new-statement
    ''' defaults.
    ''' </summary>
    Private Function CreateNewCommissionStatement() As Object
        Try
            CommissionStatementID = -1

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The parameter shadows the field of the same name, so only the value passed in is used.
    ''' </summary>
    Private Function LoadCommissionStatement(ByVal iCommissionStatementID As Integer) As Object
        Try
            mdsCommissionStatment = New DataSet
            mdsCommissionStatment.Merge(Common.oWS.CommissionStatementWithNetworkList(iCommissionStatementID, cSession.DealerCode))

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Copies the dataset onto the controls, or with ID -1 sets defaults: first supplier, a period
    ''' from one month before today to today, no networks checked.
    ''' </summary>
    Private Function ShowData() As Object
        Try
            If iCommissionStatementID = -1 Then
                'new commission statement
                dtpCutoffDate.Enabled = True
                cmbServiceProvider.SelectedIndex = 0
                txtStatementRef.Text = ""
                dtpStatementDate.Value = Now.Date

                'un-check all the netwoks
                For i = 0 To clstNetwork.Items.Count - 1
                    clstNetwork.SetItemChecked(i, False)
                Next

                dtpMainPeriodStart.Value = DateAdd(DateInterval.Month, -1, Today)
                dtpMainPeriodEnd.Value = Now.Date
                txtNotes.Text = ""
                dtpCutoffDate.Value = Now.Date

            Else
                ' The cutoff date stays editable only while the statement is new.
                dtpCutoffDate.Enabled = False
                Dim dtCommissionStatement As DataTable = mdsCommissionStatment.Tables("tblCommissionStatement")
                Dim dtCommissionStatementNetwork As DataTable = mdsCommissionStatment.Tables("tblCommissionStatementNetwork")

                cmbServiceProvider.SelectedValue = dtCommissionStatement.Rows(0).Item("SeviceProviderID")
                txtStatementRef.Text = dtCommissionStatement.Rows(0).Item("StatementReference")
                dtpStatementDate.Value = CDate(dtCommissionStatement.Rows(0).Item("StatementDate"))
                dtpMainPeriodStart.Value = dtCommissionStatement.Rows(0).Item("PeriodStartDate")
                dtpMainPeriodEnd.Value = dtCommissionStatement.Rows(0).Item("PeriodEndDate")
                txtNotes.Text = dtCommissionStatement.Rows(0).Item("Note")
                dtpCutoffDate.Value = dtCommissionStatement.Rows(0).Item("CutoffDate")

                ' Clears any dynamic checkboxes in pnlBody as well as the checked list before
                ' re-applying the saved selection.
                For Each ctrl As Control In pnlBody.Controls
                    If TypeOf (ctrl) Is CheckBox Then
                        CType(ctrl, CheckBox).Checked = False
                    End If
                Next

                For i As Integer = 0 To clstNetwork.Items.Count - 1
                    clstNetwork.SetItemChecked(i, False)
                Next

                If dtCommissionStatementNetwork.Rows.Count > 0 Then

                    Dim iNetwork As Integer

                    For i As Integer = 0 To clstNetwork.Items.Count - 1
                        iNetwork = CType(CType(clstNetwork.Items(i), System.Data.DataRowView).Item("NetworkID"), Integer)

                        ' DataTable.Select skips deleted rows, so a network removed earlier in
                        ' this session shows unchecked; networks filtered out as inactive have no
                        ' list item and are never shown.
                        If dtCommissionStatementNetwork.Select("NetworkID =" & iNetwork.ToString).Length > 0 Then
                            clstNetwork.SetItemChecked(i, True)
                        End If
                    Next
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns False after warning and focusing the first failing control; the checks run in order,
    ''' so only one warning appears per attempt.
    ''' </summary>
    Private Function PageValidate() As Boolean
        Try
            ' Only empty text is rejected; a reference of spaces passes this check.
            If txtStatementRef.Text.Length = 0 Then
                MessageBox.Show("Please enter the Statement Reference.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtStatementRef.Focus()
                Return False
            End If

            If dtpMainPeriodStart.Value > dtpMainPeriodEnd.Value Then
                MessageBox.Show("Please enter a valid date range.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                dtpMainPeriodStart.Focus()
                Return False
            End If

            Dim iNetwork As Integer
            ' Counts checked items; zero fails the rule that a statement covers at least one
            ' network.
            For i As Integer = 0 To clstNetwork.Items.Count - 1
                If clstNetwork.GetItemChecked(i) Then
                    iNetwork = iNetwork + 1
                End If
            Next

            If iNetwork = 0 Then
                MessageBox.Show("At least one network should be selected.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                clstNetwork.Focus()
                Return False
            End If

            ' The cutoff date is compared with today's date at midnight.
            If dtpCutoffDate.Value > Date.Today Then
                MessageBox.Show("Cut-off date cannot be a future date.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                dtpCutoffDate.Focus()
                Return False
            End If

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' For a new statement, row 0 is reused if one exists (for example after an earlier attempt
    ''' that failed), otherwise a new row is created, so repeated attempts never add a second header
    ''' row.
    ''' </summary>
    Private Function SetValues() As Object
        Try
            Dim drCommissionStatement As DataRow
            Dim drNetwork As DataRow
            Dim iNetwork As Integer

            If iCommissionStatementID = -1 Then
                'commission statement
                If mdsCommissionStatment.Tables("tblCommissionStatement").Rows.Count > 0 Then
                    drCommissionStatement = mdsCommissionStatment.Tables("tblCommissionStatement").Rows(0)
                Else
                    drCommissionStatement = mdsCommissionStatment.Tables("tblCommissionStatement").NewRow
                End If
                With drCommissionStatement
                    .Item("SeviceProviderID") = cmbServiceProvider.SelectedValue
                    .Item("StatementReference") = txtStatementRef.Text
                    .Item("StatementDate") = dtpStatementDate.Value
                    .Item("PeriodStartDate") = dtpMainPeriodStart.Value
                    .Item("PeriodEndDate") = dtpMainPeriodEnd.Value
                    .Item("Note") = txtNotes.Text
                    .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    .Item("CutoffDate") = dtpCutoffDate.Value
                End With
                ' A row from NewRow stays detached until added; a reused row is already in the
                ' table.
                If drCommissionStatement.RowState = DataRowState.Detached Then
                    mdsCommissionStatment.Tables("tblCommissionStatement").Rows.Add(drCommissionStatement)
                End If

                'networks
                For i As Integer = 0 To clstNetwork.Items.Count - 1
                    ' The new-statement branch only adds rows for checked networks missing from
                    ' the table; unchecked items are not looked at.
                    iNetwork = CType(CType(clstNetwork.Items(i), System.Data.DataRowView).Item("NetworkID"), Integer)

                    'checking
                    If clstNetwork.GetItemChecked(i) Then
                        'checking new checks
                        If mdsCommissionStatment.Tables("tblCommissionStatementNetwork").Select("NetworkID=" & iNetwork).Length <= 0 Then
                            '2. check the network
                            drNetwork = mdsCommissionStatment.Tables("tblCommissionStatementNetwork").NewRow
                            With drNetwork
                                .Item("NetworkID") = iNetwork
                                ' New link rows carry the current ID, -1 for an unsaved statement.
                                .Item("CommissionStatementID") = iCommissionStatementID
                                .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                            End With
                            mdsCommissionStatment.Tables("tblCommissionStatementNetwork").Rows.Add(drNetwork)
                        End If
                    End If
                Next
            Else
                '1. Update the commission statement
                drCommissionStatement = mdsCommissionStatment.Tables("tblCommissionStatement").Rows(0)
                ' An existing statement always has row 0, loaded by LoadCommissionStatement.
                With drCommissionStatement
                    .Item("SeviceProviderID") = cmbServiceProvider.SelectedValue
                    .Item("StatementReference") = txtStatementRef.Text
                    .Item("StatementDate") = dtpStatementDate.Value
                    .Item("PeriodStartDate") = dtpMainPeriodStart.Value
                    .Item("PeriodEndDate") = dtpMainPeriodEnd.Value
                    .Item("Note") = txtNotes.Text
                    .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    .Item("CutoffDate") = dtpCutoffDate.Value
                End With

                'networks
                For i As Integer = 0 To clstNetwork.Items.Count - 1
                    iNetwork = CType(CType(clstNetwork.Items(i), System.Data.DataRowView).Item("NetworkID"), Integer)

                    'checking
                    If clstNetwork.GetItemChecked(i) Then
                        'checking new checks
                        If mdsCommissionStatment.Tables("tblCommissionStatementNetwork").Select("NetworkID=" & iNetwork).Length <= 0 Then
                            '2. check the network
                            drNetwork = mdsCommissionStatment.Tables("tblCommissionStatementNetwork").NewRow
                            With drNetwork
                                .Item("NetworkID") = iNetwork
                                .Item("CommissionStatementID") = iCommissionStatementID
                                .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                            End With
                            mdsCommissionStatment.Tables("tblCommissionStatementNetwork").Rows.Add(drNetwork)
                        End If
                    Else
                        '3.looking for unchecks
                        If mdsCommissionStatment.Tables("tblCommissionStatementNetwork").Select("NetworkID=" & iNetwork).Length > 0 Then
                            ' Marks the first matching link row deleted, so GetChanges sends it as
                            ' a deletion rather than dropping it locally.
                            Dim drNetworkToDelete As DataRow = mdsCommissionStatment.Tables("tblCommissionStatementNetwork").Select("NetworkID=" & iNetwork)(0)
                            drNetworkToDelete.Delete()
                        End If
                    End If
                Next
            End If

            'to pass the selected network id to the statement
            sSelectedNetworks = ""
            ' Example: with networks 3 and 7 checked, the loop builds ",3,7" and the leading comma
            ' is then removed to give "3,7"; with none checked the value becomes "0".
            For i As Integer = 0 To clstNetwork.Items.Count - 1
                iNetwork = CType(CType(clstNetwork.Items(i), System.Data.DataRowView).Item("NetworkID"), Integer)

                If clstNetwork.GetItemChecked(i) Then
                    sSelectedNetworks = sSelectedNetworks & "," & CStr(iNetwork)
                End If
            Next
            If sSelectedNetworks.Length > 1 Then
                sSelectedNetworks = sSelectedNetworks.Remove(0, 1) 'remove the first comma
            Else
                sSelectedNetworks = "0"
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function SaveChanges() As Object
        Try
            Dim dsChanges As DataSet = mdsCommissionStatment.GetChanges
            ' GetChanges returns Nothing when no row was added, changed or deleted; then no
            ' service call is made and the ID stays as it was.
            If Not dsChanges Is Nothing Then
                Dim dsReturn As DataSet = Common.oWS.CommissionStatementSave(dsChanges, cSession.DealerCode)
                ' The dataset is replaced with the service's reply, so the rows now match what was
                ' stored and have no pending changes.
                mdsCommissionStatment = New DataSet
                mdsCommissionStatment.Merge(dsReturn)
                ' The reply must hold tblCommissionStatement with at least one row, since the new
                ' ID is read from row 0.
                iCommissionStatementID = CInt(mdsCommissionStatment.Tables("tblCommissionStatement").Rows(0).Item("CommissionStatementID"))
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Looks for an open form by Name among the forms owned by this form and by up to three levels
    ''' of CalritroOwner. Each owner must derive from frmBase for the casts below.
    ''' </summary>
    Private Function FormLoaded(ByVal FormName As String) As Boolean
        ' Each deeper owner is reached by casting to frmBase; the search stops with False as soon
        ' as an owner in the chain is Nothing.
        Dim form As Form

        'Checking for sub-forms
        For Each form In Me.OwnedForms
            If FormName = form.Name Then
                Return True
            End If
        Next

        'Checking for Screen sub-forms
        If CalritroOwner Is Nothing Then
            Return False
        Else
            For Each form In CalritroOwner.OwnedForms
                If FormName = form.Name Then
                    Return True
                End If
            Next

            'Checking for Master sub forms
            If CType(CalritroOwner, frmBase).CalritroOwner Is Nothing Then
                Return False
            Else
                For Each form In CType(CalritroOwner, frmBase).CalritroOwner.OwnedForms
                    If FormName = form.Name Then
                        Return True
                    End If
                Next

                ' The third owner level is the last one searched; a form owned any higher up is
                ' reported as not loaded.
                If CType(CType(CalritroOwner, frmBase).CalritroOwner, frmBase).CalritroOwner Is Nothing Then
                    Return False
                Else
                    For Each form In CType(CType(CalritroOwner, frmBase).CalritroOwner, frmBase).CalritroOwner.OwnedForms
                        If FormName = form.Name Then
                            Return True
                        End If
                    Next
                    Return False 'none loaded
                End If
            End If
        End If
    End Function
End Class
