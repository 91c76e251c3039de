' Collects a staff member, site, reason and comment for one clock-in or clock-out entry and writes
' them into the owner form's shared DataSet. On load it refreshes the site list in the owner's
' dsMain and binds three combo boxes from that DataSet. Choosing an employee pre-fills the
' comment, site and reason from that employee's row. OK or Enter validates the inputs, fills the
' first tblClockInOut row, has the owner persist and rebind the data, and closes the form only if
' that succeeds.
Option Compare Text

Imports callarel.mCommon

Public Class frmClockInTimeReason

#Region "Variables Declaration"
    ''' <summary>
    ''' Left unset by the constructor and assigned in Load, so dsMain, LoggedInEmployeeID and Save
    ''' fail until the form has loaded.
    ''' </summary>
    Public ofrmOwner As frmClockInOutRegister
    Public Const SHOW_ERROR = True
    Private fUserEmployeeID As Integer
    Private fIsClockOut As Boolean

#End Region

#Region "Properties"

    Public Property dsMain() As DataSet
        Get
            Return ofrmOwner.dsMain
        End Get
        Set(ByVal Value As DataSet)
            ofrmOwner.dsMain = Value
        End Set
    End Property

    Public ReadOnly Property UserEmployeeID() As Integer
        Get
            Return fUserEmployeeID
        End Get
    End Property

    Public ReadOnly Property LoggedInEmployeeID() As Integer
        Get
            Return ofrmOwner.LoggedInEmployeeID
        End Get
    End Property

    Public ReadOnly Property IsClockOut() As Boolean
        Get
            Return fIsClockOut
        End Get
    End Property

#End Region

#Region "Methods"

    Protected Function ValidateInputs() As Boolean
        Dim result As Boolean = False

        ' Staff and site pass whenever their lists contain any rows; only the reason needs an
        ' actual selection, and the comment must be non-blank after trimming.
        If cmbAdvUserName.Items.Count < 1 Then
            MsgBox("No staff has been selected", MsgBoxStyle.Exclamation, "calritro connect")

        ElseIf cmbSite.Items.Count < 1 Then
            MsgBox("No site has been selected", MsgBoxStyle.Exclamation, "calritro connect")

        ElseIf cmbClockInTimeReason.SelectedIndex < 0 Then
            MsgBox("Please select a reason", MsgBoxStyle.Exclamation, "calritro connect")

        ElseIf txtAdvComment.Text.Trim = "" Then
            MsgBox("Please enter a comment", MsgBoxStyle.Exclamation, "calritro connect")

        Else
            result = True
        End If
        Return result
    End Function

    Sub New(ByVal _UserEmployeeID As Integer, _
            Optional ByVal IsClockOut As Boolean = False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        fUserEmployeeID = _UserEmployeeID
        fIsClockOut = IsClockOut
        Me.Text = "calritro connect - " & Global.Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmClockInTimeReason_Text"), "")
        txtAdvComment.Text = ""
    End Sub

    Private Sub BindData(ByVal ds As DataSet)
        With Me.cmbAdvUserName
            .Items.Clear()
            ' Binding a copy keeps the combo's rows apart from the shared table. Preselecting
            ' UserEmployeeID raises SelectedValueChanged, which pre-fills the other fields from
            ' that employee.
            .DataSource = ds.Tables("tblEmployee").Copy
            .ValueMember = "EmployeeID"
            .DisplayMember = "FullName"
            If (.Items.Count > 0) AndAlso _
                (UserEmployeeID > 0) Then
                .SelectedValue = UserEmployeeID
            End If
        End With

        ' The filter builds on a copy, so the shared reason table keeps all its rows visible.
        Dim dView As DataView = ds.Tables("tblClockInTimeReason").Copy.DefaultView
        If Me.IsClockOut Then
            ' Concatenating True gives "bIsClockOutReason=True", so clock-out lists only clock-out
            ' reasons. Clock-in gets "(bIsClockInReason=True)OR(bIsAbsentReason=True)".
            dView.RowFilter = "bIsClockOutReason=" & True
        Else
            dView.RowFilter = "(bIsClockInReason=" & True & ")" & _
                "OR(bIsAbsentReason=" & True & ")"
        End If
        With Me.cmbClockInTimeReason
            .Items.Clear()
            .DataSource = dView
            .ValueMember = "ClockInTimeReasonID"
            .DisplayMember = "Name"
        End With

        With cmbSite
            .Items.Clear()
            .DataSource = ds.Tables("tblSite").Copy.DefaultView
            .ValueMember = "SiteID"
            .DisplayMember = "Name"
            Dim row As DataRowView
            Dim siteId As Integer
            ' The site list is bound only after the employee preselection, so the employee's
            ' DefaultSiteID is applied again here, once sites exist.
            If (.Items.Count > 0) AndAlso _
                    (cmbAdvUserName.SelectedIndex > -1) Then
                row = CType(cmbAdvUserName.SelectedItem, DataRowView)
                If (Not row Is Nothing) AndAlso _
                        (Not IsDBNull(row("DefaultSiteID"))) Then
                    siteId = row("DefaultSiteID")
                    .SelectedValue = siteId
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Only row 0 of tblClockInOut is written. A new row records the creator, and an existing row
    ''' records the updater. The clock-out choice comes from the form's IsClockOut property.
    ''' </summary>
    Public Sub AssignMasterData(ByRef ds As DataSet, _
                                ByVal _UserEmployeeID As Integer, _
                                ByVal IsClosed As Boolean)
        Try
            Dim row As DataRow
            If ds.Tables("tblClockInOut").Rows.Count < 1 Then
                row = ds.Tables("tblClockInOut").NewRow
                row("CreatedEmployeeID") = Me.LoggedInEmployeeID
                ds.Tables("tblClockInOut").Rows.Add(row)

            Else
                row = ds.Tables("tblClockInOut").Rows(0)
                row("UpdatedEmployeeID") = Me.LoggedInEmployeeID
            End If

            row("SiteID") = ofrmOwner.SiteID
            row("WorkstationID") = ofrmOwner.WorkstationID
            row("ClockInMethodID") = ofrmOwner.ClockInMethodID
            row("ClockInOutDate") = ofrmOwner.ClockInOutDate
            row("IPAddress") = mCommon.GetLocalIPAddress(mCommon.GetMachineName)
            row("bClockOut") = IsClockOut

            ' The selected reason goes into ClockOutTimeReasonID or ClockInTimeReasonID depending
            ' on the mode. With nothing selected, neither column is touched.
            If (Me.cmbClockInTimeReason.Items.Count > 0) AndAlso _
                    (Me.cmbClockInTimeReason.SelectedValue > 0) Then
                If IsClockOut Then
                    row("ClockOutTimeReasonID") = cmbClockInTimeReason.SelectedValue
                Else
                    row("ClockInTimeReasonID") = cmbClockInTimeReason.SelectedValue
                End If
            End If

            If (cmbSite.Items.Count > 0) AndAlso _
                    (cmbSite.SelectedValue > 0) Then
                row("ClockInReasonReportedSiteID") = cmbSite.SelectedValue
            End If

            ' A blank comment is stored as DBNull rather than an empty string.
            row("Comment") = IIf(txtAdvComment.Text.Trim <> "", _
                                 txtAdvComment.Text.Trim, _
                                 System.DBNull.Value)
            row("UserID") = _UserEmployeeID
            ' The And tests one flag bit. If Mode includes AttendanceReason, the And returns that
            ' bit, the comparison is equal, and ClockInTime is left unchanged.
            If Not IsClockOut AndAlso _
                    (ofrmOwner.Mode And frmClockInOutRegister.TMode.AttendanceReason) <> frmClockInOutRegister.TMode.AttendanceReason Then
                row("ClockInTime") = ofrmOwner.ClockInOutDate
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' The result stays False unless validation passes and the owner's UpdateData reports success.
    ''' Only then is the owner's view rebound.
    ''' </summary>
    Public Function Save(ByRef ds As DataSet, ByVal IsClockOut As Boolean) As Boolean
        Dim result As Boolean
        If ValidateInputs() Then
            Me.AssignMasterData(ds, Me.UserEmployeeID, IsClockOut)
            If Me.ofrmOwner.UpdateData(ds) Then
                Me.ofrmOwner.BindMasterData(ds)
                result = True
            End If
        End If
        Return result
    End Function

    Private Sub MergeLookUps(ByRef ds As DataSet)
        ' Clearing tblSite first means the merged active-site list replaces the old rows rather
        ' than being merged onto them.
        If Not ds.Tables("tblSite") Is Nothing Then ds.Tables("tblSite").Clear()
        ds.Merge(Global.Calritro.View.Common.Common.oWS.ActiveSiteList(0, Global.Calritro.View.Common.cSession.DealerCode))
    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' Despite its name, this handles KeyDown. Enter runs the same path as the OK button, including
    ''' closing the form on success.
    ''' </summary>
    Private Sub frmClockInTimeReason_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                btnOK_Click(Me, e)
        End Select
    End Sub

    Private Sub frmClockInTimeReason_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ofrmOwner = CalritroOwner
        ' Sites are merged before binding so that the site combo shows the refreshed list.
        Me.MergeLookUps(ofrmOwner.dsMain)
        Me.BindData(ofrmOwner.dsMain)
        Me.txtAdvComment.Focus()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Save(dsMain, IsClockOut) Then Me.Close()
    End Sub

    ''' <summary>
    ''' Saves in the same way as OK but keeps the form open.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs)
        Save(dsMain, IsClockOut)
    End Sub

    Private Sub cmbAdvUserName_SelectedValueChanged(ByVal sender As Object, _
                                                    ByVal e As System.EventArgs) Handles cmbAdvUserName.SelectedValueChanged
        ' Runs for user changes and for the preselection in BindData. The employee's Comment,
        ' DefaultSiteID and ClockInTimeReasonID columns drive the pre-fill.
        Dim row As DataRowView = CType(cmbAdvUserName.SelectedItem, DataRowView)
        If (Not row Is Nothing) AndAlso _
                (CInt(row.Row("EmployeeID")) > 0) Then
            fUserEmployeeID = row.Row("EmployeeID")
            If Not IsDBNull(row.Row("Comment")) Then
                txtAdvComment.Text = row.Row("Comment")
            Else
                txtAdvComment.Text = ""
            End If

            Dim siteId As Integer
            If Me.cmbSite.Items.Count > 0 Then
                If Not IsDBNull(row("DefaultSiteID")) Then
                    siteId = row("DefaultSiteID")
                    Me.cmbSite.SelectedValue = siteId
                End If
            End If

            Dim ClockInTimeReasonID As Integer
            If Me.cmbClockInTimeReason.Items.Count > 0 Then
                If Not IsDBNull(row("ClockInTimeReasonID")) Then
                    ClockInTimeReasonID = row("ClockInTimeReasonID")
                    Me.cmbClockInTimeReason.SelectedValue = ClockInTimeReasonID
                Else
                    ' When the employee has no stored reason, the selection is cleared, so
                    ' validation forces the user to pick one.
                    Me.cmbClockInTimeReason.SelectedIndex = -1
                End If
            End If
        End If
    End Sub

#End Region

End Class
