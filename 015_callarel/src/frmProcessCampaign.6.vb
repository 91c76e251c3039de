' Defines the status, type, validation-level and call-direction codes this form uses as Short
' values, and handles three controls. The company link opens the current customer or lead, with
' separate user-right checks and its own path for personal customers, corporate customers and
' leads. The decision-maker checkbox filters the contact combo box. The connections link switches
' to the opportunities tab. The link handler reads iCustomerLeadID, tProspectType and
' tCustomerType, so they must be set before it is clicked.
Option Explicit On
Imports System.Windows.Forms
Imports Calritro.View.Common

Partial Public Class frmProcessCampaign
    Inherits frmBase

    ''' <summary>
    ''' Aliases share values with earlier members, so NoStatus and None are both 0, Live is 1,
    ''' CallBack is 2 and CloseWon is 5. No member uses 8 to 10. ProposalRequested is 11, and
    ''' DoLater through SaleLost follow as 12 to 14.
    ''' </summary>
    Enum ProspectStatus As Short
        None
        NotCalled
        FollowUp
        NumberAddressDead
        NotInterested
        Sold
        VoiceMail
        Other
        ProposalRequested = 11
        NoStatus = None
        Live = NotCalled
        CallBack = FollowUp
        NoProspect = NumberAddressDead
        NoInterest = NotInterested
        CloseWon = Sold
        DoLater = 12
        missing_info = 13
        SaleLost = 14
    End Enum

    Enum ProspectType As Short
        None
        Customer
        Lead
    End Enum

    Enum CustomerFieldValidationLevel As Short
        NonConnection = 1
        ConnectionPrePay = 2
        ConnectionNewContact = 3
    End Enum

    Enum CallType As Short
        OutBound = 1
        InBound = 2

    End Enum

    Enum CustomerType As Short
        None
        Personal
        Corporate
        Sub_Dealer
        Distributor
        Agent
        Dealer

    End Enum


    Private Sub lnkCompany_Click(sender As System.Object, e As System.EventArgs) Handles lnkCompany.Click
        Try

            Dim bShow As Boolean = True

            ' An id of zero or less does nothing. A prospect type other than Customer or Lead also
            ' does nothing.
            If iCustomerLeadID > 0 Then
                If tProspectType = ProspectType.Customer Then

                    ' This check applies to every customer, so corporate customers must also pass
                    ' the second check further down.
                    If Not Calritro.View.Common.frmUserRightsValidate.VerifyUserRight(21, 2, Calritro.View.Common.cSession.LogedInEmployeeID, False) Then
                        mCommon.MsgBox("You are not authorized to view personal customer.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End If

                    Dim dtCustomerList As DataTable = Calritro.View.Common.Common.oWS.CustomerListForSale(iCustomerLeadID, Calritro.View.Common.cSession.DealerCode).Tables("tblCustomerSearch")

                    ' Opening either kind of customer needs at least one row from the service.
                    ' Only the first row is used.
                    If Not dtCustomerList Is Nothing AndAlso dtCustomerList.Rows.Count > 0 Then

                        Dim drCustomerRow As DataRow = dtCustomerList.Rows(0)
                        If tCustomerType = CustomerType.Personal Then
                            Dim f As New frmCustomer
                            f.CustomerID = iCustomerLeadID
                            f.SalestarOwner = Me
                            f.CustomerDataRow = drCustomerRow
                            f.StartPosition = FormStartPosition.CenterParent
                            ' Modal, so the form is disposed only after the user closes it.
                            ' Customer types other than Personal or Corporate open nothing.
                            f.ShowDialog()
                            f.Dispose()
                        ElseIf tCustomerType = CustomerType.Corporate Then

                            If Not Calritro.View.Common.frmUserRightsValidate.VerifyUserRight(209, 2, Calritro.View.Common.cSession.LogedInEmployeeID, False) Then
                                mCommon.MsgBox("You are not authorized to view corporate customer.", MsgBoxStyle.Information, "salestar connect")
                                Exit Sub
                            End If
                            mCommon.OpenB2BCustomerFromWebApplication(iCustomerLeadID, Me)

                        End If
                    End If


                ElseIf tProspectType = ProspectType.Lead Then

                    If Not Calritro.View.Common.frmUserRightsValidate.VerifyUserRight(232, 2, Calritro.View.Common.cSession.LogedInEmployeeID, False) Then
                        mCommon.MsgBox("You are not authorized to view lead.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End If

                    Dim frmLead As New frmLeads
                    frmLead.LeadID = New Integer() {iCustomerLeadID}
                    frmLead.LeadReferences = New String() {lblReference.Text.Trim}
                    ' Unlike the customer form, the lead form gets this form's own SalestarOwner
                    ' rather than Me. It is shown modeless and is not disposed here.
                    frmLead.SalestarOwner = Me.SalestarOwner
                    frmLead.Show()

                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub chkDecisionMakersContactsOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDecisionMakersContactsOnly.CheckedChanged
        Try

            If Not dtContactDistinct Is Nothing Then

                Dim dvContactDistinct As DataView = dtContactDistinct.DefaultView()
                ' The filter is cleared before it is rebuilt, so unchecking the box shows all
                ' contacts. DefaultView is the table's single default view, so anything else bound
                ' to it sees the same filter.
                dvContactDistinct.RowFilter = ""

                If chkDecisionMakersContactsOnly.Checked Then
                    ' Keeps a contact if either flag is 1. For example, a primary contact who is
                    ' not a decision maker still appears.
                    dvContactDistinct.RowFilter &= " (bDicisionMaker = 1  OR bPrimaryContact = 1) "
                End If

                With Me.cmbContact
                    .DisplayMember = "CustomerDisplayName"
                    .ValueMember = "ContactID"
                    ' The combo box is rebound on each change, so its selection follows the newly
                    ' filtered view.
                    .DataSource = dvContactDistinct
                End With
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub lnkMoreConnections_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMoreConnections.LinkClicked

        tcAllocation.SelectTab(tpOpportunities)

    End Sub
End Class
