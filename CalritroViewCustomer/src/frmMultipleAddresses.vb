Imports Calritro.View.Common

''' <summary>
''' Lets the user pick one of the addresses a network credit check answered for the customer. The
''' callers read Address after the dialog and use its AddressKey at once, so an address is always
''' chosen: the one selected when the dialog closes, the first by default.
''' </summary>
Public Class frmMultipleAddresses

    Private mlstAddress As New List(Of wsNetworkIntegration.Address)

    Public WriteOnly Property ListAddress() As List(Of wsNetworkIntegration.Address)
        Set(ByVal value As List(Of wsNetworkIntegration.Address))
            mlstAddress = If(value, New List(Of wsNetworkIntegration.Address))
        End Set
    End Property

    ''' <summary>The chosen address.</summary>
    Public ReadOnly Property Address() As wsNetworkIntegration.Address
        Get
            If lstAddresses.SelectedIndex >= 0 AndAlso lstAddresses.SelectedIndex < mlstAddress.Count Then Return mlstAddress(lstAddresses.SelectedIndex)
            If mlstAddress.Count > 0 Then Return mlstAddress(0)
            Return Nothing
        End Get
    End Property

    ''' <summary>One line per address, its non-empty parts joined by commas.</summary>
    Private Shared Function AddressText(ByVal oAddress As wsNetworkIntegration.Address) As String
        Dim parts As String() = {oAddress.HouseName, oAddress.AddressLine1, oAddress.AddressLine2, oAddress.AddressLine3, oAddress.AddressLine4, oAddress.AddressLine5, oAddress.City, oAddress.State, oAddress.PostCode}
        Return String.Join(", ", parts.Where(Function(s) Not String.IsNullOrEmpty(s)).ToArray())
    End Function

    Private Sub frmMultipleAddresses_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lstAddresses.Items.Clear()
        For Each oAddress As wsNetworkIntegration.Address In mlstAddress
            lstAddresses.Items.Add(If(oAddress Is Nothing, "", AddressText(oAddress)))
        Next
        If lstAddresses.Items.Count > 0 Then lstAddresses.SelectedIndex = 0
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub lstAddresses_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAddresses.DoubleClick
        If lstAddresses.SelectedIndex >= 0 Then btnSelect.PerformClick()
    End Sub

End Class
