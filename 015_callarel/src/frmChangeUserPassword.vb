' A change-password dialog. On load it authenticates the web service with the session credentials
' and fetches the logged-in employee and the password rule table. On Save it checks the old
' password, the confirmation, a minimum length from system settings and per-character-class
' counts, then sends the encoded new password. LoadEmployee must run before ValidatePassWord,
' which reads mdsEmployee and dsPasswordRefData, and only LoadEmployee fills them. Option Compare
' Text makes the plain = string tests below case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Public Class frmChangeUserPassword
    ''' <summary>
    ''' Holds the employee row whose Password column is compared with the encoded old password
    ''' during validation.
    ''' </summary>
    Dim mdsEmployee As DataSet
    Dim bcallFromLogin As Boolean = False
    ''' <summary>
    ''' When True, SavePassword uses the overload that takes an extra False argument.
    ''' </summary>
    Dim misNextLoginChange As Boolean = False
    ''' <summary>
    ''' Zero means no minimum length. It keeps its last value if the setting later comes back blank.
    ''' </summary>
    Dim passwordLength As Integer = 0

    Dim dsPasswordRefData As DataSet

    ''' <summary>
    ''' Only a True value has any effect: it hides Cancel and moves Save into Cancel's place.
    ''' Setting False leaves the fields at their defaults.
    ''' </summary>
    Public WriteOnly Property CallFromLogin(Optional ByVal isNextLoginchange As Boolean = False) As Boolean
        Set(ByVal value As Boolean)
            If value = True Then
                btnPasswordCancel.Visible = False
                btnSave.Left = btnPasswordCancel.Left
                bcallFromLogin = value
                misNextLoginChange = isNextLoginchange

            End If
        End Set
    End Property

  #Region "password validation"
    ''' <summary>
    ''' Returns Nothing after showing the error, and btnSave_Click then stops silently. The password
    ''' is trimmed before encoding, so surrounding spaces never reach the service.
    ''' </summary>
    Private Function SavePassword() As Calritro.View.Common.ws.PasswordUpdateResult

        Try

            Dim result As Calritro.View.Common.ws.PasswordUpdateResult
            If misNextLoginChange Then

                result = Common.oWS.EmployeePwdSave(cSession.LogedInEmployeeID, Common.EncodePassword(txtNewPassWord.Text.Trim()), False, cSession.DealerCode)
            Else
                result = Common.oWS.EmployeePwdSave(cSession.LogedInEmployeeID, Common.EncodePassword(txtNewPassWord.Text.Trim()), cSession.DealerCode)
            End If
            Return result


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Appends messages to strError and returns False on the first failing group. Old-password and
    ''' confirm failures stop before the length check, and a length failure stops before the class
    ''' counts. In the catch, strError is replaced, not appended.
    ''' </summary>
    Private Function ValidatePassWord(ByRef strError As String) As Boolean

        Dim strCommonError As String = ""
        Dim pass As String = txtNewPassWord.Text.Trim()

        Dim rules = dsPasswordRefData.Tables(0)
        Dim rule

        ' The Value of setting 1090 becomes the minimum length. A blank or null value keeps the
        ' earlier passwordLength.
        rule = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1090")

        If rule.Length > 0 Then
            Dim val = rule(0).Item("Value")
            If Not val Is DBNull.Value AndAlso Not String.IsNullOrWhiteSpace(val.ToString()) Then
                passwordLength = Convert.ToInt32(val)
            End If

        End If


        Try

            ValidatePassWord = True
            ' The stored password is compared with the encoded text of the old box under Option
            ' Compare Text. A blank stored password only matches if encoding the box's text also
            ' yields an empty string.
            If (Trim(mdsEmployee.Tables("tblEmployee").Rows(0).Item("Password") & "")) = Common.EncodePassword(txtOldPassword.Text) Then
                ' The confirm check uses ordinal String.Equals, so it stays case-sensitive. Both
                ' boxes are trimmed, as the new password is when it is saved.
                If txtNewPassWord.Text.Trim() = "" Then
                    strCommonError = "Password required"
                    ValidatePassWord = False
                ElseIf Not String.Equals(txtNewPassWord.Text.Trim(), txtComfirmPassword.Text.Trim(), StringComparison.Ordinal) Then
                    strCommonError = "Re-type the correct password to confirm."
                    ValidatePassWord = False
                End If
            Else
                ' Clearing the box makes the user re-enter the old password after a mismatch.
                txtOldPassword.Text = ""
                strCommonError = "Old password required."
                ValidatePassWord = False
            End If
            If Not ValidatePassWord Then
                strError &= strCommonError
                Return False

            End If

            If passwordLength > 0 AndAlso pass.Length < passwordLength Then
                strCommonError &= String.Format("Password must be at least {0} characters long.", passwordLength) + vbCrLf
                ValidatePassWord = False

                strError &= strCommonError
                Return False

            End If

            ' Counts each character once per matching rule row, so a digit counts under both type
            ' 2 and type 3 if both rows exist. For "ab12!" with rows of types 1, 2 and 10 the
            ' counts are {1:2, 2:2, 10:1}.
            Dim charactersInPasswordCount = New Dictionary(Of Integer, Integer)()
            For Each ch In pass
                Dim dataType As Integer
                For Each row As DataRow In rules.Rows
                    dataType = Convert.ToInt32(row("DataType"))
                    If IsMatch(dataType, ch) Then
                        If (Not charactersInPasswordCount.ContainsKey(dataType)) Then charactersInPasswordCount(dataType) = 0
                        charactersInPasswordCount(dataType) += 1
                    End If
                Next
            Next
            Dim characterCount As Integer
            ' A row with Length 0 is ignored. A mandatory row is a minimum and an optional row is
            ' a maximum. With "ab12!", a mandatory type-2 row of length 3 fails (2 < 3), while an
            ' optional type-10 row of length 1 passes (1 is not > 1).
            For Each row As DataRow In rules.Rows
                Dim dataType As Integer
                Dim length As Integer
                Dim mandatroy As Boolean
                Dim dataName As String
                dataType = Convert.ToInt32(row("DataType"))
                length = Convert.ToInt32(row("Length"))
                mandatroy = Convert.ToBoolean(row("IsMandatory"))
                dataName = row("Name").ToString()
                characterCount = If(charactersInPasswordCount.ContainsKey(dataType), charactersInPasswordCount(dataType), 0)
                If length <> 0 Then
                    If mandatroy AndAlso characterCount < length Then
                        strCommonError &= String.Format("Must contain at least {0} {1} characters.", length, dataName) + vbCrLf
                        ValidatePassWord = False

                    ElseIf Not mandatroy AndAlso characterCount > length Then
                        strCommonError &= String.Format("Must not exceed {0} {1} characters.", length, dataName) + vbCrLf
                        ValidatePassWord = False

                    End If
                End If

            Next
            strError &= strCommonError

        Catch ex As Exception
            strError = ex.Message.ToString
            Return False
        End Try


    End Function

    ''' <summary>
    ''' The authentication header is refreshed from cSession before every GetEmployee call. A
    ''' SoapException returns False after a message. Only two message texts are shown; others fail
    ''' silently. Any other exception is rethrown to the caller.
    ''' </summary>
    Private Function LoadEmployee() As Boolean

        Dim objauthentication As New ws.cCalritroAuthentication

        Try
            objauthentication.UserName = cSession.UserName
            objauthentication.Password = cSession.Password
            Common.oWS.cCalritroAuthenticationValue = objauthentication


            mdsEmployee = Common.oWS.GetEmployee(cSession.LogedInEmployeeID, cSession.DealerCode)

        Catch ex As System.Web.Services.Protocols.SoapException
            If ex.Message.Contains("Authentication failed") Then
                MessageBox.Show("Authentication failed", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ElseIf ex.Message.Contains("Please supply credentials") Then
                MessageBox.Show("Please supply credentials", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            Return False

        Catch ex As Exception
            Throw ex

        End Try
        If cSession.LogedInEmployeeID > 0 Then
            If mdsEmployee.Tables("tblEmployee").Rows.Count Then
                ' A blank stored password disables the old-password box.
                If IIf(IsDBNull(mdsEmployee.Tables("tblEmployee").Rows(0).Item("Password").ToString.Trim), "", mdsEmployee.Tables("tblEmployee").Rows(0).Item("Password").ToString.Trim) = "" Then
                    txtOldPassword.Enabled = False
                Else
                    txtOldPassword.Enabled = True
                End If
            End If

            Try
                ' Rule rows load only for a positive employee ID; otherwise dsPasswordRefData
                ' stays Nothing.
                dsPasswordRefData = Common.oWS.PasswordRefDataSelect(245, cSession.DealerCode)
            Catch ex As Exception
                Throw ex
            End Try

        End If

    End Function

    Private Sub frmChangeUserPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            Me.Text = mCommon.TranslateText("change password", "")
            ' Exceptions rethrown from LoadEmployee surface in this handler's message box.
            LoadEmployee()
            txtOldPassword.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try

            Dim errorString As String = ""

            Dim isPasswordValidate As Boolean = ValidatePassWord(errorString)

            If isPasswordValidate Then
                Dim result = SavePassword()
                ' A failed call has already shown its error in SavePassword.
                If result Is Nothing Then Return

                ' Error code 101 is reported as a recently used password, and the dialog stays
                ' open.
                If result.ErrorCode = 101 Then
                    MessageBox.Show("New password was used recently. Please choose a different password.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    ' The owning login form receives the plain trimmed password, not the encoded
                    ' one.
                    If TypeOf CalritroOwner Is frmLogin Then
                        CType(CalritroOwner, frmLogin).NewPassword = txtNewPassWord.Text.Trim()
                    End If
                    MessageBox.Show("Successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' The session password is updated before LoadEmployee, so the reload
                    ' authenticates with the new encoded password and refreshes the stored value
                    ' used by later validation.
                    cSession.Password = Common.EncodePassword(txtNewPassWord.Text.ToString().Trim())
                    LoadEmployee()
                    ' Setting DialogResult on a form shown modally closes it.
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                End If
            Else
                MessageBox.Show(errorString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

 ''' <summary>
 ''' Maps a rule DataType to a character test. Types 1, 2, 3 and 10 are recognised; any other type
 ''' never matches, so its count stays 0.
 ''' </summary>
 Private Function IsMatch(dataType As Integer, ch As Char) As Boolean
        Select Case (dataType)
            Case 1
                Return Char.IsLetter(ch)
            Case 2
                Return Char.IsDigit(ch)
            Case 3
                Return Char.IsLetterOrDigit(ch)
            Case 10
                ' Spaces inside the password and punctuation both count under type 10.
                Return Not Char.IsLetterOrDigit(ch)
            Case Else
                Return False
        End Select
    End Function

#End Region

    Private Sub btnPasswordCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPasswordCancel.Click
        Me.Close()
    End Sub
End Class
