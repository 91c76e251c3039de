' Event handlers for a manager report page that act on the rows of dgvDetails whose IsSelected
' column equals 1, reading them from the table behind the grid's DataView. Some handlers send one
' status change per checked row to the repair order web service. Others open frmRepairOrder,
' frmDealer or frmRejectionReason for the checked records. After each action the page refreshes
' through DisplayState, SelectCurrentStatus and the list loader for the current view. BindLookups
' fills mdsLookUps and the account manager combo, and LoadUnApprovedDealer uses that combo with
' the date pickers to load the unapproved dealers that the dealer buttons act on.
Imports Calritro.View.Common
Imports System.ComponentModel
Partial Public Class frmManager
    Inherits ReportPageBase

    ''' <summary>
    ''' Marks every checked row with status code 2, one web service call per row. The selection
    ''' comes from IsSelected in the underlying DataTable, and DataTable.Select ignores the view's
    ''' filter, so checked rows hidden by a filter still count.
    ''' </summary>
    Private Sub btnDefeitemReceiPendiMarkasNotReceived_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDefeitemReceiPendiMarkasNotReceived.Click
        Try
            Dim view As DataView = CType(dgvDetails.DataSource, DataView)
            ' The empty-selection check runs before the confirmation, so the user is asked only
            ' when at least one row is checked.
            If view.Table Is Nothing OrElse view.Table.Select("IsSelected=1").Length <= 0 Then
                mCommon.MsgBox("Please select a record.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            ' Answering No returns before any service call; any other answer goes ahead.
            If mCommon.MsgBox("Are you sure you want to mark all the selected items as Not Expected?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "calritro connect") = Windows.Forms.DialogResult.No Then Return
            ' Points the shared service client at the repair order endpoint before the first call
            ' in the loop below.
            Common.SetAPIServiceURL(APIServices.RepairOrder)

            ' A single authentication object built from the session credentials is reused for
            ' every row.
            Dim objAuthenticationDetails As New wsRepairOrderAPI.Authentication
            With objAuthenticationDetails
                .DealerCode = cSession.DealerCode
                .UserName = cSession.UserName
                .Password = cSession.Password
            End With
            ' The sort on Date sends updates oldest first: rows dated the 3rd and the 1st go out
            ' as the 1st, then the 3rd.
            Dim rows As DataRow() = view.Table.Select("IsSelected=1", "Date")
            For Each row As DataRow In rows
                Dim oRepairOrderStatusChange As New wsRepairOrderAPI.RepairOrderStatusChange
                Dim obo As New wsRepairOrderAPI.BusinessObjectOutOfBoolean
                oRepairOrderStatusChange.ObjectID = row("RepairOrderID")
                oRepairOrderStatusChange.ItemID = row("RepairOrderItemID")
                oRepairOrderStatusChange.RepairOrderStatus = 2 'Not Expected
                oRepairOrderStatusChange.LastUpdatedUserID = cSession.LogedInEmployeeID
                ' Each row is a separate request with no rollback, so a failure midway leaves the
                ' earlier rows updated.
                obo = Common.oWsRepairOrderAPI.RepairOrderStatusUpdate(oRepairOrderStatusChange, objAuthenticationDetails)
                ' A Nothing result counts as success; only a returned error flag stops the loop.
                If obo IsNot Nothing AndAlso obo.IsError Then
                    ' The catch below takes this, so the user sees the generic failure message
                    ' instead of this text.
                    Throw New Exception("Update failed.")
                End If
            Next
            mCommon.MsgBox("Updated Successfully.", MsgBoxStyle.Information, "calritro connect")
            ' The list for this page is fetched again so the grid shows the statuses now held by
            ' the service.
            DisplayState(True, True)
            SelectCurrentStatus()
            ListDefectitemreceivepending()
        Catch ex As Exception
            mCommon.MsgBox("Sorry, Fail to Update.", MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmRepairOrder modally for all checked orders. The first order in Date order is the
    ''' one loaded first, and the whole list is bound to the form's binding source.
    ''' </summary>
    Private Sub btnRepairInprogressOpenDefectOrder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRepairInprogressOpenDefectOrder.Click
        Try
            Dim objListRepairOrder As List(Of wsRepairOrderAPI.RepairOrder)
            ' Needs a highlighted grid row as well as a checked row; with none highlighted, the
            ' prompt shows even if rows are checked.
            If Not dgvDetails.SelectedRows Is Nothing AndAlso dgvDetails.SelectedRows.Count > 0 Then
                objListRepairOrder = New List(Of wsRepairOrderAPI.RepairOrder)
                Dim view As DataView = CType(dgvDetails.DataSource, DataView)
                If Not view.Table Is Nothing AndAlso view.Table.Select("IsSelected=1").Length > 0 Then
                    Dim rows As DataRow() = view.Table.Select("IsSelected=1", "Date")
                    For Each row As DataRow In rows
                        ' Only ObjectID is filled; the other RepairOrder fields keep their
                        ' defaults.
                        objListRepairOrder.Add(New wsRepairOrderAPI.RepairOrder With {.ObjectID = row("RepairOrderID")})
                    Next
                End If
                ' Zero checked rows leads to the same prompt as zero highlighted rows.
                If objListRepairOrder.Count > 0 Then
                    Dim ofrm As New frmRepairOrder
                    ofrm.CalritroOwner = Me
                    ofrm.SelectedRepairOrderIDToLoad = objListRepairOrder.Item(0).ObjectID
                    ofrm.repairOrderBindingSource.DataSource = objListRepairOrder
                    ' ShowDialog blocks until the form closes, so the refresh below sees any
                    ' changes made in it.
                    ofrm.ShowDialog()
                    ofrm.Dispose()
                    DisplayState(True, True)
                    SelectCurrentStatus()
                    ListRepairitemInProgress()
                Else
                    mCommon.MsgBox("Please select a record.", MsgBoxStyle.Information, "calritro connect")
                End If
            Else
                mCommon.MsgBox("Please select a record.", MsgBoxStyle.Information, "calritro connect")
            End If
        Catch ex As Exception
            ' Unlike the status update handlers, these handlers show the full exception text.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same flow as the repair in progress handler but refreshes with
    ''' ListLoanPhoneReturnpending.
    ''' </summary>
    Private Sub btnLoanphonereceivependingOpenDefectOrder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLoanphonereceivependingOpenDefectOrder.Click
        Try
            Dim objListRepairOrder As List(Of wsRepairOrderAPI.RepairOrder)
            If Not dgvDetails.SelectedRows Is Nothing AndAlso dgvDetails.SelectedRows.Count > 0 Then
                objListRepairOrder = New List(Of wsRepairOrderAPI.RepairOrder)
                Dim view As DataView = CType(dgvDetails.DataSource, DataView)
                If Not view.Table Is Nothing AndAlso view.Table.Select("IsSelected=1").Length > 0 Then
                    Dim rows As DataRow() = view.Table.Select("IsSelected=1", "Date")
                    For Each row As DataRow In rows
                        objListRepairOrder.Add(New wsRepairOrderAPI.RepairOrder With {.ObjectID = row("RepairOrderID")})
                    Next
                End If
                If objListRepairOrder.Count > 0 Then
                    Dim ofrm As New frmRepairOrder
                    ofrm.CalritroOwner = Me
                    ofrm.SelectedRepairOrderIDToLoad = objListRepairOrder.Item(0).ObjectID
                    ofrm.repairOrderBindingSource.DataSource = objListRepairOrder
                    ofrm.ShowDialog()
                    ofrm.Dispose()
                    DisplayState(True, True)
                    SelectCurrentStatus()
                    ListLoanPhoneReturnpending()
                Else
                    mCommon.MsgBox("Please select a record.", MsgBoxStyle.Information, "calritro connect")
                End If
            Else
                mCommon.MsgBox("Please select a record.", MsgBoxStyle.Information, "calritro connect")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Works like the defect Not Expected handler but sends status code 3, and also needs a
    ''' highlighted grid row before it looks at checked rows.
    ''' </summary>
    Private Sub btnLoanphonereturnpendingNotexpected_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLoanphonereturnpendingNotexpected.Click
        Try
            If Not dgvDetails.SelectedRows Is Nothing AndAlso dgvDetails.SelectedRows.Count > 0 Then
                Dim view As DataView = CType(dgvDetails.DataSource, DataView)
                If Not view.Table Is Nothing AndAlso view.Table.Select("IsSelected=1").Length > 0 Then
                    If mCommon.MsgBox("Are you sure you want to mark all the selected receive pending loan items as Not Expected?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "calritro connect") = Windows.Forms.DialogResult.No Then Return
                    Common.SetAPIServiceURL(APIServices.RepairOrder)
                    Dim objAuthenticationDetails As New wsRepairOrderAPI.Authentication
                    With objAuthenticationDetails
                        .DealerCode = cSession.DealerCode
                        .UserName = cSession.UserName
                        .Password = cSession.Password
                    End With
                    ' Updates go out in Date order, and a failed row stops the rest while the rows
                    ' already sent stay changed.
                    Dim rows As DataRow() = view.Table.Select("IsSelected=1", "Date")
                    For Each row As DataRow In rows
                        Dim oRepairOrderStatusChange As New wsRepairOrderAPI.RepairOrderStatusChange()
                        Dim obo As New wsRepairOrderAPI.BusinessObjectOutOfBoolean
                        oRepairOrderStatusChange.ObjectID = row("RepairOrderID")
                        oRepairOrderStatusChange.ItemID = row("RepairOrderItemID")
                        oRepairOrderStatusChange.RepairOrderStatus = 3 'Not Expected
                        oRepairOrderStatusChange.LastUpdatedUserID = cSession.LogedInEmployeeID
                        obo = Common.oWsRepairOrderAPI.RepairOrderStatusUpdate(oRepairOrderStatusChange, objAuthenticationDetails)
                        If obo IsNot Nothing AndAlso obo.IsError Then
                            Throw New Exception("Update failed.")
                        End If
                    Next
                    mCommon.MsgBox("Updated Successfully.", MsgBoxStyle.Information, "calritro connect")
                    DisplayState(True, True)
                    SelectCurrentStatus()
                    ListLoanPhoneReturnpending()
                Else
                    mCommon.MsgBox("Please select a record.", MsgBoxStyle.Information, "calritro connect")
                End If
            Else
                mCommon.MsgBox("Please select a record.", MsgBoxStyle.Information, "calritro connect")
            End If
        Catch ex As Exception
            mCommon.MsgBox("Sorry, Fail to Update.", MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the user search dialog and copies the chosen employee's ID into txtUser23.Tag and name
    ''' into its Text. Both are read before Dispose, because they are held on the dialog object.
    ''' </summary>
    Private Sub btnDefectItemcheckoutcheckout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDefectItemcheckoutcheckout.Click
        Try
            Dim oFrm As New frmUserSearch
            oFrm.CalritroOwner = Me
            oFrm.ShowDialog()
            txtUser23.Tag = oFrm.selEmployeeID
            txtUser23.Text = oFrm.selEmployeeName
            oFrm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same flow as the other open-order handlers but refreshes with
    ''' ListDefectItemCheckout.
    ''' </summary>
    Private Sub btnDefectItemcheckoutOpenDefectorder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDefectItemcheckoutOpenDefectorder.Click
        Try
            Dim objListRepairOrder As List(Of wsRepairOrderAPI.RepairOrder)
            If Not dgvDetails.SelectedRows Is Nothing AndAlso dgvDetails.SelectedRows.Count > 0 Then
                objListRepairOrder = New List(Of wsRepairOrderAPI.RepairOrder)
                Dim view As DataView = CType(dgvDetails.DataSource, DataView)
                If Not view.Table Is Nothing AndAlso view.Table.Select("IsSelected=1").Length > 0 Then
                    Dim rows As DataRow() = view.Table.Select("IsSelected=1", "Date")
                    For Each row As DataRow In rows
                        objListRepairOrder.Add(New wsRepairOrderAPI.RepairOrder With {.ObjectID = row("RepairOrderID")})
                    Next
                End If
                If objListRepairOrder.Count > 0 Then
                    Dim ofrm As New frmRepairOrder
                    ofrm.CalritroOwner = Me
                    ofrm.SelectedRepairOrderIDToLoad = objListRepairOrder.Item(0).ObjectID
                    ofrm.repairOrderBindingSource.DataSource = objListRepairOrder
                    ofrm.ShowDialog()
                    ofrm.Dispose()
                    DisplayState(True, True)
                    SelectCurrentStatus()
                    ListDefectItemCheckout()
                Else
                    mCommon.MsgBox("Please select a record.", MsgBoxStyle.Information, "calritro connect")
                End If
            Else
                mCommon.MsgBox("Please select a record.", MsgBoxStyle.Information, "calritro connect")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub rbInternal_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbInternal.CheckedChanged
        ' In a single-line If the colon ties both statements to Else, so the selection is reset to
        ' -1 only when the radio button becomes unchecked.
        If rbInternal.Checked Then cmbInternal.Enabled = True Else cmbInternal.Enabled = False : cmbInternal.SelectedIndex = -1
    End Sub

    Private Sub rbSupplier_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbSupplier.CheckedChanged
        ' Works the same way as the internal toggle: the combo is enabled only while its radio
        ' button is checked and is cleared when that button is unchecked.
        If rbSupplier.Checked Then cmbSupplier.Enabled = True Else cmbSupplier.Enabled = False : cmbSupplier.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Follows the same flow as the other open-order handlers but refreshes with
    ''' ListDefectitemreceivepending, the same list the defect Not Expected handler reloads.
    ''' </summary>
    Private Sub btnReceivePendingOpenDefectOrder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReceivePendingOpenDefectOrder.Click
        Try
            Dim objListRepairOrder As List(Of wsRepairOrderAPI.RepairOrder)
            If Not dgvDetails.SelectedRows Is Nothing AndAlso dgvDetails.SelectedRows.Count > 0 Then
                objListRepairOrder = New List(Of wsRepairOrderAPI.RepairOrder)
                Dim view As DataView = CType(dgvDetails.DataSource, DataView)
                If Not view.Table Is Nothing AndAlso view.Table.Select("IsSelected=1").Length > 0 Then
                    Dim rows As DataRow() = view.Table.Select("IsSelected=1", "Date")
                    For Each row As DataRow In rows
                        objListRepairOrder.Add(New wsRepairOrderAPI.RepairOrder With {.ObjectID = row("RepairOrderID")})
                    Next
                End If
                If objListRepairOrder.Count > 0 Then
                    Dim ofrm As New frmRepairOrder
                    ofrm.CalritroOwner = Me
                    ofrm.SelectedRepairOrderIDToLoad = objListRepairOrder.Item(0).ObjectID
                    ofrm.repairOrderBindingSource.DataSource = objListRepairOrder
                    ofrm.ShowDialog()
                    ofrm.Dispose()
                    DisplayState(True, True)
                    SelectCurrentStatus()
                    ListDefectitemreceivepending()
                Else
                    mCommon.MsgBox("Please select a record.", MsgBoxStyle.Information, "calritro connect")
                End If
            Else
                mCommon.MsgBox("Please select a record.", MsgBoxStyle.Information, "calritro connect")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub txtUser_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtUser.KeyUp
        ' Delete clears both the shown name and the Tag holding the employee ID, so the box keeps
        ' no hidden ID after it looks empty.
        If e.KeyValue = Keys.Delete Then txtUser.Text = "" : txtUser.Tag = ""
    End Sub

    Private Sub txtUser22_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtUser22.KeyUp
        ' The same Delete clearing is repeated for each of the other user boxes.
        If e.KeyValue = Keys.Delete Then txtUser22.Text = "" : txtUser22.Tag = ""
    End Sub

    Private Sub txtUser23_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtUser23.KeyUp
        If e.KeyValue = Keys.Delete Then txtUser23.Text = "" : txtUser23.Tag = ""
    End Sub

    Private Sub txtUser24_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtUser24.KeyUp
        If e.KeyValue = Keys.Delete Then txtUser24.Text = "" : txtUser24.Tag = ""
    End Sub

    Private Sub txtUser25_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtUser25.KeyUp
        If e.KeyValue = Keys.Delete Then txtUser25.Text = "" : txtUser25.Tag = ""
    End Sub

    ''' <summary>
    ''' Rebuilds the lookup data and binds cmbAccountManager to the dealer manager list, sorted by
    ''' name, with an "Any" row of ID 0 first and selected.
    ''' </summary>
    Private Function BindLookups()
        ' A new DataSet on each call means Merge does not add rows on top of an earlier load.
        mdsLookUps = New DataSet
        Try
            ' Errors from the fetch are shown and binding stops, as mdsLookUps would lack the employee table.
            mdsLookUps.Merge(Common.oWS.DealerMangerList(True, cSession.DealerCode))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try

        ' Sorting the view and then calling ToTable copies the rows in name order, so names
        ' starting with B and A come out as A, then B.
        Dim dvEmployee As DataView = mdsLookUps.Tables("tblemployee").DefaultView
        dvEmployee.Sort = "FullName"
        Dim dtEmployee As DataTable = dvEmployee.ToTable()
        Dim drNew As DataRow = dtEmployee.NewRow()
        ' When "Any" stays selected, 0 is the value LoadUnApprovedDealer sends as the manager.
        drNew("EmployeeID") = 0
        drNew("FullName") = mCommon.TranslateText("Any", "")
        ' InsertAt places this row above the sorted names, because the copied table is not sorted
        ' again.
        dtEmployee.Rows.InsertAt(drNew, 0)
        drNew = Nothing

        Try
            With cmbAccountManager
                .DisplayMember = "FullName"
                .ValueMember = "EmployeeID"
                .DataSource = dtEmployee
                ' Index 0 is the "Any" row added above.
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Search reloads the unapproved dealer list using the current dates and account manager.
    ''' </summary>
    Private Sub ButtonSearch26_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonSearch26.Click
        Try
            LoadUnApprovedDealer()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Loads unapproved dealers into the grid. The end date is sent as the day after DTPTo: a To of
    ''' the 5th goes out as the 6th. Both dates are sent as short date strings in the current
    ''' culture's format.
    ''' </summary>
    Private Function LoadUnApprovedDealer()
        Try
            Dim ds As DataSet = Common.oWS.GetUnApprovedDealer(cSession.DealerCode, DTPFrom.Value.ToShortDateString, DTPTo.Value.AddDays(1).ToShortDateString, cmbAccountManager.SelectedValue, cSession.LogedInEmployeeID)
            ' Binds the first table's DefaultView, which the button handlers later cast back to
            ' DataView.
            dgvDetails.DataSource = ds.Tables(0).DefaultView
            ' This sort needs a CreatedDate column in the result. It orders only the grid, not the
            ' table the handlers read with Select.
            dgvDetails.Sort(dgvDetails.Columns("CreatedDate"), ComponentModel.ListSortDirection.Ascending)
            dgvDetails.Update()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function

    Private Sub ButtonDealer1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonDealer1.Click
        Try
            ' With no highlighted row this handler does nothing and shows no prompt, unlike the
            ' repair order handlers.
            If Not dgvDetails.SelectedRows Is Nothing AndAlso dgvDetails.SelectedRows.Count > 0 Then
                Dim objListCust As List(Of wsRepairOrderAPI.Customer)
                Dim view As DataView = CType(dgvDetails.DataSource, DataView)
                objListCust = New List(Of wsRepairOrderAPI.Customer)

                If (Not (view.Table Is Nothing)) AndAlso view.Table.Select("IsSelected=1").Length > 0 Then
                    ' Checked customers are collected in CreatedDate order, so frmDealer receives
                    ' their IDs oldest first.
                    Dim rows As DataRow() = view.Table.Select("IsSelected=1", "CreatedDate")
                    For Each row As DataRow In rows
                        objListCust.Add(New wsRepairOrderAPI.Customer With {.ObjectID = row("CustomerID")})
                    Next
                End If

                If Not objListCust Is Nothing AndAlso objListCust.Count > 0 Then
                    Dim canEdit As Boolean = True

                    Dim obj As New ArrayList()
                    Dim i As Integer
                    For i = 0 To objListCust.Count - 1
                        ' CInt turns each ObjectID into an Integer for the ArrayList that
                        ' frmDealer's constructor takes; a value that cannot convert lands in the
                        ' catch.
                        obj.Add(CInt(objListCust.Item(i).ObjectID))
                    Next

                    Dim ofrm As New frmDealer(obj)

                    If canEdit Then
                        ofrm.CalritroOwner = Me
                        ofrm.StartPosition = FormStartPosition.CenterParent
                        ofrm.ShowDialog()
                    End If
                    ofrm.Dispose()
                    ' Reloads after the dialog closes so the grid shows the dealers' state as the
                    ' service now holds it.
                    LoadUnApprovedDealer()
                Else
                    mCommon.MsgBox("Please select a record.", MsgBoxStyle.Information, "calritro connect")
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Needs exactly one checked row. Fetches that customer into mdsDealer, takes the email from
    ''' the first Contact row, opens frmRejectionReason with the customer ID, the current user's
    ''' full name and that email, then reloads the list.
    ''' </summary>
    Private Sub ButtonDealer3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonDealer3.Click
        Dim view As DataView = CType(Me.dgvDetails.DataSource, DataView)
        ' Two or more checked rows, or none, lead to the single-dealer prompt.
        If view.Table.Select("IsSelected=1").Length = 1 Then
            Dim customerID As Integer = view.Table.Select("IsSelected=1")(0)("CustomerID")
            Me.mdsDealer = Common.oWS.CustomerList(customerID, cSession.DealerCode)
            Dim sEmail As String
            ' If the result has no Contact table or no contact rows, sEmail keeps its default of
            ' Nothing when passed on.
            If Not (Me.mdsDealer Is Nothing) AndAlso Me.mdsDealer.Tables.Contains("Contact") Then
                If Me.mdsDealer.Tables("Contact").Rows.Count > 0 Then
                    ' IIf evaluates both arguments; reading the Email cell does not throw, and a
                    ' DBNull email becomes an empty string.
                    sEmail = IIf(IsDBNull(Me.mdsDealer.Tables("Contact").Rows(0)("Email")), "", Me.mdsDealer.Tables("Contact").Rows(0)("Email"))
                End If
            End If
            Dim ofrm As New frmRejectionReason(customerID, cSession.UserFullName, sEmail)
            ofrm.CalritroOwner = Me
            ofrm.ShowDialog()
            ofrm.Dispose()
            ' Reloads so the grid reflects whatever the rejection form changed.
            Call LoadUnApprovedDealer()
        Else
            mCommon.MsgBox("Please select a single dealer.", MsgBoxStyle.Information, "calritro connect")
        End If

    End Sub

End Class
