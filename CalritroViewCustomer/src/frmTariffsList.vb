Imports Calritro.View.Common
Imports Calritro.View.Common.wsNetworkIntegration

''' <summary>
''' Lists the price plans a network offered for the connection, with their monthly cost including
''' VAT at GenaricVatRate (per cent), and hands the chosen plan back as SelectedPricePlan (a row with
''' Code, Description, MonthlyCost, ConnectionFee).
''' </summary>
Public Class frmTariffsList

    Private mlstPricePlan As New List(Of PricePlan)
    Private mdtPricePlan As DataTable
    Private mdrSelected As DataRow

    Public WriteOnly Property ListPricePlan() As List(Of PricePlan)
        Set(ByVal value As List(Of PricePlan))
            mlstPricePlan = If(value, New List(Of PricePlan))
        End Set
    End Property

    Public Property GenaricVatRate As Decimal

    ''' <summary>Set by the EE connection wizard, whose plans carry their code in PricePlanCode
    ''' when Code is empty.</summary>
    Public Property IsFromEEConnectionWiz As Boolean

    Public ReadOnly Property SelectedPricePlan() As DataRow
        Get
            Return mdrSelected
        End Get
    End Property

    Private Sub frmTariffsList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdtPricePlan = New DataTable("tblPricePlan")
        mdtPricePlan.Columns.Add("Code", GetType(String))
        mdtPricePlan.Columns.Add("Description", GetType(String))
        mdtPricePlan.Columns.Add("MonthlyCost", GetType(Decimal))
        mdtPricePlan.Columns.Add("ConnectionFee", GetType(Decimal))
        For Each oPlan As PricePlan In mlstPricePlan
            Dim sCode As String = If(IsFromEEConnectionWiz AndAlso String.IsNullOrEmpty(oPlan.Code), oPlan.PricePlanCode, oPlan.Code)
            mdtPricePlan.Rows.Add(sCode, oPlan.Description, Math.Round(oPlan.RecurringCost * (100 + GenaricVatRate) / 100, 2), oPlan.ConnectionFee)
        Next
        dgvTariffs.DataSource = mdtPricePlan
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        If dgvTariffs.CurrentRow Is Nothing Then
            MessageBox.Show("Please select a tariff.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        mdrSelected = CType(dgvTariffs.CurrentRow.DataBoundItem, DataRowView).Row
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub dgvTariffs_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvTariffs.CellDoubleClick
        If e.RowIndex >= 0 Then btnSelect.PerformClick()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
