' Collects a license number, start and expiry dates and a trial flag for the site in SiteID,
' checks them, and stores them as a new license row through the oWS web service. Save runs only
' after ValidateLisenceNo passes. To pass, the fields must be filled, the dates must parse with
' start not after expiry, the typed number must equal Encript of a key built from the company's
' licensed name, SiteCode, both dates and the trial flag, and no stored license for the site may
' fall in the date range. Encript turns the key into a number by summing weighted positions of its
' characters in the table SetArray fills.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Common.Common

Public Class frmSiteLicense
    Inherits frmBase
    ''' <summary>
    ''' Zero means no site is chosen; validation stops while it is zero, so SiteID must be set
    ''' before Save is clicked.
    ''' </summary>
    Private iSiteID As Integer = 0
    ''' <summary>
    ''' Not loaded by this form; it must be set through SiteCode before validating, because it is
    ''' built into the license key.
    ''' </summary>
    Dim sSiteCode As String
    ''' <summary>
    ''' Character table filled by SetArray; Encript uses each character's index in it as that
    ''' character's weight.
    ''' </summary>
    Dim a_Original() As String

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Property SiteID() As Integer
        Get
            Return iSiteID
        End Get
        Set(ByVal Value As Integer)
            iSiteID = Value
        End Set
    End Property

    Public Property SiteCode() As String
        Get
            Return sSiteCode
        End Get
        Set(ByVal Value As String)
            sSiteCode = Value
        End Set
    End Property
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Save runs only when validation returns True; each failed check has already shown its own
    ''' message to the user.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If ValidateLisenceNo() Then
                Save()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub Save()
        Try
            ' The listing call supplies a table with the license columns, so the new row is built
            ' with the same schema the save call expects.
            Dim dsLisence As DataSet = oWS.SiteLisenceList(0, 0, 0, CDate("01/01/1800"), CDate("01/01/1800"), cSession.DealerCode)
            Dim dr As DataRow = dsLisence.Tables(0).NewRow
            dr("SiteID") = iSiteID
            dr("LicenseNumber") = Trim(txtLisenceNumber.Text)
            dr("StartDate") = CDate(dtpStartDate.Text)
            dr("ExpiryDate") = CDate(dtpExpiryDate.Text)
            dr("bTrial") = chkIsTrial.Checked
            dsLisence.Tables(0).Rows.Add(dr)
            ' GetChanges sends only rows added or changed since loading, here the new license row,
            ' and not any rows the listing returned.
            dsLisence = oWS.SiteLisenceSave(dsLisence.GetChanges, cSession.DealerCode)
            MessageBox.Show("Lisence updated. ", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub SetArray()
        'SetArray
        ReDim a_Original(74)
        ' Index 0 is left unset and lookups start at 1, so every matched character weighs at least
        ' 1.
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
    Private Function ValidateLisenceNo() As Boolean
        Try
            ' Starts as False so every early exit reports failure; each later check overwrites it
            ' as it passes.
            ValidateLisenceNo = False
            If iSiteID = 0 Then
                MessageBox.Show("Please select the site.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ValidateLisenceNo = False
                Exit Function
            End If
            If Trim(txtLisenceNumber.Text) <> "" Then
                ValidateLisenceNo = True
            Else
                MessageBox.Show("Please enter the license number.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ValidateLisenceNo = False
                Exit Function
            End If
            If dtpStartDate.Text.Trim = "" Or dtpExpiryDate.Text.Trim = "" Then
                If dtpStartDate.Text.Trim = "" Then
                    MessageBox.Show("Please enter start date.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ValidateLisenceNo = False
                    Exit Function
                End If
                If dtpExpiryDate.Text.Trim = "" Then
                    MessageBox.Show("Please enter expiry date.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ValidateLisenceNo = False
                    Exit Function
                End If
            Else
                ' Both dates must parse before they are compared; equal dates pass, so a start and
                ' expiry on the same day is accepted.
                If IsDate(dtpStartDate.Text) And IsDate(dtpExpiryDate.Text) Then
                    If CDate(dtpStartDate.Text) <= CDate(dtpExpiryDate.Text) Then
                        ValidateLisenceNo = True
                    Else
                        MessageBox.Show(Trim(dtpExpiryDate.Text) & " " & TranslateText("should be greater than", "") & " " & Trim(dtpStartDate.Text), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ValidateLisenceNo = False
                        Exit Function
                    End If
                Else
                    If Not IsDate(dtpStartDate.Text) Then
                        MessageBox.Show("Please enter valid date to start date. ", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ValidateLisenceNo = False
                        Exit Function
                    End If
                    If Not IsDate(dtpExpiryDate.Text) Then
                        MessageBox.Show("Please enter valid date to expiry date. ", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ValidateLisenceNo = False
                        Exit Function
                    End If

                End If
            End If
            '--Lisence No Validation
            ' encrip licence number

            Dim sLisenceNo As String
            Dim sKey As String
            Dim sLicensedName As String

            ' The licensed name is read from the first row of the session's company data; if that
            ' table has no rows the lookup throws and the catch shows the error.
            sLicensedName = cSession.CompanyData.Tables(0).Rows(0).Item("LicensedName")
            ' The key joins name, site code, then D-, M- and Y- parts for the start day, month and
            ' year, then the same parts for the expiry date. No separator comes between the start
            ' year and the second D-.
            sLisenceNo = Trim(sLicensedName) & "-" & Trim(sSiteCode) & "-D-" & CDate(dtpStartDate.Text).Day & "M-" & CDate(dtpStartDate.Text).Month & "Y-" & CDate(dtpStartDate.Text).Year
            sLisenceNo = sLisenceNo & "D-" & CDate(dtpExpiryDate.Text).Day & "M-" & CDate(dtpExpiryDate.Text).Month & "Y-" & CDate(dtpExpiryDate.Text).Year
            ' Appending the Boolean adds the text True or False, so toggling the trial box changes
            ' the number the user must type.
            sLisenceNo = sLisenceNo & chkIsTrial.Checked
            sKey = sLisenceNo
            SetArray()
            ' Both sides are trimmed because Str puts a leading space before a positive number,
            ' while the user types only the digits.
            If Trim(txtLisenceNumber.Text) = Trim(Encript(sKey)) Then
                ValidateLisenceNo = True
            Else
                ValidateLisenceNo = False
                MessageBox.Show("Invalid license number. ", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Function
            End If
            '--validate if it is over lapping other date ranges.
            Dim dsValidateLisence As DataSet = oWS.SiteLisenceList(0, iSiteID, 0, CDate(dtpStartDate.Text), CDate(dtpExpiryDate.Text), cSession.DealerCode)
            ' Any license row returned for this site within the chosen range blocks the save; the
            ' message shows the first row's expiry date.
            If dsValidateLisence.Tables(0).Rows.Count = 0 Then
                ValidateLisenceNo = True
            Else
                ValidateLisenceNo = False
                MessageBox.Show("The current lisence number is valid untill " & dsValidateLisence.Tables(0).Rows(0).Item("ExpiryDate"), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Function
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Returns the first matching site's SiteCode, or an empty string when the listing has no rows;
    ''' after an error it shows the message and returns Nothing.
    ''' </summary>
    Private Function GetSiteCode(ByVal SiteId As Long) As String
        Try
            Dim dsSite As DataSet = oWS.SiteList(SiteId, cSession.DealerCode)
            If dsSite.Tables(0).Rows.Count > 0 Then
                GetSiteCode = dsSite.Tables(0).Rows(0).Item("SiteCode")
            Else
                GetSiteCode = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
    End Function
    Private Function Encript(ByVal SText As String) As String
        Try
            Call SetArray()
            Dim Retrun As String = ""
            Dim SNew As Long
            SNew = 0
            Dim n As Integer
            ' Each character adds index × position × key length × 17. For "ab" (length 2), "a" at
            ' index 11 adds 11×1×2×17 = 374 and "b" at index 12 adds 12×2×2×17 = 816, giving 1190.
            For n = 1 To Len(SText)
                Dim I As Integer = 1
                Dim Found As Boolean = False
                ' Scans indices 1 to 73 and stops at the first match; a character missing from the
                ' table adds nothing. Under Option Compare Text an uppercase letter matches its
                ' lowercase entry first, so changing a letter's case does not change the result.
                Do Until I = 74 Or Found = True
                    If a_Original(I) = Mid(SText, n, 1) Then
                        SNew = SNew + (I * n * Len(SText) * 17)
                        Found = True
                    Else
                        I = I + 1
                    End If
                Loop
            Next
            ' Str gives a non-negative number a leading space, for example " 1190", which is why
            ' the comparison trims the result.
            Retrun = Str(SNew)
            Encript = Retrun
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
    End Function
End Class
