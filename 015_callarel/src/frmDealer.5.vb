' Builds the dealer form's web service credentials from the session, exposes its settings as
' properties, opens a search window on the comment box and offers to save changes on closing. Each
' of the two authentication objects is created from cSession's dealer code, user name and password
' the first time it is read, then reused. The other properties read and write plain backing
' fields. On closing, the save prompt appears only when the owner form is not the cause, the user
' right check passes and data has changed; failed validation keeps the form open. Option Compare
' Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports System
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.Office.Interop
Imports System.Web
Imports System.Net.Mail
Imports Calritro.View.Common
Imports callarel.cConst
Imports callarel.cSelection
Imports System.Data.SqlTypes

Partial Public Class frmDealer
    Inherits frmBase

    ''Added 03/10/2008
    ''END 03/10/2008

    ''Added 15/10/2008
    Private Property AuthWsPriceBookAPI() As wsPriceBookAPI.Authentication
        Get
            ' Lazy creation means the credentials are copied from cSession once; later changes to
            ' the session are not seen until the setter replaces or clears this object.
            If auth_wsPriceBookAPI Is Nothing Then
                auth_wsPriceBookAPI = New wsPriceBookAPI.Authentication
                auth_wsPriceBookAPI.DealerCode = cSession.DealerCode
                auth_wsPriceBookAPI.UserName = cSession.UserName
                auth_wsPriceBookAPI.Password = cSession.Password
            End If
            Return auth_wsPriceBookAPI
        End Get
        Set(ByVal value As wsPriceBookAPI.Authentication)
            ' Setting Nothing makes the next read rebuild the object from the current session
            ' values.
            auth_wsPriceBookAPI = value
        End Set
    End Property
    Private Property AuthWsUtility() As wsUtilityAPI.Authentication
        Get
            ' Same lazy pattern as AuthWsPriceBookAPI, kept as a separate object for the utility
            ' service.
            If auth_wsUtility Is Nothing Then
                auth_wsUtility = New wsUtilityAPI.Authentication
                auth_wsUtility.DealerCode = cSession.DealerCode
                auth_wsUtility.UserName = cSession.UserName
                auth_wsUtility.Password = cSession.Password
            End If
            Return auth_wsUtility
        End Get
        Set(ByVal value As wsUtilityAPI.Authentication)
            auth_wsUtility = value
        End Set
    End Property
    Public Property Note() As String
        Set(ByVal value As String)
            sNote = value
        End Set
        Get
            Return sNote
        End Get
    End Property

    Public Property DealerID() As Integer
        Set(ByVal value As Integer)
            miDealerID = value
        End Set
        Get
            Return miDealerID
        End Get
    End Property
    ''' <summary>
    ''' Write-only: callers can set the address but this class gives no way to read it back through
    ''' the property.
    ''' </summary>
    Public WriteOnly Property EmailAdd() As String
        Set(ByVal value As String)
            sEmail = value
        End Set
    End Property
    Public WriteOnly Property EmailAddCC() As String()
        Set(ByVal value As String())
            sEmailCC = value
        End Set
    End Property
    Public WriteOnly Property Subject() As String
        Set(ByVal value As String)
            ssubject = value
        End Set
    End Property
    Public WriteOnly Property Message() As String
        Set(ByVal value As String)
            sMsg = value
        End Set
    End Property
    Public Property Onstop() As Boolean
        Set(ByVal value As Boolean)
            mbOnstop = value
        End Set
        Get
            Return mbOnstop
        End Get
    End Property

    Public Property AddressRow() As DataRow
        Set(ByVal value As DataRow)
            mdrAddress = value
        End Set
        Get
            Return mdrAddress
        End Get
    End Property
    Public Property ContactDataset() As DataSet
        Set(ByVal value As DataSet)
            mds = value
        End Set
        Get
            Return mds
        End Get
    End Property
    Public WriteOnly Property FocusTab() As Integer
        Set(ByVal value As Integer)
            miFocusTab = value
        End Set
    End Property
    Public Property CheckCreditTerms() As Boolean
        Set(ByVal value As Boolean)
            bCheckCreditTerms = value
        End Set
        Get
            Return bCheckCreditTerms
        End Get
    End Property

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Try
            ' The search form gets txtComment itself, so it works on the live text box; Show is
            ' modeless, so this form stays usable while it is open.
            Dim frm As New frmSearchTest(txtComment)
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtComment_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtComment.KeyDown
        Try
            ' Ctrl+F gives the same search window as the Find button.
            If e.Control = True AndAlso e.KeyCode = Keys.F Then
                Dim frm As New frmSearchTest(txtComment)
                frm.CalritroOwner = Me
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmDealer_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        Try
            ' Any error from the collection call is ignored, so closing is never blocked here.
            mCommon.CallGarbageCollector()

        Catch ex As Exception

        End Try
    End Sub
    Private Sub frmDealer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        Try

            ' When the owner form is closing, this form closes with no save prompt.
            If e.CloseReason <> CloseReason.FormOwnerClosing Then
                Dim bAllowed As Boolean = False
                ' The prompt depends only on the return value of the right check; if it fails, the
                ' form closes and unsaved changes are lost without asking.
                If mCommon.CheckUserRight(128, bAllowed, False) = True Then
                    If CheckChangedData() Then
                        Dim DR As DialogResult
                        DR = mCommon.MsgBox("Do you want to save the changes?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect")
                        ' Answering No leaves e.Cancel unset, so the form closes and the changes
                        ' are discarded.
                        If DR = System.Windows.Forms.DialogResult.No Then
                            Exit Sub
                        Else
                            Dim sErrorMsg As String = Nothing
                            ' Validation runs first so btnSave_Click is reached only with data
                            ' that passes; the save handler gets Nothing for sender and e, so it
                            ' must not rely on them.
                            If InputValidation(sErrorMsg) Then
                                btnSave_Click(Nothing, Nothing)
                            Else
                                mCommon.MsgBox(sErrorMsg, MsgBoxStyle.Information, "calritro connect")
                                ' Cancelling keeps the form open so the user can correct the
                                ' fields shown in the message.
                                e.Cancel = True
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' An exception shows its message but does not set e.Cancel, so the form still closes.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
