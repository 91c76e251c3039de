' Event handlers for the suspected-duplicate review form, all working on shared form state: the
' result set dsResult, the lead table dtLeads and the current row position intCurrentRowIndex.
' Discard and Ignore send the current data set to the web service with different action codes.
' Only Discard then reloads the form through BindData. Previous and Next step the position by one
' through MoveRowData. The name links open the matching customer or lead editor modally, then
' rebind without moving and show the same row index again so edits appear.
Imports Calritro.View.Common

Partial Public Class frmSuspectedDuplicateReview
    Inherits frmBase

    ''' <summary>
    ''' Nothing happens when GetCurrentData returns Nothing or the user answers No. If the data is
    ''' not a DataSet, CType throws, and the Catch below shows that message.
    ''' </summary>
    Private Sub btnDiscardChanges_Click(sender As Object, e As EventArgs) Handles btnDiscardChanges.Click
        Try
            Dim data As Object = GetCurrentData()
            If Not data Is Nothing Then
                ' Action code 2 is sent, and BindData then reloads the form from the source.
                If MessageBox.Show("Are you sure you want to discard the changes?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    'Save data
                    Common.oWS.ProcessSuspectedDuplicateAction(CType(data, DataSet), 2, False, cSession.DealerCode)
                    'Call GetData
                    BindData()
                End If
            End If
        Catch ex As Exception
            ' Web service failures also end here, so a failed action leaves the form as it was.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as Discard but with action code 0 and no rebind afterwards, so the form keeps
    ''' showing the data it had before the call.
    ''' </summary>
    Private Sub btnIgnore_Click(sender As Object, e As EventArgs) Handles btnIgnore.Click
        Try
            Dim data As Object = GetCurrentData()
            If Not data Is Nothing Then
                If MessageBox.Show("Are you sure you want to ignore the changes?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    'Save data
                    Common.oWS.ProcessSuspectedDuplicateAction(CType(data, DataSet), 0, False, cSession.DealerCode)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' No bounds check here; stepping below the first row is left to MoveRowData, and anything it
    ''' throws is reported by the Catch.
    ''' </summary>
    Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click
        Try
            MoveRowData(intCurrentRowIndex - 1)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors Previous with +1, for example moving from index 3 to index 4.
    ''' </summary>
    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        Try
            MoveRowData(intCurrentRowIndex + 1)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the editor for the suspected record at the current position.
    ''' </summary>
    Private Sub txtFirstNameLink_Click(sender As Object, e As EventArgs) Handles txtFirstNameLink.Click
        Dim blnClose As Boolean = True

        ' Yields 1 only when dtLeads has rows and the suspected-customer table exists and has
        ' rows; otherwise 0, and the click does nothing. A table name missing from the collection
        ' gives Nothing, which this check catches.
        Dim intCountData As Integer = If(dtLeads IsNot Nothing AndAlso dtLeads.Rows.Count > 0 AndAlso dsResult IsNot Nothing AndAlso dsResult.Tables(TABLE_SUSPECTED_DUPLICATE_CUSTOMERS) IsNot Nothing AndAlso dsResult.Tables(TABLE_SUSPECTED_DUPLICATE_CUSTOMERS).Rows.Count > 0, 1, 0)

        If intCountData <> 0 Then
            'INI UTK SUSPECTED DATA DULU

            Dim dr As DataRow = dsResult.Tables(TABLE_SUSPECTED_DUPLICATE_CUSTOMERS).Rows(intCurrentRowIndex)

            ' The current row must have numeric, non-null CustomerTypeID and ObjectType values, or
            ' CInt throws; this handler has no Try.
            Dim intCustomerTypeID As Integer = CInt(dr.Item("CustomerTypeID"))
            Dim intObjectType As Integer = CInt(dr.Item("ObjectType"))

            ' ObjectType 1 takes the customer branch. Any other value is treated as a lead and
            ' reads LeadID instead.
            If intObjectType = 1 Then
                Dim intCustomerID As Integer = CInt(dr.Item("CustomerID"))

                If intCustomerTypeID = 1 Then 'customer

                    Dim _form As New frmCustomer
                    _form.CustomerID = intCustomerID
                    _form.CalritroOwner = Me
                    _form.StartPosition = FormStartPosition.CenterParent
                    _form.ShowDialog()
                    _form.Dispose()

                    ' Rebinding keeps intCurrentRowIndex, so the same position is shown again
                    ' after the dialog closes; the index must still exist after the reload.
                    BindDataWithoutMove()
                    MoveRowData(intCurrentRowIndex)

                ElseIf intCustomerTypeID = 2 Then 'phantom b2b company
                    ' With CustomerTypeID 2 (for example ObjectType 1, CustomerTypeID 2), the
                    ' record opens outside this form, and no rebind follows.
                    mCommon.OpenB2BCustomerFromWebApplication(intCustomerID, Me)
                Else
                    'nothing
                End If

            Else

                Dim intLeadID As Integer = CInt(dr.Item("LeadID"))

                Dim _form As New frmLeads
                _form.LeadID = New Integer() {intLeadID}
                _form.CalritroOwner = Me
                _form.StartPosition = FormStartPosition.CenterParent
                _form.ShowDialog()
                _form.Dispose()

                BindDataWithoutMove()
                MoveRowData(intCurrentRowIndex)
            End If
        Else
            'nothing, intentionally empty
        End If
    End Sub

    ''' <summary>
    ''' Same logic as the first-name link.
    ''' </summary>
    Private Sub txtCompanyNameCorLink_Click(sender As Object, e As EventArgs) Handles txtCompanyNameCorLink.Click
        Dim intCountData As Integer = If(dtLeads IsNot Nothing AndAlso dtLeads.Rows.Count > 0 AndAlso dsResult IsNot Nothing AndAlso dsResult.Tables(TABLE_SUSPECTED_DUPLICATE_CUSTOMERS) IsNot Nothing AndAlso dsResult.Tables(TABLE_SUSPECTED_DUPLICATE_CUSTOMERS).Rows.Count > 0, 1, 0)

        If intCountData <> 0 Then
            'INI UTK SUSPECTED DATA DULU
            Dim blnClose As Boolean = True

            Dim dr As DataRow = dsResult.Tables(TABLE_SUSPECTED_DUPLICATE_CUSTOMERS).Rows(intCurrentRowIndex)

            Dim intCustomerTypeID As Integer = CInt(dr.Item("CustomerTypeID"))
            Dim intObjectType As Integer = CInt(dr.Item("ObjectType"))

            If intObjectType = 1 Then
                Dim intCustomerID As Integer = CInt(dr.Item("CustomerID"))

                If intCustomerTypeID = 1 Then 'customer
                    Dim _form As New frmCustomer
                    _form.CustomerID = intCustomerID
                    _form.CalritroOwner = Me
                    _form.StartPosition = FormStartPosition.CenterParent
                    _form.ShowDialog()
                    _form.Dispose()

                    BindDataWithoutMove()
                    MoveRowData(intCurrentRowIndex)

                ElseIf intCustomerTypeID = 2 Then 'phantom b2b company
                    mCommon.OpenB2BCustomerFromWebApplication(intCustomerID, Me)
                Else
                    'nothing
                End If

            Else
                Dim intLeadID As Integer = CInt(dr.Item("LeadID"))

                Dim _form As New frmLeads
                _form.LeadID = New Integer() {intLeadID}
                _form.CalritroOwner = Me
                _form.StartPosition = FormStartPosition.CenterParent
                _form.ShowDialog()
                _form.Dispose()

                BindDataWithoutMove()
                MoveRowData(intCurrentRowIndex)
            End If
        Else
            'nothing, intentionally empty
        End If
    End Sub

    ''' <summary>
    ''' Reads the suspected-lead table at the same index. The guard still also requires dtLeads to
    ''' have rows.
    ''' </summary>
    Private Sub txtFirstNameSelectedLink_Click(sender As Object, e As EventArgs) Handles txtFirstNameSelectedLink.Click
        Dim intCountData As Integer = If(dtLeads IsNot Nothing AndAlso dtLeads.Rows.Count > 0 AndAlso dsResult IsNot Nothing AndAlso dsResult.Tables(TABLE_SUSPECTED_DUPLICATE_LEADS) IsNot Nothing AndAlso dsResult.Tables(TABLE_SUSPECTED_DUPLICATE_LEADS).Rows.Count > 0, 1, 0)

        If intCountData <> 0 Then
            Dim dr As DataRow = dsResult.Tables(TABLE_SUSPECTED_DUPLICATE_LEADS).Rows(intCurrentRowIndex)

            Dim id As Integer = CInt(dr.Item("LeadID"))

            Dim _form As New frmLeads
            ' The editor receives one-element arrays, the row's Reference and its LeadID, which
            ' must be non-null.
            _form.LeadReferences = {CStr(dr.Item("Reference"))}
            _form.LeadID = {id}
            _form.CalritroOwner = Me
            _form.StartPosition = FormStartPosition.CenterParent
            _form.ShowDialog()
            _form.Dispose()

            BindDataWithoutMove()
            MoveRowData(intCurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Same as the selected first-name link.
    ''' </summary>
    Private Sub txtCompanyNameCorSelectedLink_Click(sender As Object, e As EventArgs) Handles txtCompanyNameCorSelectedLink.Click
        Dim intCountData As Integer = If(dtLeads IsNot Nothing AndAlso dtLeads.Rows.Count > 0 AndAlso dsResult IsNot Nothing AndAlso dsResult.Tables(TABLE_SUSPECTED_DUPLICATE_LEADS) IsNot Nothing AndAlso dsResult.Tables(TABLE_SUSPECTED_DUPLICATE_LEADS).Rows.Count > 0, 1, 0)
        If intCountData <> 0 Then
            Dim dr As DataRow = dsResult.Tables(TABLE_SUSPECTED_DUPLICATE_LEADS).Rows(intCurrentRowIndex)

            Dim id As Integer = CInt(dr.Item("LeadID"))

            Dim _form As New frmLeads
            _form.LeadReferences = {CStr(dr.Item("Reference"))}
            _form.LeadID = {id}
            _form.CalritroOwner = Me
            _form.StartPosition = FormStartPosition.CenterParent
            _form.ShowDialog()
            _form.Dispose()

            BindDataWithoutMove()
            MoveRowData(intCurrentRowIndex)
        End If
    End Sub


End Class
