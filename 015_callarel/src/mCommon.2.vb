' Runs the client's startup sequence and holds small helpers for forms, dates, network identity
' and OS naming. Main confirms the workstation is registered and active, then compares the
' application version with the one reported by the web service. It then checks for database schema
' updates, loads the user's profile screen settings and refreshes the site number series. It reads
' two system settings into the session and finally opens the tabbed main window, or reloads the
' existing main form after a sign-out. Main and the helpers share state through cSession, the oWS
' service client, gblnSignOut and bWorkstationRegistered. Option Compare Text makes every =, <>
' and Select Case string comparison in this module case-insensitive, so "64-bit" and "frmMain"
' match in any casing.
Option Compare Text

Imports Calritro.View.Common
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Globalization
Imports System.Threading
Imports System.Resources
Imports System.Management
Imports System.Net.NetworkInformation
Imports System.Net

Partial Public Module mCommon

    ''' <summary>
    ''' Each early Exit Sub or Application.Exit below ends startup before the main window is shown.
    ''' Every exception lands in the final Catch, which only shows its message, so the main form is
    ''' not opened either.
    ''' </summary>
    Public Sub Main(ByVal ds As DataSet)
        Try
            If Not cSession.bWorkstationRegistered Then
                Dim oWorkstation As New frmWorkstation
                ' frmWorkstation is expected to set bWorkstationRegistered, which is read after
                ' the dialog closes to decide whether startup continues.
                oWorkstation.ShowDialog()
                oWorkstation.Dispose()
                If bWorkstationRegistered = False Then
                    Exit Sub
                End If
            Else
                If Not cSession.bWorkstationActive Then
                    MsgBox("This workstation has deactivated", vbOKOnly, sApplicationName)
                    Exit Sub
                End If
            End If
            Dim bIs64BitOS As Boolean
            If mCommon.getWMIInfo("OSArchitecture", "Win32_OperatingSystem") = "64-bit" Then
                bIs64BitOS = True
            Else
                bIs64BitOS = False
            End If

            Dim obLatestVersion As Boolean
            If Not gblnSignOut Then

                Dim sURL As String = Nothing
                Dim arrDeviceVersion() As String = Application.ProductVersion.Split(".".ToCharArray)
                ' sURL and obLatestVersion are read after this call as the download link and the
                ' compulsory-version flag.
                Dim arrServerVersion() As String = oWS.RetailLatestVersionNew(sURL, obLatestVersion, bIs64BitOS, cSession.DealerCode).Split(".".ToCharArray)

                For intVersion As Integer = 0 To arrDeviceVersion.GetLength(0) - 1
                    If CInt(arrDeviceVersion(intVersion)) < CInt(arrServerVersion(intVersion)) Then
                        Dim intResponse As Integer = -1
                        If obLatestVersion Then
                            intResponse = MsgBox("New compulsory version of " & sApplicationName.Trim & " is available for download." & _
                                                 vbNewLine + "Do you wish to download it now?", vbYesNo, sApplicationName)

                        Else
                            intResponse = MsgBox("New version of " & sApplicationName.Trim & " is available for download. " + vbNewLine + _
                  "Do you wish to download it now?", vbYesNo + vbQuestion, sApplicationName)
                        End If

                        ' Yes opens the download link and quits. No quits only when the version is
                        ' compulsory; otherwise it leaves the loop and startup continues on the
                        ' current version.
                        If intResponse = vbYes Then
                            Process.Start(sURL)
                            Application.Exit()
                            Exit Sub
                        ElseIf intResponse = vbNo Then
                            If obLatestVersion Then
                                Application.Exit()
                                Exit Sub
                            Else
                                Exit For
                            End If

                        End If

                    ElseIf CInt(arrDeviceVersion(intVersion)) > CInt(arrServerVersion(intVersion)) Then
                        Exit For
                    End If
                Next
            End If
            'check database updates
            Dim bMandatory As Boolean = False

            Dim dsUpadates As DataSet
            ' Any result from frmDBUpdate other than OK exits the application. A user without the
            ' permission can keep working only when the update is not mandatory; a mandatory
            ' update ends the session once the notice is dismissed.
            If oWS.DBUpdateAvailableWithDetails(bMandatory, dsUpadates, cSession.DealerCode) Then
                If AccessPermited(1006, 2, cSession.LogedInEmployeeID) Then
                    Dim frmDBUpdate As Object = New frmDBUpdate(bMandatory)
                    If frmDBUpdate.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        frmDBUpdate.Dispose()
                    Else
                        frmDBUpdate.Dispose()
                        Application.Exit()
                        Exit Sub
                    End If
                Else
                    If bMandatory Then
                        If MsgBox("The newest available DB Schema Update is mandatory. You can not use the system without it." + vbNewLine + "Please temporarily stop using the system.", vbInformation, sApplicationName) = Windows.Forms.DialogResult.OK Then
                            Application.Exit()
                            Exit Sub
                        End If
                    End If
                End If
            End If
            ' The update dataset is stored in the session whether or not an update was reported.
            cSession.dsBusinessUrl = dsUpadates
            'For setting default screen for user , as per user profile change
            If cSession.UserProfileID > 0 Then

                Dim ProfileDetail As New wsUtilityAPI.ProfileSearchParams

                ProfileDetail.ProfileID = cSession.UserProfileID

                SetAPIServiceURL(APIServices.UtilityAPI)

                Dim authCredentials As New wsUtilityAPI.Authentication
                authCredentials.DealerCode = cSession.DealerCode
                authCredentials.Password = cSession.Password
                authCredentials.UserName = cSession.UserName

                ' The first three rows' Value fields map to the default screen, the maximised flag
                ' and the tabbed flag. A blank flag value becomes "0" before Integer.Parse. For
                ' values "2", "" and "1", the screen becomes "btnRetail", isMaximised becomes 0
                ' and isTabbedMain becomes 1. A non-numeric value throws into the outer Catch.
                Dim resp() As wsUtilityAPI.ProfileDetail = oWsUtilityAPI.ProfileDetailList(ProfileDetail, authCredentials).BusinessObjectList

                If Not resp Is Nothing Then
                    Dim dtProfileDetailList As New DataSet
                    dtProfileDetailList = ToDataSet(resp)

                    If Not dtProfileDetailList Is Nothing Then
                        If dtProfileDetailList.Tables(0).Rows.Count > 0 Then
                            cSession.UserDefaultScreen = GetScreenName(dtProfileDetailList.Tables(0).Rows(0).Item("Value").ToString())
                            If dtProfileDetailList.Tables(0).Rows.Count > 1 Then cSession.isMaximised = Integer.Parse(IIf(dtProfileDetailList.Tables(0).Rows(1).Item("Value").ToString() = "", "0", dtProfileDetailList.Tables(0).Rows(1).Item("Value").ToString()))
                            If dtProfileDetailList.Tables(0).Rows.Count > 2 Then cSession.isTabbedMain = Integer.Parse(IIf(dtProfileDetailList.Tables(0).Rows(2).Item("Value").ToString() = "", "0", dtProfileDetailList.Tables(0).Rows(2).Item("Value").ToString()))
                        End If
                    End If
                End If
            End If

            oWS.SiteNumberSeriesUpdate(cSession.LogedInWorkstationID, cSession.LogedInWorkstationReference, LogedInSiteID, cSession.DealerCode)

            ' Setting 15 decides UseDealerPriceasCost. A missing table, a missing row or a DBNull
            ' value all leave it False.
            If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=15").Length > 0 Then
                cSession.UseDealerPriceasCost = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=15")(0)("Value")), False, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=15")(0)("Value"))
            Else
                cSession.UseDealerPriceasCost = False
            End If
            ' These VAT fields are reset first so that when setting 84 is off, or the lists come
            ' back empty, they hold 0 or Nothing and not values from an earlier pass through Main.
            cSession.AmountThreshold = 0
            cSession.TaxGroupID = Nothing
            cSession.VATRuleProductType = Nothing
            If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=84").Length > 0 AndAlso Not IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=84")(0).Item("Value")) AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=84")(0).Item("Value") Then
                Dim dtvatrule As New DataSet
                dtvatrule = oWS.VATRuleWithRateList(cSession.DealerCode)
                ' Only the first VAT rule row is used for the threshold, tax group, rate and code.
                If Not dtvatrule Is Nothing AndAlso dtvatrule.Tables(0).Rows.Count > 0 Then
                    cSession.AmountThreshold = dtvatrule.Tables(0).Rows(0).Item("AmountThreshold")
                    cSession.TaxGroupID = dtvatrule.Tables(0).Rows(0).Item("TaxGroupID")
                    cSession.TaxRate = dtvatrule.Tables(0).Rows(0).Item("Rate")
                    cSession.TaxCode = dtvatrule.Tables(0).Rows(0).Item("TaxCode").ToString.Trim
                End If

                Dim dtvatruleprodType As New DataSet
                dtvatruleprodType = oWS.VATRuleProductTypeList(1, cSession.DealerCode)
                If Not dtvatruleprodType Is Nothing AndAlso dtvatruleprodType.Tables(0).Rows.Count > 0 Then
                    cSession.VATRuleProductType = dtvatruleprodType

                End If
            End If
            ' After a sign-out, the already open form named frmMain is reloaded instead of
            ' building a new window; if several share the name, the last one found is used.
            ' Otherwise a new frmMainTabbed hosting a fresh frmMain is shown modally, so Main does
            ' not return until it closes.
            If gblnSignOut Then
                Dim objform As Form
                Dim newfrm As frmMain
                For Each objform In Application.OpenForms
                    If objform.Name = "frmMain" Then
                        newfrm = objform
                    End If
                Next
                newfrm.LoadMain()
                gblnSignOut = False
            Else
                oMain = New frmMainTabbed
                oMain.StartPosition = FormStartPosition.CenterScreen
                oMain.WindowState = FormWindowState.Maximized
                Dim frmMain As frmMain = New frmMain()
                oMain.MainForm = frmMain
                oMain.ShowDialog()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Only ID 2 maps to "btnRetail"; 1 and every other value give "frmMain".
    ''' </summary>
    Private Function GetScreenName(ByVal scrID As Integer) As String
        Select Case scrID
            Case 1
                Return "frmMain"
            Case 2
                Return "btnRetail"
            Case Else
                Return "frmMain"
        End Select
    End Function

    ''' <summary>
    ''' Scanning from the last character backwards, any character outside digits and "." is removed
    ''' everywhere it occurs through Replace. Once the text has shrunk, Mid returns "" for positions
    ''' past the end, and Contains("") is True, so those positions are skipped. For "1a2a", position
    ''' 4 removes both "a"s to leave "12", and positions 3 to 1 keep it. The caret goes back to its
    ''' old position, clamped to the new length.
    ''' </summary>
    Public Sub checkNumeric(ByRef txt As TextBox)
        If txt.Text = "" Then Exit Sub
        Dim intCursorPos As Int16 = txt.SelectionStart
        'Check Result for each character
        For i As Integer = Len(txt.Text) To 1 Step -1
            'Check range of accepted varlues
            If "1234567890.".Contains(Mid(txt.Text, i, 1)) Then
            Else
                txt.Text = txt.Text.Replace(Mid(txt.Text, i, 1), "")
                If txt.Text.Length >= intCursorPos Then
                    txt.SelectionStart = intCursorPos
                Else
                    txt.SelectionStart = txt.Text.Length
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' LoginSuccessful is read before Dispose, and the modal dialog is owned by the main form.
    ''' </summary>
    Private Function Login() As Boolean
        Dim l As New frmLogin
        l.Owner = My.Forms.frmMain
        l.Focus()
        l.ShowDialog()
        Login = l.LoginSuccessful
        l.Dispose()
    End Function

    ''' <summary>
    ''' Rebuilds the value as "dd/MMM/yyyy HH:mm:ss" with an English month abbreviation and parses
    ''' it with the current culture. On success the result keeps only whole seconds; if the parse
    ''' fails, the input is returned unchanged. Day 5 of month 3 at 14:07:09.5 gives "05/Mar/yyyy
    ''' 14:07:09", which parses to the same moment without the half second.
    ''' </summary>
    Public Function addTimeFormat(ByVal dateAndTime As Date) As Date
        Dim hour As Int16 = dateAndTime.Hour
        Dim min As Int16 = dateAndTime.Minute
        Dim sec As Int16 = dateAndTime.Second
        Dim day As Int16 = dateAndTime.Day
        Dim month1 As Int16 = dateAndTime.Month
        Dim year1 As Int16 = dateAndTime.Year
        Dim monthText As String

        Select Case month1
            Case 1
                monthText = "Jan"
            Case 2
                monthText = "Feb"
            Case 3
                monthText = "Mar"
            Case 4
                monthText = "Apr"
            Case 5
                monthText = "May"
            Case 6
                monthText = "Jun"
            Case 7
                monthText = "Jul"
            Case 8
                monthText = "Aug"
            Case 9
                monthText = "Sep"
            Case 10
                monthText = "Oct"
            Case 11
                monthText = "Nov"
            Case 12
                monthText = "Dec"
        End Select

        Dim timeString As String = Format(day, "00") + "/" + monthText + "/" + Format(year1, "0000") + " " + Format(hour, "00") + ":" + Format(min, "00") + ":" + Format(sec, "00")
        Dim dateandTime1 As Date
        If DateTime.TryParse(timeString, dateandTime1) = True Then
            addTimeFormat = dateandTime1
        Else
            addTimeFormat = dateAndTime
        End If

    End Function

#Region "New logic for Workstation setup Start"


    ''' <summary>
    ''' Looks the workstation up by the session MAC address. With no row, registration falls to
    ''' frmWorkstation and the result follows bWorkstationRegistered. With a row, the first row
    ''' fills the session IDs and the active flag. Any exception is swallowed, so the function then
    ''' returns False.
    ''' </summary>
    Private Function WorkstationRegistered() As Boolean
        Try
            Dim sMacAddress As String = cSession.MacAddress
            Dim dsWorkstation As DataSet = oWS.WorkstationList(sMacAddress, cSession.DealerCode)
            If dsWorkstation.Tables(0).Rows.Count = 0 Then
                Dim oWorkstation As New frmWorkstation
                oWorkstation.ShowDialog()
                oWorkstation.Dispose()
                If bWorkstationRegistered = True Then
                    Return True
                Else
                    Return False
                End If
            Else
                bWorkstationRegistered = True
                cSession.LogedInWorkstationID = CInt(dsWorkstation.Tables(0).Rows(0).Item("WorkstationID"))
                cSession.LogedInWorkstationReference = dsWorkstation.Tables(0).Rows(0).Item("Reference")
                If dsWorkstation.Tables(0).Rows(0).Item("IsActive") = True Then
                    bWorkstationActive = True
                Else
                    bWorkstationActive = False
                End If
                ' A DBNull IsCompress is treated as false, and decompression is only ever switched
                ' on here, never off.
                If Not IsDBNull(dsWorkstation.Tables(0).Rows(0).Item("IsCompress")) AndAlso dsWorkstation.Tables(0).Rows(0).Item("IsCompress") = True Then
                    oWS.EnableDecompression = True
                End If
                Return True

            End If
        Catch ex As Exception

        Finally

        End Try
    End Function

#End Region

    ''' <summary>
    ''' The service is called with the current Windows user's credentials; any failure, including an
    ''' exception, reports False.
    ''' </summary>
    Public Function CheckService() As Boolean
        Try
            oWS.Credentials = System.Net.CredentialCache.DefaultCredentials
            CheckService = oWS.CheckService
        Catch ex As Exception
            CheckService = False
        End Try
    End Function

    ''' <summary>
    ''' Looks the ID up in the embedded "callarel.WinResourceFile" resources for the current thread
    ''' culture and passes the result through TranslateText. A missing ID gives Nothing from
    ''' GetString, which is still passed on.
    ''' </summary>
    Public Function GetResourceString(ByVal ID As String) As String
        Dim rm As ResourceManager
        Dim ci As CultureInfo
        rm = New ResourceManager("callarel.WinResourceFile", System.Reflection.Assembly.GetExecutingAssembly)
        ci = Thread.CurrentThread.CurrentCulture
        Return Calritro.View.Common.mCommon.TranslateText(rm.GetString(ID, ci), "")
    End Function
    Public Function GetMachineName() As String
        GetMachineName = System.Net.Dns.GetHostName
    End Function
    ''' <summary>
    ''' The loop writes every address to the console and overwrites the result each time, so the
    ''' last address in the list is returned. An empty list returns Nothing.
    ''' </summary>
    Public Function GetLocalIPAddress(ByVal MachineName As String) As String
        Dim ips As System.Net.IPAddress() = System.Net.Dns.GetHostByName(MachineName).AddressList
        Dim i As Integer
        For i = 0 To ips.GetUpperBound(0)
            Console.Write("IP Addresses {0}: {1} ", i, ips(i).ToString())
            GetLocalIPAddress = ips(i).ToString
        Next i

    End Function
    ''' <summary>
    ''' This returns the MAC of the last IP-enabled WMI adapter. If none is found, or WMI throws, it
    ''' uses the physical address of the first interface that has one, in the same colon form, e.g. "001A2B3C4D5E"
    ''' becomes "00:1A:2B:3C:4D:5E".
    ''' </summary>
    Public Function GetMACAddress() As String
        Dim MacAddress As String = ""
        Try
            Dim mc As New ManagementClass("Win32_NetworkAdapterConfiguration")
            Dim moc As ManagementObjectCollection = mc.GetInstances
            For Each mo As ManagementObject In moc
                If mo.Item("IPEnabled") = True Then
                    MacAddress = mo.Item("MacAddress").ToString
                End If
            Next
            ' The fallback takes the first interface with a 6-byte physical address, whose
            ' ToString has no separators, and inserts colons itself. If no such interface exists,
            ' First throws. The Catch then repeats the same fallback, which throws again and is
            ' rethrown to the caller.
            If MacAddress.ToString.Trim = "" Then
                Dim nics As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()
                Dim Macid As String = nics.First(Function(nic) nic.GetPhysicalAddress().GetAddressBytes().Length = 6).GetPhysicalAddress().ToString()
                MacAddress = (Macid.Substring(0, 2) + ":" + Macid.Substring(2, 2) + ":" + Macid.Substring(4, 2) + ":" + Macid.Substring(6, 2) + ":" + Macid.Substring(8, 2) + ":" + Macid.Substring(10, 2)).Trim
            End If
        Catch ex As Exception
            Try
                Dim nics As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()
                Dim Macid As String = nics.First(Function(nic) nic.GetPhysicalAddress().GetAddressBytes().Length = 6).GetPhysicalAddress().ToString()
                MacAddress = (Macid.Substring(0, 2) + ":" + Macid.Substring(2, 2) + ":" + Macid.Substring(4, 2) + ":" + Macid.Substring(6, 2) + ":" + Macid.Substring(8, 2) + ":" + Macid.Substring(10, 2)).Trim
            Catch ex1 As Exception
                Throw ex1
            End Try
        End Try
        Return MacAddress
    End Function

    ''' <summary>
    ''' On Win32Windows the minor version selects 95, 98 (build 2222 marks Second Edition) or Me. On
    ''' NT, the major version and then the minor version select the name. NT major versions other
    ''' than 3 to 6, and platforms other than these two, give "Unknown".
    ''' </summary>
    Public Function GetVersion() As String
        Dim OSInfo As OperatingSystem = Environment.OSVersion
        With OSInfo
            Select Case .Platform
                Case PlatformID.Win32Windows
                    Select Case .Version.Minor
                        Case 0
                            GetVersion = "Windows 95"
                        Case 10
                            If .Version.Build = 2222 Then
                                GetVersion = "Windows 98 Second Edition"
                            Else
                                GetVersion = "Windows 98"
                            End If
                        Case 90
                            GetVersion = "Windows Me"
                    End Select
                Case PlatformID.Win32NT
                    Select Case OSInfo.Version.Major
                        Case 3
                            GetVersion = "Windows NT 3.51"
                        Case 4
                            GetVersion = "Windows NT 4.0"
                        Case 5
                            Select Case OSInfo.Version.Minor
                                Case 0
                                    GetVersion = "Windows 2000"
                                Case 1
                                    GetVersion = "Windows XP"
                                Case 2
                                    GetVersion = "Windows Server 2003"
                            End Select
                        Case 6
                            Select Case OSInfo.Version.Minor
                                Case 0
                                    GetVersion = "Windows Vista"
                            End Select
                        Case Else
                            GetVersion = "Unknown"
                    End Select
                Case Else
                    GetVersion = "Unknown"
            End Select
        End With
    End Function

    ''' <summary>
    ''' Returns a DataGridTableStyle whose MappingName ties it to the table of that name. On an
    ''' exception the message is shown and Nothing is returned.
    ''' </summary>
    Function AddGridTableStyle(ByVal sMappingName As String) As DataGridTableStyle
        Try
            Dim tbStyle As New DataGridTableStyle
            With tbStyle
                .MappingName = sMappingName
            End With
            Return tbStyle
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
        End Try
    End Function

End Module
