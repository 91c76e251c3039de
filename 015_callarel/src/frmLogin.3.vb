' Part of the login form that prepares its fields on load and ends the application when the user
' closes it. Load reads machine-wide and per-user registry settings, which fill the profile, site
' and language choices and the cached account-lock values. If any lock value is missing, it waits
' for the service and fetches all three from the server, then caches them for later loads. Option
' Compare Text makes the string comparisons below case-insensitive.
Option Compare Text

Imports Microsoft.Win32
Imports Calritro.View.Common

Partial Public Class frmLogin
    Inherits frmBase

#Region "Declarations"

#End Region

#Region "Properties"
    ''' <summary>
    ''' Has no getter; it only stores the value in mnewpassword.
    ''' </summary>
    Public WriteOnly Property NewPassword() As String
        Set(ByVal value As String)
            mnewpassword = value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the mLogedIn field directly.
    ''' </summary>
    Public Property LoginSuccessful() As Boolean
        Get
            Return mLogedIn
        End Get
        Set(ByVal value As Boolean)
            mLogedIn = value
        End Set
    End Property
#End Region

#Region "Event Handlers"

    Private Sub frmLogin_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub

    Private Sub frmLogin_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
    End Sub


    Private Sub frmLogin_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a close reported as UserClosing ends the whole application; any other close reason
        ' leaves the application running.
        If e.CloseReason = CloseReason.UserClosing Then
            Application.Exit()
        End If
    End Sub

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim phRegKey As Microsoft.Win32.RegistryKey
            ' Opened read-only; if the key is absent, memory error logging is turned off.
            phRegKey = Registry.LocalMachine.OpenSubKey("Software\Salestar", False)
            If phRegKey Is Nothing Then
                cSession.bCreateMemoryErrorLogs = False
            Else

                ' A missing value yields False; a stored value CBool cannot convert throws and
                ' goes to the Catch block.
                Dim bCreateMemoryErrorLogs As Boolean = CBool(phRegKey.GetValue("creatememoryerrorlogs", False))
                cSession.bCreateMemoryErrorLogs = bCreateMemoryErrorLogs
                phRegKey.Close()
            End If

            ' The busy cursor is replaced at once, so the form ends up with the normal cursor.
            Me.Cursor = cSession.BusyMousePointer
            Me.Cursor = cSession.NormalMousePointer
            txtUserName.Focus()

            bFormLoad = True

            ' Each subkey here is one saved profile. The profile panel appears only with more than
            ' one, e.g. two subkeys show the combo, while one or none hide it.
            Dim loginKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\salestar\SalestarLogin", False)
            If (loginKey IsNot Nothing AndAlso _
                loginKey.SubKeyCount > 1) Then

                Dim subkeyname As String() = loginKey.GetSubKeyNames()
                cboProfile.Items.Clear()

                For Each value As String In subkeyname
                    cboProfile.Items.Add(value)
                Next
                cboProfile.Text = GetSetting("salestar", "Retail", "ProfileName", "")
                txtProfileName.Text = GetSetting("salestar", "Retail", "ProfileName", "")
                pnlProfile.Visible = True
            Else
                txtProfileName.Text = GetSetting("salestar", "Retail", "ProfileName", "")
                pnlProfile.Visible = False

            End If
            ' Closed after both branches, because either may run with the key open.
            If loginKey IsNot Nothing Then loginKey.Close()

            Dim phLastLoginSiteName As String = GetSetting("salestar", "Retail", "LastLoginSiteName", String.Empty)
            ' "-1" marks a site ID that was never saved.
            Dim phLastLoginSiteID As String = GetSetting("salestar", "Retail", "LastLoginSiteID", "-1")

            ' When both the last site name and ID were saved, the combo is bound to a one-row
            ' table instead of the full list. For example, name "North" and ID "12" give one row
            ' with SiteID 12. A missing value calls LoadData instead.
            If Not phLastLoginSiteName = String.Empty AndAlso Not phLastLoginSiteID = "-1" Then
                Dim dtSite As New DataTable
                dtSite.Columns.Add(New DataColumn("SiteName", GetType(String)))
                dtSite.Columns.Add(New DataColumn("SiteID", GetType(Integer)))


                Dim drSite As DataRow

                drSite = dtSite.NewRow
                drSite.BeginEdit()
                drSite("SiteName") = phLastLoginSiteName
                ' The string ID is converted into the Integer column; a non-numeric value throws
                ' into the Catch block.
                drSite("SiteID") = phLastLoginSiteID
                drSite.EndEdit()
                dtSite.Rows.Add(drSite)

                cboSite.DisplayMember = "SiteName"
                cboSite.ValueMember = "SiteID"
                cboSite.DataSource = dtSite.DefaultView
            Else
                'Load the sites that are configured in OWS.
                LoadData()
            End If

            ' The stored text must be convertible by CBool, such as "True" or "False", or the
            ' Catch block runs.
            Dim bTranslation As Boolean = CBool(GetSetting("salestar", "Retail", "bUseLanguageTranslation", "False"))

            pnlLanguage.Visible = bTranslation

            If bTranslation Then

                Dim phLastLoginLanguageName As String = GetSetting("salestar", "Retail", "LastLoginLanguageName", String.Empty)
                Dim phLastLoginLanguageID As String = GetSetting("salestar", "Retail", "LastLoginLanguageID", "-1")

                ' Uses the same one-row shortcut as the site combo, with the last saved language.
                If Not phLastLoginLanguageName = String.Empty AndAlso Not phLastLoginLanguageID = "-1" Then
                    Dim dtLanguage As New DataTable
                    dtLanguage.Columns.Add(New DataColumn("Name", GetType(String)))
                    dtLanguage.Columns.Add(New DataColumn("LanguageID", GetType(Integer)))


                    Dim drLanguage As DataRow

                    drLanguage = dtLanguage.NewRow
                    drLanguage.BeginEdit()
                    drLanguage("Name") = phLastLoginLanguageName
                    drLanguage("LanguageID") = phLastLoginLanguageID
                    drLanguage.EndEdit()
                    dtLanguage.Rows.Add(drLanguage)

                    cmbLanguage.DisplayMember = "Name"
                    cmbLanguage.ValueMember = "LanguageID"
                    cmbLanguage.DataSource = dtLanguage.DefaultView
                Else
                    LoadLanguageData()
                End If

            End If

            Dim noAttemptsBeforeLock As String = GetSetting("salestar", "Retail", "NoAttemptsBeforeLock", "-1")
            Dim informUserAccountLocksTo As String = GetSetting("salestar", "Retail", "InformUserAccountLocksTo", "-1")
            Dim adminIDSetting As String = GetSetting("salestar", "Retail", "AdminID", "-1")

            ' If any one of the three cached lock values is missing, all three are refetched
            ' together.
            If noAttemptsBeforeLock = "-1" Or informUserAccountLocksTo = "-1" Or adminIDSetting = "-1" Then
                'Open the connection only when the OWS is initialized,
                'because when this condition is triggered, the connection to the server will be established
                'and the system may hang
                HoldTillOWSInitialized()
                ' If the wait ends without initialization, nothing is fetched and the three fields
                ' keep their current values.
                If isOWSInitializedLogin = True Then
                    dsSettings = Common.oWS.GetSystemSettingsOnLogin(Me.txtDealerCode.Text.Trim)
                    If Not dsSettings Is Nothing AndAlso dsSettings.Tables.Count > 0 Then
                        If dsSettings.Tables(0).Rows.Count > 0 Then

                            ' Only the first row of the first table is read; caching the values
                            ' lets the next load skip the server call.
                            mMaxInvalidTerms = CInt(dsSettings.Tables(0).Rows(0)("NoAttemptsBeforeLock"))
                            mRecieversGroupID = CInt(dsSettings.Tables(0).Rows(0)("InformUserAccountLocksTo"))
                            AdminId = CInt(dsSettings.Tables(0).Rows(0)("AdminID"))

                            SaveSetting("salestar", "Retail", "NoAttemptsBeforeLock", CStr(mMaxInvalidTerms))
                            SaveSetting("salestar", "Retail", "InformUserAccountLocksTo", CStr(mRecieversGroupID))
                            SaveSetting("salestar", "Retail", "AdminID", CStr(AdminId))
                        End If
                    End If
                End If
            Else
                ' Cached values go through CInt; non-numeric text throws into the Catch block.
                mMaxInvalidTerms = CInt(noAttemptsBeforeLock)
                mRecieversGroupID = CInt(informUserAccountLocksTo)
                AdminId = CInt(adminIDSetting)
            End If

        Catch ex As Exception
            ' Any failure skips the remaining load steps, restores the normal cursor and shows the
            ' info panel.
            Me.Cursor = cSession.NormalMousePointer
            pnlInfo.Visible = True
        End Try
    End Sub

#End Region

End Class
