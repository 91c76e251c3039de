' Lets a user change either a connection's activation date or its phone number. The mode is picked
' by the owning form's type: a frmCommissionPayment owner gets the phone-number view, and any
' other owner gets the date view. The caller sets the properties before showing the form. Load
' chooses the visible controls, and Activated fetches the connection duration through the tariff's
' product class and shows the derived renewal date. Saving either sends the edited connection row
' to oWS.SaveConnectionOnly or sends the new and renewal dates to oWS.ConnectionDateChange. Option
' Compare Text makes the string comparisons and InStr below case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Public Class frmConnectionDateChange
    Inherits frmBase
#Region "private variable and public variable and propert"
    Private mConnectionID As Integer
    ''' <summary>
    ''' Keeps the date the caller passed in, and the picker never changes it. Save compares the
    ''' picker against it so nothing is sent when the date is unchanged, and the reconnection check
    ''' rejects any new date that is not later than it.
    ''' </summary>
    Private mConnectionDate As Date
    Private mMainTraifID As Integer
    ''' <summary>
    ''' Months added to the connection date to get the renewal date. It stays 0 until Activated
    ''' loads it, so any earlier recalculation shows the connection date itself as the renewal date.
    ''' </summary>
    Private mConnectionDuration As Integer
    Private mCustomerID As Integer
    Private mConnectionTypeID As Integer
    Private mPhoneNumber As String
    Private mNetworkID As Integer
    Private dsReturn As DataSet
    Private dsChanges As DataSet
    ''' <summary>
    ''' Must be a table named tblConnection that contains the row for mConnectionID, because
    ''' SetConnection looks it up by that name after the merge into dsChanges.
    ''' </summary>
    Private dtChanges As DataTable
    ''' <summary>
    ''' Set only in Load. The ConenctionDate setter moves the picker before Load runs, so the
    ''' ValueChanged event it raises skips the reconnection-date check.
    ''' </summary>
    Private bLoadstatus As Boolean
    Public WriteOnly Property ConnectionID() As Integer
        Set(ByVal Value As Integer)
            mConnectionID = Value
        End Set
    End Property
    Public Property ConenctionDate() As Date
        Get
            Return mConnectionDate
        End Get
        Set(ByVal Value As Date)
            mConnectionDate = Value
            ' Setting the picker raises ValueChanged, which recalculates the renewal date.
            dtpConnectionDate.Value = Value
        End Set
    End Property
    Public Property MainTraifID() As Integer
        Get
            Return mMainTraifID
        End Get
        Set(ByVal Value As Integer)
            mMainTraifID = Value
        End Set
    End Property
    Public WriteOnly Property CustomerID() As Integer
        Set(ByVal Value As Integer)
            mCustomerID = Value
        End Set
    End Property
    Public WriteOnly Property ConnectionTypeID() As Integer
        Set(ByVal Value As Integer)
            mConnectionTypeID = Value
        End Set
    End Property
    Public WriteOnly Property PhoneNumber() As String
        Set(ByVal Value As String)
            mPhoneNumber = Value
            ' This number is also passed to the remaining-days lookup for type 2 connections.
            txtExistingPhoneNumber.Text = Value
        End Set
    End Property
    Public WriteOnly Property NetworkID() As Integer
        Set(ByVal Value As Integer)
            mNetworkID = Value
        End Set
    End Property
    Public WriteOnly Property ConnectionData() As DataTable
        Set(ByVal Value As DataTable)
            dtChanges = Value
        End Set
    End Property
    Public WriteOnly Property NewPhoneNumber() As String
        Set(ByVal Value As String)
            txtNewPhoneNumber.Text = Value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Runs on every activation, not only the first, so the duration is fetched again and the
    ''' renewal date recalculated each time the form regains focus. The whole step is skipped when
    ''' no tariff ID was set.
    ''' </summary>
    Private Sub frmConnectionDateChange_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
        If mMainTraifID <> 0 Then
            Dim ds As DataSet = oWS.TariffProductList(mMainTraifID, cSession.DealerCode)
            ' Only the first row of each result is used. An empty table throws here, and the
            ' Catch below reports it.
            Dim ds1 As DataSet = oWS.ProductClassList(CInt(ds.Tables(0).Rows(0)("ProductclassID")), False, 0, 0, cSession.DealerCode)
            mConnectionDuration = CInt(ds1.Tables(0).Rows(0)("ConnectionDuration"))
            ' With a duration of 12 months, the renewal date is the picker date plus 12 months.
            txtRenewalDate.Text = Format(dtpConnectionDate.Value.AddMonths(mConnectionDuration), "dd/MMM/yyyy")
            If mConnectionTypeID = 2 Then
                Dim strPhoneNo As String = mPhoneNumber
                ' Type 2 connections then extend that date by the remaining days. The start date
                ' is read back from the formatted text, so 12 months and 10 remaining days give
                ' the picker date plus 12 months plus 10 days.
                Dim dtstartDate As Date = CDate(txtRenewalDate.Text)
                Dim Days As Object = GetConnectionRemainingDays(mCustomerID, strPhoneNo, mNetworkID, dtpConnectionDate.Value, mConnectionID)
                txtRenewalDate.Text = Format(DateAdd(DateInterval.Day, Days, dtstartDate), "dd/MMM/yyyy")
            End If
        End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub frmConnectionDateChange_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Text = Calritro.View.Common.mCommon.TranslateText("change connection date", "")
            bLoadstatus = True
            ' Uses the same owner check as btnSave, and the two modes show different sets of
            ' controls.
            If TypeOf SalestarOwner Is frmCommissionPayment Then
                Label1.Text = Calritro.View.Common.mCommon.TranslateText("Existing Phone Number:", "")
                Label2.Text = Calritro.View.Common.mCommon.TranslateText("New Phone Number:", "")
                txtExistingPhoneNumber.Visible = True
                txtNewPhoneNumber.Visible = True
                dtpConnectionDate.Visible = False
                txtRenewalDate.Visible = False
                Me.Text = Calritro.View.Common.mCommon.TranslateText("Change phone number", "")
            Else
                Label1.Text = Calritro.View.Common.mCommon.TranslateText("Activated Date:", "")
                Label2.Text = Calritro.View.Common.mCommon.TranslateText("Renewal Date:", "")
                txtExistingPhoneNumber.Visible = False
                txtNewPhoneNumber.Visible = False
                dtpConnectionDate.Visible = True
                txtRenewalDate.Visible = True
                Me.Text = Calritro.View.Common.mCommon.TranslateText("frmConnectionDateChange", "")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If TypeOf SalestarOwner Is frmCommissionPayment Then
                If txtNewPhoneNumber.Text.Trim = "" Then
                    MessageBox.Show("New phone number cannot be blank.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Me.Cursor = cSession.BusyMousePointer
                dsChanges = New DataSet
                ' Merge adds the caller's table to a new DataSet, which SetConnection edits and
                ' SaveConnection sends.
                dsChanges.Merge(dtChanges)
                SaveConnection(dsChanges, False)
                Me.Cursor = cSession.NormalMousePointer
            Else
                ' Nothing is sent while the picker still shows the date that was passed in.
                If mConnectionDate <> dtpConnectionDate.Value Then
                    Me.Cursor = cSession.BusyMousePointer
                    ' The renewal date sent here is the new date plus mConnectionDuration months.
                    ' It is computed on this line and does not use the text shown in
                    ' txtRenewalDate.
                    If oWS.ConnectionDateChange(mConnectionID, dtpConnectionDate.Value, dtpConnectionDate.Value.AddMonths(mConnectionDuration), cSession.DealerCode) Then
                        ' The owner is refreshed and the form closed only when the owner is a
                        ' frmAddRemoveConnectionComponent. With any other owner, a successful
                        ' change leaves the form open.
                        If TypeOf SalestarOwner Is frmAddRemoveConnectionComponent Then
                            CType(SalestarOwner, frmAddRemoveConnectionComponent).SetConnection(mConnectionID, Nothing)
                            Me.Cursor = cSession.NormalMousePointer
                            MessageBox.Show("Successfully updated.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Me.Close()
                        End If
                    Else
                        Me.Cursor = cSession.NormalMousePointer
                        MessageBox.Show("Unable to change.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            End If
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtNewPhoneNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNewPhoneNumber.KeyPress
        Dim strPhoneNumber As String
        Try
            ' Accepts only digits, plus and backspace. InStr returns 0 when the character is not
            ' in that list, and blanking KeyChar drops the keystroke.
            If InStr("1234567890+" & Chr(Keys.Back), e.KeyChar) <= 0 Then
                e.KeyChar = ""
            Else
                ' For backspace, the candidate is the current text, not the shortened text, so the
                ' check runs on what is already in the box.
                If e.KeyChar = Chr(Keys.Back) Then
                    strPhoneNumber = txtNewPhoneNumber.Text.Trim
                Else
                    strPhoneNumber = txtNewPhoneNumber.Text.Trim & e.KeyChar
                End If
                If strPhoneNumber <> "" Then
                    ' The candidate, including the new key, must pass the phone-number check with
                    ' False as the second argument, or the key is dropped.
                    If Not mCommon.ValidatePhoneNumber(strPhoneNumber, False) Then
                        e.KeyChar = ""
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Save()
        Try

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Called only from the phone-mode save path, which matters because it casts SalestarOwner to
    ''' frmCommissionPayment. Any failure, including a missing connection row, is shown in a message
    ''' box and leaves the form open.
    ''' </summary>
    Private Sub SaveConnection(ByVal dsChanges As DataSet, Optional ByVal ForDisconnet As Boolean = False)
        Try
            If dsChanges Is Nothing Then Exit Sub
            ' Writes the new number into the row before the row is sent.
            SetConnection()
            dsReturn = oWS.SaveConnectionOnly(dsChanges, cSession.DealerCode)
            ' The owner is flagged before the returned data is checked.
            CType(SalestarOwner, frmCommissionPayment).IsChangedPhoneNo = True
            If Not (dsReturn.Tables("tblConnection") Is Nothing) AndAlso dsReturn.Tables("tblConnection").Rows.Count > 0 Then
                ' Takes the ConnectionID from the first returned tblConnection row. It becomes -1
                ' when that table is missing or empty.
                mConnectionID = CInt(dsReturn.Tables("tblConnection").Rows(0)("ConnectionID"))
            Else
                mConnectionID = -1
            End If
            mCommon.MsgBox(mCommon.GetResourceString("FreeTextInv_SaveSuccess"), MsgBoxStyle.Information, "salestar connect")
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Edits the field dsChanges, which btnSave set to the same DataSet it passes to
    ''' SaveConnection. A Select that finds no matching row throws outside the Try, and that
    ''' exception reaches SaveConnection's handler.
    ''' </summary>
    Private Function SetConnection() As Boolean
        Dim dsTemp As New DataSet
        Dim dtDataTable As DataTable
        Dim drRow As DataRow
        dtDataTable = dsChanges.Tables("tblConnection")
        drRow = dtDataTable.Select("ConnectionID = " & CStr(mConnectionID))(0)
        Try
            With drRow
                If dsChanges.Tables.Count > 0 Then
                    .Item("PhoneNumber") = txtNewPhoneNumber.Text.Trim
                    .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                End If
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Sub dtpConnectionDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpConnectionDate.ValueChanged
        Dim Days As Object
        ' The reconnection-date rule applies only when the owner is a
        ' frmAddRemoveConnectionComponent, Load has run, and user right 1190 passes.
        If TypeOf SalestarOwner Is frmAddRemoveConnectionComponent AndAlso bLoadstatus AndAlso mCommon.ValidateUserRights(1190) Then
            If ConenctionDate >= dtpConnectionDate.Value Then
                MessageBox.Show("Reconnection date should be a date after the current/active connection’s connection date", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Close does not end this handler, so the renewal date below is still
                ' recalculated.
                Me.Close()
            End If
        End If
        ' The same calculation as in Activated, repeated on every change to the picker.
        txtRenewalDate.Text = Format(dtpConnectionDate.Value.AddMonths(mConnectionDuration), "dd/MMM/yyyy")
        If mConnectionTypeID = 2 Then
            Dim strPhoneNo As String = mPhoneNumber
            Dim dtstartDate As Date = CDate(txtRenewalDate.Text)
            Days = GetConnectionRemainingDays(mCustomerID, strPhoneNo, mNetworkID, dtpConnectionDate.Value, mConnectionID)
            txtRenewalDate.Text = Format(DateAdd(DateInterval.Day, Days, dtstartDate), "dd/MMM/yyyy")
        End If

    End Sub

    ''' <summary>
    ''' Checks the whole number with True as the second argument and puts focus back in the box if
    ''' the check fails.
    ''' </summary>
    Private Sub txtNewPhoneNumber_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNewPhoneNumber.Leave
        Try
            Dim strPhoneNumber As String = txtNewPhoneNumber.Text.Trim
            If strPhoneNumber <> "" Then
                If Not mCommon.ValidatePhoneNumber(strPhoneNumber, True) Then
                    txtNewPhoneNumber.Focus()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
