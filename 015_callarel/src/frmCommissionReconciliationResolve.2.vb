' Runs a form for resolving commission reconciliation disputes, with properties for the chosen
' provider, period, statement and mapping values. On load it fills the lookups and runs a first
' search with provider -1 over the picker dates. Each action handler follows one pattern: it
' requires grid rows, at least one row flagged in the Select column, and a GetSelected array
' longer than one element. It then calls a helper and, if that succeeds, searches again with the
' same period rules as Apply. Every handler reads the table tblReconciliationSearch in
' mdsReconciliationSearch.
Partial Public Class frmCommissionReconciliationResolve
    Inherits frmBase

    Public Property ServiceProvider() As Integer
        Get
            Return iServiceProviderID
        End Get
        Set(ByVal value As Integer)
            iServiceProviderID = value
        End Set
    End Property

    Public Property PeriodStartDate() As Date
        Get
            Return dtPeriodStartDate
        End Get
        Set(ByVal value As Date)
            dtPeriodStartDate = value
        End Set
    End Property

    Public Property PeriodEndDate() As Date
        Get
            Return dtPeriodEndDate
        End Get
        Set(ByVal value As Date)
            dtPeriodEndDate = value
        End Set
    End Property

    Public Property StatementDate() As Date
        Get
            Return dtStatementDate
        End Get
        Set(ByVal value As Date)
            dtStatementDate = value
        End Set
    End Property

    Public Property StatementRef() As String
        Get
            Return sStatementRef
        End Get
        Set(ByVal value As String)
            sStatementRef = value
        End Set
    End Property

    Public Property Note() As String
        Get
            Return sNote
        End Get
        Set(ByVal value As String)
            sNote = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this value also has side effects, unlike the other properties.
    ''' </summary>
    Public Property CommissionStatementID() As Integer
        Get
            Return iCommissionStatementID
        End Get
        Set(ByVal value As Integer)
            iCommissionStatementID = value
            ' After storing the id, the setter reloads the statement list and then the statement
            ' details, so the details reflect the new id. Assigning the same id again still
            ' repeats both reloads.
            CommissionStatementList()
            ShowStatementDetails()
        End Set
    End Property

    Public Property SelectedNetwork() As Integer
        Get
            Return iSelectedNetwork
        End Get
        Set(ByVal value As Integer)
            iSelectedNetwork = value
        End Set
    End Property

    ''' <summary>
    ''' Arrays are reference types, so the getter hands out the form's own array, and changes made
    ''' through it affect the stored value.
    ''' </summary>
    Public Property MappedConnectionID() As Integer()
        Get
            Return iMappedConnectionID
        End Get
        Set(ByVal value As Integer())
            iMappedConnectionID = value
        End Set
    End Property

    Public Property MappedPhoneNumber() As String
        Get
            Return iMappedPhoneNumber
        End Get
        Set(ByVal value As String)
            iMappedPhoneNumber = value
        End Set
    End Property

    Private Sub frmCommissionReconciliation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadLookUps()
            BindLooUps()
            ' Provider -1 and statement -1 are passed before the user has picked anything, and the
            ' period comes from the pickers' current dates with the time stripped.
            ReconciliationSearch(-1, dtpPeriodStart.Value.Date, dtpPeriodEnd.Value.Date)
            BindSearchResult()
            LoadCommissionStatement(-1)
            ' The checkbox handler is called directly with no sender or args so the initial view
            ' state matches the checkbox before the user touches it.
            chkView_CheckedChanged(Nothing, Nothing)
            ' Text shows the translated wording, while Tag keeps the untranslated NormalDisplay
            ' value, so the mode can be read back without depending on language.
            lnkDisplayMode.Text = Calritro.View.Common.mCommon.TranslateText(NormalDisplay, "")
            lnkDisplayMode.Tag = NormalDisplay
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Try
            Cursor = Cursors.WaitCursor
            Dim dtFrom As Date
            Dim dtTo As Date
            ' When the period box is unchecked, both bounds get the same fixed date instead of the
            ' picker values. Day and month are both 1, so the string parses to the same date under
            ' either day-first or month-first culture settings.
            If chkPeriod.Checked Then
                dtFrom = dtpPeriodStart.Value.Date
                dtTo = dtpPeriodEnd.Value.Date
            Else
                dtFrom = CDate("01/01/1800")
                dtTo = CDate("01/01/1800")
            End If
            ' The search uses the provider combo's current value, then rebinds the grid and
            ' updates the displayed count.
            ReconciliationSearch(CInt(cmbServiceProvider.SelectedValue), dtFrom, dtTo)
            BindSearchResult()
            DisplayCount()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnAmountAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAmountAdjust.Click
        Try
            ' These guards leave quietly when the grid is empty or has no current row, before any
            ' selection checks.
            If dgConnection.RowCount = 0 Then Exit Sub
            If dgConnection.CurrentRow.Index = -1 Then Exit Sub
            ' Only rows whose Select column matches 1 count as selected, and the table is read
            ' directly rather than through the grid.
            Dim selRow() As DataRow = mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = 1")
            If selRow.Length = 0 Then
                MessageBox.Show("No connections selected.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim arr() As Integer = GetSelected()
            ' The success messages report arr.Length - 1 connections, so a one-element array
            ' carries no connection ids, and the user is told to select connections instead.
            If arr.Length = 1 Then
                MessageBox.Show("Only Connections can be selected.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim f As New frmCommissionReconciliationStatement()
            f.CalritroOwner = Me
            ' The statement id goes to the dialog only when it is positive and the
            ' enable-statement box is checked. Otherwise the dialog opens without one.
            If Me.CommissionStatementID > 0 And chkEnableStatement.Checked = True Then
                f.CommissionStatementID = Me.CommissionStatementID
            End If
            f.StartPosition = FormStartPosition.CenterScreen
            f.ShowDialog()
            f.Dispose()
            Me.Cursor = Cursors.WaitCursor
            ' The id is read after the dialog closes, not before. When it is still 0, nothing is
            ' adjusted and no message appears.
            If Not Me.CommissionStatementID = 0 Then
                ' The grid is searched again and rebound only when PaidAmountAdjusted reports
                ' success. With arr of length 4, the message reads "Commission Paid for 3
                ' Connection(s)."
                If PaidAmountAdjusted(arr) Then
                    Dim dtFrom As Date
                    Dim dtTo As Date
                    If chkPeriod.Checked Then
                        dtFrom = dtpPeriodStart.Value.Date
                        dtTo = dtpPeriodEnd.Value.Date
                    Else
                        dtFrom = CDate("01/01/1800")
                        dtTo = CDate("01/01/1800")
                    End If
                    ReconciliationSearch(CInt(cmbServiceProvider.SelectedValue), dtFrom, dtTo)
                    BindSearchResult()
                    MessageBox.Show("Commission Paid for " & CStr(arr.Length - 1) & " Connection(s).", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnNoPaymentAdded_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoPaymentAdded.Click
        Try
            If dgConnection.RowCount = 0 Then Exit Sub
            If dgConnection.CurrentRow.Index = -1 Then Exit Sub
            Dim selRow() As DataRow = mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = 1")
            If selRow.Length = 0 Then
                MessageBox.Show("No connections selected.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim arr() As Integer = GetSelected()
            If arr.Length = 1 Then
                MessageBox.Show("Only Connections can be selected.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' ResolvedSelected receives the same array. A False result leaves the grid as it was
            ' and shows no message.
            If ResolvedSelected(arr) Then
                Dim dtFrom As Date
                Dim dtTo As Date
                If chkPeriod.Checked Then
                    dtFrom = dtpPeriodStart.Value.Date
                    dtTo = dtpPeriodEnd.Value.Date
                Else
                    dtFrom = CDate("01/01/1800")
                    dtTo = CDate("01/01/1800")
                End If
                ReconciliationSearch(CInt(cmbServiceProvider.SelectedValue), dtFrom, dtTo)
                BindSearchResult()
                MessageBox.Show("Resolved Disputes for " & CStr(arr.Length - 1) & " Connection(s).", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnEnterPayments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnterPayments.Click
        Try
            If dgConnection.RowCount = 0 Then Exit Sub
            If dgConnection.CurrentRow.Index = -1 Then Exit Sub
            ' This handler filters on Select = True, while the other handlers use Select = 1.
            Dim selRow() As DataRow = mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = True")
            If selRow.Length = 0 Then
                MessageBox.Show("No connections selected.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim arr() As Integer = GetSelected()
            If arr.Length = 1 Then
                MessageBox.Show("Only Connections can be selected.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The payment dialog gets the selected ids, the current statement id and reference,
            ' the note, the provider from the combo, and a flag marking that it was opened from
            ' dispute resolution.
            Dim frmPay As New frmCommissionPayment
            frmPay.ConnectionIDs = arr
            frmPay.CommissionStatementID = Me.CommissionStatementID
            frmPay.ServiceProviderID = CInt(cmbServiceProvider.SelectedValue)
            frmPay.StatementRef = Me.StatementRef
            frmPay.PaymentNote = Me.Note
            frmPay.FromResolveDisputes = True
            frmPay.iFormID = 2
            ' The dialog works on a copy of the reconciliation data set, so its edits do not reach
            ' the grid unless it reports Changed.
            frmPay.mdsRec = mdsReconciliationSearch.Copy
            frmPay.StartPosition = FormStartPosition.CenterScreen
            frmPay.CalritroOwner = Me
            frmPay.ShowDialog()
            If frmPay.Changed Then
                Dim ds As New DataSet
                ' The dialog's data set is taken over only if it has at least one table. An empty
                ' result keeps the current data.
                ds = frmPay.mdsRec
                If ds.Tables.Count > 0 Then
                    ' Clearing first and then merging with preserveChanges False replaces the rows
                    ' with the dialog's version. AcceptChanges then marks them unchanged before
                    ' the grid is rebound.
                    mdsReconciliationSearch.Clear()
                    mdsReconciliationSearch.Merge(ds, False)
                    mdsReconciliationSearch.AcceptChanges()
                    BindSearchResult()
                End If
            End If
            frmPay.Dispose()
            ' Selections are cleared after the dialog closes, whether or not anything changed.
            DeSelectAll()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same selection guards as the other actions. After a successful EnquirewithNetwork
    ''' call it searches again with the Apply period rules, and unlike the other actions it shows no
    ''' confirmation message.
    ''' </summary>
    Private Sub btnEnquireWithNetwok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnquireWithNetwok.Click
        Try
            If dgConnection.RowCount = 0 Then Exit Sub
            If dgConnection.CurrentRow.Index = -1 Then Exit Sub
            Dim selRow() As DataRow = mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = 1")
            If selRow.Length = 0 Then
                MessageBox.Show("No connections selected.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim arr() As Integer = GetSelected()
            If arr.Length = 1 Then
                MessageBox.Show("Only Connections can be selected.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If EnquirewithNetwork(arr) Then
                Dim dtFrom As Date
                Dim dtTo As Date
                If chkPeriod.Checked Then
                    dtFrom = dtpPeriodStart.Value.Date
                    dtTo = dtpPeriodEnd.Value.Date
                Else
                    dtFrom = CDate("01/01/1800")
                    dtTo = CDate("01/01/1800")
                End If
                ReconciliationSearch(CInt(cmbServiceProvider.SelectedValue), dtFrom, dtTo)
                BindSearchResult()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
