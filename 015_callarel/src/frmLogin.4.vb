' Runs the OK-button login: it checks the local block flag and the chosen site, calls the web
' service login, unpacks the returned compressed payload into dsInitData, and spreads its tables
' into form datasets and cSession. It then applies the employee's password policy, stores the site
' and language choices in the registry, checks the site licence, installs the SOAP credentials,
' hides the form and hands the payload to Main. The smaller members work on a message dataset:
' AssignMasterData adds a lock-notice message and recipient row, and UpdateData posts pending
' changes and merges the reply back. LoadMessageData authenticates with the Administrator row of
' dsEmployee, so it depends on dsEmployee already being filled, as the login handler does. With
' Option Compare Text, plain string comparisons in this file, such as the language ID check,
' ignore case.
Option Compare Text
Imports callarel.mCommon
Imports System.Web.Services.Protocols
Imports System.IO.Packaging
Imports System.Data.SqlClient
Imports Calritro.View.Common
Imports System.Security.Cryptography
Imports System.ServiceProcess
Imports System.Threading
Imports callarel.frmBaseTrans

Partial Public Class frmLogin
    Inherits callarel.frmBase


    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        Try
            ' An empty registry value gives False; otherwise the stored text is converted to
            ' Boolean on assignment. IIf evaluates both branches, so the setting is read twice.
            cSession.bMsgBoxOptions = IIf(IsNullOrEmpty(GetSetting("salestar", "Retail", "bMessageBoxOptions", "")) = True, False, GetSetting("salestar", "Retail", "bMessageBoxOptions", ""))
            ' bIsBlocked is a field that outlives this click. Once the service has set it, every
            ' later click stops here and jumps to Finish, which still resets the session counters.
            If bIsBlocked = True Then
                MsgBox("User account has been locked." & vbCrLf & "Please contact your administrator.", MsgBoxStyle.Information, "salestar connect")
                GoTo Finish
            End If

            Dim vLogedInEmployeeID As Integer = 0
            Dim vUserProfileID As Integer = 0
            Dim vLogedInSiteID As Integer = -1
            Dim viLogedInLanguageID As Integer = -1
            Dim vMachineName As String
            Dim vlocalIPAddress As String
            Dim vMacAddress As String
            Dim dsTemp As New DataSet
            vMachineName = GetMachineName()
            vlocalIPAddress = GetLocalIPAddress(vMachineName)
            vMacAddress = GetMACAddress()

            ' The wait cursor is set before the early Exit Sub checks; the Finally block restores
            ' it on every exit path, including exceptions.
            Me.Cursor = Cursors.WaitCursor
            ' SelectedValue is converted to Integer here; when nothing is selected it becomes 0,
            ' which the check below rejects.
            vLogedInSiteID = cboSite.SelectedValue
            viLogedInLanguageID = cmbLanguage.SelectedValue

            If vLogedInSiteID < 1 Then
                MsgBox("Please select the site to login", MsgBoxStyle.OkOnly, "salestar connect")
                Exit Sub
            End If

            ' The active-site check only runs when a site list was loaded earlier; with no list,
            ' any positive site ID passes through to the service.
            If Not dsSite Is Nothing AndAlso dsSite.Tables.Count > 0 Then
                Dim drSite As DataRow() = dsSite.Tables("tblSite").Select("SiteID=" & vLogedInSiteID & " and bIsActive=1")
                If drSite.Length <= 0 Then
                    MsgBox("Please select an active site to login.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
            End If

            ' If the service proxy never reports itself initialized, the login call is skipped,
            ' vLogged stays Nothing, and the user sees the generic login-information message.
            HoldTillOWSInitialized()
            Dim vLogged As Byte()
            Dim vLogedIn As Boolean
            Dim vExpiryPeriod As Integer
            If isOWSInitializedLogin Then
                ' The password is trimmed and encoded before sending. The handler reads
                ' vLogedInEmployeeID, bIsBlocked, vExpiryPeriod and vUserProfileID afterwards, so
                ' the call is expected to return them through these arguments.
                vLogged = oWS.EmployeeLoginWithLocking(txtUserName.Text.Trim(), EncodePassword(txtPassword.Text.Trim()), vLogedInEmployeeID, 2, vMacAddress, vlocalIPAddress, vlocalIPAddress, vLogedInSiteID, bIsBlocked, cSession.DealerCode, vExpiryPeriod, vUserProfileID)
            End If
            If bIsBlocked = True Then
                MsgBox("User account has been locked." & vbCrLf & "Please contact your administrator.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            If vLogged Is Nothing Then
                ' An employee ID of -100 with no payload is the one case reported as the licence
                ' limit; every other failure gets the generic message.
                If vLogedInEmployeeID = -100 Then
                    MsgBox("Login denied. " & vbCrLf & "The maximum number of user licences allowed for this application has been exceeded.", MsgBoxStyle.OkOnly, "salestar connect")
                Else
                    MsgBox("Please check your login information.", MsgBoxStyle.OkOnly, "salestar connect")
                End If
                Exit Sub
            Else
                mLogedIn = vLogedIn
                ' The returned expiry period becomes the proxy timeout for all later service calls
                ' in this session.
                oWS.Timeout = vExpiryPeriod
            End If

            Dim iLen As Integer
            dsInitData = New DataSet
            dsInitData = DecompressDataSet(vLogged, iLen)

            Dim dsBasicSetting As New DataSet
            ' Copy is needed because a DataTable can belong to only one DataSet, and the original
            ' stays in dsInitData.
            dsBasicSetting.Tables.Add(dsInitData.Tables("tblSystemSetting").Copy)
            cSession.SystemSettings = dsBasicSetting

            dsSite = New DataSet
            dsLanguage = New DataSet
            dsWorkstation = New DataSet
            dsChannel = New DataSet
            dsExtSupplier = New DataSet
            dsIntgType = New DataSet
            dsNetwork = New DataSet
            dsLogedSite = New DataSet
            dsLogedLanguage = New DataSet

            ' Merge copies each payload table into its own dataset, so the form and session copies
            ' can change without touching dsInitData.
            dsSite.Merge(dsInitData.Tables("tblSite"))
            dsLanguage.Merge(dsInitData.Tables("tblLanguage"))
            dsWorkstation.Merge(dsInitData.Tables("tblWorkstation"))
            dsChannel.Merge(dsInitData.Tables("tblChannel"))
            dsExtSupplier.Merge(dsInitData.Tables("tblExternalSupplier"))
            dsIntgType.Merge(dsInitData.Tables("tblIntegrationtype"))
            dsNetwork.Merge(dsInitData.Tables("tblNetwork"))
            ' Merging the filtered rows leaves dsLogedSite and dsLogedLanguage each holding just
            ' the chosen row, in a table of the same name.
            dsLogedSite.Merge(dsSite.Tables("tblSite").Select("SiteID = " & vLogedInSiteID))
            dsLogedLanguage.Merge(dsLanguage.Tables("tblLanguage").Select("LanguageID = " & viLogedInLanguageID))

            cSession.SiteList = dsSite
            cSession.IntegrationTypes = dsIntgType
            cSession.ExternalSuppliers = dsExtSupplier
            cSession.NetworksList = dsNetwork
            cSession.LoggedInSite = dsLogedSite
            cSession.LoggedInLanguage = dsLogedLanguage

            FillWorkstation()

            Dim dsVersionDB As New DataSet
            dsVersionDB.Merge(dsInitData.Tables("tblVersionDB"))
            ' DBVersion is only assigned when the payload has a version row; otherwise cSession
            ' keeps its previous value.
            If Not dsVersionDB Is Nothing AndAlso dsVersionDB.Tables.Count > 0 Then
                If dsVersionDB.Tables(0).Rows.Count > 0 Then
                    cSession.DBVersion = dsVersionDB.Tables(0).Rows(0)("VersionNo")
                End If
            End If

            Dim dsChannelAll As New DataSet
            dsChannelAll.Merge(dsInitData.Tables("tblAllChannelList"))
            cSession.AllChannelList = dsChannelAll
            dsEmployee.Tables.Clear()
            dsEmployee.Tables.Add(dsInitData.Tables("tblEmployee").Copy)

            If Not dsEmployee Is Nothing AndAlso dsEmployee.Tables.Count > 0 Then
                ' Single quotes are doubled so the name is a valid filter literal, e.g. O'Neil
                ' becomes 'O''Neil'.
                dsTemp.Merge(dsEmployee.Tables("tblEmployee").Select("UserName='" & txtUserName.Text.Trim.Replace("'", "''") & "'"))
                If dsTemp.Tables("tblEmployee").Rows.Count > 0 Then


                End If
            End If

            LogedInEmployeeID = vLogedInEmployeeID
            cSession.LogedInEmployeeID = vLogedInEmployeeID
            cSession.ValidatedEmployeeID = vLogedInEmployeeID

            Dim drview() As DataRow = dsEmployee.Tables("tblEmployee").Select("EmployeeID=" & vLogedInEmployeeID)

            Dim currentDate As Date
            ' The password policy block only runs when the employee table carries the policy
            ' columns; without them, no expiry or forced-change prompt is shown.
            If CheckIfColumnNameExists("bPasswordSettoExpire", dsEmployee.Tables("tblEmployee")) Then
                Dim bPasswordSettoExpire As Boolean = IIf(IsDBNull(drview(0)("bPasswordSettoExpire")), False, drview(0)("bPasswordSettoExpire"))
                Dim expireDays As Integer = Val(drview(0)("PasswordExpiringDays") & "")
                Dim pwdExpiredDate As Date
                Dim bChangePasswordNextLogin As Boolean = IIf(IsDBNull(drview(0)("bChangePasswordNextLogin")), False, drview(0)("bChangePasswordNextLogin"))

                ' Missing dates fall back to 1/1/1900. currentDate comes from the payload's
                ' dbDate, so expiry is judged by the server date rather than the local clock.
                pwdExpiredDate = IIf(IsDBNull(drview(0)("PasswordCreatedDate")), #1/1/1900#, drview(0)("PasswordCreatedDate"))
                currentDate = IIf(IsDBNull(drview(0)("dbDate")), #1/1/1900#, drview(0)("dbDate"))
                ' The session credentials are set here before any change-password dialog opens;
                ' they are set again further down so a newly chosen password replaces these.
                cSession.UserName = txtUserName.Text.Trim()
                cSession.Password = EncodePassword(txtPassword.Text.Trim())


                If bPasswordSettoExpire AndAlso expireDays > 0 Then
                    Dim tExpirydate As Date = pwdExpiredDate.AddDays(expireDays)
                    ' The comparison is strict. With a 90-day period and a password created on day
                    ' 0, day 90 still passes and day 91 counts as expired.
                    If tExpirydate.Date < currentDate.Date Then

                        If MessageBox.Show("Password is expired. Do you want to change it now?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            Dim frmChInfopwd As New frmChangeUserPassword
                            frmChInfopwd.SalestarOwner = Me
                            frmChInfopwd.IsPasswordExpired = True
                            frmChInfopwd.StartPosition = FormStartPosition.CenterScreen
                            If frmChInfopwd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                ' mnewpassword replaces the typed password, so the session
                                ' credentials saved later use the new one.
                                txtPassword.Text = mnewpassword
                                ' Restarting the password age at today means the warning block
                                ' below measures from the new password. With a 90-day period, the
                                ' warning then stays silent.
                                pwdExpiredDate = currentDate.Date
                                frmChInfopwd.Dispose()
                            Else
                                ' Cancelling the dialog or declining the prompt clears both fields
                                ' and aborts the login; an expired password cannot be kept.
                                txtUserName.Text = ""
                                txtPassword.Text = ""
                                txtUserName.Select()
                                frmChInfopwd.Dispose()
                                Exit Sub
                            End If
                        Else
                            txtUserName.Text = ""
                            txtPassword.Text = ""
                            txtUserName.Select()
                            Exit Sub
                        End If
                    End If
                End If


                ' This check is separate from expiry, so a password flagged for change must be
                ' changed even if it has not expired.
                If bChangePasswordNextLogin Then
                    If MessageBox.Show("Password requires to be changed before login to the application. Do you want to change it now?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        Dim frmChInfopwd As New frmChangeUserPassword
                        frmChInfopwd.SalestarOwner = Me
                        frmChInfopwd.IsPasswordChangeNeeded = True
                        frmChInfopwd.StartPosition = FormStartPosition.CenterScreen
                        If frmChInfopwd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            txtPassword.Text = mnewpassword
                            frmChInfopwd.Dispose()
                        Else
                            txtUserName.Text = ""
                            txtPassword.Text = ""
                            txtUserName.Select()
                            frmChInfopwd.Dispose()
                            Exit Sub
                        End If
                    Else
                        txtUserName.Text = ""
                        txtPassword.Text = ""
                        txtUserName.Select()
                        Exit Sub
                    End If

                End If


                Dim passwordExpiryMsgDays As Integer = 7
                ' Setting row 1028, when present, overrides the default 7-day warning window.
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1028").Length > 0 Then passwordExpiryMsgDays = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1028")(0)("Value")
                If bPasswordSettoExpire AndAlso expireDays > 0 Then
                    Dim expirydate As Date = pwdExpiredDate.AddDays(expireDays)
                    Dim msgTriggerDate As Date = expirydate.AddDays(-passwordExpiryMsgDays)
                    ' Example: a 90-day period from day 0 gives expiry on day 90 and a trigger on
                    ' day 83. The prompt appears on days 84 to 90, and on day 84 remainingDays is
                    ' (90 - 84) + 1 = 7.
                    If msgTriggerDate.Date < currentDate.Date Then
                        Dim remainingDays As Integer
                        Dim tExpirydate As Date = pwdExpiredDate.AddDays(expireDays)
                        remainingDays = (tExpirydate.Date - currentDate.Date).Days + 1
                        ' Unlike the expired and forced-change prompts, declining or cancelling
                        ' here lets the login continue with the old password.
                        If MessageBox.Show("Your password will expire in " & remainingDays & " days. Do you want to change it now?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            Dim frmChInfopwd As New frmChangeUserPassword
                            frmChInfopwd.SalestarOwner = Me
                            frmChInfopwd.IsPasswordExpired = True
                            frmChInfopwd.StartPosition = FormStartPosition.CenterScreen
                            If frmChInfopwd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                txtPassword.Text = mnewpassword
                            End If
                        End If
                    End If
                End If
            End If


            LogedInSiteID = vLogedInSiteID
            If Not dsSite Is Nothing AndAlso dsSite.Tables.Count > 0 Then

                ' bStockTakeMandatory is True only when the tblSite column exists and the
                ' logged-in site's row has it set to 1; in every other case it is False.
                If Not dsSite.Tables("tblSite").Columns("bStockTakeMandatory") Is Nothing Then
                    Dim drSite As DataRow() = dsSite.Tables("tblSite").Select("SiteID=" & vLogedInSiteID & " and bStockTakeMandatory=1")
                    If (drSite.Length > 0) Then
                        Calritro.View.Common.cSession.bStockTakeMandatory = True
                    Else
                        Calritro.View.Common.cSession.bStockTakeMandatory = False
                    End If
                Else
                    Calritro.View.Common.cSession.bStockTakeMandatory = False
                End If
            End If
            ' These are set again so that any password changed in the dialogs above is the one
            ' stored in the session.
            cSession.UserName = txtUserName.Text.Trim()
            cSession.Password = EncodePassword(txtPassword.Text.Trim())
            cSession.LogedInSiteID = vLogedInSiteID
            cSession.LogedInSiteName = cboSite.Text
            ' The chosen site is saved for the next start; the site name is only stored when a
            ' value is selected.
            If cboSite.SelectedValue Is Nothing Then
                SaveSetting("salestar", "Retail", "LastLoginSiteID", 1)
            Else
                SaveSetting("salestar", "Retail", "LastLoginSiteID", cboSite.SelectedValue)
                SaveSetting("salestar", "Retail", "LastLoginSiteName", cboSite.Text)
            End If

            ' With no language selected, ID 1, English and culture "en" are both saved and applied
            ' to the session.
            If cmbLanguage.SelectedValue Is Nothing Then
                SaveSetting("salestar", "Retail", "LastLoginLanguageID", 1)
                SaveSetting("salestar", "Retail", "LastLoginLanguageName", "English")
                SaveSetting("salestar", "Retail", "LastLoginCultureCode", "en")
                cSession.LogedInLanguageID = 1
                cSession.LogedInLanguageName = "English"
                cSession.LogedInCultureCode = "en"
            Else
                Dim vLoginLanguageID As String = GetSetting("salestar", "Retail", "LastLoginLanguageID", "")
                ' The culture code is only looked up again when the selected language differs from
                ' the saved one. The lookup uses dsLanguage and falls back to "en" when no row
                ' matches.
                If vLoginLanguageID <> cmbLanguage.SelectedValue.ToString Then
                    Dim vCultureCode As Object = "en"
                    If Not dsLanguage Is Nothing AndAlso dsLanguage.Tables.Count > 0 AndAlso dsLanguage.Tables("tblLanguage").Rows.Count > 0 Then
                        Dim drCUltureCode As DataRow() = dsLanguage.Tables("tblLanguage").Select("LanguageID = " & cmbLanguage.SelectedValue)
                        If drCUltureCode.Length > 0 Then vCultureCode = drCUltureCode(0)("CultureCode")
                    End If
                    SaveSetting("salestar", "Retail", "LastLoginLanguageID", cmbLanguage.SelectedValue)
                    SaveSetting("salestar", "Retail", "LastLoginLanguageName", cmbLanguage.Text)
                    SaveSetting("salestar", "Retail", "LastLoginCultureCode", vCultureCode)
                    cSession.LogedInLanguageID = viLogedInLanguageID
                    cSession.LogedInLanguageName = cmbLanguage.Text
                    cSession.LogedInCultureCode = vCultureCode
                Else
                    cSession.LogedInLanguageID = viLogedInLanguageID
                    cSession.LogedInLanguageName = cmbLanguage.Text
                    ' When the language is unchanged, the culture code saved at the previous login
                    ' is reused without a lookup.
                    cSession.LogedInCultureCode = GetSetting("salestar", "Retail", "LastLoginCultureCode", "")
                End If
            End If

            ' An enabled download button while translation is in use means a newer translation
            ' package is pending; answering No aborts the login.
            If cSession.bUseLanguageTranslation AndAlso btnDownload.Enabled Then
                If DialogResult.No = MessageBox.Show("Are you sure, you want to continue without downloading the new version for language translation?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then
                    mLogedIn = False
                    Exit Sub
                End If
            End If
            SaveSetting("salestar", "Retail", "bUseLanguageTranslation", cSession.bUseLanguageTranslation)
            SaveProfile()


            LoadGlobalInformation(dsInitData)

            Dim siteLicenseExpiryDate As Date
            ' ValidLisenceNumber's answer decides whether login may go on, and the handler reads
            ' siteLicenseExpiryDate from its second argument afterwards.
            If ValidLisenceNumber(cSession.LogedInSiteID, siteLicenseExpiryDate) = False Then
                MsgBox("You don't have license for selected site, Please contact your administrator. ", MsgBoxStyle.Information, "salestar connect")
                mLogedIn = False
                Exit Sub
            End If
            If CheckIfColumnNameExists("LicensewarningMsgdays", cSession.CompanyData.Tables(0)) Then
                Dim LicensewarningMsgdays As Integer = IIf(IsDBNull(cSession.CompanyData.Tables(0).Rows(0)("LicensewarningMsgdays")), 30, cSession.CompanyData.Tables(0).Rows(0)("LicensewarningMsgdays"))
                ' DateDiff is negative while the licence is still valid. Example: expiry 20 days
                ' after currentDate gives -20, which is within the default 30, so the message says
                ' 20 days.
                Dim daysDiff As Integer = DateDiff(DateInterval.Day, siteLicenseExpiryDate.Date, currentDate.Date)
                If daysDiff < 0 AndAlso Math.Abs(daysDiff) <= LicensewarningMsgdays Then
                    MsgBox("Site license will be expired after " & Math.Abs(daysDiff) & " days.", MsgBoxStyle.Information, "salestar connect")
                End If
            End If

            ' The SOAP header is only installed after every check has passed, so later service
            ' calls carry the logged-in user's encoded credentials.
            oSoapHeader.UserName = cSession.UserName
            oSoapHeader.Password = cSession.Password
            Calritro.View.Common.Common.oWS.cSalestarAuthenticationValue = oSoapHeader
            mInvalidTerms = 0

            cSession.UserProfileID = vUserProfileID
            ' The login form is hidden rather than closed, and control passes to Main with the
            ' full payload.
            Me.Hide()
            Main(dsInitData)

' Finish is reached after Main returns and by the GoTo from the blocked check; the Exit Sub paths
' skip it, so the counters are not reset on those.
Finish:

            cSession.sNoOfInvoices = ""
            cSession.sNoOfCashBackVouche = ""
            cSession.sNoOfInsuranceApp = ""
            cSession.sNoOfConnection = ""
            cSession.sNoOfReciepts = ""
            cSession.sNoOfTopUpVoucher = ""
            cSession.bNoOfInvoices = False
            cSession.bNoOfCashBackVouche = False
            cSession.bNoOfInsuranceApp = False
            cSession.bNoOfConnection = False
            cSession.bNoOfReciepts = False
            cSession.bNoOfTopUpVoucher = False
            cSession.bEmailInvoice = False
        Catch ex As Exception
            ' Any exception in the handler is shown as a message box, and the Finally block then
            ' restores the cursor.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "salestar connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the first tblEmployeeLock row has CanLock equal to 1; appending ""
    ''' makes Val treat DBNull as 0. With no table or rows, or after an exception, the function ends
    ''' without a Return and yields False.
    ''' </summary>
    Private Function CanLock(ByVal UserNAme As String) As Boolean

        Try
            Dim dsObj As DataSet = oWS.EmployeeListLogin(UserNAme, cSession.DealerCode)

            If Not dsObj Is Nothing AndAlso Not dsObj.Tables("tblEmployeeLock") Is Nothing AndAlso dsObj.Tables("tblEmployeeLock").Rows.Count > 0 Then
                If Val(dsObj.Tables("tblEmployeeLock").Rows(0)("CanLock") & "") = 1 Then
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function


    ''' <summary>
    ''' Only adds the lock-notice rows to ds in memory; nothing reaches the server until UpdateData
    ''' posts the changes.
    ''' </summary>
    Private Function SendMessage(ByRef ds As DataSet, ByVal SenderID As Integer, ByVal recieverID As Integer)
        Try
            AssignMasterData(ds, SenderID, recieverID)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    Public Function UpdateData(ByRef ds As DataSet)

        ' GetChanges returns Nothing when ds has no pending changes, and in that case no service
        ' call is made.
        Dim dsTemp As DataSet = ds.GetChanges
        If Not dsTemp Is Nothing Then
            Try
                'Updates the checked feedback and comments
                Dim dsUpdated As DataSet = oWS.MessageComposeUpdate(dsTemp, cSession.DealerCode)

                'Merge the data back to the original ds
                ds.Tables("tblMessage").Clear()
                ' tblMessage is cleared first so the rows returned by the server replace the local
                ' ones instead of sitting beside them. MissingSchemaAction.Ignore drops any
                ' returned table or column that ds does not already have.
                ds.Merge(dsUpdated, False, MissingSchemaAction.Ignore)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            End Try
        End If
    End Function



    Private Sub AssignMasterData(ByRef ds As DataSet, ByVal SenderID As Integer, ByVal recieverID As Integer)
        Try
            ' ds must already contain tblMessage and tblMessageRecipient with these columns, like
            ' the dataset loaded by LoadMessageData. Otherwise the exception is shown and no row
            ' is added.
            Dim drMessage As DataRow = ds.Tables("tblMessage").NewRow
            drMessage("CreatedEmployeeID") = SenderID
            drMessage("UpdatedEmployeeID") = SenderID
            drMessage("MessageHeader") = "User Account Locked - " + txtUserName.Text.Trim
            drMessage("MessageText") = "User account of " + txtUserName.Text.Trim + " was locked at logging due to security reasons."
            ' The notice expires five days after today's date on the local machine.
            drMessage("ExpiryDate") = Date.Today.AddDays(5)
            drMessage("SenderID") = SenderID
            drMessage("MessageTypeID") = 3
            ds.Tables("tblMessage").Rows.Add(drMessage)

            Dim drMessRecipient As DataRow = ds.Tables("tblMessageRecipient").NewRow
            drMessRecipient("UserID") = recieverID
            drMessRecipient("CreatedEmployeeID") = SenderID
            drMessRecipient("UpdatedEmployeeID") = SenderID
            drMessRecipient("bHasRead") = False
            ' The recipient row is added as a new row, so GetChanges in UpdateData picks it up
            ' together with the message row.
            ds.Tables("tblMessageRecipient").Rows.Add(drMessRecipient)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Function LoadMessageData() As DataSet


        Try
            Dim ds As DataSet

            Dim oSoap As New Calritro.View.Common.ws.cSalestarAuthentication
            Dim dsTemp As New DataSet

            Try
                ' The credentials come from the Administrator row of dsEmployee, so dsEmployee
                ' must already hold the employee table from login.
                dsTemp.Merge(dsEmployee.Tables("tblEmployee").Select("UserName='Administrator'"))
                If Not dsTemp Is Nothing AndAlso dsTemp.Tables.Count > 0 Then
                    ' If no Administrator row exists, no service call is made and the function
                    ' returns Nothing.
                    If dsTemp.Tables("tblEmployee").Rows.Count > 0 Then
                        oSoap.UserName = dsTemp.Tables("tblEmployee").Rows(0)("UserName")
                        oSoap.Password = dsTemp.Tables("tblEmployee").Rows(0)("Password")
                        ' This replaces the authentication header that the login handler installed
                        ' on the shared proxy, so later calls through oWS use these credentials.
                        oWS.cSalestarAuthenticationValue = oSoap
                        ds = oWS.MessageComposeSelect_Secure(0, cSession.DealerCode)
                        AddSelectColumn(ds.Tables("tblEmployee"))
                        AddSelectColumn(ds.Tables("tblSite"))
                        AddSelectColumn(ds.Tables("tblSecurityGroup"))
                    End If


                End If
            Catch ex As SoapException

                ' Only these two fault texts get a message, but every SOAP fault makes the
                ' function return Nothing; other exceptions are rethrown to the caller.
                If ex.Message.Contains("Authentication failed") Then
                    MessageBox.Show("Authentication failed", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf ex.Message.Contains("Please supply credentials") Then
                    MessageBox.Show("Please supply credentials", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                ds = Nothing
                Exit Function
            Catch ex As Exception
                Throw ex
            End Try

            Return ds
        Catch ex As Exception
            Throw ex
        End Try

    End Function

End Class
