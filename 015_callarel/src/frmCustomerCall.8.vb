' Handles a customer call screen: it opens the linked customer or lead record, gets an email
' composed for the chosen contact, saves that email as a communication history entry, and sets the
' icons in the call history grid. The handlers all read shared form state: iCustomerLeadID and
' tProspectType choose between customer and lead data, and tCustomerType chooses between personal
' and corporate paths. SendEmail and SaveCommunicationHistory must run in that order. SendEmail
' fills strEmailSender, strEmailSubject, strEmailMessage and bIsEmailHTML, and
' SaveCommunicationHistory writes them into the history row. Option Compare Text makes string
' comparisons here case-insensitive, so the ".wav" check in SetGridImage also matches ".WAV".
Option Compare Text
Imports System.Data.SqlClient
Imports Salestar.Common
Imports Calritro.View.Common.Common
Imports Calritro.View.Common

Partial Public Class frmCustomerCall
    Inherits callarel.frmBase

#Region "Declarations"


#End Region
    Public Enum ProspectStatus As Short
        None = 0
        NotCalled = 1
        FollowUp = 2
        NumberAddressDead = 3
        NotInterested = 4
        Sold = 5
        VoiceMail = 6
        Other = 7
    End Enum

    ''' <summary>
    ''' The type of the record behind iCustomerLeadID, held in tProspectType; every lookup below
    ''' branches on Customer versus Lead.
    ''' </summary>
    Public Enum ProspectType As Short
        None = 0
        Customer = 1
        Lead = 2
    End Enum

    Public Enum CustomerType As Short
        None = 0
        Personal = 1
        Corporate = 2
        Sub_Dealer = 3
        Distributor = 4
        Agent = 5
        Dealer = 6
    End Enum

    ''' <summary>
    ''' InBound is 2, the same value SetGridImage tests in the CallTypeID column.
    ''' </summary>
    Public Enum CallType As Short

        OutBound = 1
        InBound = 2
    End Enum
    Public Enum CustomerFieldValidationLevel As Short

        NonConnection = 1
        ConnectionPrePay = 2
        ConnectionNewContact = 3
    End Enum


    ''' <summary>
    ''' Does nothing unless iCustomerLeadID is positive. Each path checks the user's right first and
    ''' shows a message and stops if it is missing.
    ''' </summary>
    Private Sub txtProspect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProspect.Click
        Dim bCanExecute As Boolean
        Dim dtData As DataTable
        Dim drData As DataRow
        Try

            bCanExecute = True
            If iCustomerLeadID > 0 Then

                If tProspectType = ProspectType.Customer Then
                    If Not (frmUserRightsValidate.VerifyUserRight(21, 2, cSession.LogedInEmployeeID)) Then
                        MsgBox("You are not authorized to view personal customer.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End If
                    ' The record is fetched by ID and dealer code, and only its first row is used.
                    ' With no rows, or a customer type other than Personal or Corporate, nothing
                    ' opens.
                    dtData = oWS.CustomerListForSale(iCustomerLeadID, cSession.DealerCode).Tables("tblCustomerSearch")
                    If Not dtData Is Nothing AndAlso dtData.Rows.Count > 0 Then
                        drData = dtData.Rows(0)
                        If tCustomerType = CustomerType.Personal Then
                            Dim frmCustomer As New frmCustomer
                            frmCustomer.CustomerID = iCustomerLeadID
                            frmCustomer.SalestarOwner = Me
                            frmCustomer.CustomerDataRow = drData
                            frmCustomer.StartPosition = FormStartPosition.CenterParent
                            frmCustomer.ShowDialog()
                            ' The form is disposed once its modal dialog closes, because
                            ' ShowDialog does not dispose it.
                            frmCustomer.Dispose()


                        ElseIf tCustomerType = CustomerType.Corporate Then
                            ' Corporate customers need a second right, checked only after the
                            ' record has been fetched.
                            If Not frmUserRightsValidate.VerifyUserRight(209, 2, cSession.LogedInEmployeeID) Then
                                MsgBox("You are not authorized to view corporate customer.", MsgBoxStyle.Information, "salestar connect")
                                Exit Sub
                            End If

                            OpenB2BCustomerFromWebApplication(iCustomerLeadID, Me)
                            Exit Sub


                        End If

                    End If

                ElseIf tProspectType = ProspectType.Lead Then
                    If Not (frmUserRightsValidate.VerifyUserRight(232, 2, cSession.LogedInEmployeeID)) Then
                        MsgBox("You are not authorized to view lead.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End If
                    ' The lead form takes arrays, so the single lead ID and its reference go in as
                    ' one-element arrays. It opens modeless, with this form's own SalestarOwner as
                    ' owner rather than Me.
                    Dim frmLead As New frmLeads
                    With frmLead
                        .LeadID = New Integer() {iCustomerLeadID}
                        .LeadReferences = New String() {lblReference.Text.Trim}
                    End With
                    frmLead.SalestarOwner = SalestarOwner
                    frmLead.Show()

                End If

            End If

        Catch ex As Exception

            ' Any error from the rights checks, the lookups or the opened forms ends up in this
            ' message box.
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub lnkMoreConnections_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMoreConnections.LinkClicked
        tcAllocation.SelectTab(tpOpportunities)
    End Sub
    ''' <summary>
    ''' Returns True only when the user confirms the email dialog with Yes. Every other path,
    ''' including a missing contact or address, returns False.
    ''' </summary>
    Private Function SendEmail() As Boolean
        Dim bStatus As Boolean = False

        Try

            ' A DBNull selection becomes 0, which leads to the "please select a contact" message
            ' below.
            Dim iContactID As Integer = IIf(IsDBNull(cmbContact.SelectedValue), 0, cmbContact.SelectedValue)


            If iContactID > 0 Then

                Dim dsContactCommunication As DataSet
                dsContactCommunication = Nothing
                ' If tProspectType is None, the dataset stays Nothing and the function returns
                ' False without a message.
                If tProspectType = ProspectType.Customer Then


                    dsContactCommunication = oWS.ContactCommunicationSelect("tblContactCommunication", iContactID, cSession.DealerCode)
                ElseIf tProspectType = ProspectType.Lead Then
                    dsContactCommunication = oWS.LeadContactCommunicationList(iContactID, cSession.DealerCode)
                End If
                ' If the lookup yields no table or no rows, no message is shown and False is
                ' returned.
                If Not dsContactCommunication Is Nothing AndAlso Not dsContactCommunication.Tables.Count <= 0 AndAlso Not dsContactCommunication.Tables(0) Is Nothing AndAlso dsContactCommunication.Tables(0).Rows.Count > 0 Then

                    Dim iCommunicationTypeID As Integer

                    ' Any other customer type leaves iCommunicationTypeID at 0, so the filter
                    ' looks for CommunicationTypeId=0.
                    If tCustomerType = CustomerType.Personal OrElse tCustomerType = CustomerType.None Then
                        iCommunicationTypeID = 3
                    ElseIf tCustomerType = CustomerType.Corporate Then
                        iCommunicationTypeID = 9

                    End If
                    Dim drs As DataRow()
                    drs = Nothing
                    If tProspectType = ProspectType.Customer Then
                        drs = dsContactCommunication.Tables(0).Select("CommunicationTypeId=" & iCommunicationTypeID)
                    ElseIf tProspectType = ProspectType.Lead Then
                        ' For leads, rows with bPreferenceService equal to 1 are left out. A null
                        ' flag counts as 0, so those rows stay in.
                        drs = dsContactCommunication.Tables(0).Select("CommunicationTypeId=" & iCommunicationTypeID & " AND ISNUll(bPreferenceService,0) <> 1")
                    End If
                    If Not drs Is Nothing AndAlso drs.Length > 0 Then
                        Dim strEmailAddress As String = IIf(IsDBNull(drs(0)("CommunicationData")), String.Empty, drs(0)("CommunicationData"))

                        If Not String.IsNullOrEmpty(strEmailAddress) Then
                            ' The reply-to address comes from the Email column of the first row of
                            ' the session's employee data.
                            Dim strEmployeeEmail As String = CType(cSession.EmployeeData.Tables(0).Rows(0).Item("Email"), String)
                            Dim frmEmail As New frmSendEmail
                            frmEmail.ToAddress = strEmailAddress
                            frmEmail.ReplyTo = IIf(String.IsNullOrEmpty(strEmployeeEmail), String.Empty, strEmployeeEmail)
                            frmEmail.StartPosition = FormStartPosition.CenterScreen
                            frmEmail.ShowDialog()
                            ' Only a Yes result copies the dialog's values into the shared email
                            ' fields that SaveCommunicationHistory later writes.
                            If frmEmail.DialogResult = Windows.Forms.DialogResult.Yes Then
                                strEmailSender = frmEmail.From
                                strEmailSubject = frmEmail.Subject
                                strEmailMessage = frmEmail.MailMessage
                                bIsEmailHTML = frmEmail.IsBodyHtml
                                bStatus = True
                            End If
                            frmEmail.Dispose()
                        Else
                            MsgBox("E-mail address not found for the selected contact", MsgBoxStyle.Exclamation, "salestar connect")
                            Exit Function
                        End If
                    Else
                        MsgBox("E-mail address not found for the selected contact", MsgBoxStyle.Exclamation, "salestar connect")
                        Exit Function

                    End If

                End If

            Else
                MsgBox("please select a contact", MsgBoxStyle.Exclamation, "salestar connect")
                Exit Function
            End If

        Catch ex As Exception
            bStatus = False
            ' Errors go to the caller with bStatus left False.
            Throw ex
        End Try
        Return bStatus
    End Function

    Private Sub SaveCommunicationHistory()
        Try
            ' These placeholder dates and the -1 IDs serve only to get the table layout. Clone
            ' keeps the schema of the returned dataset but none of its rows.
            Dim dtCurrentDateTimeBeginningOfTime As DateTime = CDate("01/01/1800")
            Dim dtEndOfTime As DateTime = CDate("01/01/1800")

            mdsCustomerCommuHistory = oWS.CustomerCommunocationHistoryList(-1, -1, -1, 0, 0, dtCurrentDateTimeBeginningOfTime, dtEndOfTime, "", 0, cSession.DealerCode, cSession.LogedInEmployeeID).Clone

            If Not mdsCustomerCommuHistory Is Nothing AndAlso mdsCustomerCommuHistory.Tables.Count > 0 AndAlso Not mdsCustomerCommuHistory.Tables("tblCustomerCommunicationHistory") Is Nothing Then

                Dim drCustomerCommunicationHistory As DataRow
                ' The new row is the only row in the cloned table, so GetChanges below sends just
                ' this one added row.
                drCustomerCommunicationHistory = mdsCustomerCommuHistory.Tables("tblCustomerCommunicationHistory").NewRow
                With drCustomerCommunicationHistory
                    .BeginEdit()

                    If tProspectType = ProspectType.Customer Then
                        .Item("CustomerID") = iCustomerLeadID

                    ElseIf tProspectType = ProspectType.Lead Then
                        .Item("LeadID") = iCustomerLeadID

                    End If


                    ' The campaign prospect list row is taken from the first row whose CampaignID
                    ' matches the selected campaign. If none matches, CampaignProspectListID is
                    ' left unset.
                    If Not cboCampaignCode.SelectedValue Is Nothing AndAlso cboCampaignCode.SelectedValue > 0 AndAlso Not dtCampaignProspectList Is Nothing Then
                        Dim drs As DataRow()
                        drs = dtCampaignProspectList.Select("CampaignID=" & CInt(cboCampaignCode.SelectedValue), Nothing, DataViewRowState.CurrentRows)
                        If drs.Length > 0 Then
                            .Item("CampaignProspectListID") = drs(0)("CampaignProspectListID")
                        End If

                    End If
                    ' Load data
                    .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    ' These values are the ones SendEmail stored when its dialog returned Yes.
                    .Item("Name") = strEmailSubject
                    .Item("Note") = txtNotes.Text
                    .Item("SenderAddress") = strEmailSender

                    If bIsEmailHTML Then
                        .Item("CommunicationMediaTypeID") = 2 ' HTML mail
                    Else
                        .Item("CommunicationMediaTypeID") = 1 ' TEXT mail
                    End If

                    .Item("ContactID") = IIf(IsDBNull(cmbContact.SelectedValue), 0, cmbContact.SelectedValue)

                    Dim drsActivity As DataRow()
                    ' The activity type is looked up by the name 'Email' on each save. If no row
                    ' matches, ActivityTypeID is left unset.
                    drsActivity = oWS.ActivityTypeList(0, cSession.DealerCode).Tables("tblActivityType").Select("Name='Email'")
                    If Not drsActivity Is Nothing AndAlso drsActivity.Length > 0 Then
                        .Item("ActivityTypeID") = IIf(Common.IsNullOrEmpty(drsActivity(0)("ActivityTypeID")), DBNull.Value, drsActivity(0)("ActivityTypeID"))
                    End If

                    .Item("PhoneNo") = cmbPhoneNumber.Text.Trim
                    ' An empty call result selection is stored as 0.
                    .Item("CallResultID") = IIf(Common.IsNullOrEmpty(cmbCallResult.SelectedValue), 0, cmbCallResult.SelectedValue)
                    mdsCustomerCommuHistory.Tables("tblCustomerCommunicationHistory").Rows.Add(drCustomerCommunicationHistory)
                    .EndEdit()
                End With
                Dim iStatus = oWS.SaveCommunicationHistory(mdsCustomerCommuHistory.GetChanges, cSession.DealerCode)
                ' The email fields are cleared only when the save returns a positive status, so
                ' after a failed save they keep their values.
                If iStatus > 0 Then
                    ClearEmailRelatedVariables()
                End If
            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Resets the four email fields that SendEmail sets and SaveCommunicationHistory writes.
    ''' </summary>
    Private Sub ClearEmailRelatedVariables()
        Try

            strEmailSubject = String.Empty
            strEmailSender = String.Empty
            strEmailMessage = String.Empty
            bIsEmailHTML = False
        Catch ex As Exception
            Throw ex

        End Try

    End Sub
    ''' <summary>
    ''' Picks each row's icon from CommunicationMediaTypeID, with CallTypeID as fallback, and sets
    ''' Tag to a name for the chosen image. For example, a value of 2 gives the email icon, and 6
    ''' with CallTypeID 2 and BPlayButton 0 gives inBound.
    ''' </summary>
    Private Sub SetGridImage()
        Try
            Dim dgvrData As DataGridViewRow
            For Each dgvrData In dgvCallHistory.Rows
                Dim dgvImg As DataGridViewImageCell
                dgvImg = dgvrData.Cells("img")

                ' The ".wav" text test comes first, so OrElse skips the CInt calls for that value.
                ' Any other non-numeric value makes CInt throw, and the loop stops at that row
                ' with the message below.
                If CStr(dgvrData.Cells("CommunicationMediaTypeID").Value) = ".wav" OrElse CInt(dgvrData.Cells("CommunicationMediaTypeID").Value) = 4 OrElse CInt(dgvrData.Cells("CommunicationMediaTypeID").Value) = 5 Then
                    dgvImg.Value = wav
                    dgvImg.Tag = "wav"
                ElseIf CInt(dgvrData.Cells("CommunicationMediaTypeID").Value) = 3 Then

                    dgvImg.Value = word
                    dgvImg.Tag = "word"
                ElseIf CInt(dgvrData.Cells("CommunicationMediaTypeID").Value) = 1 Or CInt(dgvrData.Cells("CommunicationMediaTypeID").Value) = 2 Then

                    dgvImg.Value = email
                    dgvImg.Tag = "email"
                ElseIf CInt(dgvrData.Cells("CallTypeID").Value) = 2 Then
                    ' Inbound calls with a positive BPlayButton get the wav icon; the rest get the
                    ' inbound icon.
                    If CInt(dgvrData.Cells("BPlayButton").Value) > 0 Then
                        dgvImg.Value = wav
                        dgvImg.Tag = "wav"
                    Else
                        dgvImg.Value = inBound
                        dgvImg.Tag = "inBound"
                    End If
                Else
                    dgvImg.Value = noFile
                    dgvImg.Tag = "noFile"
                End If


            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

End Class
