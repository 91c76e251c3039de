' Part of the customer panel control: it takes tab, proof-of-address, edit and direct-debit
' controls through setter methods, checks phone numbers against a configurable minimum digit
' count, and reads marketing text for a customer type. The setters hold no logic beyond storing
' the passed reference in a class field. Phone checking reads its digit count from the session's
' system settings table on every call. The marketing message is looked up in the customer dataset
' using the current sale customer's type. Bank detail inputs are enabled or disabled as a group,
' and name and address boxes can be forced to upper case.
Imports System.Io
Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports Calritro.View.Common
Partial Public Class ucCustomerPanel
    Inherits System.Windows.Forms.UserControl

#Region " Fields "

    'Tabs.
    'Proof Of Address Buttons.
    'Proof Of Address Controls.
    'Proof Of Address ComboBox.
    'Proof Of Address Data Grids.

    'Edit customer personal details.

    Public WithEvents txtFirstName As System.Windows.Forms.TextBox
    Public WithEvents txtLastName As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Its post code, house name, address line, city and state boxes are reached directly by
    ''' SetCharacterCasingUpper.
    ''' </summary>
    Public WithEvents UcAddressPanel1 As Calritro.View.UserControls.ucAddressPanel
    ''' <summary>
    ''' These bank fields, together with btnBank, are switched on or off as one group by
    ''' DesableBankDetail.
    ''' </summary>
    Public WithEvents txtMonthsBank As System.Windows.Forms.TextBox
    Public WithEvents txtYearsBank As System.Windows.Forms.TextBox
    Public WithEvents txtAccountHolderName As System.Windows.Forms.TextBox
    Public WithEvents txtBankAccountNumber As System.Windows.Forms.TextBox
    Public WithEvents txtbankSortCode As System.Windows.Forms.TextBox

#End Region

#Region " Constructors and Destructors "

#End Region

#Region " Methods "

#Region " Set Controls Methods "

    ''' <summary>
    ''' Each setter replaces the field's current reference with the given control, so calling it
    ''' again swaps in the new control.
    ''' </summary>
    Public Sub setTabControl(ByRef tc As TabControl)
        tcConnectionWizard = tc
    End Sub

    Public Sub setProofButtonControl(ByRef btn As Button)
        btnProofViewFullSize = btn
    End Sub

    Public Sub setProofPictureBoxControl(ByRef pct As PictureBox)
        picProofPreview = pct
    End Sub

    Public Sub setProofNameTextBoxControl(ByRef txt As TextBox)
        txtProofName = txt
    End Sub

    Public Sub setProofDescTextBoxControl(ByRef txt As TextBox)
        txtProofDescription = txt
    End Sub

    Public Sub setProofTypeComboControl(ByRef cmb As ComboBox)
        cmbProofType = cmb
    End Sub

    Public Sub setProofShowPreviousComboControl(ByRef chk As CheckBox)
        chkProofShowPrevious = chk
    End Sub

    Public Sub setProofDataGridViewControl(ByRef dgv As DataGridView)
        dgvProof = dgv
    End Sub

    Public Sub setProofFieldDataGridViewControl(ByRef dgv As DataGridView)
        dgvProofField = dgv
    End Sub

    Public Sub setCustomerEditButton(ByRef btn As Button)
        btnCustomerEdit = btn
    End Sub

    Public Sub setDirectDebitRadioButton(ByRef btn As ComboBox)
        optDirectDebit = btn
    End Sub

#End Region

#Region " Controls Population Methods "

    Public Function ValidatePhoneNumber(ByVal sPhoneNumber As String, ByVal bDispalyMessage As Boolean) As Boolean
        Try
            ' Eleven is used when setting 110 is absent or its Value is DBNull; otherwise the
            ' setting's value wins, and zero switches off the length rule.
            Dim iMinumNumberOfDigits As Integer = 11

            'GET MINIMUN NUMBER OF DIGITS FROM SYSTEM SETTING.
            If cSession.SystemSettings IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=110").Length > 0 Then
                ' Only the first row matching ID 110 is read; a Value that cannot convert to
                ' Integer throws and is passed up by the Catch below.
                iMinumNumberOfDigits = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=110")(0)("Value")), 11, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=110")(0)("Value"))
            End If


            'IF MINIMUM NUMBER OF DIGIT IS 0 THEN GET PHONE NUMBER AS IT IS.
            If iMinumNumberOfDigits = 0 Then
                ' With no minimum, any numeric string shorter than 51 characters passes; a numeric
                ' string of 51 or more characters leaves this branch and reaches the final Return
                ' False with no message.
                Dim bIsNotNumeric As Boolean = IsNumeric(sPhoneNumber)
                If bIsNotNumeric Then
                    If sPhoneNumber.Length < 51 Then
                        Return True
                    End If
                Else
                    If bDispalyMessage Then
                        MsgBox("Please enter vaild phone number.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, sApplicationName)
                    End If
                    Return False
                End If
            ElseIf sPhoneNumber.StartsWith("00") Then
                ' Numbers with a 00 prefix are tested before the general numeric branch, so they
                ' skip the minimum digit rule; for example, a 14-character "00" number passes even
                ' when the minimum is 11.
                Dim bIsNotNumeric As Boolean = IsNumeric(sPhoneNumber)
                If bIsNotNumeric Then
                    If sPhoneNumber.Length < 51 Then
                        Return True
                    End If
                Else
                    If bDispalyMessage Then
                        MsgBox("Please enter vaild phone number.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, sApplicationName)
                    End If
                    Return False
                End If
            ElseIf sPhoneNumber.StartsWith("+") Then
                ' A lone plus sign is accepted as is. Otherwise the characters after the plus must
                ' be numeric and the whole string must be under 51 characters.
                If sPhoneNumber = "+" Then
                    Return True
                ElseIf IsNumeric(sPhoneNumber.Substring(1, sPhoneNumber.Length - 1)) Then
                    If sPhoneNumber.Length < 51 Then
                        Return True
                    End If
                Else
                    If bDispalyMessage Then
                        MsgBox("Please enter vaild phone number.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, sApplicationName)
                    End If
                    Return False
                End If
            ElseIf IsNumeric(sPhoneNumber) Then
                ' Without messages the rule is looser: Length - 1 < minimum lets up to minimum
                ' characters pass. With 11, a 4-digit entry passes and a 12-digit one fails.
                If bDispalyMessage = False Then
                    If sPhoneNumber.Length - 1 < iMinumNumberOfDigits Then
                        Return True
                    Else
                        If bDispalyMessage Then
                            MsgBox("Please enter vaild phone number.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, sApplicationName)
                        End If
                        Return False
                    End If
                Else
                    ' With messages on, the length must equal the minimum exactly; for example, 10
                    ' digits fails against 11, and the prompt names the required count.
                    If sPhoneNumber.Length = iMinumNumberOfDigits Then
                        Return True
                    Else
                        If bDispalyMessage Then
                            MsgBox("Please enter " & iMinumNumberOfDigits & " digits for the phone number.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, sApplicationName)
                        End If
                        Return False
                    End If

                End If
            Else
                If bDispalyMessage Then
                    MsgBox("Please enter vaild phone number.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, sApplicationName)
                End If
                Return False
            End If
        Catch excp As Exception
            Throw excp
        End Try
        ' Reached only by branches that pass the numeric test but are 51 or more characters long.
        Return False
    End Function
#End Region

#Region " Get data in to other form Methods "
    ''' <summary>
    ''' Sets upper-case conversion on the name boxes and on the address boxes inside the embedded
    ''' address panel, so letters are converted as they are typed.
    ''' </summary>
    Public Sub SetCharacterCasingUpper()
        Me.txtFirstName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLastName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.UcAddressPanel1.txtPostCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.UcAddressPanel1.txtAddressLine1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.UcAddressPanel1.txtHouseName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.UcAddressPanel1.txtAddressLine2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.UcAddressPanel1.txtAddressLine3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.UcAddressPanel1.txtAddressLine4.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.UcAddressPanel1.txtCity.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.UcAddressPanel1.txtState.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
    End Sub

    Public Function GetMarketingMessage() As String
        Try
            Dim sMarketingMessage As String = ""
            ' The type comes from the sale customer row. A DBNull CustomerTypeID becomes 0, which
            ' finds a row only if a type 0 exists; CurrentRows leaves deleted rows out.
            If mdsCustomer IsNot Nothing AndAlso mdsCustomer.Tables("tblCustomerType") IsNot Nothing AndAlso drSaleCustomer IsNot Nothing Then
                Dim drType() As DataRow = mdsCustomer.Tables("tblCustomerType").Select("CustomerTypeID =" & CStr(IIf(IsDBNull(drSaleCustomer("CustomerTypeID")), 0, drSaleCustomer("CustomerTypeID"))), Nothing, DataViewRowState.CurrentRows)
                If drType IsNot Nothing AndAlso drType.Length > 0 Then
                    sMarketingMessage = CStr(IIf(IsDBNull(drType(0)("MarketingMessage")), "", drType(0)("MarketingMessage")))
                End If
            ElseIf mdsCustomer IsNot Nothing AndAlso mdsCustomer.Tables("tblCustomerType") IsNot Nothing AndAlso iCustomerID = 0 Then
                ' Used when there is no sale customer row and iCustomerID is 0: the message of
                ' customer type 1 is used instead.
                Dim drType() As DataRow = mdsCustomer.Tables("tblCustomerType").Select("CustomerTypeID =" & CStr(1), Nothing, DataViewRowState.CurrentRows)
                If drType IsNot Nothing AndAlso drType.Length > 0 Then
                    sMarketingMessage = CStr(IIf(IsDBNull(drType(0)("MarketingMessage")), "", drType(0)("MarketingMessage")))
                End If
            End If
            ' Returns an empty string when the dataset or table is missing, when no type row
            ' matches, or when MarketingMessage is DBNull.
            Return sMarketingMessage
        Catch excp As Exception
            Throw excp
        End Try
    End Function
#End Region


#Region " Customer edit "

#Region " Disable control for vused reference "

    ''' <summary>
    ''' True enables and False disables the sort code, account number, holder name, years, months
    ''' and btnBank together.
    ''' </summary>
    Public Sub DesableBankDetail(ByVal EnableControl As Boolean)

        Try
            Me.txtbankSortCode.Enabled = EnableControl
            Me.txtBankAccountNumber.Enabled = EnableControl
            Me.txtAccountHolderName.Enabled = EnableControl
            Me.txtYearsBank.Enabled = EnableControl
            Me.txtMonthsBank.Enabled = EnableControl
            Me.btnBank.Enabled = EnableControl

            ' btnBankEdit is hidden whenever bAllowEditBankDetail is True, whatever EnableControl
            ' is; this method never makes it visible again.
            If bAllowEditBankDetail = True Then
                btnBankEdit.Visible = False
            End If
        Catch ex As Exception

        End Try


    End Sub

#End Region

#End Region


#End Region

End Class
