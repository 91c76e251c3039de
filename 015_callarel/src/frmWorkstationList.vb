' Shows the signed-in dealer's workstations in a read-only grid bound to the first table the web
' service returns, and opens the workstation editor from it. Loading happens on the form's Load
' event and again after each edit. New closes the list and shows the editor modelessly. Edit,
' which a row double click also triggers, shows the editor modally for the selected row and then
' refreshes the grid.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The dealer's workstations (wsMain.WorkstationList with no MAC address): New registers one
''' through frmWorkstation (IsNewFromWorkstationList), Edit or a double click opens the selected
''' one there (ExistingMACAddress, IsEditFromWorkstationList). frmWorkstation reopens the list after
''' a new workstation is saved (IsNewWorkStationSaved).
''' </summary>
Public Class frmWorkstationList
    Inherits frmBase

    Public IsNewWorkStationSaved As Boolean = False

    ''' <summary>
    ''' AutoGenerateColumns is off, so only the columns added in the constructor appear, each bound
    ''' by DataPropertyName to the table column of the same name.
    ''' </summary>
    Private WithEvents dgvWorkstation As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .AutoGenerateColumns = False, .Name = "dgvWorkstation"}
    Private ReadOnly pnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
    Private WithEvents btnClose As New Button With {.Text = "Close", .Name = "btnClose"}
    Private WithEvents btnEdit As New Button With {.Text = "Edit", .Name = "btnEdit"}
    Private WithEvents btnNew As New Button With {.Text = "New", .Name = "btnNew"}

    Public Sub New()
        Me.Name = "frmWorkstationList"
        Me.Text = "Workstations"
        Me.ClientSize = New Size(640, 400)
        ' With right-to-left flow the first control added sits rightmost, so the buttons read New,
        ' Edit, Close from left to right.
        pnlButtons.Controls.AddRange(New Control() {btnClose, btnEdit, btnNew})
        Me.Controls.Add(dgvWorkstation)
        Me.Controls.Add(pnlButtons)
        ' Each pair holds the table column name and the header text, which goes through
        ' TranslateText.
        For Each sColumn As String() In {New String() {"Name", "Name"}, New String() {"Reference", "Reference"}, New String() {"MACAddress", "MAC Address"}, New String() {"IPAddress", "IP Address"}, New String() {"IsActive", "Active"}}
            dgvWorkstation.Columns.Add(New DataGridViewTextBoxColumn With {.Name = sColumn(0), .DataPropertyName = sColumn(0), .HeaderText = TranslateText(sColumn(1), ""), .Width = 120})
        Next
    End Sub

    Private Sub frmWorkstationList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadWorkstations()
    End Sub

    Private Sub LoadWorkstations()
        Try
            Dim dsWorkstation As DataSet = Common.oWS.WorkstationList("", cSession.DealerCode)
            ' When the service returns no data set or no tables, the grid keeps whatever it showed
            ' before; an exception shows its message and also leaves the grid unchanged.
            If dsWorkstation IsNot Nothing AndAlso dsWorkstation.Tables.Count > 0 Then dgvWorkstation.DataSource = dsWorkstation.Tables(0)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim oWorkstation As New frmWorkstation
        oWorkstation.IsNewFromWorkstationList = True
        oWorkstation.StartPosition = FormStartPosition.CenterScreen
        ' After saving, frmWorkstation disposes itself and opens a fresh list.
        Me.Close()
        oWorkstation.Show()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Without a selected row no editor opens.
        If dgvWorkstation.CurrentRow Is Nothing Then Exit Sub
        Dim oWorkstation As New frmWorkstation
        oWorkstation.IsEditFromWorkstationList = True
        ' Appending "" turns a DBNull or Nothing cell into an empty string, so CStr does not fail.
        oWorkstation.ExistingMACAddress = CStr(dgvWorkstation.CurrentRow.Cells("MACAddress").Value & "")
        oWorkstation.StartPosition = FormStartPosition.CenterScreen
        oWorkstation.ShowDialog()
        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it is disposed
        ' here before the grid is refreshed.
        If Not oWorkstation.IsDisposed Then oWorkstation.Dispose()
        LoadWorkstations()
    End Sub

    Private Sub dgvWorkstation_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvWorkstation.CellDoubleClick
        ' RowIndex is -1 on the header row, so double clicking a column header opens no editor.
        If e.RowIndex >= 0 Then btnEdit.PerformClick()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
