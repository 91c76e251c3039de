' Handles product selection and change handling for a mobile sale wizard. Chosen product IDs are
' resolved against the cached product table, a trackable-item search dialog is opened when needed,
' and the results are pushed into the form's ProductIDs and TrackableItemIDs properties. Changing
' the handset or tariff after a successful credit check or prepay registration, outside SIM swap
' processes, cancels the network registration and resets the wizard. While that runs, a progress
' window runs on its own thread, coordinated through the shared gbAbortPregressThread flag. The
' file also builds the proof field grid, opens the tariff/handset matrix and routes credit checks
' by network, with Option Compare Text making string comparisons case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.StaffCommission
Imports Microsoft.Office.Interop
Imports O2Issue.Win32
Imports System.Threading
Imports Spire.Pdf
Imports Obvidor.Utility
Imports SalesTar.SalesInterface
Imports Obvidor.ServiceAdaptor

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase

    ' private declerations

    Private Function SearchDetails(ByVal ProductID As Integer, Optional ByVal TrackableItemID As Integer = 0, Optional ByVal pProduct As Product = Nothing) As Boolean

        SearchDetails = True

        Dim sSearchText As String
        Dim ServiceProviderID As Integer
        Dim rwProducts As DataRow()

        Try

            ' The filter is built by concatenation, e.g. ProductID 42 gives "ProductID = 42"; no
            ' matching row makes the search fail with False.
            rwProducts = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & ProductID)

            If rwProducts Is Nothing OrElse rwProducts.Length = 0 Then
                Return False
            End If

            ' A caller-supplied trackable item ID skips the search dialog and becomes a
            ' one-element selection array.
            If TrackableItemID > 0 Then

                'the ix parameter is a valid trackableitemid so just add this to the trackable items array
                Dim selectedTrackableItemIDsFromSearch(0) As Integer
                selectedTrackableItemIDsFromSearch.SetValue(TrackableItemID, 0)
                Me.SelectedTrackableItemIDs = selectedTrackableItemIDsFromSearch

            ElseIf CBool(rwProducts(0)("bTrackable")) Then

                ' The result is -1 when no supplier restriction applies, so the IIf below falls
                ' back to the form's iServiceProviderID; a restriction with a null supplier yields
                ' 0, which is passed on as is.
                ServiceProviderID = restrictedSupplierID(CInt(rwProducts(0)("ProductClassID")))
                sSearchText = rwProducts(0)("ProductCode") & " - " & rwProducts(0)("Name")

                'this is a trackable item so invoke the trackable search form to select the trackable      
                Dim frm As New frmProductTrackableSearch(ProductID, rwProducts(0)("ProductClassID"), sSearchText, 1, IIf(ServiceProviderID = -1, iServiceProviderID, ServiceProviderID), "", Nothing)

                frm.SalestarOwner = Me
                frm.StartPosition = FormStartPosition.CenterParent
                ' On cancel the phone search tag and device text are cleared, so no stale handset
                ' stays shown.
                If Not frm.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    cmbPhoneSearch.Tag = Nothing
                    txtSelectedDevice.Text = ""
                    frm.Dispose()

                    Return False
                End If

                frm.Dispose()

            Else

                ' A non-trackable product is selected directly by its own ID.
                Me.iSelectedProductIDs = New Integer(0) {rwProducts(0)("ProductID")}

            End If

            If CBool(rwProducts(0)("bTrackable")) Then

                ' The indexed TrackableItemIDs property takes -1 or False for the arguments that
                ' do not apply here.
                If Not Me.iSelectedTrackableItemIDs Is Nothing Then
                    Me.TrackableItemIDs(0, -1, -1, False, -1, -1, -1, -1, -1, pProduct) = iSelectedTrackableItemIDs
                End If

                ' The phone search tag is read after the trackable IDs are assigned, so the
                ' product it holds replaces pProduct only for the ProductIDs assignment that
                ' follows.
                If Not cmbPhoneSearch.Tag Is Nothing Then

                    pProduct = cmbPhoneSearch.Tag
                End If

            End If

            If Not Me.iSelectedProductIDs Is Nothing Then
                Me.ProductIDs(-1, -1, -1, iServiceProviderID, False, -1, -1, -1, -1, pProduct) = iSelectedProductIDs
            End If

            Return True

        Catch ex As Exception

            ' Errors are shown in upper case and turned into a False result, so callers never see
            ' the exception.
            MsgBox(ex.Message.ToUpper, MsgBoxStyle.Information, "salestar connect")

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Maps the product class to its ProductTypeID, then finds the component of the current
    ''' connection definition for that type. Example: with iConnectionDefinitionID 5 and type 3, a
    ''' matching row whose supplierID is 7 returns 7, a null supplierID returns 0, and no
    ''' definition, class or component returns -1.
    ''' </summary>
    Private Function restrictedSupplierID(ByVal ProductClassID As Integer) As Integer

        restrictedSupplierID = -1
        Try

            Dim tmpRow As DataRow() = dtProductClass.Select("ProductClassID=" & ProductClassID)
            If iConnectionDefinitionID > 0 AndAlso tmpRow.Length > 0 Then

                Dim ConnectionDefinitionComponentRow As DataRow() = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID = " & iConnectionDefinitionID & " and ProductTypeID = " & tmpRow(0).Item("ProductTypeID"))
                If ConnectionDefinitionComponentRow.Length > 0 Then
                    restrictedSupplierID = IIf(ConnectionDefinitionComponentRow(0).Item("supplierID") Is DBNull.Value, 0, ConnectionDefinitionComponentRow(0).Item("supplierID"))
                End If
            End If            

        Catch ex As Exception
            ' The exception goes back to the caller; SearchDetails catches it and returns False.
            Throw ex
        End Try

    End Function

    Private Sub AddPhone()
        Try
            ' The warning is shown when a credit check or registration has succeeded outside
            ' SIM swap processes and the handset actually differs.
            If (mboolCreditCheckSucsess Or mboolPrePayRegisterSucess) AndAlso intEBusinessProcessID <> eProcess.SIMSWAP AndAlso intEBusinessProcessID <> eProcess.PORT_SIMSWAP Then
                ' If the phone search tag does not hold a Product, the cast or member access
                ' throws and lands in the Catch below.
                If mintRegisterdHandsetID <> DirectCast(cmbPhoneSearch.Tag, Product).pProductID Then
                    MsgBox("Changing the Handset will automatically cancel the current network registration." & vbNewLine & _
                           "You will also need to perform the credit check again.", MsgBoxStyle.Information, "salestar connect")
                    DisplayTrackableNumbers()
                    ' The flag is cleared before the progress thread starts and set again after
                    ' the cancel and reset. It is also set in the Catch, so a failure does not
                    ' leave it cleared.
                    gbAbortPregressThread = False
                    gsProgressMessage = "Cancelling network registration..."
                    Dim PMthread As New System.Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                    PMthread.Start()

                    Cancle3Sale(iNetworkID, "NOTRQ")
                    ManuallyReset()
                    gbAbortPregressThread = True
                Else
                    DisplayTrackableNumbers()
                End If
            Else
                ' Also reached during SIM swap processes. A prepay registration with a different
                ' handset only raises mboolHandsetChange and cancels nothing.
                If mboolPrePayRegisterSucess Then
                    If mintRegisterdHandsetID <> DirectCast(cmbPhoneSearch.Tag, Product).pProductID Then
                        DisplayTrackableNumbers()
                        mboolHandsetChange = True
                    Else
                        DisplayTrackableNumbers()
                    End If
                Else
                    DisplayTrackableNumbers()
                End If
            End If

            ' The automate style is refreshed after every branch, whether or not a registration
            ' was cancelled.
            SetAutomateStyle()
        Catch ex As Exception
            gbAbortPregressThread = True
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub addTariff()
        Try
            If (mboolCreditCheckSucsess Or mboolPrePayRegisterSucess) AndAlso intEBusinessProcessID <> eProcess.PORT_SIMSWAP AndAlso intEBusinessProcessID <> eProcess.SIMSWAP Then
                ' Unlike AddPhone, this message is shown before the tariff ID comparison, so it
                ' appears whether or not the tariff differs.
                MsgBox("Changing the Tariff will automatically cancel the current network registration." & vbNewLine & _
                       "You will also need to perform the credit check again.", MsgBoxStyle.Information, "salestar connect")

                If mintRegisterdTariffID <> DirectCast(cmbTariffSearch.Tag, Product).pProductID Then
                    DisplayTrackableNumbers()
                    gbAbortPregressThread = False
                    gsProgressMessage = "Cancelling network registration..."
                    Dim PMthread As New System.Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                    PMthread.Start()

                    ' Same cancel sequence as AddPhone, but with a different reason code passed to
                    ' Cancle3Sale.
                    Cancle3Sale(iNetworkID, "INCRT")
                    ManuallyReset()
                    gbAbortPregressThread = True
                Else
                    DisplayTrackableNumbers()
                End If
            Else

                DisplayTrackableNumbers()

            End If
            SetAutomateStyle()
        Catch ex As Exception
            gbAbortPregressThread = True
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CreateGridColumnStyle()
        Try
            GridStyling(dgvProofField)
            dgvProofField.AllowUserToAddRows = False
            dgvProofField.AllowUserToDeleteRows = False
            dgvProofField.AllowUserToOrderColumns = False
            ' With automatic column generation off, only the four columns defined below appear,
            ' whatever the bound source holds.
            dgvProofField.AutoGenerateColumns = False
            dgvProofField.AllowUserToResizeRows = False
            dgvProofField.AllowUserToResizeColumns = True
            dgvProofField.MultiSelect = False
            dgvProofField.RowHeadersVisible = False
            dgvProofField.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvProofField.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvProofField.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

            Dim gcColumns As DataGridViewColumnCollection = dgvProofField.Columns
            gcColumns.Clear()
            gcColumns.Add(AddDataGridViewColumn("Field Name", "ProofFieldName", 90, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.Automatic, 0))
            gcColumns.Add(AddDataGridViewColumn("Value", "ProofFieldValue", 150, DataGridViewContentAlignment.MiddleLeft))
            ' The ID columns are kept narrow and hidden further down, so their values stay
            ' available to code without being shown.
            gcColumns.Add(AddDataGridViewColumn("Data Type ID", "DataTypeID", 2, DataGridViewContentAlignment.MiddleLeft))
            gcColumns.Add(AddDataGridViewColumn("Proof Field ID", "ProofFieldID", 2, DataGridViewContentAlignment.MiddleLeft))

            gcColumns = Nothing

            ' These lookups by name rely on the columns added above carrying these names; a
            ' missing one throws and is reported by the Catch.
            dgvProofField.Columns("DataTypeID").Visible = False
            dgvProofField.Columns("ProofFieldID").Visible = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub ShowHandsetTariffMatrix(Optional ByVal iProductID As Integer = 0, Optional ByVal bViewFullScreen As Boolean = False)

        ' The override checkbox state is passed in, so the matrix can ignore handset/tariff
        ' restrictions when it is ticked.
        Dim objTariffHandsetMatrix As New frmSaleTariffHandsetMatrix(iCustomerID, chkOverrideHTRestrictions.Checked)
        objTariffHandsetMatrix.SalestarOwner = Me
        objTariffHandsetMatrix.StartPosition = FormStartPosition.CenterParent
        ' Trackable numbers are refreshed only when the matrix closes with OK; the dialog is
        ' disposed either way.
        If (objTariffHandsetMatrix.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            DisplayTrackableNumbers()
        End If

        objTariffHandsetMatrix.Dispose()
    End Sub

    Private Function CustomerCreditStatusCheck(ByVal intNetworkID As Integer) As Boolean
        Dim boolCreditCheckStaus As Boolean

        ' Vodafone's result is returned as is. T-Mobile also toggles the tariff options checkbox:
        ' it is disabled after a passed check and enabled after a failed one. Any other network
        ' returns False.
        If intNetworkID = Networks.Vodafone Then
            Return VodafoneCreditCheck()

        ElseIf intNetworkID = Networks.T_Mobile Then
            boolCreditCheckStaus = TMobileCreditCheck(False)
            If boolCreditCheckStaus Then
                chkTariffOptions.Enabled = False
            Else
                chkTariffOptions.Enabled = True
            End If
            Return boolCreditCheckStaus
        End If

        Return False

    End Function

End Class
