' Shows one account's transaction history in a grid, with a header that describes a selected
' transaction and masks its card or payment reference. The caller assigns History to fill the grid
' and SelectedRow to fill the header. Building the header also stores the full reference in a
' field, which the view button later displays and logs. With Option Compare Text, string tests
' such as those against "" are case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Public Class frmAccountHistory
    Inherits frmBase



    ''' <summary>
    ''' The caller must set this before the view button is used, or the access log records customer
    ''' 0.
    ''' </summary>
    Public intCustomerID As Integer = 0 '-- added to allow us to save the log when showing credit card
    Private strCreditCardNumber As String = ""

    ''' <summary>
    ''' Setting this rebuilds the grid at once, so the DataSet must already contain a table named
    ''' tblHistory.
    ''' </summary>
    Public WriteOnly Property History() As DataSet
        Set(ByVal value As DataSet)
            dsHistory = value
            Binddataset(dsHistory)
        End Set

    End Property

    ''' <summary>
    ''' Setting this fills the header at once; the row must have PaymentType, Reference, Details,
    ''' CardNumber and DetailsRef columns.
    ''' </summary>
    Public WriteOnly Property SelectedRow() As DataRow
        Set(ByVal value As DataRow)
            drSelected = value
            BindTransactionHeader(drSelected)
        End Set

    End Property


    Private dsHistory As DataSet
    Private drSelected As DataRow


#Region "Custom methods"
    ''' <summary>
    ''' Builds one fixed 770-wide text column bound to the "string" field, with headers hidden, so
    ''' each history entry shows as a single line of text.
    ''' </summary>
    Private Sub CreateGridColumnStyleHistory(Optional ByVal IsEditable As Boolean = False)
        Try
            With dgvHistory
                .AutoGenerateColumns = False
                .EnableHeadersVisualStyles = False
                .RowHeadersVisible = False
                .ColumnHeadersVisible = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .ScrollBars = ScrollBars.Both
                With .Columns
                    .Clear()
                    .Add(mCommon.AddDataGridViewColumn("string", "string", 770, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))
                End With

            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region


    Private Sub frmHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "salestar connect - " + mCommon.TranslateText("accounts history")
        mCommon.GridStyling(dgvHistory)
    End Sub

    Private Sub Binddataset(ByVal dsBind As DataSet)
        Me.CreateGridColumnStyleHistory()
        ' Binding to DefaultView means any sort or filter set on that view is reflected in the
        ' grid.
        dgvHistory.DataSource = dsBind.Tables("tblHistory").DefaultView
    End Sub

    Private Sub BindTransactionHeader(ByVal dr As DataRow)
        lblTransactionType.Text = CStr(dr("PaymentType"))
        lblTransactionref.Text = dr("Reference").ToString

        ' Concatenating with "" lets an empty reference value compare as empty, which hides the
        ' reference caption.
        If (dr("Reference") & "") = "" Then
            lblTransationLable.Visible = False
        Else
            lblTransationLable.Visible = True
        End If

        If dr("Details") = "" Then
            lblTRmethod.Visible = False
            lblPaymentRef.Visible = False
            lblPaymentLable.Visible = False
            lblPaymentRefLable.Visible = False
            btnViewFullRef.Visible = False
        Else
            lblTRmethod.Visible = True
            lblPaymentRef.Visible = True
            lblPaymentLable.Visible = True
            lblPaymentRefLable.Visible = True

            ''added access permission to display the card
            If Not (Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=106").Length > 0 AndAlso CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=106")(0)("Value"))) OrElse Not mCommon.EmployeeAccessPermited(1117) Then btnViewFullRef.Visible = False Else btnViewFullRef.Visible = True

            lblTRmethod.Text = CStr(dr("Details"))

            Dim strCardNumber As String = ""

            ' When system setting 106 is present and true, the card number is decrypted from
            ' CardNumber; otherwise DetailsRef is used as it is.
            If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=106").Length > 0 AndAlso CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=106")(0)("Value")) Then

                If dr("CardNumber").ToString <> "" Then

                    Try
                        strCardNumber = mCommon.Decrypt(dr("CardNumber").ToString, "PASSPHRASE_PLACEHOLDER", "SALT_PLACEHOLDER", "MD5", 2, "INIT_VECTOR_0016", 256)
                    Catch
                        ' If decryption throws, the stored value is shown as it is rather than
                        ' failing the form.
                        strCardNumber = CStr(dr("CardNumber").ToString)
                    End Try
                Else
                    strCardNumber = ""
                End If

            Else
                strCardNumber = dr("DetailsRef").ToString

            End If

            ' Kept so the view button can reveal the unmasked value later.
            strCreditCardNumber = strCardNumber


            ' For example, a 16-digit number shows as 11 asterisks followed by its last 5 digits.
            If strCardNumber.Length > 5 Then
                lblPaymentRef.Text = "***********" & strCardNumber.Substring(strCardNumber.Length - 5)
            Else

                '' added to show the (*) for the payment details


                Dim count As Integer = 16 - strCardNumber.Trim.Length
                ' For shorter values, asterisks pad to 16 characters: "1234" gives 12 asterisks
                ' then "1234", and an empty value gives 16 asterisks.
                Dim str As String = ""
                For i = 0 To count - 1
                    str = str & "*"
                Next
                lblPaymentRef.Text = str & strCardNumber

                ' With nothing to reveal, the view button is hidden even if permission allowed it.
                If strCardNumber.Length = 0 Then btnViewFullRef.Visible = False
            End If

        End If


        ' Shows the reference caption whenever the masked label is visible and has text.
        If lblPaymentRef.Visible = True And lblPaymentRef.Text <> vbNullString Then
            lblPaymentRefLable.Visible = True
        End If
    End Sub

    Private Sub btnColse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColse.Click
        Me.Close()
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    ''' <summary>
    ''' Replaces the masked text with the full value and sends an encrypted copy to the access log
    ''' with the customer, logged-in employee and dealer code; any error is shown in a message box.
    ''' </summary>
    Private Sub btnViewFullRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewFullRef.Click

        Try
            lblPaymentRef.Text = strCreditCardNumber

            Common.oWS.SaveCardNumberAccessLog(-1, intCustomerID, mCommon.Encrypt(strCreditCardNumber, "PASSPHRASE_PLACEHOLDER", "SALT_PLACEHOLDER", "MD5", 2, "INIT_VECTOR_0016", 256), "Account History", cSession.LogedInEmployeeID, cSession.DealerCode)


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
End Class
