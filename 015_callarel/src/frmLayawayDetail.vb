' Collects layaway details for one sale order and writes them into the DataTable the caller passes
' to the constructor, so the caller sees the edits after the form closes. On Load, two system
' settings are read, and the controls are filled from the table's first row if one exists, or set
' to defaults if not. Confirm copies the control values back into a new row or into row 0, may ask
' whether to make it a contract sale, stores the notes in strInternalNote and closes with
' DialogResult OK. isContract and strInternalNote must be set before the form is shown, because
' Load reads them.
Option Compare Text

Imports Calritro.View.Common

Public Class frmLayawayDetail
    ''' <summary>
    ''' Shared with the caller by reference. Only row 0 is read or written, and the table must
    ''' already have the columns named below, or the row access fails and the error is shown as a
    ''' message.
    ''' </summary>
    Public dtLayawaydetails As DataTable
    Public iSaleOrderID As Integer
    Public bProceedLayAway As Boolean
    Public iSalePersonID As Integer
    ''' <summary>
    ''' Copied into TxtNotes on Load and set from TxtNotes on Confirm, so the caller can both seed
    ''' and read the note.
    ''' </summary>
    Public strInternalNote As String
    ''' <summary>
    ''' Load replaces this with system setting 1076 whenever that setting row exists, so a value set
    ''' before showing the form counts only when the setting is absent.
    ''' </summary>
    Public Showcontractoptioninlayaway As Boolean = False
    ''' <summary>
    ''' Set by the caller. When True, Load checks the contract box and disables it, so the user
    ''' cannot clear it.
    ''' </summary>
    Public isContract As Boolean
    ''' <summary>
    ''' Number of days ahead for the default expiry, from system setting 1075. For example, 30 makes
    ''' the default expiry 30 days from now. At 0 or below, the expiry box starts unchecked in the
    ''' existing-row branch.
    ''' </summary>
    Public LayAwayExpireBySystemSetting As Integer

    ''' <summary>
    ''' Only stores the arguments. Controls are filled later in Load, after the caller has had a
    ''' chance to set the public fields.
    ''' </summary>
    Public Sub New(ByVal iSaleOrderID As Integer, ByVal dtLayawayDetails As DataTable, ByVal iSalePersonID As Integer)
        ' This call is required by the designer.
        InitializeComponent()
        Me.dtLayawaydetails = dtLayawayDetails
        Me.iSaleOrderID = iSaleOrderID
        Me.iSalePersonID = iSalePersonID

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub btnConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfirm.Click
        Try
            ' With no table nothing is saved, and the form stays open.
            If dtLayawaydetails IsNot Nothing Then
                If (dtLayawaydetails.Rows.Count = 0) Then
                    Dim drLayawaydetails As DataRow
                    drLayawaydetails = dtLayawaydetails.NewRow
                    drLayawaydetails.Item("SaleOrderID") = iSaleOrderID
                    If rbInstore.Checked Then
                        ' 1 means in-store and 2 means with the customer. Load maps 1, or a null
                        ' value, back to rbInstore.
                        drLayawaydetails.Item("SaleorderLayawayLocationID") = 1
                    Else
                        drLayawaydetails.Item("SaleorderLayawayLocationID") = 2
                    End If
                    drLayawaydetails.Item("Notes") = TxtNotes.Text
                    ' When the box is unchecked on a new row, ExpiryDate stays unset. The update
                    ' path instead writes DBNull to clear an earlier date.
                    If dtpExpiryDate.Checked = True Then
                        drLayawaydetails.Item("ExpiryDate") = dtpExpiryDate.Value
                    End If
                    ' Falls back to the logged-in employee when no sales person was given (ID 0).
                    drLayawaydetails.Item("ConfirmedEmployeeID") = IIf(iSalePersonID = 0, cSession.LogedInEmployeeID, iSalePersonID)
                    drLayawaydetails.Item("Layawaydate") = Date.Now
                    drLayawaydetails.Item("InsertedEmployeeID") = cSession.LogedInEmployeeID
                    drLayawaydetails.Item("InsetedDate") = Date.Now

                    '*****************CONTRACT DETAILS*******************************
                    If chkbxIsContract.Checked = True Then
                        drLayawaydetails.Item("Contract") = 1
                    Else
                        drLayawaydetails.Item("Contract") = 0
                    End If
                    ' Asks only when contract sales are enabled and the box is unchecked. A Yes
                    ' answer overrides the 0 written just above.
                    If Showcontractoptioninlayaway = True And chkbxIsContract.Checked = False Then
                        Dim result As DialogResult
                        result = mCommon.MsgBox("Do you want to layaway this sale as a contract sale?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "calritro connect")
                        If result = Windows.Forms.DialogResult.Yes Then
                            drLayawaydetails.Item("Contract") = 1
                        Else
                            drLayawaydetails.Item("Contract") = 0
                        End If
                    End If
                    ' The row is added only after every field is filled, so a failure above leaves
                    ' the table unchanged.
                    dtLayawaydetails.Rows.Add(drLayawaydetails)
                Else
                    ' Editing path: only the first row is overwritten, and any further rows are
                    ' left as they are.
                    dtLayawaydetails.Rows(0).Item("SaleOrderID") = iSaleOrderID
                    If rbInstore.Checked Then
                        dtLayawaydetails.Rows(0).Item("SaleorderLayawayLocationID") = 1
                    Else
                        dtLayawaydetails.Rows(0).Item("SaleorderLayawayLocationID") = 2
                    End If
                    dtLayawaydetails.Rows(0).Item("Notes") = TxtNotes.Text
                    If dtpExpiryDate.Checked = True Then
                        dtLayawaydetails.Rows(0).Item("ExpiryDate") = dtpExpiryDate.Value
                    Else
                        dtLayawaydetails.Rows(0).Item("ExpiryDate") = DBNull.Value
                    End If
                    dtLayawaydetails.Rows(0).Item("ConfirmedEmployeeID") = IIf(iSalePersonID = 0, cSession.LogedInEmployeeID, iSalePersonID)
                    dtLayawaydetails.Rows(0).Item("Layawaydate") = Date.Now
                    ' Updates write the Updated columns instead of the Inserted ones used for a
                    ' new row.
                    dtLayawaydetails.Rows(0).Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    dtLayawaydetails.Rows(0).Item("UpdatedDate") = Date.Now

                    '*****************CONTRACT DETAILS*******************************
                    If chkbxIsContract.Checked = True Then
                        dtLayawaydetails.Rows(0).Item("Contract") = 1
                    Else
                        dtLayawaydetails.Rows(0).Item("Contract") = 0
                    End If
                    If Showcontractoptioninlayaway = True And chkbxIsContract.Checked = False Then
                        Dim result As DialogResult
                        result = mCommon.MsgBox("Do you want to layaway this sale as a contract sale?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "calritro connect")
                        If result = Windows.Forms.DialogResult.Yes Then
                            dtLayawaydetails.Rows(0).Item("Contract") = 1
                        Else
                            dtLayawaydetails.Rows(0).Item("Contract") = 0
                        End If
                    End If

                End If
                strInternalNote = TxtNotes.Text
                ' OK tells the caller the table was written. Cancel closes without setting it.
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' Closes without touching the table, so any existing row keeps its earlier values.
            bProceedLayAway = False
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub frmLayawayDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The setting's Value is converted implicitly to Boolean. If the row is missing, the
            ' field keeps its default.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1076").Length > 0 Then
                Showcontractoptioninlayaway = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1076")(0)("Value")
            End If
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1075").Length > 0 Then
                LayAwayExpireBySystemSetting = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1075")(0)("Value")
            End If
            ' An existing row means the layaway is being edited, so the controls are prefilled
            ' from it.
            If dtLayawaydetails IsNot Nothing AndAlso dtLayawaydetails.Rows.Count <> 0 Then
                bProceedLayAway = False
                rbInstore.Checked = True
                TxtNotes.Text = strInternalNote
                ' A null expiry is replaced by the sentinel "01 Jan 1800", so it goes to the
                ' default-date branch instead of failing in the comparison.
                If IIf(IsDBNull(dtLayawaydetails.Rows(0)("ExpiryDate")), "01 Jan 1800", dtLayawaydetails.Rows(0)("ExpiryDate")) <> "01 Jan 1800" Then
                    If dtLayawaydetails.Rows(0)("ExpiryDate") < Date.Now Then
                        ' A past expiry lowers MinDate to that date, because setting a
                        ' DateTimePicker Value earlier than its MinDate throws.
                        dtpExpiryDate.MinDate = dtLayawaydetails.Rows(0)("ExpiryDate")
                    Else
                        dtpExpiryDate.MinDate = Date.Now
                        If (LayAwayExpireBySystemSetting > 0) Then
                            dtpExpiryDate.Checked = True
                        Else
                            dtpExpiryDate.Checked = False
                        End If

                    End If
                    dtpExpiryDate.Value = dtLayawaydetails.Rows(0)("ExpiryDate")
                    dtpExpiryDate.Checked = True
                Else
                    ' With no stored date, the default is now plus the setting's days. For
                    ' example, 7 gives one week ahead, and the box is checked only when the
                    ' setting is above 0.
                    dtpExpiryDate.Value = Date.Now.AddDays(LayAwayExpireBySystemSetting)
                    dtpExpiryDate.MinDate = Date.Now
                    If LayAwayExpireBySystemSetting > 0 Then
                        dtpExpiryDate.Checked = True
                    Else
                        dtpExpiryDate.Checked = False
                    End If

                End If
                ' A null location is treated as in-store (ID 1).
                If IIf(IsDBNull(dtLayawaydetails.Rows(0)("SaleOrderLayawayLocationID")), 1, dtLayawaydetails.Rows(0)("SaleOrderLayawayLocationID")) = 1 Then
                    rbInstore.Checked = True
                Else
                    rbWithCustomer.Checked = True
                End If

                '*****************CONTRACT DETAILS*******************************
                Dim IsALreadyaContract As Boolean
                ' A null Contract value is treated as not a contract.
                IsALreadyaContract = IIf(IsDBNull(dtLayawaydetails.Rows(0)("Contract")), False, dtLayawaydetails.Rows(0)("Contract"))

                If Showcontractoptioninlayaway = True Then
                    chkbxIsContract.Visible = True
                    lblContract.Visible = True
                    If isContract = True Then
                        chkbxIsContract.Checked = True
                        chkbxIsContract.Enabled = False
                    Else
                        chkbxIsContract.Checked = False
                    End If
                    ' A stored contract keeps the box checked. It stays editable only when the
                    ' caller's isContract is False, so the user can still clear it.
                    If IsALreadyaContract = True And isContract = True Then
                        chkbxIsContract.Checked = True
                        chkbxIsContract.Enabled = False
                    ElseIf IsALreadyaContract = True And isContract = False Then
                        chkbxIsContract.Checked = True
                        chkbxIsContract.Enabled = True
                    End If
                Else
                    ' When the option is off, the box stays hidden, but Confirm still writes its
                    ' checked state into Contract.
                    chkbxIsContract.Visible = False

                    lblContract.Visible = False
                End If


                '*****************************************************************
            Else
                ' New layaway: the expiry box is always checked here, even when the days setting
                ' is 0. The existing-row branch does not do this.
                bProceedLayAway = False
                dtpExpiryDate.Value = Date.Now.AddDays(LayAwayExpireBySystemSetting)
                dtpExpiryDate.MinDate = Date.Now
                rbInstore.Checked = True
                TxtNotes.Text = strInternalNote
                dtpExpiryDate.Checked = True
                If Showcontractoptioninlayaway = True Then
                    chkbxIsContract.Visible = True
                    lblContract.Visible = True
                    If isContract = True Then
                        chkbxIsContract.Checked = True
                        chkbxIsContract.Enabled = False
                    Else
                        chkbxIsContract.Checked = False
                    End If
                Else
                    chkbxIsContract.Visible = False

                    lblContract.Visible = False
                End If

            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' No action is needed here, because the contract state is read only when Confirm is clicked.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkbxIsContract.CheckedChanged

    End Sub

    ''' <summary>
    ''' The location is read from rbInstore at Confirm, so this radio button's change needs no
    ''' handling.
    ''' </summary>
    Private Sub rbWithCustomer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbWithCustomer.CheckedChanged

    End Sub
End Class
