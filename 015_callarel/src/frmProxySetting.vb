' Lets the user pick either the system's default proxy and credentials or a manually entered proxy
' server, port and login. The choice is stored in the per-user VB program settings under
' "calritro"/"Connection" and applied by setting oWS.Proxy. Loading fills the controls from those
' settings. Saving validates the manual fields, stores them, builds the WebProxy and closes the
' form only if nothing throws.
Option Compare Text
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports Calritro.View.Common
Public Class frmProxySetting

    ''' <summary>
    ''' Checks only that server and port are non-blank after trimming. The first empty one gets a
    ''' warning and focus, and port format is not checked here.
    ''' </summary>
    Private Function bIsValidate() As Boolean
        Try
            If chkUseDefault.Checked = True Then
                Exit Try
            End If
            If txtHTTP.Text.Trim.Length = 0 Then
                MessageBox.Show("Please enter the server address.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtHTTP.Focus()
                bIsValidate = False
                Exit Try
            End If
            If ntxtPort.Text.Trim.Length = 0 Then
                MessageBox.Show("Please enter the port.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ntxtPort.Focus()
                bIsValidate = False
                Exit Try
            End If
            bIsValidate = True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Function SaveConnectionSettings() As Boolean
        Try
            Dim networkAuthentication As NetworkCredential = New NetworkCredential
            Dim proxy As WebProxy = New WebProxy
            If (chkUseDefault.Checked = True) Then
                SaveSetting("calritro", "Connection", "IsDefaultCredentials", "True")
                networkAuthentication = CType(CredentialCache.DefaultCredentials, NetworkCredential)
                proxy = WebProxy.GetDefaultProxy
            Else
                SaveSetting("calritro", "Connection", "IsDefaultCredentials", "False")
                SaveSetting("calritro", "Connection", "netProxyServer", txtHTTP.Text.Trim)
                SaveSetting("calritro", "Connection", "netProxyPort", ntxtPort.Text.Trim)
                SaveSetting("calritro", "Connection", "netDomainNnme", txtDomain.Text.Trim)
                SaveSetting("calritro", "Connection", "netUserName", txtUserName.Text.Trim)
                ' The trimmed password is UTF-8 encoded, encrypted with DPAPI for the current
                ' Windows user and saved as Base64, so only that user can read it back through
                ' UnprotectPassword.
                SaveSetting("calritro", "Connection", "netPassword", Convert.ToBase64String(ProtectedData.Protect(Encoding.UTF8.GetBytes(txtPassword.Text.Trim), Nothing, DataProtectionScope.CurrentUser)))
                networkAuthentication = New NetworkCredential(txtUserName.Text.Trim, txtPassword.Text.Trim, txtDomain.Text.Trim)
                ' This runs after the values are stored, so a non-numeric port such as "80a" is
                ' already saved when CInt throws here. btnSave_Click then shows the error and
                ' keeps the form open.
                proxy = New WebProxy(txtHTTP.Text.Trim, CInt(ntxtPort.Text.Trim))
            End If
            ' Both branches meet here, so the chosen credentials are attached to whichever proxy
            ' was built before it replaces oWS.Proxy.
            proxy.Credentials = networkAuthentication
            oWS.Proxy = proxy
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ' The password is kept protected for this user (DPAPI); one saved before in plain text is read as it is.
    Private Function UnprotectPassword(ByVal sSaved As String) As String
        Try
            ' This reverses the Base64 and DPAPI steps of SaveConnectionSettings. Text that is not
            ' Base64 or cannot be decrypted for this user lands in the catch.
            Return Encoding.UTF8.GetString(ProtectedData.Unprotect(Convert.FromBase64String(sSaved), Nothing, DataProtectionScope.CurrentUser))
        Catch ex As Exception
            Return sSaved
        End Try
    End Function
    Private Function SetControlStatus(ByVal bEnabled As Boolean) As Boolean
        txtHTTP.Enabled = bEnabled
        ntxtPort.Enabled = bEnabled
        txtHTTP.Enabled = bEnabled
        txtDomain.Enabled = bEnabled
        txtUserName.Enabled = bEnabled
        txtPassword.Enabled = bEnabled
    End Function
    Private Function LoadConnectionSettings() As Boolean
        Try
            ' Option Compare Text makes this comparison ignore case, so a stored "true" also ticks
            ' the box. A missing key defaults to "True", so a first run uses default credentials.
            ' Changing Checked raises chkUseDefault_CheckedChanged, which enables or disables the
            ' manual fields.
            chkUseDefault.Checked = GetSetting("calritro", "Connection", "IsDefaultCredentials", "True") = "True"
            txtUserName.Text = GetSetting("calritro", "Connection", "netUserName", "")
            txtPassword.Text = UnprotectPassword(GetSetting("calritro", "Connection", "netPassword", ""))
            txtDomain.Text = GetSetting("calritro", "Connection", "netDomainNnme", "")
            txtHTTP.Text = GetSetting("calritro", "Connection", "netProxyServer", "")
            ntxtPort.Text = GetSetting("calritro", "Connection", "netProxyPort", "")
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            'Only If validated
            If chkUseDefault.Checked <> True Then
                If Not bIsValidate() Then
                    Exit Sub
                End If
            End If
            SaveConnectionSettings()
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub frmProxySetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadConnectionSettings()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkUseDefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseDefault.CheckedChanged
        Try
            ' The manual fields can be edited only while default credentials are off.
            If chkUseDefault.Checked Then
                SetControlStatus(False)
            Else
                SetControlStatus(True)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
