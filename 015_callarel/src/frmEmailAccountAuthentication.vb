' Shows a modal dialog for the account settings used to send email: user name, password, outgoing
' server, port, SSL, a blank-password flag and a BCC address. The caller may preset the values
' through the properties before showing the form; if OutgoingServer is left empty, Load fills the
' fields from the first company data row instead. OK validates the inputs, copies the trimmed
' values back into the backing fields and sets DialogResult to OK. Cancel leaves the fields as
' they were, so the caller should read the properties only after an OK result. Option Compare Text
' makes every string "=" and "<>" in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Public Class frmEmailAccountAuthentication

  ''' <summary>
  ''' Backing fields for the public properties; they act as both the input and the output of the
  ''' dialog. They default to empty, zero or False until the caller or btnOK_Click sets them.
  ''' </summary>
  Private strUserName As String = ""
  Private strPassWord As String = ""
  Private strOutgoingServer As String = ""
  Private strDomain As String = ""
  Private iPort As Integer = 0
  Private bSSL As Boolean = False
  ''' <summary>
  ''' When True, ValidateInputs does not require a password and the password box is cleared and
  ''' disabled.
  ''' </summary>
  Private bBlankPassword As Boolean = False
  Private strBBCEmail As String = ""

  Public Property UserName() As String
    Get
      Return strUserName
    End Get
    Set(ByVal Value As String)
      strUserName = Value
    End Set
  End Property

  Public Property PassWord() As String
    Get
      Return strPassWord
    End Get
    Set(ByVal Value As String)
      strPassWord = Value
    End Set
  End Property

  Public Property OutgoingServer() As String
    Get
      Return strOutgoingServer
    End Get
    Set(ByVal Value As String)
      strOutgoingServer = Value
    End Set
  End Property

  Public Property Domain() As String
    Get
      Return strDomain
    End Get
    Set(ByVal Value As String)
      strDomain = Value
    End Set
  End Property

  Public Property Port() As Integer
    Get
      Return iPort
    End Get
    Set(ByVal Value As Integer)
      iPort = Value
    End Set
  End Property

  Public Property SSL() As Boolean
    Get
      Return bSSL
    End Get
    Set(ByVal Value As Boolean)
      bSSL = Value
    End Set
  End Property


  Public Property BlankPassword() As Boolean
    Get
      Return bBlankPassword
    End Get
    Set(ByVal Value As Boolean)
      bBlankPassword = Value
    End Set
  End Property


  Public Property BBCEmail() As String
    Get
      Return strBBCEmail
    End Get
    Set(ByVal Value As String)
      strBBCEmail = Value
    End Set
  End Property

  ''' <summary>
  ''' These helpers share one fixed caption and return the button the user pressed, for example Yes
  ''' or No from ShowConfirm, or OK or Cancel from ShowWarning.
  ''' </summary>
  Public Function ShowInfo(ByVal Info As String) As DialogResult
    Return MessageBox.Show(Info, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
  End Function

  Public Function ShowConfirm(ByVal Msg As String) As DialogResult
    Return MessageBox.Show(Msg, "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
  End Function


  Public Function ShowExclamation(ByVal Msg As String) As DialogResult
    Return MessageBox.Show(Msg, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
  End Function

  Public Function ShowWarning(ByVal Warning As String) As DialogResult
    Return MessageBox.Show(Warning, "salestar connect", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
  End Function

  Public Sub New()

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    btnAdvanced.Text = mCommon.TranslateText("Advance Settings >>", "")
    btnOK.Enabled = True
    btnCancel.Enabled = True
    txtPassword.Focus()
    ' The form starts at the collapsed 420x220 size, which matches the "Advance Settings >>" label
    ' set above, so btnAdvanced_Click's first click expands it.
    Me.Width = 420
    Me.Height = 220
  End Sub

  ''' <summary>
  ''' Checks run in a fixed order and stop at the first failure, so only one error message appears
  ''' per click.
  ''' </summary>
  Private Function ValidateInputs() As Boolean
    If txtUserName.Text.Trim = "" Then
      MessageBox.Show(mCommon.TranslateText("User name cannot be blank", ""), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return False
    End If

    ' The user name must be an email address; the port must be a whole number; the BCC address is not checked here.
    If Not frmMarketingCampaign.IsValidEmail(txtUserName.Text.Trim) Then
      MessageBox.Show(mCommon.TranslateText("Please enter valid user name", ""), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return False
    End If

    Dim iParsedPort As Integer
    ' An empty port passes this check, and btnOK_Click then keeps the previous iPort. "587"
    ' parses, while a value too large for Integer, such as "99999999999", fails TryParse and is
    ' rejected.
    If txtPort.Text.Trim <> "" AndAlso Not Integer.TryParse(txtPort.Text.Trim, iParsedPort) Then
      MessageBox.Show(mCommon.TranslateText("Please enter valid port", ""), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return False
    End If


    ' Because of Trim, a password made only of spaces counts as blank here.
    If Not chkBlankPassword.Checked Then
      If txtPassword.Text.Trim = "" Then
        MessageBox.Show(mCommon.TranslateText("Password cannot be blank", ""), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return False
      End If
    End If

    If txtOutgoingServer.Text.Trim = "" Then
      MessageBox.Show(mCommon.TranslateText("Outgoing server cannot be blank", ""), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return False
    End If

    Return True
  End Function

  Private Sub frmEmailAccountAuthentication_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Try
      Me.Text = mCommon.TranslateText(Me.Text, "")
      ' A non-empty OutgoingServer is taken to mean the caller preset the values, so they are
      ' shown as they are. Otherwise the defaults come from row 0 of table 0 of
      ' cSession.CompanyData.
      If strOutgoingServer <> "" Then
        txtUserName.Text = strUserName
        txtPassword.Text = strPassWord
        txtOutgoingServer.Text = strOutgoingServer
        ' An unset port shows as "0" rather than as an empty box.
        txtPort.Text = CStr(iPort)
        chkSSL.Checked = bSSL
        chkBlankPassword.Checked = bBlankPassword
        txtBccEmail.Text = strBBCEmail
      Else
        ' IIf replaces a DBNull with "" (or with False for bSSL) so that CStr and CBool never
        ' receive DBNull. The blank-password box is left unchanged in this branch.
        txtUserName.Text = CStr(IIf(IsDBNull(cSession.CompanyData.Tables(0).Rows(0)("EmailSender")), "", cSession.CompanyData.Tables(0).Rows(0)("EmailSender")))
        txtPassword.Text = CStr(IIf(IsDBNull(cSession.CompanyData.Tables(0).Rows(0)("PassWord")), "", cSession.CompanyData.Tables(0).Rows(0)("PassWord")))
        txtOutgoingServer.Text = CStr(IIf(IsDBNull(cSession.CompanyData.Tables(0).Rows(0)("OutgoingServer")), "", cSession.CompanyData.Tables(0).Rows(0)("OutgoingServer")))
        txtPort.Text = CStr(IIf(IsDBNull(cSession.CompanyData.Tables(0).Rows(0)("Port")), "", cSession.CompanyData.Tables(0).Rows(0)("Port")))
        chkSSL.Checked = CBool(IIf(IsDBNull(cSession.CompanyData.Tables(0).Rows(0)("bSSL")), False, cSession.CompanyData.Tables(0).Rows(0)("bSSL")))
        txtBccEmail.Text = CStr(IIf(IsDBNull(cSession.CompanyData.Tables(0).Rows(0)("BccEmailAddress")), "", cSession.CompanyData.Tables(0).Rows(0)("BccEmailAddress")))
      End If

    Catch ex As Exception
      ' Any exception, such as a missing row or column, is reported here, and the form still opens
      ' with whatever fields were already filled.
      mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
    End Try
  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    ' On a validation failure the handler returns before DialogResult is set, so the modal dialog
    ' stays open.
    If Not ValidateInputs() Then
      Exit Sub
    End If

    Me.DialogResult = Windows.Forms.DialogResult.OK
    strUserName = txtUserName.Text.Trim
    ' The password is stored untrimmed, unlike the other text fields.
    strPassWord = txtPassword.Text
    strOutgoingServer = txtOutgoingServer.Text.Trim
    If txtPort.Text.Trim <> "" Then
      ' CInt is reached only after ValidateInputs has confirmed that the text parses as an
      ' Integer.
      iPort = CInt(txtPort.Text.Trim)
    End If

    bSSL = chkSSL.Checked
    bBlankPassword = chkBlankPassword.Checked
    strBBCEmail = txtBccEmail.Text.Trim
  End Sub

  Private Sub btnAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click
    ' The current state is detected from the translated button text. The 350-pixel height shows
    ' the advanced controls, and 220 hides them again.
    If btnAdvanced.Text = mCommon.TranslateText("Advance Settings >>", "") Then
      Me.Width = 420
      Me.Height = 350
      btnAdvanced.Text = mCommon.TranslateText("<< Simple", "")
    Else
      Me.Width = 420
      Me.Height = 220
      btnAdvanced.Text = mCommon.TranslateText("Advance Settings >>", "")
    End If
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    ' The backing fields are not touched, so the properties still hold the values from before the
    ' dialog opened.
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub txtPort_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtPort.KeyPress
    ' Only digit characters and backspace (character code 8) reach the box. Char.IsDigit also
    ' accepts non-ASCII decimal digits, which ValidateInputs then checks through TryParse.
    e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8)
  End Sub

  Private Sub chkBlankPassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBlankPassword.CheckedChanged
    ' Checking the box clears the password. Unchecking it only re-enables the box and does not
    ' restore the cleared text.
    If chkBlankPassword.Checked Then
      txtPassword.Text = ""
      txtPassword.Enabled = False
    Else
      txtPassword.Enabled = True
    End If
  End Sub
End Class
