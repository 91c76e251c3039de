' Holds three handlers for the connection-component form: opening the connection date change
' dialog, applying an exchange dataset to the form's component table, and checking the phone
' number field. The first two read and write the shared tables dtConnection and
' dtConnectionComponent, keyed by iConnectionID, and use dtpEffectiveDate as the date applied to
' exchanged rows. Option Compare Text makes every string comparison in the file case-insensitive.
Option Compare Text
Imports calritro.view
Imports calritro.View.common
Imports calritro.View.presenter

Imports callarel.BarTender
Partial Public Class frmAddRemoveConnectionComponent
    Inherits frmBase


    Private Sub btnChangeConnectionDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeConnectionDate.Click
        Try
            ' The dialog only opens for a connection ID other than 0 and -1.
            If iConnectionID = 0 OrElse iConnectionID = -1 Then Exit Sub
            ' Right 1190 is checked only when the owner is a frmConnectionView; users without it
            ' are blocked once any component has a ReturnOrderDetailID above zero or the
            ' connection has a DisconnectedDate.
            If TypeOf (CalritroOwner) Is frmConnectionView AndAlso Not mCommon.ValidateUserRights(1190) Then
                If dtConnectionComponent.Select("ReturnOrderDetailID>0").Length > 0 OrElse dtConnection.Select("DisconnectedDate Is Not Null").Length > 0 Then
                    MessageBox.Show("Sorry! The connection activated date cannot be changed. Thus, the connection components have been" & vbCrLf & _
                            "returned/exchanged for this connection.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)


                    Exit Sub
                End If
            End If
            Dim dr As DataRow
            Using frm As New frmConnectionDateChange
            frm.CalritroOwner = Me
            frm.ConnectionID = iConnectionID
            ' Each value comes from the dtConnection row matching iConnectionID, with DBNull
            ' turned into 0; if no row matches, indexing (0) throws and the Catch shows the
            ' message.
            frm.ConnectionTypeID = IIf(IsDBNull(dtConnection.Select(" ConnectionID =" & iConnectionID)(0)("ConnectionTypeID")), _
                                0, dtConnection.Select(" ConnectionID =" & iConnectionID)(0)("ConnectionTypeID"))
            frm.CustomerID = IIf(IsDBNull(dtConnection.Select(" ConnectionID =" & iConnectionID)(0)("CustomerID")), _
                                0, dtConnection.Select(" ConnectionID =" & iConnectionID)(0)("CustomerID"))
            frm.PhoneNumber = IIf(IsDBNull(dtConnection.Select(" ConnectionID =" & iConnectionID)(0)("PhoneNumber")), _
                                0, dtConnection.Select(" ConnectionID =" & iConnectionID)(0)("PhoneNumber"))
            dr = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
            Dim iNetworkID As Integer
            iNetworkID = IIf(IsDBNull(dr.Item("NetworkID")), 0, dr.Item("NetworkID"))
            frm.NetworkID = iNetworkID
            frm.ConenctionDate = txtConnectionDate.Text
            ' Tariff and renewal date are read from the first row of dtConnection and only passed
            ' on when not DBNull.
            If Not IsDBNull(dtConnection.Rows(0).Item("MainTariffID")) Then frm.MainTraifID = dtConnection.Rows(0).Item("MainTariffID")
            If Not IsDBNull(dtConnection.Rows(0).Item("RenewalDate")) Then frm.txtRenewalDate.Text = Format(CDate(dtConnection.Rows(0).Item("RenewalDate")), "dd/MMM/yyyy")


            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()
            ' A form shown with ShowDialog is not disposed on close, so the Using block releases it.
            End Using
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Structure Product
        Public pProductID As Integer
        Public pProductCode, pName As String
        Public pQty As Integer
        Public pTax As Decimal
        Public pPrice As Decimal
        Public pProductTypeID As Integer
        Public pTrackableItemID As Integer
        Public pProductClassID As Integer
        Public pCommissionProviderID As Integer
        Public pTrackableFormatNumber As DataRow
        Public pCommission, pCashBack, pCost As Decimal
        Public PaymentTermID As Integer
        Public pEBusinessProcessID As Integer
        Public pConnectionComponentID As Integer
        Public pMake, pModel As String
        Public pDealID, pDealItemID As Integer
        Public pCommissionreference As String
    End Structure
    ''' <summary>
    ''' Runs in a fixed order: stamp and import the new component rows, retire the components they
    ''' replace, then recalculate price, commission and cash back. The import loop sits outside the
    ''' Try, so its errors reach the caller.
    ''' </summary>
    Public Function SaleReturnNew(ByVal dsExchange As DataSet)

        ' With no tblConnectionComponent in the dataset, nothing is changed.
        Dim dtConnectionComponentImported As DataTable = IIf(dsExchange.Tables("tblConnectionComponent") Is Nothing, Nothing, dsExchange.Tables("tblConnectionComponent"))
        If dtConnectionComponentImported Is Nothing Then Exit Function
        For Each ImportedConnectionComponentRow As DataRow In dtConnectionComponentImported.Rows
            ImportedConnectionComponentRow("ActivatedDate") = dtpEffectiveDate.Value.Date
            ImportedConnectionComponentRow("Quantity") = 1
            ImportedConnectionComponentRow("bActive") = 1
            ImportedConnectionComponentRow("bManuallyAdded") = 1
            ImportedConnectionComponentRow("CreatedEmployeeID") = cSession.LogedInEmployeeID
            ' The fields are set before ImportRow so the copied row already carries the effective
            ' date, quantity 1 and active flags.
            dtConnectionComponent.ImportRow(ImportedConnectionComponentRow)
        Next
        Try
            For Each ExchangedRow As DataRow In dtConnectionComponentImported.Rows
                ' Each imported row's ExistingComponentID finds the component it replaces; an ID
                ' with no matching row simply retires nothing.
                Dim ExchangedComponents As DataRow() = dtConnectionComponent.Select("ConnectionComponentID=" & ExchangedRow("ExistingComponentID")) 'Getting connection component row when process exchange
                Dim i As Integer
                For i = 0 To ExchangedComponents.Length - 1
                    Dim drExchanged As DataRow = ExchangedComponents(i)
                    drExchanged("bActive") = False
                    drExchanged("DisconnectedDate") = dtpEffectiveDate.Value.Date
                    drExchanged("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    drExchanged("bManuallyRemoved") = 1
                    ' The retired row is marked as removed and returned, and its manually-added
                    ' flag is cleared to DBNull.
                    drExchanged("bManuallyAdded") = DBNull.Value
                    drExchanged("bReturned") = 1
                Next
            Next
            If Not dtConnectionComponentImported Is Nothing Then Call ExchangePriceCommissionCashBack(dtConnectionComponentImported)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Function
    ''' <summary>
    ''' A blank number is accepted; a non-blank one must pass mCommon.ValidatePhoneNumber.
    ''' </summary>
    Private Sub txtPhoneNumber_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPhoneNumber.Validating

        If txtPhoneNumber.Text.Trim <> "" Then
            If Not mCommon.ValidatePhoneNumber(txtPhoneNumber.Text.Trim, True) Then e.Cancel = True
        End If

        ' Cancelling keeps focus in the box and selects its text so the user can retype it.
        If e.Cancel Then txtPhoneNumber.SelectAll()

    End Sub

End Class
