Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The statement step of the automated reconciliation. frmAutomatedReconciliation (its
''' CalritroOwner) holds the loaded file (mdsMain), its mapping (mdsConfiguration), the look-ups,
''' the empty statement (mdsCommissionStatement) and the provider; this form reads them there.
''' Accept saves the statement and the mapping, matches each file line to a connection's expected
''' commission elements and saves the payments; the summary then shows paid, short and over paid
''' connections, and Dispute opens the statement's dispute report.
''' </summary>
Partial Public Class frmAutomatedReconciliationComStatement

    Private Const miMapFieldCommissionID As Integer = frmAutomatedReconciliation.miMapFieldCommissionID
    Private Const miMapFieldIMEIID As Integer = frmAutomatedReconciliation.miMapFieldIMEIID
    Private Const miMapFieldPhoneNumberID As Integer = frmAutomatedReconciliation.miMapFieldPhoneNumberID
    Private Const miMapFieldTariffID As Integer = frmAutomatedReconciliation.miMapFieldTariffID
    Private Const miMapFieldDateID As Integer = frmAutomatedReconciliation.miMapFieldDateID
    Private Const miMapFieldCommissionTypeID As Integer = frmAutomatedReconciliation.miMapFieldCommissionTypeID
    Private Const miMapFieldAgreementNumberID As Integer = frmAutomatedReconciliation.miMapFieldAgreementNumberID
    Private Const miMapFieldPaymentReasonID As Integer = frmAutomatedReconciliation.miMapFieldPaymentReasonID
    Private Const miMapFieldCommentID As Integer = frmAutomatedReconciliation.miMapFieldCommentID
    Private Const miMapFieldUserNameID As Integer = frmAutomatedReconciliation.miMapFieldUserNameID

    Private bFileAccepted As Boolean

    Private Property mdsConfiguration() As DataSet
        Get
            Return ofrmOwner.mdsConfiguration
        End Get
        Set(ByVal value As DataSet)
            ofrmOwner.mdsConfiguration = value
        End Set
    End Property

    Private Property mdsCommissionStatement() As DataSet
        Get
            Return ofrmOwner.mdsCommissionStatement
        End Get
        Set(ByVal value As DataSet)
            ofrmOwner.mdsCommissionStatement = value
        End Set
    End Property

    Private ReadOnly Property mdsMain() As DataSet
        Get
            Return ofrmOwner.mdsMain
        End Get
    End Property

    Private ReadOnly Property mdsLookup() As DataSet
        Get
            Return ofrmOwner.mdsLookUp
        End Get
    End Property

    Private ReadOnly Property miServiceProviderID() As Integer
        Get
            Return ofrmOwner.miServiceProviderID
        End Get
    End Property

    Private Property miConfigurationID() As Integer
        Get
            Return ofrmOwner.miConfigurationID
        End Get
        Set(ByVal value As Integer)
            ofrmOwner.miConfigurationID = value
        End Set
    End Property

    Private ReadOnly Property bClawback() As Boolean
        Get
            Return ofrmOwner.chkClawBack.Checked
        End Get
    End Property

    Private ReadOnly Property miPhoneNoLength() As Integer
        Get
            Return CInt(Val(ofrmOwner.txtPhoneNoLength.Text))
        End Get
    End Property

    Private ReadOnly Property bPhoneNoStartwithZero() As Boolean
        Get
            Return ofrmOwner.chkPhoneNoStartwithZero.Checked
        End Get
    End Property

    Private Sub frmAutomatedReconciliationComStatement_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ofrmOwner = CType(CalritroOwner, frmAutomatedReconciliation)
            txtServiceProvider.Text = ofrmOwner.mstrServiceProviderName
            txtFileName.Text = ofrmOwner.sXlsFileName
            ' The statement covers the last whole month unless changed; its cut-off is its end.
            dtpMainPeriodStart.Value = New Date(Date.Today.Year, Date.Today.Month, 1).AddMonths(-1)
            dtpMainPeriodEnd.Value = New Date(Date.Today.Year, Date.Today.Month, 1).AddDays(-1)
            dtpCutOffDate.Value = dtpMainPeriodEnd.Value
            With clstNetwork
                .DataSource = mdsLookup.Tables("tblNetwork").DefaultView
                .DisplayMember = "Name"
                .ValueMember = "NetworkID"
            End With
            For i As Integer = 0 To clstNetwork.Items.Count - 1
                clstNetwork.SetItemChecked(i, True)
            Next
            pnlSummary.Visible = False
            btnDispute.Enabled = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the statement and the mapping, loads the provider's connections of the period, then
    ''' matches and pays the file's lines and saves the payments.
    ''' </summary>
    Private Sub btnAcceptFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAcceptFile.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If Not UpdateCommissionStatement() Then Exit Sub
            If miCommissionStatementID <= 0 Then Exit Sub
            If Not UpdateCommissionStatementConfiguration() Then Exit Sub
            ClearDatasets()
            mdsReconciliationSearch.Merge(oWS.ReconciliationSearch(miServiceProviderID, dtpMainPeriodStart.Value.Date, dtpMainPeriodEnd.Value.Date, sSelectedNetworks, bPrePay, 0, "", "", cSession.DealerCode))
            If Not mdsReconciliationSearch.Tables.Contains("tblReconciliationSearch") Then mdsReconciliationSearch.Tables.Add("tblReconciliationSearch")
            If ProcessDataFile() Then
                If SaveCommissionPaymentChanges() Then
                    bFileAccepted = True
                    EnableDisableTextBoxes(pnlHeader, False)
                    btnDispute.Enabled = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The file is not taken: a statement already saved for it is deleted and the form closes.
    ''' </summary>
    Private Sub btnRejectFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRejectFile.Click
        If miCommissionStatementID > 0 Then DeleteCommissionStatement()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Back to the mapping of the loaded file.
    ''' </summary>
    Private Sub btnChangeMapping_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChangeMapping.Click
        ofrmOwner.bChangeMapping = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnDispute_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDispute.Click
        Try
            Dim f As New frmCommissionDisputeReport
            f.CalritroOwner = Me
            f.StartPosition = FormStartPosition.CenterScreen
            AddHandler f.Load, Sub() f.CommissionStatementID = miCommissionStatementID
            f.ShowDialog()
            f.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Connections are loaded with the cut-off date, so a new date drops those already loaded.
    ''' </summary>
    Private Sub dtpCutOffDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpCutOffDate.ValueChanged
        If Not bFileAccepted Then ClearDatasets()
    End Sub

    ''' <summary>
    ''' The cut-off follows the period's end, but never passes today.
    ''' </summary>
    Private Sub dtpMainPeriodEnd_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpMainPeriodEnd.ValueChanged
        dtpCutOffDate.Value = If(dtpMainPeriodEnd.Value.Date > Date.Today, Date.Today, dtpMainPeriodEnd.Value.Date)
    End Sub

    Private Sub frmAutomatedReconciliationComStatement_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' A file whose statement is saved but whose lines are not yet paid is dropped with it.
        If Not bFileAccepted AndAlso Not ofrmOwner Is Nothing AndAlso Not ofrmOwner.bChangeMapping AndAlso miCommissionStatementID > 0 Then DeleteCommissionStatement()
    End Sub

    ''' <summary>
    ''' The hidden file form shows again for a new mapping or another file; once the file is
    ''' accepted it closes too.
    ''' </summary>
    Private Sub frmAutomatedReconciliationComStatement_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If ofrmOwner Is Nothing Then Exit Sub
        If bFileAccepted Then
            ofrmOwner.Close()
        Else
            ofrmOwner.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Writes the header into the statement row (a new one unless saved) and its networks, and
    ''' keeps the ticked networks as "3,7" in sSelectedNetworks ("0" for none).
    ''' </summary>
    Private Sub SetValues()
        Dim dtStatement As DataTable = mdsCommissionStatement.Tables("tblCommissionStatement")
        Dim drStatement As DataRow
        If dtStatement.Rows.Count = 0 Then
            drStatement = dtStatement.NewRow
            dtStatement.Rows.Add(drStatement)
        Else
            drStatement = dtStatement.Rows(0)
        End If
        With drStatement
            .Item("SeviceProviderID") = miServiceProviderID
            .Item("StatementReference") = txtStatementRef.Text
            .Item("StatementDate") = dtpStatementDate.Value
            .Item("PeriodStartDate") = dtpMainPeriodStart.Value
            .Item("PeriodEndDate") = dtpMainPeriodEnd.Value
            .Item("Note") = txtNotes.Text
            .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            .Item("CutoffDate") = dtpCutOffDate.Value
        End With
        Dim dtNetwork As DataTable = mdsCommissionStatement.Tables("tblCommissionStatementNetwork")
        sSelectedNetworks = ""
        For i As Integer = 0 To clstNetwork.Items.Count - 1
            Dim iNetwork As Integer = CInt(CType(clstNetwork.Items(i), DataRowView)("NetworkID"))
            If clstNetwork.GetItemChecked(i) Then
                sSelectedNetworks &= "," & iNetwork
                If dtNetwork.Select("NetworkID=" & iNetwork).Length = 0 Then
                    Dim drNetwork As DataRow = dtNetwork.NewRow
                    drNetwork("NetworkID") = iNetwork
                    drNetwork("CommissionStatementID") = miCommissionStatementID
                    drNetwork("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    dtNetwork.Rows.Add(drNetwork)
                End If
            End If
        Next
        sSelectedNetworks = If(sSelectedNetworks.Length > 1, sSelectedNetworks.Substring(1), "0")
    End Sub

End Class
