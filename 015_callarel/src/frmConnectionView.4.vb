' Backs a connection detail window: it prepares the details grid, builds an insurance record from
' the first row of the loaded insurance table, and enables, hides or disables the navigation
' buttons and links for the current connection. Button handlers send disconnect and reconnect
' requests, open the trackable item window for the active PIN, and call LoadDetails afterwards so
' that dtConnection and the other loaded tables show the new state. FormLoaded is shared by the
' handlers that open child windows, so a window that is already open is brought forward instead of
' opened twice. Option Compare Text makes string comparisons case-insensitive, which includes the
' form-name matching in FormLoaded.
Option Compare Text

Imports Calritro.View.Common.cSession
Imports Calritro.View.Common.Common
Imports Calritro.View.Common
Imports salestartcpservice

Partial Public Class frmConnectionView
    Inherits frmBase

#Region " Procedures and Functions "

    ''' <summary>
    ''' Resets dgvDetails to an empty, read-only layout with shared styling and hidden column
    ''' headers; callers must add columns and rows after this because both collections are cleared
    ''' first.
    ''' </summary>
    Private Sub GridInitialize()
        Try
            dgvDetails.Rows.Clear()
            dgvDetails.Columns.Clear()
            mCommon.GridStyling(dgvDetails)
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            dgvDetails.AllowUserToOrderColumns = False
            dgvDetails.AllowUserToResizeColumns = False
            dgvDetails.AllowUserToResizeRows = False
            dgvDetails.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            dgvDetails.RowHeadersWidth = 22
            dgvDetails.MultiSelect = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.CellSelect
            dgvDetails.ColumnHeadersVisible = False
            dgvDetails.AutoGenerateColumns = False
            dgvDetails.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        Catch ex As Exception
            ' Any styling or property failure is reported to the user and leaves the grid partly
            ' set up, not half-filled with old rows.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' No return type is declared, so the result is an Object that holds a cWCS on success. It
    ''' returns Nothing when dtInsurance is Nothing or has no rows (the function ends without a
    ''' Return) and also when any column read or assignment throws. Only row 0 is read, so extra
    ''' rows are ignored.
    ''' </summary>
    Private Function SetInsuranceData()

        Try
            If Not dtInsurance Is Nothing Then
                If Not dtInsurance.Rows.Count = 0 Then
                    Dim InsuranceDR As DataRow = dtInsurance.Rows(0)
                    Dim EBusinessProcessID As Integer = InsuranceDR.Item("EBusinessProcessID")
                    Dim InsuranceData As New cWCS
                    With InsuranceData
                        'Personal Information
                        .Title = InsuranceDR.Item("pTitle")
                        .Initials = InsuranceDR.Item("pInitials")
                        .FirstName = InsuranceDR.Item("pFirstName")
                        .Surname = InsuranceDR.Item("pSurname")
                        .Street = InsuranceDR.Item("pAddressLine1")
                        .AddressLine2 = InsuranceDR.Item("pAddressLine2")
                        .County = InsuranceDR.Item("pAddressLine3")
                        .Country = InsuranceDR.Item("pAddressLine4")
                        .Postcode = InsuranceDR.Item("pPostCode")

                        'User Information
                        .UserTitle = InsuranceDR.Item("uTitle")
                        .UserInitials = InsuranceDR.Item("uInitials")
                        .UserFirstName = InsuranceDR.Item("uFirstName")
                        .UserSurname = InsuranceDR.Item("uSurname")
                        .UserStreet = InsuranceDR.Item("uAddressLine1")
                        .UserAddressLine2 = InsuranceDR.Item("uAddressLine2")
                        .UserCounty = InsuranceDR.Item("uAddressLine3")
                        .UserCountry = InsuranceDR.Item("uAddressLine4")
                        .UserPostcode = InsuranceDR.Item("uPostCode")

                        'Account Information
                        .AccountName = InsuranceDR.Item("AccountName")
                        .AccountNumber = InsuranceDR.Item("AccountNumber")
                        .SortCode = InsuranceDR.Item("SortCode")

                        .PolicyPurchaseDate = InsuranceDR.Item("PolicyPurchaseDate")
                        .InsuranceStartDate = InsuranceDR.Item("InsuranceStartDate")
                        .ProductIDCode = InsuranceDR.Item("ProductIDCode")
                        .Make = InsuranceDR.Item("Make")
                        .Model = InsuranceDR.Item("Model")
                        .HandsetName = InsuranceDR.Item("HandsetName")
                        .PhoneNumber = InsuranceDR.Item("MobileNumber")
                        .IMEI = InsuranceDR.Item("IMEI")
                        .StoreName = InsuranceDR.Item("StoreName")
                        ' IIf evaluates both branches, so the column is read twice, and a DBNull
                        ' value becomes an empty string. For example, a missing StoreCode gives
                        ' StoreCode = "" rather than an exception.
                        .StoreCode = IIf(IsDBNull(InsuranceDR.Item("StoreCode")), "", InsuranceDR.Item("StoreCode"))
                        .Salesman = IIf(IsDBNull(InsuranceDR.Item("Salesman")), "", InsuranceDR.Item("Salesman"))
                        .Note = IIf(IsDBNull(InsuranceDR.Item("Note")), "", InsuranceDR.Item("Note"))

                        .EBusinessProcessID = InsuranceDR.Item("EBusinessProcessID")
                        .ProcessDate = InsuranceDR.Item("ProcessDate")
                        .InsuranceStatusID = InsuranceDR.Item("InsuranceStatusID")
                        .ConnectionID = InsuranceDR.Item("ConnectionID")
                        .ConnectionComponentID = InsuranceDR.Item("ConnectionComponentID")

                        'For the completion of single page form
                        .BankName = IIf(IsDBNull(InsuranceDR.Item("BankName")), "", InsuranceDR.Item("BankName"))
                        .Branch = IIf(IsDBNull(InsuranceDR.Item("Branch")), "", InsuranceDR.Item("Branch"))
                        .BankPostCode = IIf(IsDBNull(InsuranceDR.Item("PostCode")), "", InsuranceDR.Item("PostCode"))
                        .BankAddress1 = IIf(IsDBNull(InsuranceDR.Item("AddressLine1")), "", InsuranceDR.Item("AddressLine1"))
                        .BankAddress2 = IIf(IsDBNull(InsuranceDR.Item("AddressLine2")), "", InsuranceDR.Item("AddressLine2"))
                        .BankAddress3 = IIf(IsDBNull(InsuranceDR.Item("AddressLine3")), "", InsuranceDR.Item("AddressLine3"))
                        .BankAddress4 = IIf(IsDBNull(InsuranceDR.Item("AddressLine4")), "", InsuranceDR.Item("AddressLine4"))
                        .BankCity = IIf(IsDBNull(InsuranceDR.Item("City")), "", InsuranceDR.Item("City"))
                        .BankCounty = IIf(IsDBNull(InsuranceDR.Item("County")), "", InsuranceDR.Item("County"))
                        .Premium = IIf(IsDBNull(InsuranceDR.Item("Premium")), "", InsuranceDR.Item("Premium"))
                        .BankValidity = True
                    End With
                    Return (InsuranceData)
                End If
            End If
        Catch ex As Exception
            Return (Nothing)
        End Try
    End Function

    ''' <summary>
    ''' Looks for an open window named FormName at up to four levels: forms owned by this form, then
    ''' those owned by SalestarOwner, then by its owner, then by that owner's owner. The first match
    ''' is restored from minimised and brought to the front, and the function returns True. Each
    ''' step up casts the owner to frmBase, so an owner of another type raises an exception to the
    ''' caller, which is inside a Try in llblPIN_Click.
    ''' </summary>
    Private Function FormLoaded(ByVal FormName As String) As Boolean
        ' Function to check if a specific form has been openned
        '------------------------------------------------------
        Dim frmControl As Form

        'First check if that form has been opend from within current form
        For Each frmControl In Me.OwnedForms
            If FormName = frmControl.Name Then
                frmControl.WindowState = FormWindowState.Normal
                frmControl.BringToFront()
                Return True
            End If
        Next

        'Check if form being called from this form's owner is already opened 
        'Traverse through the tree of ownership.
        If Me.SalestarOwner Is Nothing = True Then
            ' No owner means only this form's own children were searched, so nothing else can
            ' match.
            Return False
        Else
            'First sibling level
            For Each frmControl In Me.SalestarOwner.OwnedForms
                If FormName = frmControl.Name Then
                    frmControl.WindowState = FormWindowState.Normal
                    frmControl.BringToFront()
                    Return True
                End If
            Next

            If CType(Me.SalestarOwner, frmBase).SalestarOwner Is Nothing = True Then
                Return False
            Else
                'Parent Level
                For Each frmControl In CType(Me.SalestarOwner, frmBase).SalestarOwner.OwnedForms
                    If FormName = frmControl.Name Then
                        frmControl.WindowState = FormWindowState.Normal
                        frmControl.BringToFront()
                        Return True
                    End If
                Next

                If CType(CType(Me.SalestarOwner, frmBase).SalestarOwner, frmBase).SalestarOwner Is Nothing = True Then
                    Return False
                Else
                    'GrandParent level 
                    For Each frmControl In CType(CType(Me.SalestarOwner, frmBase).SalestarOwner, frmBase).SalestarOwner.OwnedForms
                        If FormName = frmControl.Name Then
                            frmControl.WindowState = FormWindowState.Normal
                            frmControl.BringToFront()
                            Return True
                        End If
                    Next
                End If
                ' Reached when all four levels were searched without a match.
                Return False
            End If

        End If
    End Function

    ''' <summary>
    ''' Enables Previous/Next from miCurrentElement's position in iConnectionIDs, where the last
    ''' index that can be reached is Length - 2. Example with Length 5: element 0 enables only Next,
    ''' element 3 only Previous, and 1 or 2 enable both. A length of 1 or 2 means at most one
    ''' connection, so both buttons are disabled. If iConnectionIDs is Nothing, reading Length
    ''' throws, and the Catch reports it.
    ''' </summary>
    Private Sub SetNavigationButton()
        Try
            If iConnectionIDs.Length = 2 Or iConnectionIDs.Length = 1 Then
                btnNavigateNext.Enabled = False
                btnNavigatePrevious.Enabled = False
            ElseIf miCurrentElement = 0 Then
                btnNavigateNext.Enabled = True
                btnNavigatePrevious.Enabled = False
            ElseIf miCurrentElement = iConnectionIDs.Length - 2 Then
                btnNavigateNext.Enabled = False
                btnNavigatePrevious.Enabled = True
            Else
                btnNavigateNext.Enabled = True
                btnNavigatePrevious.Enabled = True
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Applies only when SalestarOwner is a frmDealerConnectionDetails and bDealerConnection is
    ''' set. It hides the action buttons and disables the drill-down links. Nothing here turns them
    ''' back on, so they stay restricted for the rest of this form instance.
    ''' </summary>
    Private Sub SetNavigationDisable()
        If TypeOf Me.SalestarOwner Is frmDealerConnectionDetails AndAlso bDealerConnection Then
            btnChangeTariff.Visible = False
            btnProofPreview.Visible = False
            btnModifyConnection.Visible = False
            btnEnterPayments.Visible = False
            btnDisconnect.Visible = False
            llblCustomer.Enabled = False
            llblDealer.Enabled = False
            llblIMEI.Enabled = False
            llblInvoice.Enabled = False
            llblSaleOrder.Enabled = False
            llblSIMSerial.Enabled = False
        End If
    End Sub
#End Region

#Region " Button Click Events "
    ''<summary>
    ''Make the connection inactive. Update the connection activity detail.
    ''Change the number status to "Discenected and Clawed back" and update the data set 
    ''to be passed on when the distributor form is reloaded.
    ''</summary>
    Private Sub btnDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisconnect.Click
        Try
            ' Only statuses 3 and 4 can be disconnected; any other status is taken as already
            ' disconnected and clawed back, and only the message below is shown.
            If iConnectionStatus = 3 Or iConnectionStatus = 4 Then
                ' A zero or negative ID means no connection is loaded, so nothing happens.
                If miCurrentConnectionID > 0 Then
                    Dim Response As Integer = mCommon.MsgBox("Do you want to disconnect and claw back this connection?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "salestar connect")
                    If Response = MsgBoxResult.Yes Then
                        ' The result is kept in the field bAllowTerminateConnection; a refusal
                        ' ends the handler before the disconnection form is created.
                        bAllowTerminateConnection = frmUserRightsValidate.VerifyUserRight(1043, 2, LogedInEmployeeID, True)
                        If bAllowTerminateConnection = False Then Exit Sub
                        ''call the connection disconnection module
                        Dim frm As New frmConnectionDisconnection()
                        frm.SalestarOwner = Me
                        frm.StartPosition = FormStartPosition.CenterScreen
                        frm.ConnectionID = miCurrentConnectionID
                        frm.ActivatedDate = dtActivateddate
                        ' The dialog is modal, so the code below runs only after it closes. Its
                        ' result is saved before Dispose so it can be checked afterwards.
                        Dim result As DialogResult = frm.ShowDialog
                        frm.Dispose()
                        ' Details are reloaded whatever the dialog returned, so the merge below
                        ' copies the state after the disconnection and not the earlier rows.
                        LoadDetails()
                        ' Only a Yes result from the disconnection dialog adds the refreshed
                        ' connection and component tables to mdsDiscennected, the data set the
                        ' summary above says is handed back when the distributor form reloads.
                        If Not dtConnection Is Nothing AndAlso result = Windows.Forms.DialogResult.Yes Then
                            mdsDiscennected.Merge(dtConnection)
                            mdsDiscennected.Merge(dtConnectionComponent)
                        End If
                    End If
                End If
            Else
                mCommon.MsgBox("This connection has been already disconnected and clawed back.", MsgBoxStyle.Information, "salestar connect")
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Clicking the SIM phone number link does the same as clicking the SIM serial link.
    ''' </summary>
    Private Sub llblSimPhoneNumber_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles llblSimPhoneNumber.Click
        llblSIMSerial_Click(sender, e)
    End Sub

    Private Sub llblPIN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles llblPIN.Click
        'code copied from trackable item link in connection sales order, 
        'since item details cannot be viewed for dealer user and item view form cannnot be used (which allows discrepancy), 
        ' we are linking to the simcard item details here
        Try
            If llblPIN.Text.Length > 0 Then
                Dim dsItem As New DataSet
                ' The lookup uses the active PIN, the format ID kept in lblTrackableFormatID.Tag,
                ' and DealerCode; all other filter arguments are zero. A result with no tables
                ' makes Tables(0) throw, which the Catch reports.
                dsItem = oWS.TrackableNumberListForNo(0, 0, 0, 0, msActivePIN, lblTrackableFormatID.Tag, DealerCode)
                If Not dsItem Is Nothing Then
                    If dsItem.Tables(0).Rows.Count > 0 Then
                        ' The rights check comes before the open-window check, so a user without
                        ' rights is blocked even if the details window is already open somewhere
                        ' in the owner tree.
                        If frmUserRightsValidate.VerifyUserRight(77, 2, LogedInEmployeeID, False) = False Then
                            MessageBox.Show("User doesn’t have rights to access this function.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                        ' If the details window is already open at any searched level, FormLoaded
                        ' has already brought it forward, so no second copy is created.
                        If FormLoaded("frmTrackableItemDetails") Then Exit Sub

                        Dim objfrmItem As New frmTrackableItemDetails
                        Dim dR As DataRow = dsItem.Tables(0).Rows(0)
                        If dR.Item("ItemStatusID") = 13 Then 'ItemStatusID = 13 (Not despatched)
                            ' Appending an empty string makes TradingName a String for the message
                            ' even when the column holds no value.
                            Dim tradingname As String = cSession.CompanyData.Tables("tblCompany").Rows(0).Item("TradingName") & ""
                            Dim sErrorMsg As String = "Entered Item (" & dR.Item("Product") & "-" & vbCrLf & dR.Item("TrackableFormat") & " : " & dR.Item("TrackableNo") & " " & dR.Item("OtherTrackableNo") & ") not despatched by " & tradingname & "."
                            mCommon.MsgBox(sErrorMsg, MsgBoxStyle.Information, "salestar connect")
                            Exit Sub
                        End If

                        objfrmItem.TrackableNumber = dR.Item("TrackableNo")
                        objfrmItem.TrackableNumberID = dR.Item("TrackableNumberID")
                        objfrmItem.TrackableItemID = dR.Item("TrackableItemID")

                        objfrmItem.TrackableFormat = dR.Item("TrackableFormat")
                        objfrmItem.TrackableFormatID = dR.Item("TrackableFormatID")
                        objfrmItem.Product = dR.Item("Product")
                        objfrmItem.ProductID = dR.Item("ProductID")
                        objfrmItem.CurrentStatus = dR.Item("Status")
                        objfrmItem.CurrentLocation = dR.Item("Location")
                        objfrmItem.LocationID = dR.Item("LocationID")
                        objfrmItem.ProductCategory = dR.Item("ProductCategory")
                        objfrmItem.OtherTrackingNumbers = dR.Item("OtherTrackableNo")
                        objfrmItem.WithDiscrepancy = dR.Item("bWithDiscrepancy")
                        ' FromDiscrepancy is always False here because the window is opened from a
                        ' connection, not from a discrepancy list.
                        objfrmItem.FromDiscrepancy = False

                        objfrmItem.SalestarOwner = Me
                        ' Show is not modal, so this handler returns straight away, and the open
                        ' window can later be found by FormLoaded.
                        objfrmItem.Show()
                    End If
                End If
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Left empty; link clicks do nothing extra, and the plain Click handler above does the
    ''' navigation.
    ''' </summary>
    Private Sub llblSimPhoneNumber_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llblSimPhoneNumber.LinkClicked

    End Sub

    ''' <summary>
    ''' Left empty; clicking this label has no effect.
    ''' </summary>
    Private Sub lblTrackableFormatID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTrackableFormatID.Click

    End Sub

#End Region

    ''' <summary>
    ''' Asks the service to reconnect the connection in row 0 of dtConnection and reacts to the
    ''' integer code it returns. Codes 1 and 2 give a reason for refusal. Code 3 asks the user and,
    ''' if confirmed, calls again with the second argument set to 1. Code 4 means success and
    ''' reloads the details.
    ''' </summary>
    Private Sub btnReconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReconnect.Click

        Try

            ' An empty or missing dtConnection makes this read throw, and the Catch shows the
            ' error.
            Dim DCID As Integer = dtConnection.Rows(0)("connectionid")


            Dim result As Integer = oWS.ReconnectConnection(DCID, 0, DealerCode)

            If result = 1 Then
                MessageBox.Show("Cannot reconnect this connection since it has passed its renewal date", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf result = 2 Then
                MessageBox.Show("Reconnection date should be a date after the current active connection’s connection date", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf result = 3 Then
                ' Trace: the first call returns 3, the user clicks Yes, and the second call
                ' returns 4, which falls through to the success branch below. If the user clicks
                ' No, result stays 3 and nothing further happens.
                Dim msg As String = "An active connection by the same phone number exists. Do you wish to proceed to reconnect?" & vbNewLine & _
                "Note: disconnection and reconnection will affect commissions"
                If MessageBox.Show(msg, "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                    result = oWS.ReconnectConnection(DCID, 1, DealerCode)
                End If
            End If

            ' This check is separate from the If chain above so that a 4 returned by either the
            ' first call or the confirmed second call is handled. After the retry, 4 is the only
            ' code that produces any feedback.
            If result = 4 Then 'connection reconnected successfully
                MessageBox.Show("Connection reconnected successfully", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                ' Reloading updates the shown details so they reflect the connection after
                ' reconnection.
                LoadDetails()
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub
End Class
