' Copies what the operator entered in the wizard into the form's in-memory DataTables and sets a
' few flags and controls. setCreditCheckTable writes the customer panel, deposit and credit fields
' into one credit check row and links each current row of the connection to it. When the tariff
' process is 11, it also refreshes credit data on other connections. Validate3SaleBeforeCancel
' calls it for an edited connection that used a manual credit check. Three Set...CheckBox routines
' turn system setting rows 6, 7 and 8 into Boolean fields, and the phone, tariff and matrix
' routines call DisplayTrackableNumbers (the matrix only after OK). Option Compare Text makes the
' = and <> string comparisons in this file ignore case.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports System.Windows.Forms
Imports Calritro.View
Imports Calritro.View.UserControls


Partial Public Class frmSaleConnectionWizardVodafone
    Inherits callarel.frmBase

    ''' <summary>
    ''' Builds or refreshes the credit check row for the current connection, then puts its ID on
    ''' every row of that connection. Any exception is shown in a message, and a failure part-way
    ''' leaves the fields written so far.
    ''' </summary>
    Private Sub setCreditCheckTable()
        ' Read once from the connection definition and reused by both the first pass and the
        ' tariff-process-11 pass, so the prepay rule (status 0, deposit 0) is the same in each.
        Dim isPrePay As Boolean


        Dim drwCreditCheck As DataRow
        Dim drwConnectionDefinition As DataRow
        Dim dr() As DataRow
        ' A local despite its prefix. It stays 0 when no connection row carries a credit check ID,
        ' and the lookup on that value then decides whether a new row is created.
        Dim mintCreditCheckID As Integer = 0
        Dim intCreditCheckComplted As Integer = 0
        Dim drCreditCheckCompltedFilter() As DataRow
        Dim drwM2MCreditCheckFilter() As DataRow
        Dim intNetworkID As Integer
        Dim drwConnectionCreditCheck As DataRow
        Dim drwConnection As DataRow

        Try
            ' Takes the first matching definition. If there is none, indexing (0) throws before
            ' any field is written, and the Catch shows the message.
            drwConnectionDefinition = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)

            For Each drwConnectionCreditCheck In dtConnection.Select("ConnectionID=" & iConnectionID, Nothing, DataViewRowState.CurrentRows)
                ' Updated on every row visited up to and including the first row with a nonzero
                ' CreditCheckID. If no row has one, it holds the value from the last row. It is
                ' only used in the tariff-process-11 pass below.
                intCreditCheckComplted = IIf(IsDBNull(drwConnectionCreditCheck("CreditCheckCompletedID")), 0, drwConnectionCreditCheck("CreditCheckCompletedID"))
                If IsDBNull(drwConnectionCreditCheck("CreditCheckID")) = False AndAlso drwConnectionCreditCheck("CreditCheckID") <> 0 Then
                    mintCreditCheckID = drwConnectionCreditCheck("CreditCheckID")
                    Exit For
                End If
            Next

            ' Forces the process ID to 11 for this tariff. Otherwise the earlier value of
            ' mintEbuisnessProcessID stays, and it is written to the row below and tested again in
            ' the later pass.
            If intTariffEbusinessProcessID = 11 Then
                mintEbuisnessProcessID = 11
            End If

            ' When no ID was found this searches for CreditCheckID=0, so a new row is built unless
            ' some row already has ID 0.
            dr = dtCreditCheck.Select("CreditCheckID=" & mintCreditCheckID)
            If dr.Length = 0 Then
                drwCreditCheck = dtCreditCheck.NewRow
            Else
                drwCreditCheck = dr(0)
            End If

            isPrePay = drwConnectionDefinition("bPrePay")

            drwCreditCheck("CreaditCheckDate") = Now
            drwCreditCheck("CustomerID") = iCustomerID
            drwCreditCheck("ServiceProviderID") = drwConnectionDefinition("ServiceProviderID")

            drwCreditCheck("ConnectionDefinitionID") = iConnectionDefinitionID
            drwCreditCheck("SiteID") = cSession.LogedInSiteID
            drwCreditCheck("NumberOfHandsets") = 1
            ' A blank box counts as 1 connection. Text that is not numeric makes CInt throw, which
            ' ends the routine in the Catch.
            drwCreditCheck("NumberOfConnection") = CInt(IIf(txtNumberOfConnectionsRequired.Text = "", 1, txtNumberOfConnectionsRequired.Text))
            drwCreditCheck("Notes") = ""
            ' Prepay ignores the credit status combo and always stores status 0.
            If isPrePay = True Then
                drwCreditCheck("CreditCheckStatusID") = 0
            Else
                drwCreditCheck("CreditCheckStatusID") = cmbCreditStatus.SelectedValue
            End If
            drwCreditCheck("CreditChecked") = mboolCreditCheckSucsess

            drwCreditCheck("PrepayRegisted") = mboolPrePayRegisterSucess
            drwCreditCheck("PassReference") = 0
            drwCreditCheck("ResidentialHistoryDetailID") = 0
            drwCreditCheck("ResidentialStatus") = UcCustomerPanel2.ResidentialStatus
            drwCreditCheck("EmploymentStatusID") = UcCustomerPanel2.EmploymentStatus
            drwCreditCheck("MaritalStatusID") = UcCustomerPanel2.MaritialStatus
            drwCreditCheck("Employer") = ""
            drwCreditCheck("EmploymentDuration") = mintTotalMonthsTimeWithEmployer
            drwCreditCheck("NumberOfCreditCards") = 0
            drwCreditCheck("BankAccountName") = UcCustomerPanel2.AccountHolderName
            drwCreditCheck("BannkSortCode") = UcCustomerPanel2.BankSortCode

            drwCreditCheck("BankAccountNumber") = UcCustomerPanel2.BankAccountNumber
            ' Bank duration is total months, set only when either box has text. For example,
            ' months "3" and years "2" give 3 + 2*12 = 27. With both boxes blank, an existing row
            ' keeps its old BankDuration.
            If UcCustomerPanel2.MonthsBank <> "" Or UcCustomerPanel2.YearsBank <> "" Then
                Dim intTotal As Integer
                intTotal = 0
                intTotal = Convert.ToInt32(IIf(UcCustomerPanel2.MonthsBank = "", 0, UcCustomerPanel2.MonthsBank)) + Convert.ToInt32(IIf(UcCustomerPanel2.YearsBank = "", 0, UcCustomerPanel2.YearsBank)) * 12
                drwCreditCheck("BankDuration") = intTotal
            End If
            drwCreditCheck("PurchaseOrderExists") = 0

            drwCreditCheck("PaymentType") = IIf(optDirectDebit.Checked = True, "DirectDebit", "BillMe")
            drwCreditCheck("TradingDuration") = ""
            drwCreditCheck("DirectContactID") = 0
            drwCreditCheck("DirectResidentialAddressHistoryID") = 0
            drwCreditCheck("AccountNumber") = ""
            drwCreditCheck("PhoneNumber") = UcCustomerPanel2.PhoneNo
            drwCreditCheck("EBusinessCopy") = ""
            drwCreditCheck("Title") = UcCustomerPanel2.Title
            drwCreditCheck("Initials") = ""
            drwCreditCheck("FirstName") = UcCustomerPanel2.FirstName
            drwCreditCheck("MiddleName") = ""
            drwCreditCheck("LastName") = UcCustomerPanel2.LastName
            drwCreditCheck("Address1") = mCurrentFullAddress
            drwCreditCheck("Address2") = mPreviousFullAddress
            drwCreditCheck("Address3") = mPreviousPreviousFullAddress
            drwCreditCheck("EBusinessProcessID") = mintEbuisnessProcessID
            drwCreditCheck("EmploymentTypeID") = UcCustomerPanel2.EmploymentType
            ' Left null here. The link runs the other way: connection rows get CreditCheckID
            ' below.
            drwCreditCheck("ConnectionID") = DBNull.Value
            drwCreditCheck("NetworkSaleID") = mstrNetworkSaleID
            drwCreditCheck("DepositTaken") = mboolDepositTakenSucsess
            drwCreditCheck("RegisterdHandset") = mintRegisterdHandsetID
            drwCreditCheck("RegisterdTariff") = mintRegisterdTariffID
            drwCreditCheck("RegisterdCustomerID") = mintRegisteredCustomerID
            drwCreditCheck("RegisterdAddtions") = mintRegisteredaddtionsCount
            drwCreditCheck("UID") = mstrEbuisnessUID
            drwCreditCheck("Pass") = mstrEbuisnessPass
            drwCreditCheck("DepItem") = mDepItemID
            drwCreditCheck("url") = mstrEBuisnessUrl
            drwCreditCheck("isPrePay") = isPrePay
            drwCreditCheck("iccid") = strSerialNo.ToString()
            drwCreditCheck("msisdn") = txtPhoneNo.Text.ToString
            drwCreditCheck("imei") = strIMEI.ToString()
            If isPrePay = True Then
                drwCreditCheck("DepositAmt") = 0
            Else
                ' Prepay stores deposit 0 whatever the box holds. Otherwise a blank box gives 0,
                ' and non-numeric text throws into the Catch.
                drwCreditCheck("DepositAmt") = Convert.ToDecimal(IIf(txtDepAmt.Text = "", 0, txtDepAmt.Text))
            End If
            drwCreditCheck("DepositRef") = DepRef.Text
            drwCreditCheck("RoamingAuthorised") = chkRomingAuth.Checked

            drwCreditCheck("MounthlyCreditLimit") = Convert.ToDecimal(IIf(txtCreditLimt.Text = "", 0, txtCreditLimt.Text))

            drwCreditCheck("MaxHandSets") = CInt(IIf(txtMaxhandset.Text = "", 0, txtMaxhandset.Text))

            drwCreditCheck("ReasonText") = txtreason.Text
            drwCreditCheck("isManual") = mbooIsManualCreditCheck
            drwCreditCheck("CreatedDate") = Now
            drwCreditCheck("CreatedEmployeeID") = cSession.LogedInEmployeeID

            ' Only a new row is added. Its CreditCheckID is read back after Add, so connection
            ' rows get the value the row holds in the table. An existing row keeps the ID found in
            ' the scan above.
            If dr.Length = 0 Then
                dtCreditCheck.Rows.Add(drwCreditCheck)
                mintCreditCheckID = drwCreditCheck("CreditCheckID")
            End If
            ' Stamps the same ID on every current row of this connection, so all of them point to
            ' one credit check.
            For Each drwConnection In dtConnection.Select("ConnectionID=" & iConnectionID, Nothing, DataViewRowState.CurrentRows)
                drwConnection("CreditCheckID") = mintCreditCheckID
            Next

            ' Runs only for tariff process 11 and a connection type other than 2. The loop covers
            ' every current connection row whose type is not 2, not just iConnectionID.
            If intTariffEbusinessProcessID = 11 And iConnectionTypeID <> 2 Then
                For Each drwConnection In dtConnection.Select("ConnectionTypeID<>" & 2, Nothing, DataViewRowState.CurrentRows)
                    ' Rows with a null or 0 CreditCheckID are skipped, as are rows whose credit
                    ' check row is missing or has a process ID other than 11.
                    If IsDBNull(drwConnection("CreditCheckID")) = False AndAlso drwConnection("CreditCheckID") <> 0 Then
                        intNetworkID = drwConnection("CreditCheckID")
                        dr = dtCreditCheck.Select("CreditCheckID=" & intNetworkID)
                        If dr.Length <> 0 Then
                            drwCreditCheck = dr(0)
                            If drwCreditCheck("EBusinessProcessID") = 11 Then
                                ' Nothing is copied unless the credit status combo holds a
                                ' positive value. The completed ID copied to each row comes from
                                ' the scan of the current connection.
                                If cmbCreditStatus.SelectedValue > 0 Then
                                    drwConnection("CreditCheckCompletedID") = intCreditCheckComplted
                                    drwConnection("CreditCheckReference") = txtCreditReference.Text.Trim
                                    drwConnection("NetworkVendorTransactionID") = strVendorTransactionID
                                    drwConnection("Reference") = strVendorTransactionID

                                    ' The credit check row always takes the typed count (blank
                                    ' gives 1). For prepay, the connection row gets result 0 and
                                    ' count 0 instead.
                                    drwCreditCheck("NumberOfConnection") = CInt(IIf(txtNumberOfConnectionsRequired.Text = "", 1, txtNumberOfConnectionsRequired.Text))
                                    If isPrePay = True Then
                                        drwCreditCheck("CreditCheckStatusID") = 0
                                        drwConnection("CreditCheckResult") = 0
                                        drwConnection("NumberOfConnection") = 0
                                    Else
                                        drwCreditCheck("CreditCheckStatusID") = cmbCreditStatus.SelectedValue
                                        drwConnection("CreditCheckResult") = cmbCreditStatus.SelectedValue
                                        drwConnection("NumberOfConnection") = CInt(IIf(txtNumberOfConnectionsRequired.Text = "", 1, txtNumberOfConnectionsRequired.Text))
                                    End If
                                    drwCreditCheck("CreditChecked") = mboolCreditCheckSucsess
                                    drwCreditCheck("PaymentType") = IIf(optDirectDebit.Checked = True, "DirectDebit", "BillMe")

                                    drwCreditCheck("DepositRef") = DepRef.Text
                                    drwCreditCheck("RoamingAuthorised") = chkRomingAuth.Checked
                                    drwCreditCheck("MounthlyCreditLimit") = Convert.ToDecimal(IIf(txtCreditLimt.Text = "", 0, txtCreditLimt.Text))
                                    drwCreditCheck("MaxHandSets") = CInt(IIf(txtMaxhandset.Text = "", 0, txtMaxhandset.Text))
                                    drwCreditCheck("ReasonText") = txtreason.Text
                                    drwCreditCheck("isManual") = mbooIsManualCreditCheck
                                    drwCreditCheck("CreatedDate") = Now
                                    drwCreditCheck("CreatedEmployeeID") = cSession.LogedInEmployeeID

                                    ' Unlike the first pass, which stored an empty string, this
                                    ' pass writes the operator's notes.
                                    drwCreditCheck("Notes") = txtNotes.Text
                                End If
                            End If
                        End If
                    End If
                Next

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' A missing setting row counts as 0, so the flag is False. Any error, such as a missing table
    ''' or a Value that cannot become an Integer, also leaves it False.
    ''' </summary>
    Private Sub SetInvoiceCheckBox()
        Dim intStatus As Integer

        Try
            ' The same Select runs twice: once to test for the row and once to read its Value.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6").Length > 0 Then
                intStatus = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6")(0)("Value")
            Else
                intStatus = 0
            End If
            If intStatus > 0 Then
                mboolSetInvoiceCheckBox = True
            Else
                mboolSetInvoiceCheckBox = False
            End If
        Catch ex As Exception
            mboolSetInvoiceCheckBox = False
        End Try
    End Sub
    ''' <summary>
    ''' True only when setting 8 is positive and dtInsurance has at least one row. A missing setting
    ''' or any error gives False.
    ''' </summary>
    Private Sub SetInsuranceCheckBox()
        Dim intStatus As Integer

        Try
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=8").Length > 0 Then
                intStatus = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=8")(0)("Value")
            Else
                intStatus = 0
            End If
            If intStatus > 0 Then
                If dtInsurance.Rows.Count > 0 Then
                    mboolSetInsuranceCheckBox = True
                Else
                    mboolSetInsuranceCheckBox = False
                End If
            Else
                mboolSetInsuranceCheckBox = False
            End If
        Catch ex As Exception
            mboolSetInsuranceCheckBox = False
        End Try
    End Sub
    ''' <summary>
    ''' True only when setting 7 is positive and at least one connection component has CashBack
    ''' above 0. A missing setting or any error gives False.
    ''' </summary>
    Private Sub SetCashBackCheckBox()
        Dim intStatus As Integer

        Try
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=7").Length > 0 Then
                intStatus = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=7")(0)("Value")
            Else
                intStatus = 0
            End If
            If intStatus > 0 Then
                If dtConnectionComponent.Select("CashBack>0").Length > 0 Then
                    mboolSetCashbackCheckBox = True
                Else
                    mboolSetCashbackCheckBox = False
                End If
            Else
                mboolSetCashbackCheckBox = False
            End If
        Catch ex As Exception
            mboolSetCashbackCheckBox = False
        End Try
    End Sub

    ''' <summary>
    ''' Removes proof rows not yet tied to a connection. DataRow.Delete drops Added rows from the
    ''' table outright and marks other rows Deleted. Looping over the array from Select is not
    ''' disturbed by these deletions.
    ''' </summary>
    Private Sub ClearNewlyAddedProof()
        Dim dr() As DataRow
        Dim drwRow As DataRow

        Try
            dr = dtProofConnection.Select("ConnectionID IS NULL")

            For Each drwRow In dr
                drwRow.Delete()
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")

        End Try
    End Sub
    ''' <summary>
    ''' For a new connection that already has a network sale ID, it cancels that sale and allows the
    ''' cancel. For an edited connection registered with the network, it blocks the cancel until a
    ''' credit status is chosen, and it saves a manual credit check first.
    ''' </summary>
    Private Function Validate3SaleBeforeCancel() As Boolean
        Try
            'check whether registered with 3 network service provider with atleast ones sale done 

            If bIsEditConnection = False Then
                If mstrNetworkSaleID <> "" Then
                    ' The wait cursor is shown only while Cancle3Sale runs. The method then
                    ' returns True without the edit-mode checks.
                    Me.Cursor = Cursors.WaitCursor
                    Cancle3Sale(iNetworkID, "NOTRQ")
                    Me.Cursor = Cursors.Arrow
                    Return True
                End If

            Else
                If IsRegisterwith3Network(0) = True Then
                    If cmbCreditStatus.SelectedValue = 0 Then
                        MsgBox("Credit check must be performed for the selected connection.", MsgBoxStyle.Information, "salestar connect")
                        ' Sends the operator to tab index 6 so they can choose a credit status,
                        ' and returns False to stop the cancel.
                        tcConectionWizard.SelectedIndex = 6
                        Return False
                    End If
                    If mbooIsManualCreditCheck = True Then
                        ' A manual credit check is written to the tables before the cancel goes
                        ' ahead. The routine reports its own errors, so True is still returned.
                        setCreditCheckTable()
                        Return True
                    End If

                End If
            End If

            Return True
        Catch ex As Exception
            ' Errors are passed to the caller rather than shown here.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Looks the product up in the cached product table and returns False if it is not there. A
    ''' trackable product opens the trackable search dialog; any other product becomes a one-element
    ''' product ID list. The selected IDs are then handed to the TrackableItemIDs and ProductIDs
    ''' properties.
    ''' </summary>
    Private Function SearchDetails(ByVal ProductID As Integer) As Boolean
        Dim rwPriceProduct() As DataRow
        Dim strProductCode As String
        Try

            rwPriceProduct = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & ProductID)
            If rwPriceProduct Is Nothing OrElse rwPriceProduct.Length = 0 Then
                Return False
            End If

            If CBool(rwPriceProduct(0)("bTrackable")) Then
                strProductCode = rwPriceProduct(0)("ProductCode") & " - " & rwPriceProduct(0)("Name")
                ' Passes iServiceProviderID only when the tariff search combo is not on its first
                ' entry. Otherwise it passes 0.
                Dim frm As New frmProductTrackableSearch(ProductID, CInt(rwPriceProduct(0)("ProductClassID")), strProductCode, 1, IIf(cmbTariffSearch.SelectedIndex = 0, 0, iServiceProviderID), "", Nothing)

                frm.SalestarOwner = Me
                frm.StartPosition = FormStartPosition.CenterParent
                ' Anything other than OK disposes the dialog and returns False, so the property
                ' assignments below are skipped.
                If Not frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    frm.Dispose()
                    Return False
                End If
                frm.Dispose()
            Else
                iSelectedProductIDs = {CInt(rwPriceProduct(0)("ProductID"))}
            End If
            ' Whatever these fields hold at this point is pushed on, including, for a
            ' non-trackable product, trackable IDs left from an earlier search.
            If Not iSelectedTrackableItemIDs Is Nothing Then
                TrackableItemIDs = iSelectedTrackableItemIDs
            End If
            If Not iSelectedProductIDs Is Nothing Then
                ProductIDs(, , , iServiceProviderID) = iSelectedProductIDs
            End If
            SearchDetails = True

        Catch ex As Exception
            ' The message is shown in upper case and the method returns False.
            MsgBox(ex.Message.ToUpper, MsgBoxStyle.Information, "salestar connect")
            SearchDetails = False
        End Try
    End Function

    ''' <summary>
    ''' Refreshes the trackable numbers in every case. After a successful prepay registration,
    ''' selecting a device whose product ID differs from the registered handset also sets
    ''' mboolHandsetChange. This method never clears that flag.
    ''' </summary>
    Private Sub AddPhone()

        Try
            If mboolPrePayRegisterSucess = True Then
                ' If the device box Tag is not a Product, the cast throws. The Catch then only
                ' sets the abort flag, with no message.
                If mintRegisterdHandsetID <> CType(txtSelectedDevice.Tag, Product).pProductID Then
                    DisplayTrackableNumbers()
                    mboolHandsetChange = True

                Else
                    DisplayTrackableNumbers()
                End If

            Else
                DisplayTrackableNumbers()
            End If



            SetAutomateStyle()

        Catch ex As Exception
            gbAbortPregressThread = True
        End Try
    End Sub
    ''' <summary>
    ''' Refreshes the trackable numbers and style. Any error only sets gbAbortPregressThread.
    ''' </summary>
    Private Sub addTariff()
        Try
            DisplayTrackableNumbers()
            SetAutomateStyle()
        Catch ex As Exception
            gbAbortPregressThread = True

        End Try
    End Sub
    ''' <summary>
    ''' Clearing first lets this run more than once without duplicating columns. With
    ''' AutoGenerateColumns off, the grid shows only the four bound columns defined here.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try

            GridStyling(Me.dgvProofField)
            With dgvProofField
                .AllowUserToAddRows = False

                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = False
                .AutoGenerateColumns = False
                .AllowUserToResizeRows = False
                .AllowUserToResizeColumns = True
                .MultiSelect = False
                .RowHeadersVisible = False

                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

                With .Columns
                    .Clear()

                    .Add(AddDataGridViewColumn("Field Name", "ProofFieldName", 140, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Value", "ProofFieldValue", 100, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Data Type ID", "DataTypeID", 50, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                    .Add(AddDataGridViewColumn("Proof Field ID", "ProofFieldID", 50, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                End With

                'custom setings in column              
                dgvProofField.Columns.Item("DataTypeID").Visible = False
                ' The two ID columns are hidden but still bound, so each row keeps its DataTypeID
                ' and ProofFieldID values.
                dgvProofField.Columns.Item("ProofFieldID").Visible = False
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the handset and tariff matrix as a modal dialog for the customer, honouring the
    ''' override-restrictions box. Trackable numbers are refreshed only when it closes with OK, and
    ''' the dialog is disposed either way.
    ''' </summary>
    Private Sub ShowHandsetTariffMatrix(Optional ByVal iProductID As Integer = 0, Optional ByVal bViewFullScreen As Boolean = False)
        Dim frmHandsetTariffMatrix As frmSaleTariffHandsetMatrix
        frmHandsetTariffMatrix = New frmSaleTariffHandsetMatrix(iCustomerID, chkOverrideHTRestrictions.Checked)
        frmHandsetTariffMatrix.NetworkID = iNetworkID
        frmHandsetTariffMatrix.SalestarOwner = Me
        frmHandsetTariffMatrix.StartPosition = FormStartPosition.CenterParent

        If frmHandsetTariffMatrix.ShowDialog() = Windows.Forms.DialogResult.OK Then
            DisplayTrackableNumbers()

        End If
        frmHandsetTariffMatrix.Dispose()
    End Sub

    ''' <summary>
    ''' Dispatches on network ID: 1 and 5 run their own checks, and any other ID returns False. For
    ''' 5, a passed check disables the tariff options box, and a failed check enables it again.
    ''' </summary>
    Private Function CustomerCreditStatusCheck(ByVal intNetworkID As Integer) As Boolean
        Dim Val As Boolean

        If intNetworkID = 1 Then 'Vodafone
            Return VodafoneCreditCheck()

        ElseIf intNetworkID = 5 Then 'T-Mobile
            Val = TMobileCreditCheck(False)

            If Val = True Then
                chkTariffOptions.Enabled = False
            Else
                chkTariffOptions.Enabled = True
            End If
            Return Val
        Else
            Return False
        End If

    End Function

End Class
