' Activates B2B sale connections in the form's in-memory tables and checks, before that, whether a
' connection may be connected. SelectedToConnectForImports sets status, activation and renewal
' dates on the connection, its components and their commission rows, then refreshes the sale
' order's status fields. ValidateConenctionForConnect builds an error string, empty when the
' connection passes, and shares tri-state flags with the rest of the form: Nothing means the user
' has not been asked yet, True and False remember the answer. The three toolbar handlers only wrap
' ConnectData with a busy cursor, passing True for all connections and False otherwise. Option
' Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports callarel.frmCommon
Imports Calritro.View.Common

Partial Public Class frmB2BConnecting
    Inherits frmBase

#Region "Variables"

#End Region


    ''' <summary>
    ''' this method to validate the sale order for imports
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SelectedToConnectForImports(ByVal ConnectionDefinitionID As Integer, ByVal ConnectionID As Integer)
        ' Any failure, including a lookup that finds no row, is only shown in a message box;
        ' changes already written to rows before the failure stay in the tables.
        Try
            Dim drConnectionComponent, drConnection, drConnectionDefinition, drSaleOrder, drConnectionComponentCommission As DataRow
            Dim drProductCategoryCom As DataRow
            Dim iConnectionDuration, iNetworkID, CustomerID, ConnectionTypeID, ConnectionDefinitionID1, ConnectionID1 As Integer
            Dim sPhoneNumber As String
            Dim iProductClassID, iProductID As Integer
            Dim iRemaingDays As Object
            Dim drProduct() As DataRow

            ' The product class comes from the connection's first component with ProductTypeID 2
            ' or 3; with no such component both IDs stay 0 and the later duration lookup normally
            ' finds no class, so the duration falls back to 0.
            iProductClassID = 0
            iProductID = 0
            drProduct = dtConnectionComponent.Select("(ProductTypeID =2 or ProductTypeID=3) and ConnectionID =" & ConnectionID, Nothing, DataViewRowState.CurrentRows)
            If drProduct IsNot Nothing AndAlso drProduct.Length > 0 Then
                iProductID = drProduct(0)("ProductID")
                ' Indexing (0) throws when the product is missing from dtProduct, which lands in
                ' the outer Catch.
                iProductClassID = dtProduct.Select("ProductID=" & iProductID)(0)("ProductClassID")
            End If

            ConnectionDefinitionID1 = ConnectionDefinitionID
            ConnectionID1 = ConnectionID

            drConnectionDefinition = dtConnectionDefinition.Select("ConnectionDefinitionID=" & ConnectionDefinitionID1)(0)

            '' update sale connection record 
            drConnection = dtConnection.Select(" ConnectionID =" & ConnectionID1, Nothing, DataViewRowState.CurrentRows)(0)

            ' Registered date is always today, while the activation date comes from the connection
            ' date picker, so the two can differ.
            drConnection("bActive") = 1
            drConnection("ConnectionStatusID") = 3
            drConnection("RegisteredDate") = Date.Now.Date
            drConnection("ActivatedDate") = dtpConnectionDate.Value.Date

            '' temporarily save in constrains array
            mNotSaveConnectedList.Add(drConnection("ConnectionID"))

            ' The renewal date is chosen in three ways: empty for prepaid definitions, the
            ' picker's date when it is checked, otherwise the connection date plus the product
            ' class duration in months.
            If drConnectionDefinition("bPrePay") Then '' prepaid based connection
                drConnection("RenewalDate") = DBNull.Value
            Else
                If dtpRenewalDate.Checked Then '' renwal based connection
                    drConnection("RenewalDate") = dtpRenewalDate.Value.Date
                Else
                    Dim drProductClass As DataRow() = dtProductClass.Select("ProductClassID=" & iProductClassID)
                    iConnectionDuration = 0
                    If drProductClass.Length > 0 AndAlso Not IsDBNull(drProductClass(0)("ConnectionDuration")) Then iConnectionDuration = drProductClass(0)("ConnectionDuration")
                    ' Example: connection date 31 Jan with a 1-month duration gives 28 or 29 Feb,
                    ' as DateAdd clamps to the month end. The picker is unchecked afterwards so
                    ' the next connection in a batch recomputes its own date instead of reusing
                    ' this one.
                    dtpRenewalDate.Value = DateAdd(DateInterval.Month, iConnectionDuration, dtpConnectionDate.Value.Date).Date
                    drConnection("RenewalDate") = DateAdd(DateInterval.Month, iConnectionDuration, dtpConnectionDate.Value.Date).Date
                    dtpRenewalDate.Checked = False
                    '' recalculate the renewal date with remaing day
                    CustomerID = IIf(IsDBNull(dtConnection.Select(" ConnectionID =" & ConnectionID1)(0)("CustomerID")), 0, dtConnection.Select(" ConnectionID =" & ConnectionID1)(0)("CustomerID"))
                    ConnectionTypeID = IIf(IsDBNull(dtConnection.Select(" ConnectionID =" & ConnectionID1)(0)("ConnectionTypeID")), 0, dtConnection.Select(" ConnectionID =" & ConnectionID1)(0)("ConnectionTypeID"))
                    sPhoneNumber = IIf(IsDBNull(dtConnection.Select(" ConnectionID =" & ConnectionID1)(0)("PhoneNumber")), 0, dtConnection.Select(" ConnectionID =" & ConnectionID1)(0)("PhoneNumber"))
                    ' Only connection type 2 is extended by the remaining days: renewal 15 Mar
                    ' plus 10 remaining days gives 25 Mar. iRemaingDays is an Object and is
                    ' converted to a number by DateAdd.
                    If ConnectionTypeID = 2 Then
                        Dim dtRenewalDate As Date = drConnection("RenewalDate")
                        iNetworkID = IIf(IsDBNull(drConnectionDefinition("NetworkID")), 0, drConnectionDefinition("NetworkID"))
                        iRemaingDays = Calritro.View.Common.mCommon.GetConnectionRemainingDays(CustomerID, sPhoneNumber, iNetworkID, dtpConnectionDate.Value.Date, 0)
                        drConnection("RenewalDate") = DateAdd(DateInterval.Day, iRemaingDays, dtRenewalDate)
                    End If
                End If
            End If

            drConnection("UpdatedEmployeeID") = cSession.LogedInEmployeeID

            ''''''''''' update sale connection component
            For Each drConnectionComponent In dtConnectionComponent.Select(" ConnectionID =" & ConnectionID1, Nothing, DataViewRowState.CurrentRows)

                drConnectionComponent("ActivatedDate") = dtpConnectionDate.Value.Date
                drConnectionComponent("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                ''''' update sale connection componentcommission
                For Each drConnectionComponentCommission In dtConnectionComponentCommission.Select(" ConnectionComponentID =" & drConnectionComponent("ConnectionComponentID"), Nothing, DataViewRowState.CurrentRows)
                    ' One web service call per commission row; Rows(0) throws if the service
                    ' returns no element for the ID.
                    drProductCategoryCom = Common.oWS.ProductCategoryCommissionElementListForID(drConnectionComponentCommission("ProductCategoryCommissionElementID"), cSession.DealerCode).Tables("tblProductCategoryCommissionElement").Rows(0)
                    ' Due date is the connection date plus PaymentDay days, e.g. 1 Mar plus 30
                    ' gives 31 Mar; a null PaymentDay makes it due on the connection date.
                    drConnectionComponentCommission("CommissionDueDate") = DateAdd(DateInterval.Day, CDbl(IIf(IsDBNull(drProductCategoryCom("PaymentDay")), 0, drProductCategoryCom("PaymentDay"))), dtpConnectionDate.Value.Date).Date
                Next '' for each drConnectionComponentCommission

            Next

            ' Only the first sale order row is updated, and its status values are computed after
            ' this connection's rows were changed above.
            drSaleOrder = dtSaleOrder.Rows(0)
            drSaleOrder("PacNumberReceivedID") = PacNumberStatus()
            drSaleOrder("ConnectionCompletedID") = SaleConnectionStatus()
            drSaleOrder("UpdatedEmployeeID") = cSession.LogedInEmployeeID

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    ''' <summary>
    ''' Connect selection and the split button's main click both pass False; the cursor is restored
    ''' in Finally even when ConnectData throws.
    ''' </summary>
    Private Sub tsConnectSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsConnectSelection.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            ConnectData(False)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' Same wrapper as the selection handler, but passes True to connect all.
    ''' </summary>
    Private Sub tsConnectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsConnectAll.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            ConnectData(True)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub tsConnect_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsConnect.ButtonClick
        Try
            Me.Cursor = cSession.BusyMousePointer
            ConnectData(False)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' Returns the problems joined with two spaces and prefixed by the phone number; an empty
    ''' string means the connection passes. On an exception it returns ex.Message, which is never
    ''' empty, so callers still see a failure.
    ''' </summary>
    Private Function ValidateConenctionForConnect(ByVal ConnectionDefinitionID As Integer, ByVal ConnectionID As Integer) As String
        Try
            Dim ConnectionDefinitionID1, ConnectionID1 As Integer
            Dim sErrMessage As String
            Dim drConnectionDefinition As DataRow
            Dim drConnection As Object


            ConnectionDefinitionID1 = ConnectionDefinitionID
            ConnectionID1 = ConnectionID
            sErrMessage = ""
            '' connection definiton for action    
            drConnectionDefinition = dtConnectionDefinition.Select("ConnectionDefinitionID=" & ConnectionDefinitionID1)(0)
            drConnection = dtConnection.Select("ConnectionID =" & ConnectionID1, Nothing, DataViewRowState.CurrentRows)(0)


            ' Non-mobile definitions skip the phone check; appending "" turns a DBNull phone
            ' number into an empty string before trimming.
            If Not drConnectionDefinition("bNonMobileConnection") Then
                If CStr(drConnection("PhoneNumber") & "").Trim = "" Then
                    sErrMessage = sErrMessage & mCommon.GetResourceString("frmSaleConnectionWizard_PhoneNoValidate") & "  "
                End If
            End If

            ' The override flag is tri-state: False adds the error without asking, Nothing asks
            ' the user and then requires user right 1056, True skips the error. The answer is
            ' stored, so later connections reuse it while the flag stays set.
            If drConnectionDefinition("bConnectionRefFormatMandatory") AndAlso drConnection("Reference") & "" = "" Then
                If bCompleteWithoutRefValidatedForConnect = False Then
                    sErrMessage = sErrMessage & Calritro.View.Common.mCommon.TranslateText("Agreement reference is mandatory for this connection", "") & "  "
                ElseIf bCompleteWithoutRefValidatedForConnect Is Nothing Then
                    If MessageBox.Show(mCommon.GetResourceString("frmSaleConnectionWizard_AgreementRefOverride"), "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                        If Not frmUserRightsValidate.VerifyUserRight(1056, 2, cSession.LogedInEmployeeID, True) Then
                            sErrMessage = sErrMessage & Calritro.View.Common.mCommon.TranslateText("Agreement reference is mandatory for this connection", "") & "  "
                            bCompleteWithoutRefValidatedForConnect = False
                        Else
                            bCompleteWithoutRefValidatedForConnect = True
                        End If
                    Else
                        sErrMessage = sErrMessage & Calritro.View.Common.mCommon.TranslateText("Agreement reference is mandatory for this connection", "") & "  "
                        bCompleteWithoutRefValidatedForConnect = False
                    End If
                End If
            End If

            ' The upgrade reference uses the same flag as the agreement reference, so an override
            ' granted or refused for one also applies to the other.
            If drConnectionDefinition("bAlternateRefFormatMandatory") AndAlso drConnection("AlternativeReference") & "" = "" AndAlso bCompleteWithoutRefValidatedForConnect = False Then
                sErrMessage = sErrMessage & Calritro.View.Common.mCommon.TranslateText("Upgrade reference is mandatory for this connection", "") & "  "
            ElseIf drConnectionDefinition("bAlternateRefFormatMandatory") AndAlso drConnection("AlternativeReference") & "" = "" AndAlso bCompleteWithoutRefValidatedForConnect Is Nothing Then
                If MessageBox.Show(mCommon.GetResourceString("frmSaleConnections_UpgradeRef_B2B_msg"), "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    If Not frmUserRightsValidate.VerifyUserRight(1056, 2, cSession.LogedInEmployeeID, True) Then
                        sErrMessage = sErrMessage & Calritro.View.Common.mCommon.TranslateText("Upgrade reference is mandatory for this connection", "") & "  "
                        bCompleteWithoutRefValidatedForConnect = False
                    Else
                        bCompleteWithoutRefValidatedForConnect = True
                    End If
                Else
                    sErrMessage = sErrMessage & Calritro.View.Common.mCommon.TranslateText("Upgrade reference is mandatory for this connection", "") & "  "
                    bCompleteWithoutRefValidatedForConnect = False
                End If
            End If

            ' Porting checks run only when a number to port is set. Because of the ElseIf chain,
            ' expiry is checked only when a PAC number is present, and each check keeps its own
            ' remembered answer flag.
            If drConnection("ExistingPhoneNumberForPort") & "" <> "" Then
                If drConnection("PACNumber") & "" = "" AndAlso bPacNumberNotAvailableButConnect = False Then
                    sErrMessage = sErrMessage & mCommon.GetResourceString("PacNumberNotAvailable_msg") & "  "
                ElseIf drConnection("PACNumber") & "" = "" AndAlso bPacNumberNotAvailableButConnect Is Nothing Then
                    If mCommon.MsgBox(mCommon.GetResourceString("PacNumberNotAvailable_msg") & ControlChars.NewLine & mCommon.GetResourceString("ConnectingVerifing_msg"), MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "salestar connect") = System.Windows.Forms.DialogResult.Yes Then
                        bPacNumberNotAvailableButConnect = True
                    Else
                        sErrMessage = sErrMessage & mCommon.GetResourceString("PacNumberNotAvailable_msg") & "  "
                        bPacNumberNotAvailableButConnect = False
                    End If
                ElseIf Not IsDBNull(drConnection("PACExpiryDate")) AndAlso drConnection("PACExpiryDate") < Now.Date AndAlso bPacNumberExpairedButConnect = False Then
                    sErrMessage = sErrMessage & mCommon.GetResourceString("PacNumberExpaired_msg") & "  "
                ElseIf Not IsDBNull(drConnection("PACExpiryDate")) AndAlso drConnection("PACExpiryDate") < Now.Date AndAlso bPacNumberExpairedButConnect Is Nothing Then
                    If mCommon.MsgBox(mCommon.GetResourceString("PacNumberExpaired_msg") & ControlChars.NewLine & mCommon.GetResourceString("ConnectingVerifing_msg"), MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "salestar connect") = System.Windows.Forms.DialogResult.Yes Then
                        bPacNumberExpairedButConnect = True
                    Else
                        sErrMessage = sErrMessage & mCommon.GetResourceString("PacNumberExpaired_msg") & "  "
                        bPacNumberExpairedButConnect = False
                    End If
                End If

            End If

            ' Example result: "07700 900123 - Agreement reference is mandatory for this connection
            ' ".
            If sErrMessage.Trim <> "" Then
                sErrMessage = drConnection("PhoneNumber") & " - " & sErrMessage
            End If

            Return sErrMessage

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return ex.Message
        End Try
    End Function

End Class
