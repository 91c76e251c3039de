' Lets the user search the dealer's insurance records, open one read-only, and email the listed
' records to the chosen supplier as a pipe-delimited attachment. Loading builds the grid columns,
' fills ds with an initial list and binds the status and supplier lookups. Each search replaces ds
' and rebinds the grid to that table's default view, which the OK and mail handlers then read by
' row position. Sending writes every row of ds to a file, marks each row with status 2 and a new
' alternate reference, saves those changes once the mail has gone, and reruns the search. Option
' Compare Text makes string = and <> comparisons here ignore case.
Option Compare Text
Imports System.IO
Imports System.Net.Mail
Imports Calritro.View.Common
Public Class frmInsuranceReview

    ''' <summary>
    ''' Current result set shown in the grid; replaced on every load or search and read by the view
    ''' and mail handlers.
    ''' </summary>
    Private ds As DataSet
    ''' <summary>
    ''' Supplier list kept from the lookup binding so SendEmails can find the selected supplier's
    ''' address, identifier and file format.
    ''' </summary>
    Private mdsSupplier As DataSet

#Region "Form Events"
    ''' <summary>
    ''' The grid columns are styled before the first data load. The initial list is fetched before
    ''' the lookups are bound because it takes no filter values from the combos.
    ''' </summary>
    Private Sub frmInsuranceReview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "salestar connect - " & Calritro.View.Common.mCommon.TranslateText("insurance review")
        CreateGridColumnStyle()

        mCommon.GridStyling(dgResult)
        getInsuranceList(True)
        BindLookUps()
        ' The mail button stays hidden until a search is run with status 2 or 3 selected.
        btnMail.Visible = False
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ' Visibility is updated even if the search stopped early on a date-range error, so it
        ' follows the combo rather than the grid contents.
        getInsuranceList(False)
        If cboInsuranceStatus.SelectedValue = 2 OrElse _
           cboInsuranceStatus.SelectedValue = 3 Then
            btnMail.Visible = True
        Else
            btnMail.Visible = False
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' CurrentRowIndex is -1 when the grid has no current row, which leads to the prompt
            ' below.
            If dgResult.CurrentRowIndex <> -1 Then

                Dim InsuranceID As Integer
                With CType(Me.BindingContext(dgResult.DataSource, dgResult.DataMember), CurrencyManager)


                    ' The grid's DataSource is this same default view, so the grid row index picks
                    ' the matching row, including after the user sorts the grid.
                    Dim drv As DataRowView = ds.Tables(0).DefaultView(dgResult.CurrentRowIndex)
                    InsuranceID = CInt(drv("InsuranceID"))

                End With

                ' The full record is fetched again by ID because the search result may not carry
                ' every column the insurance form needs.
                Dim dsI As DataSet = oWS.InsuranceList(InsuranceID, cSession.DealerCode)
                If dsI IsNot Nothing Then
                    If Not dsI.Tables(0) Is Nothing Then
                        If dsI.Tables(0).Rows.Count > 0 Then
                            Dim oI As New cWCS
                            With oI
                                Dim Row As DataRow = dsI.Tables(0).Rows(0)
                                ' Concatenating with an empty string turns a DBNull column into
                                ' empty text, so every string property gets a value.
                                .Title = Row("pTitle") & ""
                                .Initials = Row("pInitials") & ""
                                .FirstName = Row("pFirstName") & ""
                                .Surname = Row("pSurname") & ""
                                .Street = Row("pAddressLine1") & ""
                                .AddressLine2 = Row("pAddressLine2") & ""
                                .County = Row("pAddressLine3") & ""
                                .Country = Row("pAddressLine4") & ""
                                .Postcode = Row("pPostCode") & ""

                                .UserTitle = Row("uTitle") & ""
                                .UserInitials = Row("uInitials") & ""
                                .UserFirstName = Row("uFirstName") & ""
                                .UserSurname = Row("uSurname") & ""
                                .UserStreet = Row("uAddressLine1") & ""
                                .UserAddressLine2 = Row("uAddressLine2") & ""
                                .UserCounty = Row("uAddressLine3") & ""
                                .UserCountry = Row("uAddressLine4") & ""
                                .UserPostcode = Row("uPostCode") & ""

                                .AccountName = Row("AccountName") & ""
                                .AccountNumber = Row("AccountNumber") & ""
                                .SortCode = Row("SortCode") & ""
                                .BankName = Row("BankName") & ""
                                .Branch = Row("Branch") & ""
                                .BankPostCode = Row("PostCode") & ""
                                .BankAddress1 = Row("AddressLine1") & ""
                                .BankAddress2 = Row("AddressLine2") & ""
                                .BankAddress3 = Row("AddressLine3") & ""
                                .BankAddress4 = Row("AddressLine4") & ""
                                .BankCity = Row("City") & ""
                                .BankCounty = Row("County") & ""

                                ' Dates and numeric fields are assigned only when not null,
                                ' leaving the cWCS defaults in place otherwise; CDate or CInt on
                                ' DBNull would throw.
                                If Not IsDBNull(Row("PolicyPurchaseDate")) Then .PolicyPurchaseDate = CDate(Row("PolicyPurchaseDate"))
                                If Not IsDBNull(Row("InsuranceStartDate")) Then .InsuranceStartDate = CDate(Row("InsuranceStartDate"))

                                If Not IsDBNull(Row("ProductIDCode")) Then .ProductIDCode = Row("ProductIDCode")

                                .Make = Row("Make") & ""
                                .Model = Row("Model") & ""

                                .PhoneNumber = Row("MobileNumber") & ""
                                .IMEI = Row("IMEI") & ""
                                .StoreName = Row("StoreName") & ""
                                .StoreCode = Row("StoreCode") & ""
                                .Salesman = Row("Salesman") & ""
                                If Not IsDBNull(Row("EBusinessProcessID")) Then .EBusinessProcessID = CInt(Row("EBusinessProcessID"))
                                If Not IsDBNull(Row("ProcessDate")) Then .ProcessDate = CDate(Row("ProcessDate"))
                                .Note = Row("Note") & ""

                                .InsuranceStatusID = Row("InsuranceStatusID")

                            End With
                            ' The form is opened modally in view mode with this form as owner and
                            ' disposed as soon as it closes.
                            Dim Ins As New frmInsurance(oI)
                            Ins.ForView = True
                            Ins.SalestarOwner = Me
                            Ins.ShowDialog()
                            Ins.Dispose()

                        End If
                    End If
                End If

            Else
                mCommon.MsgBox("Please select a record", MsgBoxStyle.Information, "salestar connect")
            End If
        Catch ex As Exception
            ' Any failure in the fetch or in building the record is shown to the user rather than
            ' raised.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub btnMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMail.Click

        ' Three separate checks guard a missing set, a missing table and an empty table, each
        ' showing the same message and sending nothing.
        If ds Is Nothing Then
            mCommon.MsgBox("No Records Found to Mail.", MsgBoxStyle.Information, "salestar connect")
            Exit Sub
        End If

        If ds.Tables(0) Is Nothing Then
            mCommon.MsgBox("No Records Found to Mail.", MsgBoxStyle.Information, "salestar connect")
            Exit Sub
        End If

        If ds.Tables(0).Rows.Count = 0 Then
            mCommon.MsgBox("No Records Found to Mail.", MsgBoxStyle.Information, "salestar connect")
            Exit Sub
        End If

        SendEmails()

    End Sub

#End Region

#Region "Email Sending"

    ''' <summary>
    ''' Loops over the supplier rows matching the selected supplier. For each it checks the mail
    ''' settings, writes all rows of ds to a file, sends it and, only when the send succeeds, saves
    ''' the status changes and refreshes the list.
    ''' </summary>
    Private Sub SendEmails()

        Try
            Me.Cursor = cSession.BusyMousePointer

            Dim drIni() As DataRow
            ' The filter is built from the combo value, giving an expression such as SupplierID
            ' =7.
            drIni = mdsSupplier.Tables(0).Select("SupplierID =" & cboSupplier.SelectedValue)
            For Each drI As DataRow In drIni
                Dim MailMessage As MailMessage
                Dim InsuranceID, AlternateRef As Integer
                Dim strAttachmentName, strSubject, strBody, strSmtpClient As String
                Dim strMailTo, strMailFrom, strPassword, strDomain As String
                Dim strPort As Integer
                Dim myFile As StreamWriter

                strAttachmentName = ""
                strBody = ""
                strSmtpClient = ""
                strMailFrom = ""
                strPassword = ""
                strDomain = ""

                strPort = 0
                myFile = Nothing
                InsuranceID = 0
                AlternateRef = 0

                strMailTo = drI("AddressToSend") & ""
                strSubject = drI("DealerIdentifier") & ""

                '---- Email Setup Section -----
                strSmtpClient = cSession.CompanyData.Tables(0).Rows(0)("OutgoingServer") & ""
                strMailFrom = cSession.CompanyData.Tables(0).Rows(0)("EmailSender") & ""
                strPassword = cSession.CompanyData.Tables(0).Rows(0)("PassWord") & ""
                strDomain = cSession.CompanyData.Tables(0).Rows(0)("Domain") & ""
                ' A null port becomes 0, which later selects the SmtpClient constructor without a
                ' port, so the library's default port is used.
                strPort = IIf(IsDBNull(cSession.CompanyData.Tables(0).Rows(0)("Port")), 0, cSession.CompanyData.Tables(0).Rows(0)("Port"))

                ' A null format is treated as format 1; only format 2 adds the customer email
                ' column.
                Dim FileFromat As Integer = IIf(IsDBNull(drI("InsuranceFileFormatID")), 1, drI("InsuranceFileFormatID"))

                If strSmtpClient.Trim = "" Then
                    mCommon.MsgBox("Outgoing mail server is not provided.", MsgBoxStyle.Information, "salestar connect")
                    ' Exit Sub inside the Try still runs the Finally block, so the cursor is
                    ' restored when a setting is missing.
                    Exit Sub
                End If

                If strMailFrom.Trim = "" Then
                    mCommon.MsgBox("E-Mail sender is not Provided.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If

                If strMailTo.Trim = "" Then
                    mCommon.MsgBox("Address to Send is not provided.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If

                'Create unique name for the attachment file
                strAttachmentName = Application.StartupPath.ToString & "\" & strSubject & Format(System.DateTime.Now, "dd_MM_yyyy") & ".csv"

                If ds.Tables(0).Rows.Count <> 0 Then
                    ' The reference seed comes from the first row's process ID only; each row then
                    ' gets the next number. For example, if the service returns 500 for three
                    ' rows, they are numbered 501, 502 and 503.
                    AlternateRef = oWS.InsuranceGenerateAlternateID(CInt(ds.Tables(0).Rows(0)("EBusinessProcessID")), cSession.DealerCode)
                End If


                For Each dr As DataRow In ds.Tables(0).Rows()
                    InsuranceID = dr("InsuranceID")
                    AlternateRef = AlternateRef + 1
                    ' Every field is followed by a pipe, so each line ends with a trailing pipe.
                    ' Format 1 gives 34 fields per line and format 2 gives 35.
                    strBody = strBody & AlternateRef.ToString & "|"

                    strBody = strBody & dr("pTitle") & "|"
                    strBody = strBody & dr("pFirstName") & "|"
                    strBody = strBody & dr("pInitials") & "|"
                    strBody = strBody & dr("pSurname") & "|"

                    strBody = strBody & dr("pAddressLine1") & "|"
                    strBody = strBody & dr("pAddressLine2") & "|"
                    strBody = strBody & dr("pAddressLine3") & "|"
                    strBody = strBody & dr("pAddressLine4") & "|"
                    strBody = strBody & dr("pPostCode") & "|"

                    strBody = strBody & dr("uTitle") & "|"
                    strBody = strBody & dr("uFirstName") & "|"
                    strBody = strBody & dr("uInitials") & "|"
                    strBody = strBody & dr("uSurname") & "|"
                    strBody = strBody & dr("uAddressLine1") & "|"
                    strBody = strBody & dr("uAddressLine2") & "|"
                    strBody = strBody & dr("uAddressLine3") & "|"
                    strBody = strBody & dr("uAddressLine4") & "|"
                    strBody = strBody & dr("uPostCode") & "|"

                    strBody = strBody & dr("SortCode") & "|"
                    strBody = strBody & dr("AccountName") & "|"
                    strBody = strBody & dr("AccountNumber") & "|"


                    If Not IsDBNull(dr("PolicyPurchaseDate")) Then
                        ' Dates use day-first formatting, and a null date still writes its pipe so
                        ' later fields keep their position.
                        strBody = strBody & Format(dr("PolicyPurchaseDate"), "dd/MM/yyyy") & "|"
                    Else
                        strBody = strBody & "|"
                    End If

                    If Not IsDBNull(dr("InsuranceStartDate")) Then
                        strBody = strBody & Format(dr("InsuranceStartDate"), "dd/MM/yyyy") & "|"
                    Else
                        strBody = strBody & "|"
                    End If

                    If Not IsDBNull(dr("ProductIDCode")) Then
                        strBody = strBody & dr("ProductIDCode") & "|"
                    Else
                        strBody = strBody & "|"
                    End If

                    strBody = strBody & dr("Make") & "|"
                    strBody = strBody & dr("Model") & "|"

                    strBody = strBody & dr("MobileNumber") & "|"
                    strBody = strBody & dr("IMEI") & "|"
                    strBody = strBody & dr("StoreName") & "|"
                    strBody = strBody & dr("Salesman") & "|"
                    strBody = strBody & dr("StoreCode") & "|"

                    If Not IsDBNull(dr("ProcessDate")) Then
                        strBody = strBody & Format(dr("ProcessDate"), "dd/MM/yyyy HH:mm:ss") & "|"
                    Else
                        strBody = strBody & "|"
                    End If

                    If FileFromat = 2 Then
                        ' Line breaks inside the note and email are replaced with spaces so each
                        ' record stays on one line of the file.
                        strBody = strBody & (dr("Note") & "").Replace(vbCrLf, " ") & "|"
                        ' OrElse stops before the string comparison when the value is DBNull; a
                        ' null or empty address is written as N/A.
                        If IsDBNull(dr("CustomerEmailAddress")) OrElse dr("CustomerEmailAddress") = "" Then
                            strBody = strBody & "N/A".Replace(vbCrLf, " ") & "|"
                        Else
                            strBody = strBody & (dr("CustomerEmailAddress") & "").Replace(vbCrLf, " ") & "|"
                        End If
                    Else
                        strBody = strBody & (dr("Note") & "").Replace(vbCrLf, " ") & "|"
                    End If

                    strBody = strBody & vbCrLf
                    ' The replace runs on the whole accumulated text each time, turning every
                    ' comma in any field into a space. The content therefore has no commas even
                    ' though the file is named .csv.
                    strBody = strBody.Replace(",", " ")

                    ' These changes are made only in memory on ds. They reach the service only
                    ' through the GetChanges call after a successful send.
                    dr("InsuranceStatusID") = 2
                    dr("AlternateInsuranceID") = AlternateRef
                Next

                'Create the file.
                myFile = File.CreateText(strAttachmentName)
                myFile.Write(strBody)
                'Close the File
                myFile.Flush()

                If Not myFile Is Nothing Then
                    myFile.Close()
                End If


                ' The supplier identifier serves as both subject and body. The recipient address
                ' is trimmed because only its blank check trimmed it earlier.
                MailMessage = New MailMessage(strMailFrom, strMailTo.Trim, strSubject, strSubject)
                MailMessage.Priority = MailPriority.High
                MailMessage.Attachments.Add(New Attachment(strAttachmentName))

                Dim myCredentials As New System.Net.NetworkCredential()
                If strPassword.Trim <> "" Then
                    myCredentials.Password = strPassword
                End If

                ' The sender address is used as the user name; password and domain are set only
                ' when not blank.
                myCredentials.UserName = strMailFrom
                If strDomain.Trim <> "" Then
                    myCredentials.Domain = strDomain
                End If

                Dim mailClient As SmtpClient
                If strPort = 0 Then
                    mailClient = New SmtpClient(strSmtpClient)
                Else
                    mailClient = New SmtpClient(strSmtpClient, strPort)
                End If

                mailClient.Credentials = myCredentials
                ' Timeout is in milliseconds, so a send may wait up to 100 seconds.
                mailClient.Timeout = 100000
                Try
                    mailClient.Send(MailMessage)
                    mCommon.MsgBox("Your e-mail has been successfully sent!", MsgBoxStyle.Information, "salestar connect")
                    ' Only rows changed above are saved. The search then rebinds the grid, and
                    ' replaces ds unless the search stops on a date-range error.
                    oWS.SaveInsurance(ds.GetChanges, cSession.DealerCode)
                    btnSearch_Click(Nothing, Nothing)
                    MailMessage.Dispose()
                    MailMessage = Nothing : mailClient = Nothing
                Catch ex As Exception
                    ' On a failed send the message is disposed and the error shown; the in-memory
                    ' status changes stay unsaved and the file stays on disk.
                    MailMessage.Dispose() : MailMessage = Nothing : mailClient = Nothing
                    mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
                End Try

            Next
        Catch ex As Exception
            ' Outer errors, such as a missing company settings row or a bad cast, end the whole
            ' loop; Finally restores the cursor as well.
            Me.Cursor = cSession.NormalMousePointer
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try

    End Sub
#End Region

#Region "Private Functions"

    Private Sub BindLookUps()
        Try
            ' Passing 0 requests the status list for the lookup; the combo value is later used to
            ' filter searches and to show the mail button.
            Dim dsS As DataSet = oWS.InsuranceStatusList(0, cSession.DealerCode)
            cboInsuranceStatus.DataSource = dsS.Tables(0)
            cboInsuranceStatus.ValueMember = "InsuranceStatusID"
            cboInsuranceStatus.DisplayMember = "Name"

            ' The supplier set is kept in mdsSupplier rather than a local because SendEmails
            ' filters it again at send time.
            mdsSupplier = oWS.EBusinessSupplierList(cSession.DealerCode)
            cboSupplier.DataSource = mdsSupplier.Tables(0)
            cboSupplier.ValueMember = "SupplierID"
            cboSupplier.DisplayMember = "Name"


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub CreateGridColumnStyle()
        Try


            ' Existing styles are cleared first so that calling this again does not add a second
            ' table style.
            dgResult.TableStyles.Clear()
            ' for the datagrid creating the column style
            ' creating datagrid table styles and adding it to datagrid
            Dim TS As DataGridTableStyle = mCommon.AddGridTableStyle("tblInsurance")
            With TS.GridColumnStyles
                ' A width of 0 keeps the ID in the grid row while hiding it from view.
                .Add(mCommon.AddGridColumnStyle("ID", "InsuranceID", 0, HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddGridColumnStyle("Process Date", "ProcessDate", 85, HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddGridColumnStyle("Customer", "PurchasedCustomer", 200, HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddGridColumnStyle("User", "UsedCustomer", 200, HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddGridColumnStyle("Policy Pur. Date", "PolicyPurchaseDate", 100, HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddGridColumnStyle("Ins. Start Date", "InsuranceStartDate", 100, HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddGridColumnStyle("Status", "Status", 60, HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddGridColumnStyle("Make", "Make", 120, HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddGridColumnStyle("Model", "Model", 120, HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn))
            End With
            dgResult.TableStyles.Add(TS)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' ForLoading fetches the initial list using an ID of -1. Otherwise it searches by the date
    ''' pickers, status and supplier.
    ''' </summary>
    Private Sub getInsuranceList(ByVal ForLoading As Boolean)
        Try
            Dim FromDate As Date
            Dim ToDate As Date

            If ForLoading Then
                ds = oWS.InsuranceList(-1, cSession.DealerCode)
            Else
                If dtFromDate.Checked Then
                    FromDate = dtFromDate.Value.Date
                Else
                    ' An unchecked picker is sent as 1 January 1800, the value the range check
                    ' below treats as no bound.
                    FromDate = #1/1/1800#
                End If

                If dtToDate.Checked Then
                    ToDate = dtToDate.Value.Date
                Else
                    ToDate = #1/1/1800#
                End If

                ' The order check runs only when both pickers are checked. For example, a From of
                ' the 10th and a To of the 5th shows the message and returns without searching,
                ' leaving ds and the grid unchanged.
                If ToDate <> CDate("1800/01/01") And FromDate <> CDate("1800/01/01") Then
                    If ToDate < FromDate Then
                        mCommon.MsgBox("To Date should be greater than From Date", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End If
                End If
                ds = oWS.InsuranceSearch(0, FromDate, ToDate, cboInsuranceStatus.SelectedValue, cboSupplier.SelectedValue, cSession.DealerCode)

            End If


            ' Binding the default view rather than the table is what lets btnOK_Click map the grid
            ' row index back into ds.
            dgResult.DataSource = ds.Tables(0).DefaultView
        Catch ex As Exception

            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Checks whether a service named smtpsvc is installed and tries to start it if stopped. It
    ''' returns True when the service was running or the start call did not throw, without waiting
    ''' for it to finish starting.
    ''' </summary>
    Private Function MailIniSetup() As Boolean
        Try

            Dim ServicesArr() As ServiceProcess.ServiceController = ServiceProcess.ServiceController.GetServices
            Dim Service As ServiceProcess.ServiceController = Nothing
            Dim Found As Boolean = False
            For Each Service In ServicesArr
                ' ToLower plus text comparison makes the service-name match ignore case.
                If Service.ServiceName.ToLower = "smtpsvc" Then
                    Found = True
                    Exit For
                End If
            Next
            If Not Found Then
                mCommon.MsgBox("You do not have SMTP Service installed on this machine. Please check the Readme file for information on how to install SMTP Service.", MsgBoxStyle.Information, "salestar connect")
                Return False
            Else
                ' After Exit For, Service still refers to the matching service, which is why it is
                ' tested here.
                If Service.Status <> ServiceProcess.ServiceControllerStatus.Running Then
                    Try
                        Service.Start()
                        Return True
                    Catch
                        mCommon.MsgBox("There was an error when attempting to start SMTP Service. Please consult the Readme file for more information.", MsgBoxStyle.Information, "salestar connect")
                        Return False
                    End Try
                Else
                    Return True
                End If
            End If

        Catch ex As Exception
            ' After an unexpected error the function reaches its end without a Return, so it
            ' yields the Boolean default of False.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Function

#End Region
End Class
