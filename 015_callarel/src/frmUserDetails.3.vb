' Option Compare Text makes every string comparison in this file case-insensitive. The form checks
' a new password against configurable rules and saves it, and records monthly employee targets. It
' also unlocks a locked account, loads a signature image and switches dependent controls on or
' off. Password checks read the system setting table and the rule rows in dsPasswordRefData, and
' use IsMatch to sort each character into a rule type. Target entry edits or adds a row in
' mdsEmpTarget, then SaveEmpTarget sends only the pending changes to oWS and reloads the grid for
' the chosen year.
Option Compare Text

Imports Calritro.View.Common
Imports System.Data.SqlClient.SqlConnection
Imports System.Web
Imports System.Web.Mail
Imports Microsoft.Office.Interop.Word
Imports System.IO
Imports Microsoft.Win32
Imports callarel.mdlGen

Partial Public Class frmUserDetails
    Inherits frmBase

    Dim bColeseOnsave As Boolean = False

    Dim dvSearchDataPer As New DataView
    Dim mEmployeeCategoryID As Integer = 0

    ''' <summary>
    ''' Appends messages to the caller's strError and returns True only when every check passes. The
    ''' blank check, the confirm check and the minimum-length check each stop at the first failure,
    ''' while the per-type rules collect all their failures before returning.
    ''' </summary>
    Private Function ValidatePassWord(ByRef strError As String) As Boolean
        Dim strErrorText As String = ""
        Dim str As String = txtNewPassWord.Text.Trim()
        Dim pwRules As DataTable = dsPasswordRefData.Tables(0)
        Try
            ValidatePassWord = True
            If txtNewPassWord.Text.Trim() = "" Then
                strErrorText = "Password required"
                ValidatePassWord = False
            ElseIf txtNewPassWord.Text.Trim() <> txtComfirmPassword.Text.Trim() Then
                strErrorText = "Re-type the correct password to confirm."
                ValidatePassWord = False
            End If

            If Not ValidatePassWord Then
                strError = strError & strErrorText
                ValidatePassWord = False
                Exit Function
            End If

            ' System setting 1090 supplies the minimum length and overwrites the passwordLength
            ' field. If the row is missing or its value is blank or DBNull, the field keeps its
            ' earlier value, which starts at 0.
            Dim lenRow = Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1090")
            If lenRow.Length > 0 Then
                Dim lenVal = lenRow(0)("Value")
                If (Not lenVal Is DBNull.Value AndAlso Not String.IsNullOrWhiteSpace(lenVal.ToString())) Then
                    passwordLength = Convert.ToInt32(lenVal)
                End If
            End If
            ' A length of 0 turns this check off. With a minimum of 8, "abc12" (5 characters)
            ' fails here and the per-type rules are never checked.
            If passwordLength > 0 AndAlso str.Length < passwordLength Then
                strErrorText = strErrorText + String.Format("Password must be at least {0} characters long.", passwordLength) + vbNewLine
                ValidatePassWord = False
                strError = strError & strErrorText
                ValidatePassWord = False
                Exit Function
            End If

            ' Maps each rule's DataType code to how many password characters match it. One
            ' character can count under several codes, so 'a' adds to both 1 (letter) and 3
            ' (letter or digit).
            Dim typeCount As New Dictionary(Of Integer, Integer)

            ' Trace for "ab1!" with rules for types 1, 2 and 10: the counts come to 1→2, 2→1 and
            ' 10→1. A rule type with no matching characters gets no key and counts as 0 below.
            For Each c As Char In str
                For Each pwRow As DataRow In pwRules.Rows
                    Dim dt As Integer = Convert.ToInt32(pwRow("DataType"))
                    If IsMatch(dt, c) Then
                        If Not typeCount.ContainsKey(dt) Then
                            typeCount(dt) = 0
                        End If
                        typeCount(dt) += 1
                    End If
                Next
            Next

            ' A Length of 0 disables a rule. For a mandatory rule, Length is a minimum; for any
            ' other rule it is a maximum. For example, a mandatory digit rule with Length 2 fails
            ' on "ab1!" because the count is 1.
            For Each pwRow As DataRow In pwRules.Rows
                Dim dtype As Integer = Convert.ToInt32(pwRow("DataType"))
                Dim mLength As Integer = Convert.ToInt32(pwRow("Length"))
                Dim mandatory As Boolean = Convert.ToBoolean(pwRow("IsMandatory"))
                Dim errField As String = pwRow("Name").ToString()
                Dim count As Integer = If(typeCount.ContainsKey(dtype), typeCount(dtype), 0)
                If mLength <> 0 Then
                    If mandatory AndAlso count < mLength Then
                        strErrorText = strErrorText & String.Format("Must contain at least {0} {1} characters.", mLength, errField) & vbNewLine
                        ValidatePassWord = False
                    ElseIf Not mandatory AndAlso count > mLength Then
                        strErrorText = strErrorText & String.Format("Must not exceed {0} {1} characters.", mLength, errField) & vbNewLine
                        ValidatePassWord = False
                    End If
                End If
            Next
        Catch ex As Exception
            ' On an exception, strError is replaced with the exception message rather than
            ' appended to, so messages already collected are lost.
            strError = ex.Message.ToString()
            Return False
        End Try
        ' Messages from the per-type rules are added only here; the early exits above add their
        ' own message before leaving.
        strError = strError & strErrorText
        Return ValidatePassWord
    End Function

    ''' <summary>
    ''' Code 3 accepts letters or digits. Code 10 accepts anything that is neither, including spaces
    ''' and punctuation. Any other code never matches, so a mandatory rule with such a code always
    ''' fails.
    ''' </summary>
    Private Function IsMatch(ByVal dataType As Integer, ByVal ch As Char) As Boolean
        Select Case dataType
            Case 1
                Return Char.IsLetter(ch)
            Case 2
                Return Char.IsDigit(ch)
            Case 3
                Return Char.IsLetterOrDigit(ch)
            Case 10
                Return Not Char.IsLetterOrDigit(ch)
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Sends the trimmed password, encoded by EncodePassword, to the service for mEmpId. This
    ''' method runs no validation of its own, and a service failure is only shown in a message box.
    ''' </summary>
    Private Sub SavePassword()
        Dim strError As String

        strError = ""


        Try
            Dim r As Object
            r = oWS.EmployeePwdSave(mEmpId, EncodePassword(txtNewPassWord.Text.Trim()), cSession.DealerCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Both fields are always checked, so both messages can appear together in a single box.
    ''' Returns False when either value is not numeric.
    ''' </summary>
    Private Function ValidateEmpTarget() As Boolean
        Dim blRet As Boolean = True
        Try
            Dim strError As String = ""
            If Not IsNumeric(txtAmount.Text.Trim()) Then
                strError = strError & "Amount requires a valid value. "
                blRet = False
            End If
            If Not IsNumeric(txtWoringDays.Text.Trim()) Then
                strError = strError & "Working Days requires a valid value. "
                blRet = False
            End If

            If strError.Trim().Length <> 0 Then
                mCommon.MsgBox(strError, MsgBoxStyle.Information, "salestar connect")
            End If
            Return blRet
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' A positive iEmpTargetID edits the row found by primary key; any other value adds a new row.
    ''' Month is the combo index plus one, so index 0 becomes month 1. A non-numeric year or an ID
    ''' with no matching row raises an exception, which is shown to the user.
    ''' </summary>
    Private Sub SaveSiteChannelTarget(ByVal iEmpTargetID As Integer)
        Try
            Dim dsemp As New DataSet
            Dim mDR As DataRow
            If iEmpTargetID > 0 Then
                mDR = mdsEmpTarget.Tables(tblEmpUserTarget).Rows.Find(iEmpTargetID)
                With mDR
                    .Item("EmployeeID") = mEmpId
                    .Item("Amount") = txtAmount.Text
                    .Item("Month") = cmbMonth.SelectedIndex + 1
                    .Item("Year") = CInt(cmbYear.Text)
                    .Item("NoOfDays") = txtWoringDays.Text
                End With
                SaveEmpTarget()
            Else
                mDR = mdsEmpTarget.Tables(tblEmpUserTarget).NewRow
                With mDR
                    .Item("EmployeeID") = mEmpId
                    .Item("Amount") = txtAmount.Text
                    .Item("Month") = cmbMonth.SelectedIndex + 1
                    .Item("Year") = CInt(cmbYear.Text)
                    .Item("NoOfDays") = txtWoringDays.Text
                End With
                mdsEmpTarget.Tables(tblEmpUserTarget).Rows.Add(mDR)
                SaveEmpTarget()
            End If
            ' SaveEmpTarget handles its own errors, so these lines clear the inputs and the edit
            ' flag even when the service call failed.
            txtAmount.Text = ""
            txtWoringDays.Text = ""
            mtargetEdit = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' GetChanges passes only added or modified rows to the service; when nothing has changed it
    ''' returns Nothing. The grid is then reloaded for the year in cmbYear.
    ''' </summary>
    Private Sub SaveEmpTarget()
        Try
            Dim mdsChanges As DataSet
            mdsChanges = mdsEmpTarget.GetChanges
            oWS.EmployeeTargetSave(mdsChanges, cSession.DealerCode)
            LoadDataUserTarget(CInt(cmbYear.Text))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub dgUsertarget_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Releasing the mouse over the grid runs the same handling as a click.
        dgUsertargetClick()
    End Sub

#Region "ComboBox Key Events"
#Region "User Account Tab"

#End Region

#End Region

    ''' <summary>
    ''' Unchecking clears and disables the four indicator boxes. Checking enables them again but
    ''' leaves them unchecked, and the Indeterminate state changes nothing.
    ''' </summary>
    Private Sub chkShowKeyIndicators_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If chkShowKeyIndicators.CheckState = CheckState.Unchecked Then
            chkSiteManegment.Checked = False
            chkSalesStaff.Checked = False
            chkAccountManagement.Checked = False
            chkCompanyManegement.Checked = False


            chkSiteManegment.Enabled = False
            chkSalesStaff.Enabled = False
            chkAccountManagement.Enabled = False
            chkCompanyManegement.Enabled = False
        ElseIf chkShowKeyIndicators.CheckState = CheckState.Checked Then
            chkSiteManegment.Enabled = True
            chkSalesStaff.Enabled = True
            chkAccountManagement.Enabled = True
            chkCompanyManegement.Enabled = True
        End If
    End Sub

    Dim isLockedUser As Boolean = False

    ''' <summary>
    ''' Copies the current employee's row into a new DataSet, sets its bAccountLocked to False and
    ''' saves it. mdsEmp is then replaced by the dataset the service returns, and the form is
    ''' reloaded. If no row matches mEmpId, nothing is saved.
    ''' </summary>
    Private Sub btnUnlock_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim dsEmployee As New DataSet
            isLockedUser = False
            dsEmployee.Merge(mdsEmp.Tables("tblEmployee").Select("EmployeeID=" & mEmpId))
            If Not dsEmployee Is Nothing AndAlso dsEmployee.Tables.Count > 0 Then
                If dsEmployee.Tables("tblEmployee").Rows.Count > 0 Then
                    dsEmployee.Tables("tblEmployee").Rows(0)("bAccountLocked") = isLockedUser
                    dsEmployee = oWS.EmployeeSave(dsEmployee, cSession.DealerCode)
                    Me.mdsEmp = dsEmployee
                    mCommon.MsgBox("Unlocked successfully.", MsgBoxStyle.Information, "salestar connect")
                    LoadDefualt()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#Region "ComboBox Key Events"
#Region "Account Tab"

#End Region
#End Region

    Private Sub rbSpecifiedCustomerCategory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Both category combos are enabled or disabled together, following this radio button.
        If rbSpecifiedCustomerCategory.Checked = True Then
            cmbSpecifiedCustomerCategory.Enabled = True
            cmbSpecifiedDealerCategory.Enabled = True

        Else
            cmbSpecifiedCustomerCategory.Enabled = False
            cmbSpecifiedDealerCategory.Enabled = False

        End If
    End Sub

    Dim passwordExpiryDuration As Integer = 0
    ''' <summary>
    ''' Minimum password length; 0 means no minimum. ValidatePassWord refreshes it from system
    ''' setting 1090.
    ''' </summary>
    Dim passwordLength As Integer = 0

    Private Sub rdopasswordexpirewithinDays_CheckedChanged(sender As System.Object, e As System.EventArgs)
        Try
            ' The days box can be edited only while the expire-within-days option is selected.
            If rdopasswordexpirewithinDays.Checked = True Then
                txtpSdays.Enabled = True
            Else
                txtpSdays.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub txtpSdays_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Only digits and backspace (character code 8) reach the box; every other key press is
        ' suppressed.
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8)
    End Sub


    Private Sub btnSignature_Click(sender As System.Object, e As System.EventArgs)
        Try
            Dim fslogoUpload As FileStream
            Dim olfdlgLogoUpload As New OpenFileDialog
            With olfdlgLogoUpload
                .DefaultExt = "jpg"
                .Filter = "Image Files (*.jpg;*.png)|*.jpg;*.png"
                If .ShowDialog <> DialogResult.OK Then
                    Exit Sub
                End If
                fslogoUpload = .OpenFile
            End With
            ' imgSignature keeps the full-size image. The preview gets a resized copy of a clone,
            ' fitted within sizeLogoViewMaxSize, so the stored image is left unchanged.
            imgSignature = Image.FromStream(fslogoUpload)
            pbSignature.Image = Image.FromStream(New IO.MemoryStream(BelraTix.Images.ResizeImage(imgSignature.Clone(), sizeLogoViewMaxSize.Width, sizeLogoViewMaxSize.Height, True)))
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Auto-property; optActive_Click reads it to ask the service about the employee.
    ''' </summary>
    Public Property EmployeeID As Integer

    Private Sub optActive_Click(sender As System.Object, e As System.EventArgs) Handles optActive.Click
        Dim Iscancel As Boolean = False
        ' Runs only when the click leaves the button unchecked, meaning the employee is being made
        ' inactive. If the service says the employee manages customer accounts, the change is
        ' undone by checking the button again.
        If optActive.Checked = False Then
            Iscancel = oWS.GetCustomersforAccManager(EmployeeID, cSession.DealerCode)
            If Iscancel = True Then
                mCommon.MsgBox("Can not change the status of selected employee to 'inactive' as he/she is an Account Manager.", MsgBoxStyle.Information, "salestar connect")
                optActive.Checked = True
            Else

            End If
        Else

        End If
    End Sub


    Private Sub cmbDefSalesChannel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDefSalesChannel.SelectedIndexChanged

    End Sub

    Private Sub lblDefSalesChannel_Click(sender As Object, e As EventArgs) Handles lblDefSalesChannel.Click

    End Sub

    Private Sub cmbTitle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTitle.SelectedIndexChanged

    End Sub

    Private Sub lblDateJoin_Click(sender As Object, e As EventArgs) Handles lblDateJoin.Click

    End Sub

    Private Sub Label6_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub cmbEmpCat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbEmpCat.SelectedIndexChanged

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub cmbCountry_DropDown(sender As Object, e As EventArgs) Handles cmbCountry.DropDown

    End Sub

    Private Sub cmbdefSite_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbdefSite.SelectedIndexChanged
        Try
            ' Loads stock locations for the selected site. Parse errors, such as when no site is
            ' selected, are ignored without any message.
            LoadStockLocation(Integer.Parse(cmbdefSite.SelectedValue))
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' InitializeComponent creates the designer controls that every handler above depends on.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
