' Loads the login form's data from the web service and checks the license. Background work fetches
' sites, languages, settings and the workstation record, then binds the controls on the UI thread
' through Me.Invoke. Other methods load employees, lock an account, and compare a stored license
' number with one computed from the license data. The shared fields dsSite, dsLanguage,
' dsSettings, dsEmployee, dsWorkstation and AdminId carry results from the loading methods to the
' fill methods, so each fill needs its dataset loaded first. Service calls wait on
' HoldTillOWSInitialized and are skipped while isOWSInitializedLogin is false, and most failures
' call btnMore_Click. Option Compare Text makes = and <> on strings here ignore case.
Option Compare Text

Imports Calritro.View.Common
Imports System.IO
Imports System.ComponentModel

Partial Public Class frmLogin
    Inherits callarel.frmBase

    ''' <summary>
    ''' Adds a Boolean bSelected column whose default is False, so rows added afterwards start
    ''' unselected.
    ''' </summary>
    Private Sub AddSelectColumn(ByRef DT As DataTable)
        DT.Columns.Add("bSelected", Type.GetType("System.Boolean"))
        DT.Columns("bSelected").DefaultValue = False
    End Sub

    ''' <summary>
    ''' Fetches the full employee list into dsEmployee and returns it. As a side effect, AdminId
    ''' becomes the EmployeeID of the row named Administrator. With no such row, merging the empty
    ''' row array adds no table, so the Tables.Count check leaves AdminId unchanged. On an error the
    ''' message is shown and Nothing is returned.
    ''' </summary>
    Private Function ListAllEmployee() As DataSet
        Try
            Dim ds As New DataSet
            dsEmployee = oWS.EmployeeListLogin("", cSession.DealerCode)
            ds.Merge(dsEmployee.Tables("tblEmployee").Select("UserName='" & "Administrator" & "'"))
            If ds Is Nothing OrElse ds.Tables.Count <= 0 Then
            Else
                If ds.Tables(0).Rows.Count > 0 Then
                    AdminId = CInt(ds.Tables("tblEmployee").Rows(0)("EmployeeID"))
                End If
            End If
            Return dsEmployee
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Works like the parameterless overload but takes an already fetched dataset instead of
    ''' calling the service.
    ''' </summary>
    Private Function ListAllEmployee(ByVal dsData As DataSet) As DataSet
        Try
            Dim ds As New DataSet
            Dim SrvDs As New DataSet
            ' Copy is needed because a DataTable can belong to only one DataSet; adding the
            ' caller's own table would fail.
            SrvDs.Tables.Add(dsData.Tables("tblEmployee").Copy)
            dsEmployee = SrvDs
            ds.Merge(dsEmployee.Tables("tblEmployee").Select("UserName='" & "Administrator" & "'"))
            If ds Is Nothing OrElse ds.Tables.Count <= 0 Then
            Else
                If ds.Tables(0).Rows.Count > 0 Then
                    AdminId = CInt(ds.Tables("tblEmployee").Rows(0)("EmployeeID"))
                End If
            End If
            Return dsEmployee
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Marks the employee whose UserName matches the typed name as locked, saves this through the
    ''' service and merges the returned data into dsEmployee. It also returns True when no list is
    ''' loaded or no name matches; it returns False only after an exception was shown.
    ''' </summary>
    Private Function LockEmployee() As Boolean
        Try
            Dim Empl As Integer
            Dim srvDs As New DataSet
            If dsEmployee Is Nothing OrElse dsEmployee.Tables.Count <= 0 Then
            Else
                ' Single quotes are doubled so a name with an apostrophe stays a valid filter
                ' literal, e.g. O'Neil becomes UserName='O''Neil'.
                srvDs.Merge(dsEmployee.Tables("tblEmployee").Select("UserName='" & txtUserName.Text.Trim.Replace("'", "''") & "'"))
                If srvDs Is Nothing OrElse srvDs.Tables.Count <= 0 Then
                Else
                    If srvDs.Tables("tblEmployee").Rows.Count > 0 Then
                        ' The flag is set on the merged copy; dsEmployee changes only through what
                        ' EmployeeSaveLogin returns.
                        srvDs.Tables("tblEmployee").Rows(0)("bAccountLocked") = True
                        Empl = CInt(srvDs.Tables("tblEmployee").Rows(0)("EmployeeID"))
                        dsEmployee.Merge(oWS.EmployeeSaveLogin(Empl, True, srvDs, cSession.DealerCode))
                    End If
                End If
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uses only the first tblLicenseControl row. It rebuilds a details string from the licensed
    ''' company name, site code, start and expiry dates and trial flag, runs it through Encript and
    ''' compares the result with the stored LicenseNumber. ExpierDate is set before the comparison,
    ''' so the caller receives it even when the result is False. False is returned when there is no
    ''' license row, no company data, or any exception.
    ''' </summary>
    Private Function ValidLisenceNumber(ByVal SiteID As Integer, Optional ByRef ExpierDate As Date = Nothing) As Boolean
        Try
            ValidLisenceNumber = False
            Dim LocalDs As New DataSet
            LocalDs.Merge(dsInitData.Tables("tblLicenseControl"))
            Dim LicCompany As String
            Dim LicSite As String   'tblSite
            Dim LDetails As String = ""

            If LocalDs.Tables(0).Rows.Count > 0 Then

                If cSession.CompanyData Is Nothing OrElse cSession.CompanyData.Tables(0).Rows.Count = 0 Then
                    Exit Function
                End If
                LicCompany = cSession.CompanyData.Tables(0).Rows(0)("LicensedName")
                LicSite = GetSiteCode(CLng(LocalDs.Tables(0).Rows(0)("SiteID")))
                ExpierDate = LocalDs.Tables(0).Rows(0)("ExpiryDate")
                ' Shape is
                ' Company-SiteCode-D-{day}M-{month}Y-{year}D-{day}M-{month}Y-{year}{True|False},
                ' start date first and then expiry. There is no separator before the second D- or
                ' before the trial flag, and day and month are unpadded, so any change here
                ' changes the computed number.
                LDetails = Trim(LicCompany) & "-" & Trim(LicSite) & "-D-" & CDate(LocalDs.Tables(0).Rows(0)("StartDate")).Day & "M-" & CDate(LocalDs.Tables(0).Rows(0)("StartDate")).Month & "Y-" & CDate(LocalDs.Tables(0).Rows(0)("StartDate")).Year & _
                "D-" & CDate(LocalDs.Tables(0).Rows(0)("ExpiryDate")).Day & "M-" & CDate(LocalDs.Tables(0).Rows(0)("ExpiryDate")).Month & "Y-" & CDate(LocalDs.Tables(0).Rows(0)("ExpiryDate")).Year & CBool(LocalDs.Tables(0).Rows(0)("bTrial"))
                Call SetArray()
                ' Encript returns Str output with a leading space, which Trim removes before the
                ' comparison.
                If LocalDs.Tables(0).Rows(0)("LicenseNumber") = Trim(Encript(LDetails)) Then
                    ValidLisenceNumber = True
                End If
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Looks up SiteCode for a SiteID. With no match, Merge adds no table and Tables(0) throws, so
    ''' the catch returns an empty string, as it does for any other error.
    ''' </summary>
    Private Function GetSiteCode(ByVal SiteId As Long) As String
        Try
            Dim DS As New DataSet
            ' SiteId is numeric, so the filter reads like SiteID =12 with no quoting.
            DS.Merge(dsInitData.Tables("tblSite").Select("SiteID =" & SiteId))
            If DS.Tables(0).Rows.Count > 0 Then
                Return CStr(DS.Tables(0).Rows(0)("SiteCode"))
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function



    ''' <summary>
    ''' Fills a_Original at indexes 1 to 73; indexes 0 and 74 stay Nothing. A character's index is
    ''' its weight in Encript, so reordering or editing any entry changes every computed license
    ''' number.
    ''' </summary>
    Private Sub SetArray()

        ReDim a_Original(74)
        a_Original(1) = "0"
        a_Original(2) = "1"
        a_Original(3) = "2"
        a_Original(4) = "3"
        a_Original(5) = "4"
        a_Original(6) = "5"
        a_Original(7) = "6"
        a_Original(8) = "7"
        a_Original(9) = "8"
        a_Original(10) = "9"

        a_Original(11) = "a"
        a_Original(12) = "b"
        a_Original(13) = "c"
        a_Original(14) = "d"
        a_Original(15) = "e"
        a_Original(16) = "f"
        a_Original(17) = "g"
        a_Original(18) = "h"
        a_Original(19) = "i"
        a_Original(20) = "j"
        a_Original(21) = "k"
        a_Original(22) = "l"
        a_Original(23) = "m"
        a_Original(24) = "n"
        a_Original(25) = "o"
        a_Original(26) = "p"
        a_Original(27) = "q"
        a_Original(28) = "r"
        a_Original(29) = "s"
        a_Original(30) = "t"
        a_Original(31) = "u"
        a_Original(32) = "v"
        a_Original(33) = "w"
        a_Original(34) = "x"
        a_Original(35) = "y"
        a_Original(36) = "z"

        a_Original(37) = "A"
        a_Original(38) = "B"
        a_Original(39) = "C"
        a_Original(40) = "D"
        a_Original(41) = "E"
        a_Original(42) = "F"
        a_Original(43) = "G"
        a_Original(44) = "H"
        a_Original(45) = "I"
        a_Original(46) = "J"
        a_Original(47) = "K"
        a_Original(48) = "L"
        a_Original(49) = "M"
        a_Original(50) = "N"
        a_Original(51) = "O"
        a_Original(52) = "P"
        a_Original(53) = "Q"
        a_Original(54) = "R"
        a_Original(55) = "S"
        a_Original(56) = "T"
        a_Original(57) = "U"
        a_Original(58) = "V"
        a_Original(59) = "W"
        a_Original(60) = "X"
        a_Original(61) = "Y"
        a_Original(62) = "Z"

        a_Original(63) = "."
        a_Original(64) = ","
        a_Original(65) = " "
        a_Original(66) = "#"
        a_Original(67) = "@"
        a_Original(68) = ":"
        a_Original(69) = ";"
        a_Original(70) = "("
        a_Original(71) = ")"
        a_Original(72) = "#64"
        a_Original(73) = "!"

    End Sub

    ''' <summary>
    ''' Computes a numeric sum: each character at 1-based position j that matches table index K adds
    ''' K*j*Len*17. For "ab" this gives 11*1*2*17=374 plus 12*2*2*17=816, so 1190, returned as "
    ''' 1190". Characters not in the table, such as the - separators, add nothing, but they still
    ''' take up a position j.
    ''' </summary>
    Private Function Encript(ByVal SText As String) As String


        SetArray()

        Dim L As Boolean, K As Integer, j As Integer
        Dim strEncode As String
        Dim intTotal As Long
        strEncode = ""
        intTotal = 0

        For j = 1 To Len(SText)
            K = 1 : L = False


            ' The search ends at the first match or when K reaches 74, so index 74 is never
            ' compared.
            Do Until K = 74 Or L = True

                ' String.Compare here is case-sensitive whatever Option Compare says, so a and A
                ' map to indexes 11 and 37.
                If String.Compare(a_Original(K), Mid(SText, j, 1)) = 0 Then
                    intTotal = intTotal + (K * j * Len(SText) * 17)
                    L = True
                Else
                    K = K + 1
                End If
            Loop

        Next j
        ' Str puts a leading space before non-negative numbers.
        strEncode = Str(intTotal)

        Return strEncode

    End Function

    ''' <summary>
    ''' Runs on the worker thread: loads sites, languages and settings, then the workstation record.
    ''' Both callees reach the controls only through Me.Invoke, because controls must not be touched
    ''' from this thread.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            Dim BGW As BackgroundWorker = CType(sender, BackgroundWorker)

            LoadSites()

            WorkstationRegistered()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' UI-thread variant: stores the MAC address in the session, loads only sites, then shows
    ''' pnlInfo and binds the site combo. If the service is not initialized, dsSite keeps its
    ''' earlier value; if that is Nothing, FillSites throws and the catch opens the connection
    ''' options.
    ''' </summary>
    Private Sub LoadData()
        Try

            Dim macAddress As String


            macAddress = GetMACAddress()
            cSession.MacAddress = macAddress

            Call HoldTillOWSInitialized()

            If isOWSInitializedLogin Then
                dsSite = oWS.SiteListNew(0, cSession.DealerCode)
            End If

            pnlInfo.Visible = True
            Call FillSites()
        Catch ex As Exception
            Call btnMore_Click(Nothing, Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' Loads and binds languages; any failure, including a dsLanguage that is still Nothing, opens
    ''' the connection options.
    ''' </summary>
    Private Sub LoadLanguageData()
        Try
            Call HoldTillOWSInitialized()

            If isOWSInitializedLogin Then
                dsLanguage = oWS.ALLLanguageList(0, cSession.DealerCode)
            End If

            Call FillLanguages()
        Catch ex As Exception
            Call btnMore_Click(Nothing, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Fetches sites, languages and system settings, binds the site combo on the UI thread, then
    ''' decides whether the language panel is shown and filled.
    ''' </summary>
    Private Sub LoadSites()
        Try

            Call HoldTillOWSInitialized()

            If isOWSInitializedLogin Then
                dsSite = oWS.SiteListNew(0, cSession.DealerCode)
                dsLanguage = oWS.ALLLanguageList(0, cSession.DealerCode)

                dsSettings = oWS.SystemSettingList(0, cSession.DealerCode)
            End If
            Me.Invoke(New MethodInvoker(AddressOf FillSites))
            Dim IsLanguageVisible As Boolean = False
            ' The server setting row with SystemSettingID 1003 decides when it exists: its Value
            ' counts as true only if it reads TRUE after trimming, in any case. A DBNull Value
            ' leaves the panel hidden. Without that row, the registry value
            ' bUseLanguageTranslation decides, defaulting to "False".
            If Not dsSettings Is Nothing AndAlso dsSettings.Tables("tblSystemSetting").Select("SystemSettingID=1003").Length > 0 Then
                Dim drConstantParameters() As DataRow
                drConstantParameters = dsSettings.Tables("tblSystemSetting").Select("SystemSettingID=1003")
                Dim dr As DataRow
                dr = drConstantParameters(0)
                If Not IsDBNull(dr("Value")) Then
                    IsLanguageVisible = (CStr(dr("Value")).Trim.ToUpper = "TRUE")
                End If
            Else
                IsLanguageVisible = GetSetting("salestar", "Retail", "bUseLanguageTranslation", "False")
            End If
            Me.Invoke(New Action(Of Boolean)(AddressOf SetLanguagePanelVisible), IsLanguageVisible)
            If IsLanguageVisible Then
                Me.Invoke(New MethodInvoker(AddressOf FillLanguages))
            End If
        Catch ex As Exception
            ' Any failure, including a service exception, opens the connection options and reports
            ' the dealer code or server URL as invalid.
            Me.Invoke(New MethodInvoker(AddressOf ShowMoreOptions))
            mCommon.MsgBox("Dealer code or Service (Server URL) is invalid", MsgBoxStyle.Information, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Runs after DoWork has ended and binds sites and the workstation again. DoWork catches its
    ''' own exceptions, so e.Error is set only by an exception thrown from inside that catch.
    ''' </summary>
    Private Sub backgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If Not (e.Error Is Nothing) Then
            MessageBox.Show(e.Error.Message)
        ElseIf e.Cancelled Then
        Else
            FillSites()
            Call FillWorkstation()
        End If
    End Sub

    ''' <summary>
    ''' Binds the language combo and restores the last language saved in the registry. For a
    ''' positive selection it sets IsLanguageChanged when it differs from the session language. It
    ''' enables btnDownload only when the culture folder's resource DLL is missing or its
    ''' FileVersion differs from the server's ResourceFileVersion.
    ''' </summary>
    Private Sub FillLanguages()
        cmbLanguage.DisplayMember = "Name"
        cmbLanguage.ValueMember = "LanguageID"
        cmbLanguage.DataSource = dsLanguage.Tables(0).DefaultView
        Dim lastlanguageid As String
        lastlanguageid = GetSetting("salestar", "Retail", "LastLoginLanguageID", "-1")
        If Not (lastlanguageid = "-1") And (lastlanguageid <> cmbLanguage.SelectedValue) Then cmbLanguage.SelectedValue = lastlanguageid
        If Not ((cmbLanguage.SelectedValue Is Nothing) OrElse Not (cmbLanguage.SelectedValue > 0)) Then
            If Not (cSession.LogedInLanguageID = cmbLanguage.SelectedValue) Then
                Me.IsLanguageChanged = True
            End If
            Dim isDownloadEnable As Boolean = False
            Try
                Dim filePath As String
                Dim culCode, codeVersion As String
                ' This local dsLanguage hides the field of the same name; the field stays the
                ' combo's data source.
                Dim dsLanguage As DataSet = oWS.LanguageListWithoutFile(cmbLanguage.SelectedValue, 2, mstrDealerCode)
                If Not ((dsLanguage Is Nothing) OrElse (dsLanguage.Tables.Count <= 0) OrElse (dsLanguage.Tables(0).Rows.Count <= 0)) Then
                    culCode = dsLanguage.Tables(0).Rows(0)("CultureCode").ToString()
                    codeVersion = dsLanguage.Tables(0).Rows(0)("ResourceFileVersion").ToString()
                    filePath = IO.Path.Combine(IO.Path.Combine(Application.StartupPath, culCode), "Salestar.View.Resources.resources.dll")
                    If Not (File.Exists(filePath) AndAlso (FileVersionInfo.GetVersionInfo(filePath).FileVersion = codeVersion)) Then
                        isDownloadEnable = True
                    End If
                End If
            Catch ex As Exception

            End Try
            ' Any error in the version lookup leaves isDownloadEnable False, so download stays
            ' disabled.
            btnDownload.Enabled = isDownloadEnable
        Else
            btnDownload.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Binds the site combo to dsSite, selects the site last saved in the registry, and shows the
    ''' selected site's name in the first status bar panel.
    ''' </summary>
    Private Sub FillSites()


        cboSite.DisplayMember = "Name"
        cboSite.ValueMember = "SiteID"
        cboSite.DataSource = dsSite.Tables(0).DefaultView
        Dim lastsiteid As String
        lastsiteid = GetSetting("salestar", "Retail", "LastLoginSiteID", "-1")
        ' "-1" is the GetSetting default and means no site has been saved yet.
        If Not (lastsiteid = "-1") And (lastsiteid <> cboSite.SelectedValue) Then cboSite.SelectedValue = lastsiteid

        If Not cboSite.Text = "" Then
            sbMain.Panels(0).Text = cboSite.Text
        End If

    End Sub

    ''' <summary>
    ''' Completion handler of the asynchronous site list call: binds the result, then re-enables
    ''' btnSetServiceAddress and restores the cursor. On an exception those steps are skipped, and
    ''' the options plus a message about the server URL or dealer code are shown.
    ''' </summary>
    Private Sub moWS_SiteListCompleted(ByVal sender As Object, ByVal e As Calritro.View.Common.ws.ActiveSiteListCompletedEventArgs) Handles moWS.ActiveSiteListCompleted
        Try
            dsSite = e.Result
            Call FillSites()

            btnSetServiceAddress.Enabled = True
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Call btnMore_Click(Nothing, Nothing)
            Call mCommon.MsgBox("Server URL or Dealer code is not correct. Please correct them and try again.", MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Runs on the worker thread: fetches the workstation records for this machine's MAC address
    ''' and shows them through Invoke. It returns True on success; on an exception it opens the
    ''' options and returns the default False.
    ''' </summary>
    Private Function WorkstationRegistered() As Boolean
        Try
            Dim macAddress As String


            macAddress = GetMACAddress()
            dsWorkstation = oWS.WorkstationList(macAddress, cSession.DealerCode)

            Me.Invoke(New MethodInvoker(AddressOf ShowWorkstation))

            Return True
        Catch ex As Exception
            Me.Invoke(New MethodInvoker(AddressOf ShowMoreOptions))
        End Try
    End Function

    ''' <summary>
    ''' Parameterless wrapper so btnMore_Click can be passed to Invoke as a MethodInvoker.
    ''' </summary>
    Private Sub ShowMoreOptions()
        Call btnMore_Click(Nothing, Nothing)
    End Sub

    Private Sub ShowWorkstation()
        Call FillWorkstation()
    End Sub

    ''' <summary>
    ''' Takes one Boolean so it fits Action(Of Boolean) when called through Invoke.
    ''' </summary>
    Private Sub SetLanguagePanelVisible(ByVal IsVisible As Boolean)
        pnlLanguage.Visible = IsVisible
    End Sub

End Class
