' Collects a number to port in, its PAC number and an optional activation date, and checks them
' against a network web service. Clicking Validate starts a progress-window thread, checks that
' both text boxes are filled, then builds one porting record and sends it with two credential
' objects. The service address and login are read from the session's eBusiness process table on
' every call, while both credential objects are built on the first call and kept for the life of
' the form. On success the entered values are copied into four controls the caller supplies
' through the properties, so those must be assigned before a validation can succeed.
Option Compare Text

Imports Calritro.View.Common.Common
Imports Calritro.View.common

Public Class frmValidatePortRequest

    ''' <summary>
    ''' Selects the row of tblEBusinessProcess that holds the service address, login and password.
    ''' </summary>
    Private Const EE_EBUSINESS_PROCESS_ID As Integer = 14
    ''' <summary>
    ''' Sent as the network ID both to the password lookup and to the validation call.
    ''' </summary>
    Private Const EE_NETWORK_ID As Integer = 21

    ''' <summary>
    ''' Built by ValidateDetails with one line per missing field, and shown by the Validate click
    ''' when the check fails.
    ''' </summary>
    Private ValidationMessage As String

    Private service As wsNetworkIntegration.NetworkService
    Dim strWsTPointNetwrokServiceURL As String = ""
    Dim strWsTPointNetwrokServiceUserName As String = ""
    Dim strWsTPointNetwrokServicePassword As String = ""
    ''' <summary>
    ''' netAuth carries the dealer's network login from tblNetworkIntegDetail and serAuth the
    ''' service login from the process row; each stays set once built.
    ''' </summary>
    Dim netAuth As wsNetworkIntegration.Authentication
    Dim serAuth As wsNetworkIntegration.Authentication

    Private mPACResponse As String

    Private mdtpActivationDate As DateTimePicker
    Private mtxtExistingPortPhoneNo As TextBox
    Private mtxtPACNumber As TextBox
    Private mtxtPACResponse As TextBox

#Region "Properties"

    ''' <summary>
    ''' Caller-owned control that receives the picker's checked state and value after a successful
    ''' check; if it is unassigned at that point, the resulting exception is caught and its message
    ''' shown.
    ''' </summary>
    Public Property EstimatedActivationDate() As DateTimePicker
        Get
            Return mdtpActivationDate
        End Get
        Set(ByVal value As DateTimePicker)
            mdtpActivationDate = value
        End Set
    End Property

    Public Property ExistingPortPhoneNo() As TextBox
        Get
            Return mtxtExistingPortPhoneNo
        End Get
        Set(ByVal value As TextBox)
            mtxtExistingPortPhoneNo = value
        End Set
    End Property

    Public Property PACNumber() As TextBox
        Get
            Return mtxtPACNumber
        End Get
        Set(ByVal value As TextBox)
            mtxtPACNumber = value
        End Set
    End Property

    Public Property PACResponse() As TextBox
        Get
            Return mtxtPACResponse
        End Get
        Set(ByVal value As TextBox)
            mtxtPACResponse = value
        End Set
    End Property

#End Region

    Private Sub frmEuFeeItemSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ValidationMessage = ""
    End Sub

    ''' <summary>
    ''' Returns True only if both boxes hold non-blank text after trimming; each blank one adds a
    ''' line, so with both empty the message has two lines.
    ''' </summary>
    Private Function ValidateDetails() As Boolean
        ValidationMessage = ""
        ValidateDetails = True
        Try
            If txtExistingPortPhoneNo.Text.Trim() = "" Then
                ValidateDetails = False
                ValidationMessage = ValidationMessage & " Please enter Existing phone number for port " & vbCrLf
            End If
            If txtPACNumber.Text.Trim() = "" Then
                ValidateDetails = False
                ValidationMessage = ValidationMessage & "Please enter PAC Number" & vbCrLf
            End If

        Catch ex As Exception
            ValidateDetails = False
        End Try
    End Function

    ''' <summary>
    ''' The progress flag is cleared before the thread starts and set again on every path; on a
    ''' failed field check it is set before MsgBox, which blocks until dismissed.
    ''' </summary>
    Private Sub btnValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValidate.Click
        gbAbortPregressThread = False
        gsProgressMessage = "Validate port-in details..."
        Dim ts As New System.Threading.ThreadStart(AddressOf ShowProgressWindow)
        Dim viewerThread As New Threading.Thread(ts)
        viewerThread.Start()

        If ValidateDetails() = True Then
            ValidatePortinDetails()
        Else
            gbAbortPregressThread = True
            MsgBox(ValidationMessage, MsgBoxStyle.Information, "calritro connect")
        End If
        gbAbortPregressThread = True
    End Sub

    ''' <summary>
    ''' Returns True only when the service replies with IsError False and ErrorCode 1; a missing
    ''' process row, a Nothing response or an exception all end in False.
    ''' </summary>
    Private Function ValidatePortinDetails() As Boolean
        Try
            Dim aDataRow() As DataRow
            aDataRow = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)
            If aDataRow.Length > 0 Then

                service = New wsNetworkIntegration.NetworkService()
                ' 10 * 60000 ms is 600000 ms, a ten-minute limit for the call.
                service.Timeout = 10 * 60000
                service.Url = aDataRow(0)("AddressToSend").ToString
                strWsTPointNetwrokServiceURL = aDataRow(0)("AddressToSend").ToString
                strWsTPointNetwrokServiceUserName = aDataRow(0)("LoginID").ToString
                strWsTPointNetwrokServicePassword = aDataRow(0)("Password").ToString
            Else
                MsgBox("eBusiness process not set.", MsgBoxStyle.Information, "calritro connect")
                Exit Function
            End If


            ' Credentials are loaded only once per dialog instance and reused on later
            ' validations. If the table has no row, Rows(0) throws before netAuth is set, so the
            ' Catch shows that as a message and the next validation loads them again.
            If netAuth Is Nothing Then
                Dim odata As DataSet = oWS.GetNetworkIntegratePassword(EE_NETWORK_ID, Calritro.View.Common.cSession.DealerCode)
                Dim aCredentialRow As DataRow = odata.Tables("tblNetworkIntegDetail").Rows(0)
                netAuth = New wsNetworkIntegration.Authentication()
                netAuth.UserName = aCredentialRow("UserName")
                netAuth.Password = aCredentialRow("Password")
                netAuth.DealerCode = aCredentialRow("DealerID")
            End If

            ' The service login comes from the first call's process row and is reused even if
            ' later lookups return different values.
            If serAuth Is Nothing Then
                serAuth = New wsNetworkIntegration.Authentication()
                serAuth.DealerCode = Calritro.View.Common.cSession.DealerCode
                serAuth.UserName = strWsTPointNetwrokServiceUserName
                serAuth.Password = strWsTPointNetwrokServicePassword
            End If

            Dim aportRequest As New wsNetworkIntegration.PortingInfo

            ' Dealer code, workstation ID and the current tick count are concatenated, so two
            ' requests from one workstation differ only by their tick value.
            aportRequest.ExternalTransactionID = netAuth.DealerCode & Calritro.View.Common.cSession.LogedInWorkstationID & Date.Now.Ticks.ToString
            aportRequest.MSISDN = txtExistingPortPhoneNo.Text.Trim
            aportRequest.PACNumber = txtPACNumber.Text.Trim
            ' IIf evaluates both branches; when the picker is unchecked, Nothing converts to the
            ' default DateTime value rather than leaving the date empty.
            aportRequest.PortingDate = CType(IIf(dtpEstimatedActivationDate.Checked = True, dtpEstimatedActivationDate.Value, Nothing), DateTime)
            ' The service takes an array, so the single request goes into a one-element array.
            Dim listPortingRequest() As wsNetworkIntegration.PortingInfo = New wsNetworkIntegration.PortingInfo(0) {}
            listPortingRequest(0) = aportRequest

            Dim response As New wsNetworkIntegration.BusinessObjectOutOfStatus
            response = service.ValidatePortinDetails(EE_NETWORK_ID, listPortingRequest, serAuth, netAuth)

            If Not response Is Nothing Then
                If response.IsError = False Then
                    ' With IsError False, any code other than 1 counts as a failure and only the
                    ' Status text is shown.
                    If response.ErrorCode = 1 Then
                        txtPACResponse.Text = "Success"

                        If txtPACNumber.Text.Trim <> "" Then

                            EstimatedActivationDate.Checked = dtpEstimatedActivationDate.Checked
                            EstimatedActivationDate.Value = dtpEstimatedActivationDate.Value
                            ExistingPortPhoneNo.Text = txtExistingPortPhoneNo.Text
                            PACNumber.Text = txtPACNumber.Text
                            ' The caller's response box gets the trimmed phone number followed by
                            ' " Successful ", not the service's status.
                            PACResponse.Text = txtExistingPortPhoneNo.Text.Trim + " Successful "
                        End If

                        Return True

                    Else
                        If response.Status IsNot Nothing Then
                            txtPACResponse.Text = response.Status.ToString()

                        End If
                        Return False


                    End If
                Else
                    If response.Status IsNot Nothing Then
                        txtPACResponse.Text = response.Status.ToString()

                    End If
                    Return False

                End If

            End If
        Catch ex As Exception
            ' After the message the function ends without a Return, so it yields False.
            MsgBox(ex.Message.ToString(), MsgBoxStyle.Information, "calritro connect")
        End Try

    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmValidatePortRequest_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub
End Class
