Imports Calritro.View.Common

''' <summary>
''' Upgrade eligibility: the user finds a customer (btnCustomerSearch, which the program's own form
''' overrides with its customer search), sees the customer's active connections and ticks those
''' to upgrade. OK hands the ticked connections on in ConnectionsTobeMade, one row each with the
''' columns the sale's connection wizard reads (PhoneNumber, VendorTransactionID, MainTariffID,
''' NetworkId, ServiceProviderID).
''' </summary>
Public Class frmCustomerUpgradeCheckEligibilityStatus

    Private mdrCustomer As DataRow
    Private mdtConnections As DataTable
    Private mdtConnectionsTobeMade As DataTable

    ''' <summary>The name of the main window that opened the check.</summary>
    Public Property frmMainName As String

    Public Property CustomerDataRow() As DataRow
        Get
            Return mdrCustomer
        End Get
        Set(ByVal value As DataRow)
            mdrCustomer = value
        End Set
    End Property

    ''' <summary>The connections ticked for upgrade, once the dialog closes with OK.</summary>
    Public ReadOnly Property ConnectionsTobeMade() As DataTable
        Get
            Return mdtConnectionsTobeMade
        End Get
    End Property

    ''' <summary>Lists the active connections of the customer in CustomerDataRow.</summary>
    Public Sub CustomerConnectionSelect()
        dgvConnections.DataSource = Nothing
        mdtConnections = Nothing
        If mdrCustomer Is Nothing Then Exit Sub
        Dim ds As DataSet = Common.oWS.CustomerConnectionSelect(CInt(mdrCustomer("CustomerID")), True, False, False, False, "", "", False, cSession.DealerCode)
        If ds Is Nothing OrElse ds.Tables.Count = 0 Then Exit Sub
        mdtConnections = ds.Tables(0).Copy()
        For Each sColumn As String In {"PhoneNumber", "VendorTransactionID", "MainTariffID", "NetworkId", "ServiceProviderID"}
            If Not mdtConnections.Columns.Contains(sColumn) Then mdtConnections.Columns.Add(sColumn)
        Next
        If Not mdtConnections.Columns.Contains("bSelect") Then mdtConnections.Columns.Add("bSelect", GetType(Boolean)).SetOrdinal(0)
        For Each dr As DataRow In mdtConnections.Rows
            dr("bSelect") = False
        Next
        dgvConnections.DataSource = mdtConnections
        For Each oColumn As DataGridViewColumn In dgvConnections.Columns
            oColumn.ReadOnly = oColumn.DataPropertyName <> "bSelect"
        Next
    End Sub

    Protected Overridable Sub btnCustomerSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCustomerSearch.Click
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        dgvConnections.EndEdit()
        If mdtConnections IsNot Nothing Then BindingContext(mdtConnections).EndCurrentEdit()
        Dim drSelected As DataRow() = If(mdtConnections Is Nothing, New DataRow() {}, mdtConnections.Select("bSelect = True"))
        If drSelected.Length = 0 Then
            MessageBox.Show("Please select the connections to upgrade.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        mdtConnectionsTobeMade = mdtConnections.Clone()
        For Each dr As DataRow In drSelected
            mdtConnectionsTobeMade.ImportRow(dr)
        Next
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
