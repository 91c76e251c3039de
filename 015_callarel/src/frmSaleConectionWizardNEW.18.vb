' Handles sale-connection wizard steps: looking up a supplier restriction, reacting when the
' chosen handset or tariff changes, setting up the proof-field grid, opening the handset/tariff
' matrix and running a network credit check. When a handset or tariff change follows a successful
' credit check or prepay registration, a progress window runs on its own thread while the
' registration is cancelled and the form reset. The global gbAbortPregressThread is cleared before
' that thread starts and set again afterwards or on failure. Option Compare Text makes string
' comparisons here case-insensitive.
Option Compare Text

Imports Salestar.Interface.Network
Imports Salestar.Interface.Provisioning
Imports CrystalDecisions.CrystalReports.Engine
Imports Salestar.BusinessLayer
Imports Salestar.Objects.Enums
Imports Guifreaks.NavigationBar
Imports Salestar.Model.Facade
Imports Salestar.cardtransaction
Imports Calritro.View.Common
Imports Salestar.Provider
Imports BelraTix
Imports System.Threading
Imports Salestar.Objects

Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase

    Friend WithEvents dgvProofField As System.Windows.Forms.DataGridView

#Region "Private methods"
    ''' <summary>
    ''' Returns -1 when no connection definition is chosen, the product class is unknown or no
    ''' component matches, 0 when the matching component's supplierID is null, and the supplier ID
    ''' otherwise. For example, a class with ProductTypeID 3 under definition 7 filters on
    ''' "ConnectionDefinitionID = 7 and ProductTypeID = 3", and only the first matching row counts.
    ''' </summary>
    Private Function restrictedSupplierID(ByVal ProductClassID As Integer) As Integer
        Dim iSupllierID As Integer = -1
        Try
            Dim drProductClass() As DataRow = dtProductClass.Select("ProductClassID=" & ProductClassID)
            If iConnectionDefinitionID > 0 AndAlso drProductClass.Length > 0 Then
                Dim drResult() As DataRow = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID = " & iConnectionDefinitionID & " and ProductTypeID = " & drProductClass(0)("ProductTypeID"))
                If drResult.Length > 0 Then
                    iSupllierID = IIf(drResult(0)("supplierID") Is DBNull.Value, 0, drResult(0)("supplierID"))
                End If
            End If
            Return iSupllierID
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Sub AddPhone()
        Try
            ' The warning is shown when a credit check or prepay registration has succeeded
            ' and the handset actually differs. Process IDs 11 and 13 never
            ' take this branch.
            If (mboolCreditCheckSucsess = True Or mboolPrePayRegisterSucess = True) AndAlso (intEBusinessProcessID <> 11 AndAlso intEBusinessProcessID <> 13) Then
                ' The combo's Tag must hold a Product; otherwise the cast throws and the catch
                ' below reports it.
                If mintRegisterdHandsetID <> CType(cmbPhoneSearch.Tag, Product).pProductID Then
                    MsgBox("Changing the Handset will automatically cancel the current network registration." & ControlChars.NewLine & _
                                  "You will also need to perform the credit check again.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                    DisplayTrackableNumbers()
                    ' The abort flag is cleared before the progress thread starts and set again
                    ' once cancellation and reset finish.
                    gbAbortPregressThread = False
                    gsProgressMessage = "Cancelling network registration..."
                    ' The progress window gets its own thread because Cancle3Sale and
                    ' ManuallyReset run on this one.
                    Dim oThreadProgress As New System.Threading.Thread(AddressOf ShowProgressWindow)
                    oThreadProgress.Start()
                    ' The handset path passes a different cancellation code from the tariff path.
                    Cancle3Sale(iNetworkID, "NOTRQ")
                    ManuallyReset()
                    gbAbortPregressThread = True
                Else 'if items equals then no need to cancel or reset and not to show warring 
                    DisplayTrackableNumbers()
                End If
            ElseIf mboolPrePayRegisterSucess Then
                If mintRegisterdHandsetID <> CType(cmbPhoneSearch.Tag, Product).pProductID Then
                    DisplayTrackableNumbers()
                    mboolHandsetChange = True
                Else
                    DisplayTrackableNumbers()
                End If
            Else 'only display if there are not force registration
                DisplayTrackableNumbers()
            End If
            SetAutomateStyle()
        Catch ex As Exception
            ' Setting the flag here means the progress thread is not left waiting if cancellation
            ' throws.
            gbAbortPregressThread = True
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub addTariff()

        Try
            ' The same test as AddPhone, with process IDs 11 and 13 again skipping the
            ' cancellation.
            If (mboolCreditCheckSucsess = True Or mboolPrePayRegisterSucess = True) AndAlso (intEBusinessProcessID <> 13 AndAlso intEBusinessProcessID <> 11) Then

                ' Unlike AddPhone, the warning appears before the check on whether the tariff
                ' really differs, so it shows even for an unchanged tariff.
                MsgBox("Changing the Tariff will automatically cancel the current network registration." & ControlChars.NewLine & _
                "You will also need to perform the credit check again.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
                If mintRegisterdTariffID <> CType(cmbTariffSearch.Tag, Product).pProductID Then
                    DisplayTrackableNumbers()
                    gbAbortPregressThread = False
                    gsProgressMessage = "Cancelling network registration..."
                    Dim oThreadProgress As New System.Threading.Thread(AddressOf ShowProgressWindow)
                    oThreadProgress.Start()
                    Cancle3Sale(iNetworkID, "INCRT")
                    ManuallyReset()
                    gbAbortPregressThread = True
                Else 'if items equals then no need to cancel or reset and not to show warring 
                    DisplayTrackableNumbers()
                End If
            Else   'only display if there are not force registration
                DisplayTrackableNumbers()
            End If
            SetAutomateStyle()
        Catch ex As Exception
            ' Sets the abort flag on failure, matching AddPhone.
            gbAbortPregressThread = True
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Clearing the columns first keeps repeat calls from adding duplicates, and
    ''' AutoGenerateColumns off limits the grid to the four columns defined here.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try

            GridStyling(dgvProofField)
            dgvProofField.AllowUserToAddRows = False
            dgvProofField.AllowUserToDeleteRows = False
            dgvProofField.AllowUserToOrderColumns = False
            dgvProofField.AutoGenerateColumns = False
            dgvProofField.AllowUserToResizeRows = False
            dgvProofField.AllowUserToResizeColumns = True
            dgvProofField.MultiSelect = False
            dgvProofField.RowHeadersVisible = False
            dgvProofField.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvProofField.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvProofField.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            With dgvProofField.Columns
                .Clear()
                .Add(AddDataGridViewColumn("Field Name", "ProofFieldName", 90, , , GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("Value", "ProofFieldValue", 150, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn, "", Nothing, Nothing, ""))
                .Add(AddDataGridViewColumn("Data Type ID", "DataTypeID", 2, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn))
                .Add(AddDataGridViewColumn("Proof Field ID", "ProofFieldID", 2, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn))
            End With
            ' The two ID columns stay in the grid, hidden, so code can still read them by name.
            dgvProofField.Columns("DataTypeID").Visible = False
            dgvProofField.Columns("ProofFieldID").Visible = False


        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Only an OK result refreshes the trackable numbers. The dialog is disposed explicitly because
    ''' a form shown with ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub ShowHandsetTariffMatrix(Optional ByVal iProductID As Integer = 0, Optional ByVal bViewFullScreen As Boolean = False)
        ' The matrix gets the current customer and whether handset/tariff restrictions are
        ' overridden.
        Dim frmSaleTariffHandsetMatrix1 As New frmSaleTariffHandsetMatrix(iCustomerID, chkOverrideHTRestrictions.Checked)
        frmSaleTariffHandsetMatrix1.SalestarOwner = Me
        frmSaleTariffHandsetMatrix1.StartPosition = FormStartPosition.CenterParent
        If frmSaleTariffHandsetMatrix1.ShowDialog = DialogResult.OK Then
            DisplayTrackableNumbers()
        End If
        frmSaleTariffHandsetMatrix1.Dispose()

    End Sub
#End Region
    ''' <summary>
    ''' Network ID 1 uses VodafoneCreditCheck and 5 uses TMobileCreditCheck. Any other ID returns
    ''' False without a check.
    ''' </summary>
    Private Function CustomerCreditStatusCheck(ByVal intNetworkID As Integer) As Boolean
        If intNetworkID = 1 Then
            Return VodafoneCreditCheck()
        ElseIf intNetworkID = 5 Then
            Dim boolCreditStatusTMobile As Boolean = TMobileCreditCheck(False)
            ' After a passing T-Mobile check, tariff options are locked. A failing check leaves
            ' them editable.
            If boolCreditStatusTMobile Then
                chkTariffOptions.Enabled = False
            Else
                chkTariffOptions.Enabled = True
            End If
            Return boolCreditStatusTMobile
        End If
        Return False
    End Function
End Class
