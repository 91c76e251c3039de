' Partial class of the marketing-campaign form: nested enums give integer codes for form mode,
' campaign status, allocation settings, channels, media types and tab pages, and the handlers
' below work on the form's email-allocation controls. The unallocated-prospects link copies
' prospect IDs from dsCampaignProspectList into a new table for a modal frmProspect. The
' select-all checkbox writes bSelect on dtCallListAllocationDetails and then refreshes buttons
' through SetButtonEnableEmail. The authentication button round-trips the form's stored mail
' settings through frmEmailAccountAuthentication. Option Compare Text makes the string tests here,
' such as the "0" check and the empty server test, case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports Calritro.View.Common
Imports BarTender
Imports Guifreaks.NavigationBar

Partial Public Class frmMarketingCampaign
    Inherits frmBase

#Region " Nested Classes "


    ''' <summary>
    ''' NewCopy and NewBlank count on from Display, so Copy is 2 and AddNew is 3; each alias shares
    ''' its value, and converting 2 back to a name cannot tell NewCopy from Copy.
    ''' </summary>
    Enum Mode As Int16
        Display = 1
        NewCopy
        NewBlank
        AddNew = NewBlank
        Copy = NewCopy
        Edit = 4
    End Enum 'Mode

    Enum CampaignStatus As Int16
        Pending = 1
        Active
        Stopped
        Finished
    End Enum

    Enum AllocationCategory As Int16
        None = 0
        BasicAllocation = 1
        AdvancedAllocation = 2
        AdvancedAllAllocation = 3
    End Enum

    ''' <summary>
    ''' ToPerson and ToPosition reuse 0 and 1, so a stored 1 means Users, AllocateToUser and
    ''' ToPosition alike.
    ''' </summary>
    Enum AllocationOption As Int16
        None = 0
        Users = 1
        Groups = 2
        Sites = 3
        AllocateToNone = None
        AllocateToUser = Users
        AllocateToGroup = Groups
        AllocateToSite = Sites
        ToPerson = None
        ToPosition = Users
    End Enum

    ''' <summary>
    ''' Members are declared out of numeric order: AllocateToSpecific is 2 and
    ''' AllocateToOriginatingSite is 3, and each Basic/Advanced alias carries its target's value.
    ''' </summary>
    Enum AllocationType As Int16
        NoAllocation = 0
        AllocateToPool = 1
        AllocateToOriginatingSite = 3
        AllocateToSpecific = 2
        AllocateToAccountManager = 4
        BasicAllocationToPool = AllocateToPool
        BasicAllocationToOriginalSite = AllocateToOriginatingSite
        AdvancedAllocation = AllocateToSpecific
        BasicAllocationToAccountManager = AllocateToAccountManager
    End Enum

    Enum CampaignChannel As Int16
        Allocate = 1
        MailMerge = 2
        Email = 3
        SMS = 4
        Other = 5
        ''' <summary>
        ''' Call_Direct is an alias for Allocate, value 1.
        ''' </summary>
        Call_Direct = Allocate
    End Enum

    Enum CommunicationMediaType As Int16
        None = 0
        Text = 1
        Email = 2
        ''' <summary>
        ''' HTML shares value 2 with Email.
        ''' </summary>
        HTML = Email
    End Enum

    Enum TabPages As Int16
        Campaign = 1
        ProspectList = 2
        Allocation = 3
        MailMerge = 4
        AllocationEmail = 5
        Email = 6
        SMS = 7
    End Enum

#End Region

#Region "variable declaration"


#End Region

#Region "Event Handler"

    Private Sub lnkUnAllocatedProspectsEmail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkUnAllocatedProspectsEmail.Click
        Try
            Cursor = Cursors.WaitCursor
            Dim dtTempCampaignProspectListEmail As New DataTable
            Dim drTemp2 As DataRow
            If Not dsCampaignProspectList Is Nothing AndAlso Not dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing Then

                ' Clone copies only the schema, so the new table starts empty with the same
                ' columns.
                dtTempCampaignProspectListEmail = dsCampaignProspectList.Tables("tblCampaignProspectList").Clone()

                ' IsNull(...,0)=0 picks rows whose CallListAllocationDetailID is null or 0; with
                ' values null, 0 and 7, the first two match. CurrentRows leaves out deleted rows.
                Dim drTemp() As DataRow = dsCampaignProspectList.Tables("tblCampaignProspectList").Select("IsNull(CallListAllocationDetailID,0) =0", Nothing, DataViewRowState.CurrentRows)
                If drTemp.Length > 0 Then
                    For Each dr5 As DataRow In drTemp
                        ' Only CampaignProspectListID is filled; every other column of the new row
                        ' keeps its default.
                        drTemp2 = dtTempCampaignProspectListEmail.NewRow

                        drTemp2("CampaignProspectListID") = dr5("CampaignProspectListID")

                        dtTempCampaignProspectListEmail.Rows.Add(drTemp2)
                    Next dr5

                    ' The wait cursor is cleared before the modal dialog opens; if nothing
                    ' matched, no dialog appears and Finally clears it.
                    Cursor = Cursors.Default
                    Dim f As New frmProspect(iCampaignID, True, txtCampaignName.Text.Trim)
                    f.dtCampaignProspectList = dtTempCampaignProspectListEmail
                    f.SalestarOwner = Me
                    f.StartPosition = FormStartPosition.CenterScreen
                    f.ShowDialog()
                    f.Dispose()
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub chkSelectAllAllocationsEmail_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSelectAllAllocationsEmail.CheckedChanged
        Try
            ' An empty filter with CurrentRows returns every non-deleted row; the handler stops if
            ' there are none.
            If dtCallListAllocationDetails Is Nothing OrElse dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows).Length = 0 Then Return
            For Each drRow As DataRow In dtCallListAllocationDetails.Select("", Nothing, DataViewRowState.CurrentRows)
                drRow("bSelect") = chkSelectAllAllocationsEmail.Checked
            Next drRow
            ' Buttons are refreshed after every row has been updated.
            Call SetButtonEnableEmail()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' An empty handler stops the grid from showing its default data-error dialog.
    ''' </summary>
    Private Sub dgvAllocationOptions_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvAllocationOptions.DataError
        'inhibit errors
    End Sub

    ''' <summary>
    ''' Same as dgvAllocationOptions: data errors are swallowed silently.
    ''' </summary>
    Private Sub dgvAllocationOptionsEmail_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvAllocationOptionsEmail.DataError


        'inhibit errors
    End Sub

    Private Sub dgvSendingEmails_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvSendingEmails.CellBeginEdit
        ' Row -1 is the header; column 0 is never cancelled here.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex > 0 Then
            ' Editing is cancelled when EmployeeID is Nothing, DBNull, or "0" after trimming, so "
            ' 0 " also blocks the row.
            If IsNothing(dgvSendingEmails.Rows(e.RowIndex).Cells("EmployeeID").Value) OrElse dgvSendingEmails.Rows(e.RowIndex).Cells("EmployeeID").Value Is DBNull.Value OrElse dgvSendingEmails.Rows(e.RowIndex).Cells("EmployeeID").Value.ToString.Trim = "0" Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub btnEmailAccountAuthentication_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmailAccountAuthentication.Click
        Try
            Dim bCheckUserRight As Boolean = False
            ' If CheckUserRight for right 1179 returns False, VerifyUserRight gets a chance to
            ' grant it; failing that, the handler exits before any dialog opens.
            If mCommon.CheckUserRight(1179, bCheckUserRight, False) = False Then
                If Not frmUserRightsValidate.VerifyUserRight(1179, UserRightsCheckType.cReadOnly, cSession.LogedInEmployeeID, True) Then Exit Sub
                Dim f As New frmEmailAccountAuthentication
                f.SalestarOwner = Me
                f.StartPosition = FormStartPosition.CenterParent

                ' VB treats a Nothing string as equal to "", so unset settings take the Else path
                ' and only the username is prefilled.
                If strOutgoingServer <> "" Then
                    f.UserName = strUserName
                    f.PassWord = strPassWord
                    f.OutgoingServer = strOutgoingServer
                    f.Domain = strDomain
                    f.Port = intPort
                    f.SSL = boolSSL
                    f.BlankPassword = boolBlankPassword
                    f.BBCEmail = strBBCEmail
                Else
                    f.UserName = txtEmailFrom.Text.Trim
                End If

                f.ShowDialog()
                ' On OK the dialog's values overwrite every stored setting and txtEmailFrom. On
                ' any other result only the flag is cleared; the stored strings stay for the next
                ' opening.
                If f.DialogResult = Windows.Forms.DialogResult.OK Then
                    bUseEmailAccountAuthenticationSettings = True

                    txtEmailFrom.Text = f.UserName

                    strUserName = f.UserName
                    strPassWord = f.PassWord
                    strOutgoingServer = f.OutgoingServer
                    strDomain = f.Domain
                    intPort = f.Port

                    boolSSL = f.SSL
                    boolBlankPassword = f.BlankPassword
                    strBBCEmail = f.BBCEmail
                Else
                    bUseEmailAccountAuthenticationSettings = False
                End If
                f.Dispose()
            Else
                ' Reached when CheckUserRight returns True; the dialog round-trip matches the one
                ' above.
                Dim f As New frmEmailAccountAuthentication
                f.SalestarOwner = Me
                f.StartPosition = FormStartPosition.CenterParent

                If strOutgoingServer <> "" Then
                    f.UserName = strUserName
                    f.PassWord = strPassWord
                    f.OutgoingServer = strOutgoingServer
                    f.Domain = strDomain
                    f.Port = intPort
                    f.SSL = boolSSL
                    f.BlankPassword = boolBlankPassword
                    f.BBCEmail = strBBCEmail
                Else
                    f.UserName = txtEmailFrom.Text.Trim
                End If

                f.ShowDialog()
                If f.DialogResult = Windows.Forms.DialogResult.OK Then
                    bUseEmailAccountAuthenticationSettings = True
                    txtEmailFrom.Text = f.UserName
                    strUserName = f.UserName
                    strPassWord = f.PassWord
                    strOutgoingServer = f.OutgoingServer
                    strDomain = f.Domain
                    intPort = f.Port


                    boolSSL = f.SSL
                    boolBlankPassword = f.BlankPassword
                    strBBCEmail = f.BBCEmail
                Else
                    bUseEmailAccountAuthenticationSettings = False
                End If
                f.Dispose()
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            ' Resets the cursor, although this handler never sets the wait cursor.
            Cursor = Cursors.Default
        End Try
    End Sub
#End Region

    
End Class
