' Checks a selected customer's account through the web service before a despatch goes ahead,
' asking the user to confirm each warning it finds. It also switches between the two customer
' header panels, resets entry controls and enables or disables them. The reset and enable helpers
' recurse through nested containers from a few top-level panels. Option Compare Text makes string
' comparisons case-insensitive, so control-name tests such as "cmbStatus" match any letter case.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Common.ws
Partial Public Class frmDespatchN
    Inherits callarel.frmBase

#Region "Procedure"
    ''' <summary>
    ''' Returns True without any lookup when CustomerID is zero or less, and also when the service
    ''' returns no dataset or no rows. It returns False only when the user answers No to a warning
    ''' or an exception occurs. As side effects it updates dsCustomerData and bMergeInvoices.
    ''' </summary>
    Private Function CheckCustomer() As Boolean
        Try
            If CustomerID > 0 Then

                ' The session credentials must be placed on the shared service object before the
                ' call, because the service reads them as its authentication header.
                Dim oAuthentication As New cCalritroAuthentication
                oAuthentication.UserName = cSession.UserName
                oAuthentication.Password = cSession.Password
                Common.oWS.cCalritroAuthenticationValue = oAuthentication
                Dim ds As DataSet = Common.oWS.CustomerListAllWithoutAddresses(CustomerID, cSession.DealerCode)
                ' Assigned even when the result is Nothing, so dsCustomerData always reflects the
                ' latest lookup.
                dsCustomerData = ds

                If Not ds Is Nothing Then
                    ' Assumes the dataset has at least one table; if it has none, the exception is
                    ' caught below and the method returns False.
                    If Not ds Is Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
                        Dim drRow As DataRow = ds.Tables(0).Rows(0)
                        ' A null bMergeInvoices is read as False.
                        bMergeInvoices = IIf(IsDBNull(drRow("bMergeInvoices")), False, drRow("bMergeInvoices"))

                        ' The inactive check comes first; an inactive record gets only this prompt
                        ' and skips the approval, stop and spend checks. Channel 4 only changes
                        ' the wording from Customer to Dealer.
                        If IIf(IsDBNull(drRow("bActive")), False, drRow("bActive")) = False Then
                            If iSaleChannelID = 4 Then
                                If (MessageBox.Show("Dealer is inactive. Do you want to proceed?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.No) Then
                                    Return False
                                End If

                            Else
                                If (MessageBox.Show("Customer is inactive. Do you want to proceed?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.No) Then
                                    Return False
                                End If

                            End If

                        Else
                            ' Approval, on-stop and spend checks apply only to sale channel 4.
                            ' Because of the ElseIf chain, at most one of these prompts is shown:
                            ' the first failing check wins.
                            If iSaleChannelID = 4 Then
                                If (IIf(IsDBNull(drRow("IsApproved")), False, drRow("IsApproved")) = False) Then
                                    If (MessageBox.Show("Dealer is not approved for sales. Do you want to proceed?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.No) Then
                                        Return False
                                    End If

                                ElseIf IIf(IsDBNull(drRow("bOnStop")), False, drRow("bOnStop")) Then
                                    If (MessageBox.Show("Dealer is set on stop. Do you want to proceed?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.No) Then
                                        Return False
                                    End If
                                Else
                                    ' The spend check runs only when system setting 76 exists and
                                    ' its Value is False. With no row, Length <= 0 is True, so
                                    ' Not(True) skips the check; a row with Value True also skips
                                    ' it.
                                    If Not (cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=76").Length <= 0 OrElse CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=76")(0)("Value"))) Then
                                        ' A null OutstandingAmount counts as 0, so zero, negative
                                        ' or missing amounts all raise the prompt.
                                        If Not (IIf(IsDBNull(drRow("OutstandingAmount")), 0, drRow("OutstandingAmount")) > 0) Then
                                            If (MessageBox.Show("Dealer's available to spend is not enough. Do you want to proceed?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.No) Then
                                                Return False
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            Return True

        Catch ex As Exception
            ' The error is reported and False is returned, so the caller treats a failed lookup
            ' like a refusal.
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

    '''Perform navigation on tab headers of Customer Information panels
    Private Sub NavNext()
        ' With only two header panels, going next and going previous both simply swap which one is
        ' visible, so NavPrevious behaves identically.
        If Me.pnlHeaderMain.Visible = True Then
            Me.pnlHeaderMain.Visible = False
            Me.pnlHeaderDetail.Visible = True
        Else
            Me.pnlHeaderMain.Visible = True
            Me.pnlHeaderDetail.Visible = False
        End If

        ' Must follow the swap so the button captions describe the panel that is now hidden.
        Call NavTitleChange()
    End Sub
    Private Sub NavPrevious()
        If Me.pnlHeaderMain.Visible = True Then
            Me.pnlHeaderMain.Visible = False
            Me.pnlHeaderDetail.Visible = True
        Else
            Me.pnlHeaderMain.Visible = True
            Me.pnlHeaderDetail.Visible = False
        End If

        Call NavTitleChange()
    End Sub
    Private Sub NavTitleChange()
        ' Both buttons always name the currently hidden panel, which is the one a click would
        ' show.
        If Me.pnlHeaderMain.Visible = True Then
            Me.btnNavPrevious.Text = "<< " & strHeaderDetailTitle
            Me.btnNavNext.Text = strHeaderDetailTitle & " >>"
        Else
            Me.btnNavPrevious.Text = "<< " & strHeaderMainTitle
            Me.btnNavNext.Text = strHeaderMainTitle & " >>"
        End If
    End Sub


    'Clear all controls and assigns no value
    Private Sub ClearControls()
        Try
            ' Only these four containers are roots; anything nested inside them is reached through
            ' recursion in ClearControlValues.
            Call ClearControlValues(Panel1)
            Call ClearControlValues(pnlHeaderMain)
            Call ClearControlValues(pnlHeaderDetail)
            Call ClearControlValues(pnlFooterMain)

        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


    'Clear all controls and assigns no value
    Private Sub ClearControlValues(ByRef OwnerCTRL As Control)
        Try
            Dim CTRL As Control
            For Each CTRL In OwnerCTRL.Controls

                ' Uses exact type comparison, so a control of a derived type is cleared only if
                ' its type is listed here.
                If CTRL.GetType() Is GetType(TextBox) Or CTRL.GetType() Is GetType(CurrencyTextBox) Then
                    Dim strName As String = CTRL.Name
                    ' Unnamed text boxes are left untouched.
                    If strName = "" Then
                        ' do nothing
                    Else
                        CTRL.Text = ""
                        CTRL.Tag = Nothing
                    End If
                ElseIf CTRL.GetType() Is GetType(ComboBox) Then
                    Dim strName As String = CTRL.Name
                    ' cmbStatus also loses its DataSource, so it must be rebound before it can
                    ' show items again; other combos keep their lists.
                    If strName = "cmbStatus" Then
                        CType(CTRL, ComboBox).DataSource = Nothing
                        CType(CTRL, ComboBox).SelectedIndex = -1
                    Else
                        CType(CTRL, ComboBox).SelectedIndex = -1
                    End If

                ElseIf CTRL.GetType() Is GetType(DateTimePicker) Then
                    Dim strName As String = CTRL.Name
                    If strName = "" Then
                        ' do nothing
                    Else
                        ' Pickers are reset to the current time rather than left blank.
                        CType(CTRL, DateTimePicker).Value = Now
                    End If

                ElseIf CTRL.GetType() Is GetType(CheckedListBox) Then
                    For i As Integer = 0 To CType(CTRL, CheckedListBox).Items.Count - 1
                        CType(CTRL, CheckedListBox).SetItemChecked(i, False)
                    Next

                ElseIf CTRL.GetType() Is GetType(CheckBox) Then
                    CType(CTRL, CheckBox).Checked = False

                    ' Status checkboxes keep their unchecked state in Tag and are recoloured as
                    ' not completed, so the status display looks reset.
                    If String.Equals(CTRL.Parent.Name, "pnlStatusDisplay") = True Then
                        CTRL.Tag = CType(CTRL, CheckBox).CheckState
                        CTRL.ForeColor = mCommon.NOTCOMPLETEDCOLOR
                    End If

                ElseIf CTRL.GetType() Is GetType(Label) Then
                    ' Only labels tagged "clear" are blanked; caption labels keep their text.
                    If Equals(CTRL.Tag, "clear") Then
                        CType(CTRL, Label).Text = ""
                    End If

                ElseIf CTRL.GetType() Is GetType(Panel) Or CTRL.GetType() Is GetType(GroupBox) Or CTRL.GetType() Is GetType(TabPage) Then
                    ' Recursion covers only exact Panel, GroupBox and TabPage types.
                    Call ClearControlValues(CTRL)

                End If

            Next
        Catch ex As Exception
            ' Each recursive call has its own handler, so an error inside a nested container stops
            ' that container only; the parent loop carries on.
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    'Enable/disable all controls that capture user entry
    Private Sub EnableControls(ByVal bValue As Boolean)
        Try
            'Note: Controls seem to be default (or inherited) to Enabled=True even if settings were modified before. This is to allow enable all procedure will be called each time if intended to enable all.
            Call EnableControls(pnlHeaderMain, bValue)
            Call EnableControls(pnlHeaderDetail, bValue)
            ' Panel1 is reset by ClearControls but is not part of this enable pass.
            Call EnableControls(pnlFooterMain, bValue)

            'Status display controls are always enabled
            Call EnableControls(pnlStatusDisplay, True)

        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' This overload has no handler of its own, so any exception ends the whole pass in the wrapper
    ''' above. TypeOf also matches derived types, which means subclasses of Panel and TextBox are
    ''' handled here.
    ''' </summary>
    Private Sub EnableControls(ByRef OwnerCTRL As Control, ByVal bValue As Boolean)
        Dim CTRL As Control
        For Each CTRL In OwnerCTRL.Controls
            If TypeOf CTRL Is TextBox Then
                Dim strName As String = CType(CTRL, TextBox).Name

                If strName = "" Then
                    '' do nothing
                ElseIf strName = "txtSaleInternalNote" OrElse strName = "txtSaleInstructions" OrElse strName = "txtDeliveryAddress" OrElse strName = "txtSaleInvoiceNote" Then
                    ' These four note and address boxes are made read-only instead of disabled, so
                    ' their text stays readable; their Enabled value is not changed here. The IIf
                    ' simply yields Not bValue.
                    CType(CTRL, TextBox).ReadOnly = IIf(bValue = True, False, True)
                Else
                    CType(CTRL, TextBox).Enabled = bValue
                End If

            ElseIf TypeOf CTRL Is ComboBox Then
                Dim strName As String = CType(CTRL, ComboBox).Name

                If strName = "" Then
                    ' do nothing
                Else
                    CType(CTRL, ComboBox).Enabled = bValue

                End If

            ElseIf TypeOf CTRL Is DateTimePicker Then
                Dim strName As String = CType(CTRL, DateTimePicker).Name

                ' The collection date ignores bValue and is enabled only while the order is in the
                ' Finalised despatch status.
                If strName = "dtpCollectionDateTime" Then
                    If OrderStatusTypeID = lstDespatchStatusType("Finalised") Then
                        CType(CTRL, DateTimePicker).Enabled = True
                    Else
                        CType(CTRL, DateTimePicker).Enabled = False
                    End If

                Else
                    CType(CTRL, DateTimePicker).Enabled = bValue
                End If

            ElseIf TypeOf CTRL Is CheckedListBox Then
                CType(CTRL, CheckedListBox).Enabled = bValue

            ElseIf TypeOf CTRL Is CheckBox Then
                Dim strName As String = CType(CTRL, CheckBox).Name

                ' Delivery-received ignores bValue and can be ticked only in the Collected status.
                If strName = "chkDeliveryReceived" Then
                    If OrderStatusTypeID = lstDespatchStatusType("Collected") Then
                        CType(CTRL, CheckBox).Enabled = True
                    Else
                        CType(CTRL, CheckBox).Enabled = False
                    End If

                Else
                    CType(CTRL, CheckBox).Enabled = bValue
                End If

            ElseIf TypeOf CTRL Is Button Then
                CType(CTRL, Button).Enabled = bValue

            ElseIf TypeOf CTRL Is GroupBox Then
                ' Disabling a GroupBox makes its children unusable without recursing into them, so
                ' their own Enabled values stay as they were.
                CType(CTRL, GroupBox).Enabled = bValue

            ElseIf TypeOf CTRL Is Panel Or TypeOf CTRL Is TabPage Then
                ' Recurses so that nested panels follow the same rules.
                Call EnableControls(CTRL, bValue)

            End If
        Next
    End Sub
#End Region

End Class
