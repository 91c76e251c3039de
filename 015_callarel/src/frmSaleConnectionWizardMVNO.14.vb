' Registers a sale with a mobile network through the integration web service and turns the reply
' into form state, message boxes and log entries. NetworkRegistration maps the chosen tariff,
' handset and add-ons to network IDs with Get3IDs, adds bank and porting details from the form,
' and sends everything in one RegisterWithNetwork call. The reply's first elements pick the
' outcome: credit-check results go to the credit screen, prepay success locks the agreement
' reference, and failures set gbAbortPregressThread and clear mstrNetworkSaleID. FormatMsg
' rewrites raw service errors into user-facing text. Option Compare Text makes the = tests
' case-insensitive, but Contains and Replace still match case exactly.
Option Compare Text

#Region " Imports "

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.OleDb
Imports Calritro.View.Common
Imports Calritro.View.UserControls

#End Region

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase

#Region " Variables & Constants "

    'by network

#End Region

    Private Function NetworkRegistration(ByVal intNetworkID As Integer, ByVal bprepay As Boolean) As Boolean

        Dim objws As New wsi.wsIntegration
        Try
            ' Replace is case-sensitive, so the path is uppercased first to make "WSMAIN" match;
            ' the rest of the URL stays uppercase.
            objws.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")

            Dim straddtions() As String = Alladdtions()


            ' The tariff product ID is passed in both of the first two positions. If either search
            ' box's Tag is not a Product, the cast throws and the catch reports a silent failure.
            Dim ds As DataSet = Common.oWS.Get3IDs(CType(cmbTariffSearch.Tag, Product).pProductID, CType(cmbTariffSearch.Tag, Product).pProductID, CType(cmbPhoneSearch.Tag, Product).pProductID, straddtions, cSession.DealerCode)

            ' These IDs are recorded before the reply is read, so they are set even when
            ' registration fails.
            mintRegisterdHandsetID = CType(cmbPhoneSearch.Tag, Product).pProductID
            mintRegisterdTariffID = CType(cmbTariffSearch.Tag, Product).pProductID
            mintRegisteredCustomerID = iCustomerID

            ' Rows(0) throws if a lookup table comes back empty, which lands in the catch with no
            ' message shown.
            Dim drproposition As DataRow = ds.Tables("tblPropositionID").Rows(0)
            Dim drTariff As DataRow = ds.Tables("tbltarifID").Rows(0)
            Dim drHandset As DataRow = ds.Tables("tblHandsetID").Rows(0)
            Dim dtaddtions As DataTable = ds.Tables("tbladdtions")

            Dim strPropositionID As String = drproposition.Item("PropositionID")

            ' No SIM serial is sent; the argument stays Nothing.
            Dim straSimSerialNo As String = Nothing

            Dim strTariffID As String = drTariff.Item("threeId")

            Dim strHandsetID As String = drHandset.Item("threeId")
            Dim stradddtionIDs() As String = ThreeAddtions(dtaddtions)

            Dim strExiNetwork As String = txtExistingPortPhoneNo.Text.ToString.Trim()
            Dim stroldnetwork As String = cmdOtherNetworks.Text
            Dim strTariftype As String = MapTarrifType(cmbTariffType.Text)
            Dim strBankaccountSortCode As String = UcCustomerPanel2.BankSortCode
            Dim straccountnumber As String = UcCustomerPanel2.BankAccountNumber
            Dim straccountName As String = UcCustomerPanel2.AccountHolderName
            ' The flag is the inverse of the direct-debit option: checked gives False, anything
            ' else gives True.
            Dim bpostpaid As Boolean
            If optDirectDebit.Checked = True Then
                bpostpaid = False
            Else
                bpostpaid = True
            End If
            ' The reply is read as index 0 for the status, index 1 for the step and index 2 for
            ' the message text.
            Dim strReturn As String() = objws.RegisterWithNetwork(intNetworkID, iCustomerID, bprepay, mstrNetworkSaleID, bpostpaid, strBankaccountSortCode, straccountnumber, straccountName, strExiNetwork, stroldnetwork, strTariftype, strPropositionID, straSimSerialNo, strHandsetID, strTariffID, stradddtionIDs, mstrEbuisnessUID, mstrEbuisnessPass, mstrEBuisnessUrl)

            'Component of Response  1. Result,    3. Description

            If strReturn(0) = "AcceptResponse" Or strReturn(0) = "DepositResponse" Or strReturn(0) = "ReferResponse" Or strReturn(0) = "DeclineResponse" Or strReturn(0) = "ErrorResponse" Then
                ' All five credit outcomes, Decline and Error included, return True here; the
                ' credit-check screen deals with the result.
                Me.SetCreditCheckScreenArcodingtoresults(strReturn)
                WriteToLog("Credit check sucsess" & mstrNetworkSaleID & strReturn(0).ToString)
                Return True
            ElseIf strReturn(0) = "Sucsess" And strReturn(1) = "Register" Then
                ' The status must equal "Sucsess" with this spelling, case aside, for a prepay
                ' registration to count.
                mboolPrePayRegisterSucess = True

                txtAgreementReferenceNo.Text = mstrNetworkSaleID
                txtAgreementReferenceNo.ReadOnly = True
                WriteToLog("Prepay register sucsess" & mstrNetworkSaleID)
                Return True
            ElseIf strReturn(0) = "err" And strReturn(1) = "Register" Then
                gbAbortPregressThread = True


                Dim strmsg As String = Me.FormatMsg(strReturn(2).ToString)
                MsgBox(strmsg, MsgBoxStyle.Information, "calritro connect")
                WriteToLog("Network registration fails" & mstrNetworkSaleID & strReturn(2).ToString)
                ' The cleared sale ID is the value sent with the next RegisterWithNetwork call.
                mstrNetworkSaleID = ""
                Return False
            ElseIf strReturn(0) = "err" And strReturn(1) = "AddIntentionToPort" Then
                gbAbortPregressThread = True
                MsgBox(strReturn(2).ToString & vbNewLine & "Please register with the network again.", MsgBoxStyle.Information, "calritro connect")
                WriteToLog("AddIntentionToPort fails" & mstrNetworkSaleID & strReturn(2).ToString)
                mstrNetworkSaleID = ""
                Return False
            ElseIf strReturn(0) = "err" And strReturn(1) = "CreditCheck" Then
                gbAbortPregressThread = True
                MsgBox(strReturn(2).ToString & vbNewLine & "Please register with the network again.", MsgBoxStyle.Information, "calritro connect")
                WriteToLog("CreditCheck fails" & mstrNetworkSaleID & strReturn(2).ToString)
                mstrNetworkSaleID = ""
                Return False

            ElseIf strReturn(0) = "err" And strReturn(1) = "CreatePaymentDetails" Then
                gbAbortPregressThread = True

                Dim strmsg As String = Me.FormatMsg(strReturn(2).ToString)
                MsgBox(strmsg, MsgBoxStyle.Information, "calritro connect")
                WriteToLog("CreatePaymentDetails fails" & mstrNetworkSaleID & strReturn(2).ToString)
                mstrNetworkSaleID = ""
                Return False
            Else
                ' Any unrecognised status ends up here; if the reply has fewer than three
                ' elements, reading index 2 throws and the catch takes over.
                gbAbortPregressThread = True
                MsgBox(strReturn(2).ToString & vbNewLine & "Please register with the network again.", MsgBoxStyle.Information, "calritro connect")
                WriteToLog("Network registration fails" & mstrNetworkSaleID & strReturn(2).ToString)
                mstrNetworkSaleID = ""
                Return False
            End If
        Catch ex As Exception
            ' Only the log records this failure; no message box is shown.
            gbAbortPregressThread = True
            WriteToLog("Network registration fails" & mstrNetworkSaleID)
            mstrNetworkSaleID = ""
            Return False


        End Try
    End Function
    Private Function FormatMsg(ByVal msg As String) As String

        ' An exact match, case aside, is returned unchanged; longer messages containing the same
        ' text are handled further down.
        If msg = "Unable to connect to the remote server." Then
            Return msg
        ElseIf msg.Contains("not associated with this package") Then
            msg = "Handset, Tariff combination is invalid for network registration." & vbNewLine & "Please select a valid combination."
            Return msg
        ElseIf msg.Contains("The underlying connection was closed:") Then
            msg = "Unable to connect to the network."
        ElseIf msg.Contains("Unable to connect to the remote server") Then
            msg = "Unable to connect to the remote server."
        ElseIf msg.Contains("Home Landline Telephone") Then
            msg = "Please enter a valid phone number."
        ElseIf msg.Contains("Direct debit verification failure error") Then
            ' Only this branch keeps the service's own text and adds guidance after it.
            msg = msg.Trim & vbNewLine & "The entered bank details are invalid." & vbNewLine & "Please re-check the details."
        ElseIf msg.Contains("Sort Code can not be greater") Then

            msg = "Bank sort code cannot be greater than 6 characters." & vbNewLine & "Please re-check the details."

        Else
            ' For example, "Invalid payload - please consult wsdl<imei>123</imei>" loses both
            ' tags, is trimmed, then loses the payload phrase, giving "123". The trim comes before
            ' that removal, so spaces next to the phrase can remain.
            msg = msg.Replace("<imei>", "")
            msg = msg.Replace("</imei>", "").Trim
            msg = msg.Replace("Invalid payload - please consult wsdl", "")
            msg = msg.Replace("<msisdn>", "")
            msg = msg.Replace("</msisdn>", "")
        End If
        Return msg
    End Function

End Class
