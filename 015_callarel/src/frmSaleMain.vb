' Toolbar handlers that each open a new sale-entry form without blocking and, in most cases, hand
' it this form's SalestarOwner. The deals button first reads the logged-in employee's record to
' choose between the internal and external call-centre channel.
Option Compare Text

Imports Calritro.View.Common

Public Class frmSaleMain

    Private Sub tsbRetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbRetail.Click
        Dim frm As New frmSale
        frm.SalestarOwner = Me.SalestarOwner
        frm.Show()
    End Sub

    Private Sub tsbDitribution_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDitribution.Click
        Dim frm As New frmSaleDistribution
        frm.SalestarOwner = Me.SalestarOwner
        frm.Show()
    End Sub

    Private Sub tsbReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbReturn.Click
        ' Opens the distribution form in return mode by setting bSaleReturn; unlike the other
        ' handlers, no SalestarOwner is assigned.
        Dim frm As New frmSaleDistribution(True, -1)
        frm.bSaleReturn = True
        frm.Show()
    End Sub
    Private Sub tsbB2B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbB2B.Click
        Dim frm As New frmSaleB2B()
        frm.SalestarOwner = Me.SalestarOwner
        frm.Show()
    End Sub

    Private Sub tsbCallCentre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbCallCentre.Click
        Dim frm As New frmSaleCallCentre()
        frm.SalestarOwner = Me.SalestarOwner
        frm.Show()
    End Sub
    Private Sub tsbDeal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDeal.Click
        Dim iSaleChannel As mCommon.SaleOrderChannel
        ' Takes the first employee row matching the logged-in ID; if no row matches, indexing (0)
        ' throws.
        Dim drEmployee As DataRow = cSession.EmployeeData.Tables("tblEmployee").Select("EmployeeID =" & cSession.LogedInEmployeeID)(0)
        ' A null flag counts as 0, so employees without the flag get CallCentre; any nonzero value
        ' selects ExternalCallCentre.
        If IIf(IsDBNull(drEmployee.Item("bExternalCallCenter")), 0, drEmployee.Item("bExternalCallCenter")) = 0 Then
            iSaleChannel = mCommon.SaleOrderChannel.CallCentre

        Else
            iSaleChannel = mCommon.SaleOrderChannel.ExternalCallCentre
        End If
        Dim frm As New frmDealsandMatrix(iSaleChannel, 0)
        frm.SalestarOwner = Me.SalestarOwner
        frm.Show()
    End Sub
    Private Sub tsbExternalCallCentre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbExternalCallCentre.Click
        Dim frm As New frmSaleExternalCallCentre()
        frm.SalestarOwner = Me.SalestarOwner
        frm.Show()
    End Sub

End Class
