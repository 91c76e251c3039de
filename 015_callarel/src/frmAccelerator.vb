' Edits one accelerator in a fixed dialog built in the constructor. The caller sets AcceleratorID
' before showing it. Load fills the type list and the network list from the web service. For an
' existing ID, Load then copies in its fields and ticks its networks. Save checks the inputs and
' asks the server whether the name is taken. It then rebuilds the same two tables from the
' controls, sends them, and closes with DialogResult OK.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' Editor of one volume bonus accelerator, opened from frmAcceleratorSearch (AcceleratorID -1 for
''' a new one): its name, type, minimum connections and the networks it applies to. Save sends
''' tblAccelerator and tblAcceleratorNetwork to the server (wsMain.AcceleratorSave) and closes.
''' </summary>
Public Class frmAccelerator
    Inherits frmBase

    ''' <summary>
    ''' Any value of 0 or below skips loading in the Load handler. The value is sent unchanged in
    ''' both saved tables, so a new accelerator reaches the server with -1 (or 0).
    ''' </summary>
    Private miAcceleratorID As Integer = -1
    ''' <summary>
    ''' This is only filled when editing; Save builds its own DataSet and does not reuse it.
    ''' </summary>
    Private mdsAccelerator As DataSet
    Friend WithEvents txtName As New TextBox
    Friend WithEvents cmbAcceleratorType As New ComboBox
    Friend WithEvents nudMinConnection As New NumericUpDown
    Friend WithEvents clbNetworks As New CheckedListBox
    Friend WithEvents btnSave As New Button
    Friend WithEvents btnCancel As New Button

    Public Sub New()
        MyBase.New()
        Me.Name = "frmAccelerator"
        txtName.Name = "txtName"
        cmbAcceleratorType.Name = "cmbAcceleratorType"
        nudMinConnection.Name = "nudMinConnection"
        clbNetworks.Name = "clbNetworks"
        btnSave.Name = "btnSave"
        btnCancel.Name = "btnCancel"
        Me.Text = Calritro.View.Common.mCommon.TranslateText("Accelerator", "")
        Me.ClientSize = New Size(400, 330)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        ' Each pair gets a translated label at x=12 and its control at x=130, with rows 30 px
        ' apart: Name at 12, Type at 42, Min. Connection at 72, Networks at 102.
        Dim iTop As Integer = 12
        For Each oPair As KeyValuePair(Of String, Control) In New KeyValuePair(Of String, Control)() { _
                New KeyValuePair(Of String, Control)("Name", txtName), _
                New KeyValuePair(Of String, Control)("Accelerator Type", cmbAcceleratorType), _
                New KeyValuePair(Of String, Control)("Min. Connection", nudMinConnection), _
                New KeyValuePair(Of String, Control)("Networks", clbNetworks)}
            Me.Controls.Add(New Label With {.Text = Calritro.View.Common.mCommon.TranslateText(oPair.Key, ""), .Location = New Point(12, iTop + 3), .AutoSize = True})
            oPair.Value.SetBounds(130, iTop, 255, 22)
            Me.Controls.Add(oPair.Value)
            iTop += 30
        Next
        ' The height is set after the loop. The list then spans 102 to 282, just above the buttons
        ' at 296.
        clbNetworks.Height = 180
        clbNetworks.CheckOnClick = True
        cmbAcceleratorType.DropDownStyle = ComboBoxStyle.DropDownList
        ' Minimum stays at the default 0. A loaded MinConnection above 100000 makes the Value
        ' setter throw, which lands in Load's catch before any network is ticked.
        nudMinConnection.Maximum = 100000
        txtName.MaxLength = 50
        btnSave.SetBounds(229, 296, 75, 26)
        btnSave.Text = Calritro.View.Common.mCommon.TranslateText("Save", "")
        btnCancel.SetBounds(310, 296, 75, 26)
        btnCancel.Text = Calritro.View.Common.mCommon.TranslateText("Cancel", "")
        ' With this DialogResult, the button closes the modal dialog without any handler.
        ' CancelButton also maps the Esc key to it.
        btnCancel.DialogResult = DialogResult.Cancel
        Me.Controls.AddRange(New Control() {btnSave, btnCancel})
        Me.CancelButton = btnCancel
    End Sub

    ''' <summary>The accelerator to edit; -1 (or 0) for a new one.</summary>
    Public Property AcceleratorID() As Integer
        Get
            Return miAcceleratorID
        End Get
        Set(ByVal value As Integer)
            miAcceleratorID = value
        End Set
    End Property

    Private Sub frmAccelerator_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' ValueMember is set before DataSource, so SelectedValue gives AcceleratorTypeID as
            ' soon as the list binds.
            Dim dtType As DataTable = oWS.AcceleratorTypeList(cSession.DealerCode).Tables(0)
            cmbAcceleratorType.DisplayMember = "Name"
            cmbAcceleratorType.ValueMember = "AcceleratorTypeID"
            cmbAcceleratorType.DataSource = dtType

            Dim dtNetwork As DataTable = oWS.NetworkSelect(0, cSession.DealerCode).Tables(0)
            ' The "Active = 1" filter applies only when the column exists; an empty filter returns
            ' every row.
            For Each drNetwork As DataRow In dtNetwork.Select(If(dtNetwork.Columns.Contains("Active"), "Active = 1", ""))
                clbNetworks.Items.Add(New cListItems(drNetwork("Name").ToString, CInt(drNetwork("NetworkID"))))
            Next

            ' This runs only for an existing accelerator; a new one keeps the empty, unticked
            ' controls.
            If miAcceleratorID > 0 Then
                mdsAccelerator = oWS.AcceleratorWithNetwork(miAcceleratorID, cSession.DealerCode)
                ' If no row matches, the fields stay at their defaults, but the stored networks
                ' below are still ticked.
                Dim drAccelerator() As DataRow = mdsAccelerator.Tables("tblAccelerator").Select("AcceleratorID=" & miAcceleratorID)
                If drAccelerator.Length > 0 Then
                    txtName.Text = drAccelerator(0)("Name").ToString
                    If Not IsDBNull(drAccelerator(0)("AcceleratorTypeID")) Then cmbAcceleratorType.SelectedValue = drAccelerator(0)("AcceleratorTypeID")
                    If Not IsDBNull(drAccelerator(0)("MinConnection")) Then nudMinConnection.Value = CDec(drAccelerator(0)("MinConnection"))
                End If
                If mdsAccelerator.Tables("tblAcceleratorNetwork") IsNot Nothing Then
                    For Each drNetwork As DataRow In mdsAccelerator.Tables("tblAcceleratorNetwork").Select("AcceleratorID=" & miAcceleratorID)
                        For i As Integer = 0 To clbNetworks.Items.Count - 1
                            ' Each stored network is compared with every list item by ID. A stored
                            ' network that was filtered out as inactive has no item, so it stays
                            ' unticked and is dropped on the next save.
                            If CType(clbNetworks.Items(i), cListItems).ID = CInt(drNetwork("NetworkID")) Then clbNetworks.SetItemChecked(i, True)
                        Next
                    Next
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Try
            ' The checks run in order: name, type, at least one network, then the server name
            ' check. Each failure shows a message and exits without saving, leaving the form open.
            If txtName.Text.Trim = "" Then
                mCommon.MsgBox(Calritro.View.Common.mCommon.TranslateText("Please enter the accelerator name.", ""), MsgBoxStyle.Exclamation, "calritro connect")
                txtName.Focus()
                Exit Sub
            End If
            ' SelectedValue is Nothing when the type list came back empty, so nothing can be
            ' chosen.
            If cmbAcceleratorType.SelectedValue Is Nothing Then
                mCommon.MsgBox(Calritro.View.Common.mCommon.TranslateText("Please select the accelerator type.", ""), MsgBoxStyle.Exclamation, "calritro connect")
                Exit Sub
            End If
            If clbNetworks.CheckedItems.Count = 0 Then
                mCommon.MsgBox(Calritro.View.Common.mCommon.TranslateText("Please select at least one network.", ""), MsgBoxStyle.Exclamation, "calritro connect")
                Exit Sub
            End If
            Dim dsSameName As DataSet = oWS.AcceleratorNameValidation(txtName.Text.Trim, miAcceleratorID, cSession.DealerCode)
            ' Any returned row counts as a clash. A Nothing result or an empty table lets the save
            ' go ahead.
            If dsSameName IsNot Nothing AndAlso dsSameName.Tables.Count > 0 AndAlso dsSameName.Tables(0).Rows.Count > 0 Then
                mCommon.MsgBox(Calritro.View.Common.mCommon.TranslateText("An accelerator with this name already exists.", ""), MsgBoxStyle.Exclamation, "calritro connect")
                txtName.Focus()
                Exit Sub
            End If

            Dim dsSave As New DataSet
            Dim dtAccelerator As DataTable = dsSave.Tables.Add("tblAccelerator")
            dtAccelerator.Columns.Add("AcceleratorID", GetType(Integer))
            dtAccelerator.Columns.Add("Name", GetType(String))
            dtAccelerator.Columns.Add("AcceleratorTypeID", GetType(Integer))
            dtAccelerator.Columns.Add("MinConnection", GetType(Integer))
            ' DecimalPlaces stays at its default of 0, so CInt of the Value takes a whole number
            ' without rounding.
            dtAccelerator.Rows.Add(miAcceleratorID, txtName.Text.Trim, CInt(cmbAcceleratorType.SelectedValue), CInt(nudMinConnection.Value))
            Dim dtNetwork As DataTable = dsSave.Tables.Add("tblAcceleratorNetwork")
            dtNetwork.Columns.Add("AcceleratorID", GetType(Integer))
            dtNetwork.Columns.Add("NetworkID", GetType(Integer))
            ' There is one row per ticked network, each carrying the same ID. For example, three
            ' ticked networks on a new accelerator give three rows with AcceleratorID -1.
            For Each oItem As cListItems In clbNetworks.CheckedItems
                dtNetwork.Rows.Add(miAcceleratorID, oItem.ID)
            Next
            ' DialogResult OK is set only if the save returns without throwing; an exception
            ' leaves the form open with the message.
            oWS.AcceleratorSave(dsSave, cSession.LogedInEmployeeID, cSession.DealerCode)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
