' A WinForms screen for reconciling commission per connection: it loads lookup lists and a search
' grid of connections. Its buttons then pay, mark, view or register payments for the ticked grid
' rows. Every search goes through ReconciliationSearch, which replaces mdsReconciliationSearch
' from the web service; BindSearchResult then rebinds the grid, and each action that changes data
' repeats that pair. When no commission statement is chosen, most pay actions first call
' CreateNewCommissionStatement and stop if it returns False. Option Compare Text makes string
' comparisons in this file case-insensitive.
Option Compare Text
Imports Calritro.View.Common

Partial Public Class frmCommissionReconciliation
    Inherits frmBase

    ''' <summary>
    ''' When True, Load fills and locks the header controls from the statement fields and searches
    ''' for ServiceProvider, btnApply leaves sSelectedNetworks alone, and the pay buttons skip
    ''' creating a new statement.
    ''' </summary>
    Public Property FromCommissionStatement() As Boolean
        Get
            Return bFromCommissionStatement
        End Get
        Set(ByVal Value As Boolean)
            bFromCommissionStatement = Value
        End Set
    End Property

    ''' <summary>
    ''' btnEnterPayments compares this value with the service provider combo and refuses to open the
    ''' payment form when they differ.
    ''' </summary>
    Public Property ServiceProvider() As Integer
        Get
            Return iServiceProviderID
        End Get
        Set(ByVal Value As Integer)
            iServiceProviderID = Value
        End Set
    End Property

    Public Property PeriodStartDate() As DateTime
        Get
            Return dtPeriodStartDate
        End Get
        Set(ByVal Value As DateTime)
            dtPeriodStartDate = Value
        End Set
    End Property

    Public Property PeriodEndDate() As DateTime
        Get
            Return dtPeriodEndDate
        End Get
        Set(ByVal Value As DateTime)
            dtPeriodEndDate = Value
        End Set
    End Property

    Public Property StatementDate() As DateTime
        Get
            Return dtStatementDate
        End Get
        Set(ByVal Value As DateTime)
            dtStatementDate = Value
        End Set
    End Property

    Public Property StatementRef() As String
        Get
            Return sStatementRef
        End Get
        Set(ByVal Value As String)
            sStatementRef = Value
        End Set
    End Property

    Public Property Note() As String
        Get
            Return sNote
        End Get
        Set(ByVal Value As String)
            sNote = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this value also runs CommissionStatementList and then ShowStatementDetails. Any
    ''' assignment therefore reloads the statement list and details, not just the stored ID.
    ''' </summary>
    Public Property CommissionStatementID() As Integer
        Get
            Return iCommissionStatementID
        End Get
        Set(ByVal Value As Integer)
            iCommissionStatementID = Value
            CommissionStatementList()
            ShowStatementDetails()
        End Set
    End Property

    Public Property SelectedNetworks() As String
        Get
            Return sSelectedNetworks
        End Get
        Set(ByVal Value As String)
            sSelectedNetworks = Value
        End Set
    End Property

    ''' <summary>
    ''' Claw-back clears this before opening the connection search with this form as owner, and it
    ''' reads the value again after that dialog closes.
    ''' </summary>
    Public Property MappedConnectionID() As Integer()
        Get
            Return iMappedConnectionID
        End Get
        Set(ByVal Value As Integer())
            iMappedConnectionID = Value
        End Set
    End Property

    ''' <summary>
    ''' Untyped, so it holds an Object. As with CommissionStatementID, the setter stores the value
    ''' and then reloads the filtered statement list and its details, in that order.
    ''' </summary>
    Public Property CommissionStatementIDFilter()
        Get
            Return iCommissonStatementIDFilter
        End Get
        Set(ByVal Value)
            iCommissonStatementIDFilter = Value
            CommissionStatementListForFilter()
            ShowCommissionStatementDetails()
        End Set
    End Property

#Region "Events"
    ''' <summary>
    ''' Order matters: lookups are fetched, then bound to the combos, and only then searched.
    ''' ReconciliationSearch reads cmbType, cmbStatus and the period pickers, which must already
    ''' hold values.
    ''' </summary>
    Private Sub frmCommissionReconciliation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            SetButtonText()
            LoadLookUps()
            BindLooUps()

            iCurrentViewState = 0

            If bFromCommissionStatement Then
                ' Runs after BindLooUps, so the statement's period overwrites the default
                ' one-month start date set there.
                SetValuesFormCommissionStatement()
                ReconciliationSearch(ServiceProvider, dtPeriodStartDate, dtPeriodEndDate)
                BindSearchResult()
            Else
                ' The leading space is removed when ReconciliationSearch trims SelectedNetworks,
                ' so the service receives "0", the same value the "<< All >>" network row carries.
                sSelectedNetworks = " 0"
                ' Passing -1 as the service provider makes the first search cover every provider,
                ' since the provider list has no "All" row of its own.
                ReconciliationSearch(-1, dtPeriodStartDate, dtPeriodEndDate)
                BindSearchResult()
                LoadCommissionStatement(-1)
            End If

            ' Calls the view handler by hand with Nothing for both sender and e, so that handler
            ' must not rely on either argument.
            Call chkView_CheckedChanged(Nothing, Nothing)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Re-runs the search with the current filters. Outside statement mode, the network filter is
    ''' taken from the combo first.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If bFromCommissionStatement = False Then

                ' The value 0 belongs to the "<< All >>" row inserted in LoadLookUps. Any other
                ' network is stored as its ID converted to text, so network 5 becomes "5".
                If cmbNetwork.SelectedValue = 0 Then
                    sSelectedNetworks = " 0"
                Else
                    sSelectedNetworks = cmbNetwork.SelectedValue
                End If
            End If
            ' The service provider comes from the combo here, while Load used ServiceProvider or
            ' -1.
            ReconciliationSearch(cmbServiceProvider.SelectedValue, dtPeriodStartDate, dtPeriodEndDate)
            BindSearchResult()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Pays the expected commission for the ticked rows. It stops early when nothing is ticked,
    ''' when no ticked row qualifies, or when a needed new statement is not created.
    ''' </summary>
    Private Sub btnExpectedPaid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExpectedPaid.Click

        Dim rConnection() As DataRow
        Dim iConnectionIDList() As Integer
        Dim iCount As Integer

        Try
            ' Ticks live in the table's Select column. The cell-change handler ends the grid's
            ' edit so that a fresh tick is already in the table when this filter runs.
            rConnection = mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = 1")

            If rConnection.Length = 0 Then
                MessageBox.Show("No connections selected for reconciliation.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            iConnectionIDList = GetSelectedForExpectedPay()
            ' The list holds one more element than the connections it names, so a length of 1
            ' means none qualified. For example, 3 qualifying connections give a length of 4, and
            ' the message later reports 3.
            If iConnectionIDList.Length = 1 Then
                MessageBox.Show("No commission expected for selected connections.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            'check to create a new commission statement
            If Not bFromCommissionStatement And CommissionStatementID = 0 Then
                If Not CreateNewCommissionStatement() Then
                    Return
                End If
            End If

            Dim bResult As Boolean
            bResult = PayExpectedCommission(iConnectionIDList)
            If bResult = True Then
                ' Subtracts the extra element described above to get the number of connections
                ' paid.
                iCount = iConnectionIDList.Length - 1
                ' The new DataSet drops every tick, so after a successful payment the grid comes
                ' back with nothing selected.
                ReconciliationSearch(cmbServiceProvider.SelectedValue, dtPeriodStartDate, dtPeriodEndDate)
                BindSearchResult()
                MessageBox.Show("Commission Paid for " & iCount & " Connection(s).", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as btnExpectedPaid_Click, but rows are chosen by GetSelectedForFullyPay and
    ''' settled with PayFullCommission. The one-element check here means there is no outstanding
    ''' commission.
    ''' </summary>
    Private Sub btnFullyPaid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFullyPaid.Click

        Dim rConnection() As DataRow
        Dim iConnectionIDList() As Integer
        Dim iCount As Integer

        Try
            rConnection = mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = 1")

            If rConnection.Length = 0 Then
                MessageBox.Show("No connections selected for reconciliation.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            iConnectionIDList = GetSelectedForFullyPay()
            If iConnectionIDList.Length = 1 Then
                MessageBox.Show("No Outstanding commission for selected connections.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            'check to create a new commission statement
            If Not bFromCommissionStatement And CommissionStatementID = 0 Then
                If Not CreateNewCommissionStatement() Then
                    Return
                End If
            End If

            Dim bResult As Boolean
            bResult = PayFullCommission(iConnectionIDList)
            If bResult = True Then
                iCount = iConnectionIDList.Length - 1
                ReconciliationSearch(cmbServiceProvider.SelectedValue, dtPeriodStartDate, dtPeriodEndDate)
                BindSearchResult()
                MessageBox.Show("Commission Paid for " & iCount & " Connection(s).", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the payment form for the ticked connections. Unlike the two pay buttons, there is no
    ''' check for a one-element list before the dialog opens.
    ''' </summary>
    Private Sub btnEnterPayments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnterPayments.Click
        Try
            Dim rConnection() As DataRow = mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = 1")

            If rConnection.Length = 0 Then
                MessageBox.Show("No connections selected for reconciliation.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            Dim iConnectionIDList() As Integer
            iConnectionIDList = GetSelectedForpayments()

            'check to create a new commission statement
            If Not bFromCommissionStatement And CommissionStatementID = 0 Then
                If Not CreateNewCommissionStatement() Then
                    Return
                End If
            End If

            'check for match of commision statement service provider and form conection list
            If cmbServiceProvider.SelectedValue <> ServiceProvider Then
                MessageBox.Show("Selected service provider is differ from the commission statement's service provider.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            Dim frmPayment As New frmCommissionPayment
            'Set Commission Payment form variables
            frmPayment.ConnectionIDs = iConnectionIDList
            frmPayment.CommissionStatementID = CommissionStatementID
            frmPayment.ServiceProviderID = cmbServiceProvider.SelectedValue
            frmPayment.StatementRef = StatementRef
            frmPayment.PaymentNote = Note
            frmPayment.StartPosition = FormStartPosition.CenterScreen
            frmPayment.ShowDialog()
            frmPayment.Dispose()

            ' The grid is refreshed after the dialog closes, whatever the user did in it, because
            ' this form cannot tell whether payments were saved.
            ReconciliationSearch(cmbServiceProvider.SelectedValue, dtPeriodStartDate, dtPeriodEndDate)
            BindSearchResult()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the ticked connections as not paid. This action neither needs nor creates a commission
    ''' statement.
    ''' </summary>
    Private Sub btnSetUnderPaid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSetUnderPaid.Click
        Try
            Dim rConnection() As DataRow = mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = 1")

            If rConnection.Length = 0 Then
                MessageBox.Show("No connections selected.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            Dim iConnectionIDList() As Integer
            Dim iCount As Integer
            iConnectionIDList = GetSelectedForMarkAdUnderPaid()

            Dim bResult As Boolean
            bResult = MarkAdNotPaid(iConnectionIDList)
            If bResult = True Then
                ' Uses the same one-extra-element count as the pay buttons, but there is no early
                ' return when that count is zero.
                iCount = iConnectionIDList.Length - 1
                ReconciliationSearch(cmbServiceProvider.SelectedValue, dtPeriodStartDate, dtPeriodEndDate)
                BindSearchResult()

                MessageBox.Show(iCount & " Connection(s) marked as not paid.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Needs only a statement. It reads no grid ticks and does not refresh the search after the
    ''' register dialog closes.
    ''' </summary>
    Private Sub btnRegisterUnrecognised_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegisterUnrecognised.Click

        Try

            'check to create a new commission statement
            If Not bFromCommissionStatement And CommissionStatementID = 0 Then
                If Not CreateNewCommissionStatement() Then
                    Return
                End If
            End If

            Dim frmPaymentRegister As New frmCommissionPaymentRegister

            frmPaymentRegister.StatementRef = StatementRef
            frmPaymentRegister.CommissionStatementID = CommissionStatementID

            frmPaymentRegister.StartPosition = FormStartPosition.CenterParent
            frmPaymentRegister.ShowDialog()
            frmPaymentRegister.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try

            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The three controls follow the tick. When it is cleared, ReconciliationSearch ignores the
    ''' pickers and sends a fixed date for both ends of the period.
    ''' </summary>
    Private Sub chkPeriod_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPeriod.CheckedChanged
        Try
            dtpPeriodEnd.Enabled = chkPeriod.Checked
            dtpPeriodStart.Enabled = chkPeriod.Checked
            txtTo.Enabled = chkPeriod.Checked
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A tick stays in the grid's open row edit until that edit ends; the buttons read the ticks
    ''' from the table, so the edit ends as the tick reaches the row.
    ''' </summary>
    Private Sub dgConnection_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgConnection.CellValueChanged
        ' The guard skips the call before the first search has produced a view, when there is no
        ' binding to end.
        If Not mdvSearchData Is Nothing Then Me.BindingContext(mdvSearchData).EndCurrentEdit()
    End Sub

    Private Sub lnkSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkSelectAll.Click
        Dim iRow As Integer
        Try

            ' Ticks through mdvSearchData, so only rows that view exposes are changed. Select None
            ' below clears every row of the table.
            For iRow = 0 To mdvSearchData.Count - 1
                mdvSearchData(iRow)("Select") = 1
            Next
            ' The grid's current row keeps its tick in an open edit until that edit ends; the
            ' buttons read the ticks from the table.
            Me.BindingContext(mdvSearchData).EndCurrentEdit()
            dgConnection.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkSelectNone.Click
        Try

            ' Writes straight to the table rows without ending the grid's edit, so it clears rows
            ' hidden by the view as well.
            For Each Onerow As DataRow In mdsReconciliationSearch.Tables("tblReconciliationSearch").Rows
                Onerow("Select") = 0
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSearchStatement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchStatement.Click
        Try
            ' While this flag is True, ReconciliationSearch filters by txtStatementRef instead of
            ' txtCSStatementRef. That affects any search the search dialog triggers on this form
            ' through CalritroOwner.
            bForReconcileCommissionStatement = True

            Dim oCommissionStatement As frmCommissionStatementSearch
            oCommissionStatement = New frmCommissionStatementSearch
            oCommissionStatement.CalritroOwner = Me
            oCommissionStatement.Screen = 1
            oCommissionStatement.StartPosition = FormStartPosition.CenterScreen
            oCommissionStatement.ShowDialog()

            ' The flag is cleared only after the modal dialog returns, so it is True for the whole
            ' time the dialog is open.
            bForReconcileCommissionStatement = False
            oCommissionStatement.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the statement editor modally, with this form as its owner; Screen is set to 1 here
    ''' just as for the statement search.
    ''' </summary>
    Private Sub btnNewStatement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewStatement.Click
        Try
            Dim oCommissionStatement As frmCommissionStatement
            oCommissionStatement = New frmCommissionStatement
            oCommissionStatement.CalritroOwner = Me
            oCommissionStatement.Screen = 1
            oCommissionStatement.StartPosition = FormStartPosition.CenterScreen
            oCommissionStatement.ShowDialog()
            oCommissionStatement.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A claw-back needs a statement. It lets the user pick connections in a search dialog, opens
    ''' the payment form in claw-back mode, then refreshes through btnApply.
    ''' </summary>
    Private Sub btnClawBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClawBack.Click
        Try
            'check to create a new commission statement
            If Not bFromCommissionStatement And CommissionStatementID = 0 Then
                If Not CreateNewCommissionStatement() Then
                    Return
                End If
            End If

            ' Cleared first so that a value left over from an earlier claw-back cannot be mistaken
            ' for a new pick.
            MappedConnectionID = Nothing
            Dim oConnectionSearch As New frmConnectionSearch
            oConnectionSearch.ServiceProvider = cmbServiceProvider.SelectedValue
            oConnectionSearch.CalritroOwner = Me
            oConnectionSearch.StartPosition = FormStartPosition.CenterParent
            oConnectionSearch.ShowDialog()
            oConnectionSearch.Dispose()
            ' Still Nothing here means nothing was assigned while the search dialog was open, so
            ' there is nothing to claw back.
            If MappedConnectionID Is Nothing Then
                Return
            End If

            Dim frmPayment As New frmCommissionPayment
            'Set Commission Payment form variables
            frmPayment.ConnectionIDs = MappedConnectionID
            frmPayment.CommissionStatementID = CommissionStatementID
            frmPayment.ServiceProviderID = cmbServiceProvider.SelectedValue
            frmPayment.StatementRef = StatementRef
            frmPayment.PaymentNote = Note
            frmPayment.StartPosition = FormStartPosition.CenterScreen
            frmPayment.IsClawBack = True
            frmPayment.ShowDialog()
            frmPayment.Dispose()
            ' Refreshes through the Apply handler, which outside statement mode also re-reads the
            ' network combo before searching.
            btnApply.PerformClick()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Shows the ticked connections in a view dialog; it returns quietly when the grid has no rows.
    ''' </summary>
    Private Sub btnConnectionView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConnectionView.Click
        Try
            If dgConnection.RowCount = 0 Then Return
            If dgConnection.CurrentRow.Index = -1 Then Return

            ' Compares Select with True rather than 1 as the other buttons do. The IDs still come
            ' from GetSelectedForpayments.
            Dim rConnection() As DataRow = mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = True")

            If rConnection.Length = 0 Then
                MessageBox.Show("No connections selected.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            Dim iConnectionIDList() As Integer
            iConnectionIDList = GetSelectedForpayments()

            Dim ofrmConnectionView As New frmConnectionView
            ofrmConnectionView.CalritroOwner = Me
            ofrmConnectionView.ConnectionIDs = iConnectionIDList
            ofrmConnectionView.ShowDialog()
            ofrmConnectionView.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Copies the statement's provider, period, date, reference and note into the header controls,
    ''' then disables them so the search stays tied to that statement.
    ''' </summary>
    Private Function SetValuesFormCommissionStatement()
        Try
            cmbServiceProvider.SelectedValue = iServiceProviderID
            dtpPeriodStart.Value = dtPeriodStartDate
            dtpPeriodEnd.Value = dtPeriodEndDate

            dtpStatementDate.Value = dtStatementDate
            txtStatementRef.Text = sStatementRef
            txtNote.Text = Note

            ' Setting Checked to True can raise chkPeriod_CheckedChanged, which enables the
            ' pickers and txtTo. The Enabled = False lines must come after it to win.
            chkPeriod.Checked = True
            chkPeriod.Enabled = False
            dtpPeriodEnd.Enabled = False
            dtpPeriodStart.Enabled = False
            cmbServiceProvider.Enabled = False
            cmbNetwork.Enabled = False
            dtpStatementDate.Enabled = False
            txtStatementRef.Enabled = False
            txtNote.Enabled = False
            txtTo.Enabled = False

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds mdsLookUp from three service calls merged into one DataSet. It must run before
    ''' BindLooUps, which binds to the tables by name.
    ''' </summary>
    Private Function LoadLookUps() As Object
        Try
            mdsLookUp = New DataSet
            mdsLookUp.Merge(Common.oWS.ActiveServiceProviderList(cSession.DealerCode))
            mdsLookUp.Merge(Common.oWS.NetworkSelect(0, cSession.DealerCode))
            mdsLookUp.Merge(Common.oWS.ReconciliationStatusList(0, cSession.DealerCode))

            ' Inserted at index 0 so that "<< All >>" is the first item and carries ID 0. The
            ' search and Apply handlers treat network 0 as every network, and status 0 is sent to
            ' the service unchanged.
            Dim row As DataRow = mdsLookUp.Tables("tblNetwork").NewRow
            row("Name") = TranslateText("<< All >>", "")
            row("NetworkID") = 0
            mdsLookUp.Tables("tblNetwork").Rows.InsertAt(row, 0)
            row = Nothing

            row = mdsLookUp.Tables("tblReconciliationStatus").NewRow
            row("Name") = TranslateText("<< All >>", "")
            row("ReconciliationStatusID") = 0
            mdsLookUp.Tables("tblReconciliationStatus").Rows.InsertAt(row, 0)
            row = Nothing

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' DisplayMember and ValueMember are set before DataSource, so each combo binds with its final
    ''' columns. The fixed lists use Items.Add, so a second call would add every item again.
    ''' </summary>
    Private Function BindLooUps() As Object
        Try
            With cmbServiceProvider
                .DisplayMember = "Name"
                .ValueMember() = "SupplierID"
                .DataSource = mdsLookUp.Tables("tblSupplier")
            End With

            With cmbNetwork
                .DisplayMember = "Name"
                .ValueMember() = "NetworkID"
                .DataSource = mdsLookUp.Tables("tblNetwork")
            End With

            With cmbStatus
                .DisplayMember = "Name"
                .ValueMember() = "ReconciliationStatusID"
                .DataSource = mdsLookUp.Tables("tblReconciliationStatus")
            End With

            ' The item order matters: ReconciliationSearch maps index 0, 1 and 2 to bPrePay values
            ' of -1, 0 and 1.
            With cmbType
                .Items.Add(TranslateText("All Types", ""))
                .Items.Add(TranslateText("New", ""))
                .Items.Add(TranslateText("Prepay", ""))
                .SelectedIndex = 0
            End With

            With cmbDispute
                .Items.Add(TranslateText("Unresolved", ""))
                .Items.Add(TranslateText("Resolved", ""))
                .SelectedIndex = 0
            End With

            With cmbview
                .Items.Add(TranslateText("All", ""))
                .Items.Add(TranslateText("By Day", ""))
                .Items.Add(TranslateText("By Week", ""))
                .SelectedIndex = 0
            End With

            ' The default start is one month before today. Statement mode replaces it later in
            ' Load.
            dtpPeriodStart.Value = DateAdd(DateInterval.Month, -1, Now.Date)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Queries the service with the form's current filters and replaces mdsReconciliationSearch. It
    ''' then sets the result date range and current view dates from the rows returned.
    ''' </summary>
    Public Function ReconciliationSearch(ByVal iServicePrividerID As Integer, ByVal dtPeriodStart As DateTime, ByVal dtPeriodEnd As DateTime) As Object
        Try

            Select Case cmbType.SelectedIndex
                Case 0
                bPrePay = -1
                Case 1
                bPrePay = 0
                Case 2
                bPrePay = 1
            End Select

            Dim sStatementRefSearch As String
            ' Outside statement-search mode, a ticked chkEnableStatement filters by the trimmed
            ' txtCSStatementRef. In statement-search mode, txtStatementRef is used as typed.
            ' Otherwise an empty reference is sent.
            If chkEnableStatement.Checked = True And bForReconcileCommissionStatement = False Then
                sStatementRefSearch = txtCSStatementRef.Text.Trim
            Else
                If bForReconcileCommissionStatement Then
                    sStatementRefSearch = txtStatementRef.Text
                Else
                    sStatementRefSearch = ""
                End If
            End If

            ' These locals shadow the form fields of the same names. The service gets the picker
            ' dates when chkPeriod is ticked, whatever dates the caller passed.
            Dim dtPeriodStartDate As DateTime
            Dim dtPeriodEndDate As DateTime
            If chkPeriod.Checked Then
                dtPeriodStartDate = dtpPeriodStart.Value.Date
                dtPeriodEndDate = dtpPeriodEnd.Value.Date
            Else
                dtPeriodStartDate = "01/01/1800"
                dtPeriodEndDate = "01/01/1800"
            End If

            ' A fresh DataSet on every call, so earlier ticks and edits in the grid are lost after
            ' any search.
            mdsReconciliationSearch = New DataSet
            mdsReconciliationSearch.Merge(Common.oWS.ReconciliationSearch(iServicePrividerID, dtPeriodStartDate, dtPeriodEndDate, SelectedNetworks.Trim, bPrePay, cmbStatus.SelectedValue, txtPhoneNumber.Text.Trim, sStatementRefSearch, cSession.DealerCode))

            If mdsReconciliationSearch.Tables("tblReconciliationSearch").Rows.Count > 0 Then
                Dim iRowCount As Integer
                iRowCount = mdsReconciliationSearch.Tables("tblReconciliationSearch").Rows.Count - 1
                ' The range is read from the first and last rows in the order the service returns
                ' them. With 3 rows, iRowCount is 2. A null start becomes DateTime.MinValue and a
                ' null end becomes DateTime.MaxValue.
                dtSearchResultStartDate = IIf(IsDBNull(mdsReconciliationSearch.Tables("tblReconciliationSearch").Rows(0).Item("ActivatedDate")), DateTime.MinValue, mdsReconciliationSearch.Tables("tblReconciliationSearch").Rows(0).Item("ActivatedDate"))
                dtSearchResultEndDate = IIf(IsDBNull(mdsReconciliationSearch.Tables("tblReconciliationSearch").Rows(iRowCount).Item("ActivatedDate")), DateTime.MaxValue, mdsReconciliationSearch.Tables("tblReconciliationSearch").Rows(iRowCount).Item("ActivatedDate"))
                ' Both view dates start at the first row's date, not at the end of the range.
                dtCurrentViewStateDate = dtSearchResultStartDate
                dtCurrentViewEndDate = dtSearchResultStartDate
            Else
                ' With no rows, both range ends and both view dates fall back to the start
                ' picker's date.
                Me.dtSearchResultStartDate = dtpPeriodStart.Value.Date
                Me.dtSearchResultEndDate = dtpPeriodStart.Value.Date
                dtCurrentViewStateDate = dtSearchResultStartDate
                dtCurrentViewEndDate = dtSearchResultStartDate
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
