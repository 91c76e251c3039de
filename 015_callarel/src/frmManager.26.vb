' Works out sale-order progress from a connection table, checks a connection before it is
' completed, sends a credit check's rows for network registration, and tests whether a default
' sale location exists. The status functions count current rows that match DataTable.Select
' filters and compare each count with a total. The validation functions show a message box and
' return False to stop the caller. AgreementReferenceValidation sets the form-level flag
' bCompleteWithoutRefValidated, which lets later checks skip the override prompt. Provision runs a
' progress window on another thread and stops it through gbAbortPregressThread.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Commission
Imports Calritro.View.StaffCommission

Partial Public Class frmManager
    Inherits ReportPageBase

#Region "Sale Order Status"

#Region "Variables"
#End Region

#Region "Validations"

#Region "Pac Number Status"
    ''' <summary>
    ''' Only porting rows count: status 1 or 2 with a port number. A null or empty table, or no
    ''' porting rows, gives NotApplicable. For example, with 3 porting rows where 1 has no PAC and 2
    ''' have valid PACs, ICount1 is 1 and ICount2 is 2. Neither equals 3, so the result is
    ''' PartiallyCompleted. An exception shows its text and gives NotCompleted.
    ''' </summary>
    Private Function PacNumberStatus(ByVal dtConnection As DataTable) As SaleOrderCommonStatus
        Try
            If dtConnection Is Nothing Then
                Return SaleOrderCommonStatus.NotApplicable
            End If
            If dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length = 0 Then
                Return SaleOrderCommonStatus.NotApplicable
            End If
            Dim TotalPorin As Integer = dtConnection.Select("(ConnectionStatusID= 1 or ConnectionStatusID= 2) and isnull(ExistingPhoneNumberForPort,'') <>''", Nothing, DataViewRowState.CurrentRows).Length
            If TotalPorin = 0 Then
                Return SaleOrderCommonStatus.NotApplicable
            End If
            Dim ICount1, ICount2 As Integer
            ' A null expiry is replaced by 01/01/1800, which means "no expiry". A row is unusable
            ' when its PAC is blank or it has a real expiry before today's date. Today's date is
            ' written into the filter as text.
            ICount1 = dtConnection.Select("(ConnectionStatusID= 1 or ConnectionStatusID= 2) and isnull(ExistingPhoneNumberForPort,'') <>'' and  (isnull(PACNumber,'') ='' or (isnull(PACExpiryDate,'01/01/1800')<>'01/01/1800' and isnull(PACExpiryDate,'01/01/1800')<'" & Now.Date & "' ))", Nothing, DataViewRowState.CurrentRows).Length
            If TotalPorin = ICount1 Then
                Return SaleOrderCommonStatus.NotCompleted
            End If
            ' Here a row is usable when it has a PAC and either no expiry or an expiry on or after
            ' today. Rows that match neither filter leave the result at PartiallyCompleted.
            ICount2 = dtConnection.Select("(ConnectionStatusID= 1 or ConnectionStatusID= 2) and isnull(ExistingPhoneNumberForPort,'') <>'' and  isnull(PACNumber,'') <>'' and (isnull(PACExpiryDate,'01/01/1800')='01/01/1800' or isnull(PACExpiryDate,'01/01/1800')>='" & Now.Date & "' )", Nothing, DataViewRowState.CurrentRows).Length
            If TotalPorin = ICount2 Then
                Return SaleOrderCommonStatus.Completed
            End If
            Return SaleOrderCommonStatus.PartiallyCompleted
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return SaleOrderCommonStatus.NotCompleted
        End Try
    End Function
#End Region

#Region "Sale Connection Status"
    ''' <summary>
    ''' All current rows Open or Pending gives NotCompleted. All Connected or UnableToConnect gives
    ''' Completed. Any mix gives PartiallyCompleted; for example, 2 connected and 2 pending out of 4
    ''' matches neither total. The enum values are joined into the filter text as numbers.
    ''' </summary>
    Private Function SaleConnectionStatus(ByVal dtConnection As DataTable) As SaleOrderCommonStatus
        Try
            If dtConnection Is Nothing Then
                Return SaleOrderCommonStatus.NotApplicable
            End If
            If dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length = 0 Then
                Return SaleOrderCommonStatus.NotApplicable
            End If
            Dim iTotalConnection As Integer = dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length
            Dim iCountTotal As Integer
            iCountTotal = dtConnection.Select("ConnectionStatusID =" & Calritro.View.Common.SMEConnectionStatus.Open & " or ConnectionStatusID =" & Calritro.View.Common.SMEConnectionStatus.Pending, Nothing, DataViewRowState.CurrentRows).Length
            If iTotalConnection = iCountTotal Then
                Return SaleOrderCommonStatus.NotCompleted
            End If
            iCountTotal = dtConnection.Select("ConnectionStatusID =" & Calritro.View.Common.SMEConnectionStatus.Connected & " or ConnectionStatusID =" & Calritro.View.Common.SMEConnectionStatus.UnableToConnect, Nothing, DataViewRowState.CurrentRows).Length
            If iTotalConnection = iCountTotal Then
                Return SaleOrderCommonStatus.Completed
            End If

            Return SaleOrderCommonStatus.PartiallyCompleted
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return SaleOrderCommonStatus.NotCompleted
        End Try
    End Function
#End Region

#End Region

#Region "Functions For Batch Provisition"

    ''' <summary>
    ''' Turns raw network error text into a user message that includes the phone number. The checks
    ''' run in order and the first match wins. String.Contains is ordinal, so these matches are
    ''' case-sensitive even under Option Compare Text.
    ''' </summary>
    Private Function FormatMsg(ByVal msg As String, ByVal msisdn As String) As String
        ' An exact match of this text is returned as it is, with no phone number added.
        If msg = "Unable to connect to the remote server." Then
            Return msg
        End If

        If msg.Contains("ICCID unknown") Then
            msg = "Sim serial number or phone number is not recognised by the network.  (Phone Number: " & msisdn & ")"
        ElseIf msg.Contains("ICCID is not known") Then
            msg = "Sim serial number or phone number is not recognised by the network.  (Phone Number: " & msisdn & ")"
        ElseIf msg.Contains("has already been assigned") Then
            msg = "Sim serial number already been assigned. (Phone Numner: " & msisdn & ") "
        ElseIf msg.Contains("MSISDN cannot be greater than 12 characters.") Then
            msg = "Phone number cannot exceed 12 characters (Phone Numner: " & msisdn & ") "
        ElseIf msg.Contains("IMEI is an invalid serial number.") Then
            msg = "Invalid IMEI number. (Phone Numner: " & msisdn & ") "
        ElseIf msg.Contains("The underlying connection was closed") Then
            msg = "Unable to connect to the remote server."
        Else
            ' Text with no known phrase only has its imei/msisdn tags and the wsdl payload note
            ' removed. The Trim runs before the last three removals, so spaces left by those
            ' removals stay.
            msg = msg.Replace("<imei>", "")
            msg = msg.Replace("</imei>", "").Trim
            msg = msg.Replace("Invalid payload - please consult wsdl", "")
            msg = msg.Replace("<msisdn>", "")
            msg = msg.Replace("</msisdn>", "")
        End If

        Return msg
    End Function

    ''' <summary>
    ''' Returns True without calling the service when no row of this credit check has a
    ''' NetworkSaleID. Otherwise it returns True only when the registration reply has no row with an
    ''' ErrorMsg. Every failure path sets gbAbortPregressThread, so the progress thread is told to
    ''' stop.
    ''' </summary>
    Private Function Provision(ByVal dtCreditCheck As DataTable, ByVal CreditCheckID As Integer) As Boolean
        Dim wsInte As New wsi.wsIntegration
        Dim ds As DataSet, dsToPass As New DataSet
        Dim sError As String

        Try
            ' The service address comes from the main server path: it is uppercased, then WSMAIN
            ' is replaced. For example, a path ending WSMAIN.ASMX becomes wsIntegration.ASMX.
            wsInte.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")
            If dtCreditCheck.Select("NetworkSaleID<>'' and CreditCheckID=" & CreditCheckID).Length > 0 Then
                ' All rows of this credit check are sent, not only the ones that have a
                ' NetworkSaleID.
                dsToPass.Merge(dtCreditCheck.Select(" CreditCheckID=" & CreditCheckID))
                gbAbortPregressThread = False
                gsProgressMessage = "Completing network registration..."
                gbShowTPointLog = True
                ' The progress window runs on its own thread while the blocking service call runs
                ' on this one. The thread stops when gbAbortPregressThread becomes True.
                Dim th As New System.Threading.Thread(AddressOf ShowProgressWindow)
                th.Start()
                ds = wsInte.CompleteRegistration(3, dsToPass)
                If ds.Tables("tblCreditCheck").Select("ErrorMsg<>''").Length > 0 Then
                    Dim dr As DataRow
                    Dim msisdn As String
                    Dim sProvisionError As String
                    gbAbortPregressThread = True
                    ' Each error row adds one formatted line to sError. The first line is preceded
                    ' by a line break, so the box starts with an empty line.
                    For Each dr In ds.Tables("tblCreditCheck").Select("ErrorMsg<>''")
                        msisdn = dr("msisdn")
                        sProvisionError = FormatMsg(dr("ErrorMsg").ToString(), msisdn)
                        sError = sError & vbCrLf & sProvisionError
                    Next
                End If
                ' The same filter is run again to choose the result. Any error row makes the
                ' function return False after one message box.
                If ds.Tables("tblCreditCheck").Select("ErrorMsg<>''").Length > 0 Then
                    MsgBox(sError, vbInformation, "calritro connect")
                    Provision = False
                    Exit Function
                Else
                    gbAbortPregressThread = True
                    Provision = True
                    Exit Function
                End If
            Else
                Return True
            End If

        Catch ex As Exception
            gbAbortPregressThread = True
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A missing ConnectionID makes the (0) index throw. The catch turns that into False.
    ''' Connections that are not porting a number pass straight away.
    ''' </summary>
    Private Function PacNumberValidation(ByVal dtConnection As DataTable, ByVal ConnectionID As Integer) As Boolean
        Try
            Dim dr As DataRow
            dr = dtConnection.Select(" ConnectionID =" & ConnectionID, Nothing, DataViewRowState.CurrentRows)(0)
            If dr("ExistingPhoneNumberForPort") & "" = "" Then
                Return True
            End If
            ' A missing PAC only warns. Answering Yes lets the connection go ahead anyway.
            If (dr("PACNumber") & "") = "" Then
                If MsgBox(GetResourceString("PacNumberNotAvailable_msg") & vbCrLf & GetResourceString("ConnectingVerifing_msg"), vbYesNo + vbInformation, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                    Return True
                Else
                    Return False
                End If
            End If
            Dim iPacExpired As Integer
            ' A null expiry date is never treated as expired. The integer flag counts as True when
            ' it is nonzero.
            If Not IsDBNull(dr("PACExpiryDate")) Then
                If dr("PACExpiryDate") < Now.Date Then
                    iPacExpired = 1
                End If
            End If
            If iPacExpired Then
                If MsgBox(GetResourceString("PacNumberExpaired_msg") & vbCrLf & GetResourceString("ConnectingVerifing_msg"), vbYesNo + vbInformation, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                    Return True
                Else
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks the main and alternate agreement references against the connection definition's
    ''' mandatory flags. An empty mandatory reference can be passed over only after the user
    ''' confirms and then passes the CompleteConnectionRefOverride rights check.
    ''' </summary>
    Private Function AgreementReferenceValidation(ByVal dtConnection As DataTable, ByVal dtConnectionDefinition As DataTable, ByVal ConnectionID As Integer, ByVal ChannelID As Integer) As Boolean
        Try
            Dim dr, drDefinition As DataRow
            Dim iConnectionDefinitionID As Integer
            dr = dtConnection.Select(" ConnectionID =" & ConnectionID, Nothing, DataViewRowState.CurrentRows)(0)
            iConnectionDefinitionID = CInt(dr("ConnectionDefinitionID"))
            If dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID).Length > 0 Then
                drDefinition = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
            End If
            If drDefinition Is Nothing Then
                MsgBox(GetResourceString("frmSaleConnectionWizard_ConnectionDefinitionValidate"), vbExclamation, "calritro connect")
                Return False
            End If
            ' The override is asked for at most once. After it is granted,
            ' bCompleteWithoutRefValidated stays set on the form, so both this check and the
            ' alternate one below are skipped on later calls.
            If (drDefinition("bConnectionRefFormatMandatory")) AndAlso ((dr("Reference") & "") = "") Then
                If Not bCompleteWithoutRefValidated Then
                    If MessageBox.Show(GetResourceString("frmSaleConnectionWizard_AgreementRefOverride"), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        If Not frmUserRightsValidate.VerifyUserRight(eFunction.CompleteConnectionRefOverride, eFunctionPermission.PermitAction, cSession.LogedInEmployeeID, True) Then Return False
                        bCompleteWithoutRefValidated = True
                    Else
                        Return False
                    End If
                End If
            End If
            ' ChannelID 3 gets its own prompt text. Every other channel gets the
            ' alternate-reference prompt. Both paths need the same user right.
            If (drDefinition("bAlternateRefFormatMandatory")) AndAlso (dr("AlternativeReference") & "" = "") AndAlso (Not bCompleteWithoutRefValidated) Then
                If ChannelID = 3 Then
                    If MessageBox.Show(GetResourceString("frmSaleConnections_UpgradeRef_B2B_msg"), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        If Not frmUserRightsValidate.VerifyUserRight(eFunction.CompleteConnectionRefOverride, eFunctionPermission.PermitAction, cSession.LogedInEmployeeID, True) Then Return False
                        bCompleteWithoutRefValidated = True
                    Else
                        Return False
                    End If
                ElseIf MessageBox.Show(GetResourceString("frmSaleConnectionWizard_AltAgreementRefOverride"), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    If Not frmUserRightsValidate.VerifyUserRight(eFunction.CompleteConnectionRefOverride, eFunctionPermission.PermitAction, cSession.LogedInEmployeeID, True) Then Return False
                    bCompleteWithoutRefValidated = True
                Else
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Checks, in order: the definition exists in the session cache, items are chosen, a phone
    ''' number is present, and a customer is present when needed. An exception shows its text and
    ''' exits with the default return value, False.
    ''' </summary>
    Private Function ValidateConnection(ByVal dsDetail As DataSet, ByVal connectionID As Integer) As Boolean
        Try
            Dim dtConnection, dtConnectionComp As DataTable
            Dim dr As DataRow
            dtConnection = dsDetail.Tables("tblConnection")
            dtConnectionComp = dsDetail.Tables("tblConnectionComponent")

            Dim iConnectionDefinitionID, iCustomerID As Integer
            Dim dtTariff, dtProductDuration As DataTable
            iConnectionDefinitionID = dtConnection.Select(" ConnectionID =" & connectionID)(0)("ConnectionDefinitionID")
            ' A null CustomerID becomes 0. The customer check at the end treats 0 as "no
            ' customer".
            iCustomerID = IIf(IsDBNull(dtConnection.Select(" ConnectionID =" & connectionID)(0)("CustomerID")), 0, dtConnection.Select(" ConnectionID =" & connectionID)(0)("CustomerID"))
            dtTariff = cSession.dsCache.Tables("tblConnectionDefinition")
            dtProductDuration = cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
            Dim dtConnectionDefinitionComp, dtProduct As DataTable
            dtConnectionDefinitionComp = cSession.dsCache.Tables("tblConnectionDefinitionComponent")
            dtProduct = cSession.dsCache.Tables("tblProduct")

            If dtTariff.Select("ConnectionDefinitionID=" & iConnectionDefinitionID).Length > 0 Then
                dr = dtTariff.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
            End If

            ' A connection whose definition is not in the cached tariff table fails here, before
            ' any other check runs.
            If dr Is Nothing Then
                MsgBox(GetResourceString("frmSaleConnectionWizard_ConnectionDefinitionValidate"), vbExclamation, "calritro connect")
                Return False
            End If

            Dim bNonMobileConnection As Boolean = dr("bNonMobileConnection")

            Dim bGoodAtCoDeviceType As Boolean = False
            If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
                ' This takes the ConnectionTypeID=2 row of the connection being validated.
                ' If its main tariff product is a Bolton, the
                ' handset/SIM check below is skipped.
                Dim drTariff() As DataRow = dtConnection.Select("ConnectionTypeID=2 and ConnectionID = " & connectionID)
                If drTariff.Length > 0 Then
                    ' A null MainTariffID is looked up as -1, and that matches no product.
                    Dim drProduct() As DataRow = dtProduct.Select("ProductID=" & IIf(IsDBNull(drTariff(0)("MainTariffID")), -1, drTariff(0)("MainTariffID")))
                    If drProduct.Length > 0 Then
                        If (Integer.Parse(IIf(IsDBNull(drProduct(0)("EBusinessProcessID")), -1, drProduct(0)("EBusinessProcessID")).ToString) = eBusinessProcess.Bolton) Then
                            bGoodAtCoDeviceType = True
                        End If
                    End If
                End If
            End If

            If Not bGoodAtCoDeviceType Then
                ' Components of product types 1 or 5 with no trackable item assigned block the
                ' connection. A null trackableitemid counts as unassigned.
                Dim drComp() As DataRow = dtConnectionComp.Select("ProducttypeID in (1,5) and isnull(trackableitemid,0) = 0 and ConnectionID = " & connectionID)
                If drComp.Length > 0 Then
                    MsgBox("Please select the handset/sim before connecting", vbExclamation, "calritro connect")
                    ValidateConnection = False
                    Exit Function
                End If
            End If

            Dim bSoftNumberHandling As Boolean
            bSoftNumberHandling = False

            If Not dtTariff Is Nothing Then
                If iConnectionDefinitionID > 0 And dtTariff.Rows.Count > 0 Then
                    ' This lookup uses the same table and filter that already found dr. Because of
                    ' that, the (0) index cannot fail at this point.
                    Dim drTariffDef As DataRow = dtTariff.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
                    If Not drTariffDef Is Nothing AndAlso drTariffDef.Table.Rows.Count > 0 Then
                        If drTariffDef("IsNetworkAssignsPhoneNumber") = True Then bSoftNumberHandling = True Else bSoftNumberHandling = False
                    End If
                End If
            End If

            Dim sNetworkVendorTransactionID As String = ""
            If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
                Dim drService() As DataRow = dtConnection.Select("ConnectionID = " & connectionID)
                If Not drService Is Nothing AndAlso drService.Length > 0 Then
                    sNetworkVendorTransactionID = IIf(IsDBNull(drService(0)("NetworkVendorTransactionID")), String.Empty, drService(0)("NetworkVendorTransactionID"))
                End If
            End If

            ' The phone number can be missing only when the network assigns numbers and a vendor
            ' transaction ID is already recorded. For example, IsNetworkAssignsPhoneNumber True
            ' with a non-empty transaction ID skips this check. Non-mobile connections skip it as
            ' well.
            If Not bSoftNumberHandling Or sNetworkVendorTransactionID.Length = 0 Then
                If Not bNonMobileConnection Then
                    If dtConnection.Select(" ConnectionID =" & connectionID)(0)("PhoneNumber") & "" = "" Then
                        MsgBox(GetResourceString("frmSaleConnectionWizard_PhoneNoValidate"), vbExclamation, "calritro connect")
                        Return False
                    End If
                End If
            End If

            If dr("bCustomerMandatory") AndAlso iCustomerID = 0 Then
                MsgBox(GetResourceString("frmSaleConnectionWizard_CustomerValidate"), vbExclamation, "calritro connect")
                Return False
            End If
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

            Exit Function
        End Try
    End Function

#End Region

#Region "Functions For Location"

    ''' <summary>
    ''' Returns True only when the location table exists and has at least one active sale location
    ''' and at least one active default location. These need not be the same row. Any exception
    ''' gives False.
    ''' </summary>
    Private Function IsDefaultLocationExist() As Boolean
        Try
            If cSession.LocationList.Tables("tblLocation") Is Nothing = False Then
                If cSession.LocationList.Tables("tblLocation").Select("IsActive=1 and isAvailableForSale=1").Length > 0 Then
                    If cSession.LocationList.Tables("tblLocation").Select("IsActive=1 and isdefault=1").Length > 0 Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region


#End Region


End Class
