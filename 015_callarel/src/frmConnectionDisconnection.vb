' Records a claw back and termination of a connection. The caller sets the connection ID and
' activation date before showing the form. On load, clawback reasons are fetched from the web
' service and bound to the combo box. Disconnect checks the chosen date against the activation
' date, sends the disconnection to the service, flags the owning customer form to refresh, and
' closes with DialogResult.Yes.
Option Compare Text

Imports Calritro.View.Common

Public Class frmConnectionDisconnection

    Private mdsLookUp As DataSet
    ''' <summary>
    ''' Set only through the write-only property; if the caller never sets it, 0 is sent to the
    ''' service.
    ''' </summary>
    Private iConnectionID As Integer

    WriteOnly Property ConnectionID() As Integer
        Set(ByVal value As Integer)
            Me.iConnectionID = value
        End Set
    End Property

    ''' <summary>
    ''' If never set, this stays Date.MinValue, so the date check in btnDisconnect_Click never
    ''' blocks.
    ''' </summary>
    Private dtActivatedDate As Date
    WriteOnly Property ActivatedDate() As Date
        Set(ByVal value As Date)
            Me.dtActivatedDate = value
        End Set
    End Property

    Private Function LoadLookUps() As Boolean
        Try
            Dim drLookUp As DataRow
            Me.mdsLookUp = New DataSet
            ' The service result replaces the empty DataSet created on the line above.
            Me.mdsLookUp = Common.oWS.ClawbackReasonList(0, cSession.DealerCode)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function BindLooUps() As Boolean
        Try
            With Me.cmbClawbackReason
                .DisplayMember = "ClawbackReason"
                .ValueMember = "ClawbackReasonID"
                ' The table name must match the one the service returns, or the combo box is left
                ' unbound.
                .DataSource = Me.mdsLookUp.Tables("tblClawbackReason")
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub frmConnectionDisconnection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = "calritro connect - " & mCommon.TranslateText("claw back & terminate", "")
            LoadLookUps()
            ' If LoadLookUps throws, binding is skipped and the error is shown in a message box.
            BindLooUps()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisconnect.Click
        Try
            Dim blnResult As Boolean
            ' With no reason selected, SelectedValue is Nothing and CInt turns it into 0.
            Dim iReason As Integer = CInt(Me.cmbClawbackReason.SelectedValue)
            Dim strComment As String = Me.txtClawbackComment.Text.Trim
            Dim dtDisconnectDate As Date = Me.dtpDisconnectdate.Value
            ' Only the date parts are compared, so an activation at 10:00 and a disconnection at
            ' 08:00 on the same day is accepted.
            If dtDisconnectDate.Date < dtActivatedDate.Date Then
                MessageBox.Show("Disconnection date should not be prior to connected date", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            blnResult = Common.oWS.ConnectionDisconnect(True, Me.iConnectionID, dtDisconnectDate, iReason, strComment, cSession.LogedInEmployeeID, Now, cSession.DealerCode)
            If Not blnResult Then
                ' None keeps the modal form open so the user can retry.
                Me.DialogResult = Windows.Forms.DialogResult.None
                mCommon.MsgBox("Claw back could not be recorded", MsgBoxStyle.Critical, "calritro connect")
                Exit Sub
            End If
            ' Option Compare Text makes these name checks case-insensitive.
            If CalritroOwner.Name = "frmCustomer" Then
                DirectCast(CalritroOwner, frmCustomer).RefreshConnectionDetail = True
            ElseIf CalritroOwner.Name = "frmCustomerB2B" Then
                DirectCast(CalritroOwner, frmCustomerB2B).RefreshConnectionDetail = True
            End If
            Me.DialogResult = Windows.Forms.DialogResult.Yes
            Me.Close()
        Catch ex As Exception
            Me.DialogResult = Windows.Forms.DialogResult.None
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
End Class
