' Type-picker dialog for card or bill types. The caller sets TypeCategory and eBusinessProcessID
' before showing it, because the Load handler reads both. Load builds the grid, binds either the
' sorted card list or the bill list, then loads the card codes and system settings that
' ShowImmediateRefundNotApplicableMessage needs. Picking a row with OK or a double-click copies
' its code and description behind SelectedType and SelectedTypeDescription, may show the refund
' notice, and closes the form. Option Compare Text makes this file's string comparisons and Select
' Case matches case-insensitive.
Option Compare Text
Imports System
Imports System.Data
Imports Calritro.View.Common
Imports Calritro.View.UserControls

Public Class frmTypeSelect
    ''' <summary>
    ''' Read only in Load and in the refund check, so it must be set before the form loads. Any
    ''' value other than BillType gets the card list.
    ''' </summary>
    Private inputTypeCategory As DataType = DataType.CardType
    ''' <summary>
    ''' Both stay empty until a row is chosen, so a caller that sees "" knows the dialog closed
    ''' without a selection.
    ''' </summary>
    Private selectedValue As String = ""
    Private selectedValueDescription As String = ""
    Private dtTypes As DataTable

#Region "Public Interface"
    Public Property TypeCategory() As DataType
        Get
            Return inputTypeCategory
        End Get
        Set(ByVal value As DataType)
            inputTypeCategory = value
        End Set
    End Property

    Public ReadOnly Property SelectedType() As String
        Get
            Return selectedValue
        End Get
    End Property

    Public ReadOnly Property SelectedTypeDescription() As String
        Get
            Return selectedValueDescription
        End Get
    End Property

#End Region

    ''' <summary>
    ''' The refund notice can only appear when ebusProcessID equals this value.
    ''' </summary>
    Private EE_EBUSINESS_PROCESS_ID As Integer = 14
    Private ebusProcessID As Integer = 0
    ''' <summary>
    ''' The String value is converted to the Integer backing field on set and converted back on get.
    ''' It must be set before Load, which passes it to the settings call.
    ''' </summary>
    Public Property eBusinessProcessID() As String
        Get
            Return ebusProcessID
        End Get
        Set(ByVal value As String)
            ebusProcessID = value
        End Set
    End Property
    Private lstIRNACards As List(Of String)  'IRNA-Immediate Refund Not Applicable
    Private strCredDbtImmediateRefundMessage = ""
    Private bDisplayImmediateRefundMessage As Boolean = False

    Private Sub frmDepItemSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GridStyling(dgvTypes)
        With dgvTypes.Columns
            .Clear()
            ' The code column has width 0 and is hidden below. It is kept so the selection
            ' handlers can read the code by column name.
            .Add(AddDataGridViewColumn("ProofFieldValue", "ProofFieldValue", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn))
            .Add(AddDataGridViewColumn("Card Types", "Description", 250, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn))
        End With

        dgvTypes.Columns("ProofFieldValue").Visible = False

        If inputTypeCategory = DataType.BillType Then
            Me.Text = "select bill types"
            dtTypes = BillTypes()
        Else
            Me.Text = "select card types"
            dtTypes = CardTypes()
        End If

        dgvTypes.DataSource = dtTypes

        ' This runs on every Load, so lstIRNACards is never Nothing by the time a row can be
        ' chosen.
        getImmediateRefundNotApplicableCards()
    End Sub

    Public Function CardTypes() As DataTable
        Try
            Dim tempTypes As New DataTable("tblTypes")
            tempTypes.Columns.Add("ProofFieldValue")
            tempTypes.Columns.Add("Description")

            Dim newRow As DataRow

            newRow = tempTypes.NewRow
            newRow.Item("ProofFieldValue") = "DL"
            newRow.Item("Description") = "Visa Debit"
            ' Inserting at index 0 stores the rows in reverse order. The sort below restores
            ' alphabetical order.
            tempTypes.Rows.InsertAt(newRow, 0)

            newRow = tempTypes.NewRow
            newRow.Item("ProofFieldValue") = "AM"
            newRow.Item("Description") = "Amex"
            tempTypes.Rows.InsertAt(newRow, 0)

            newRow = tempTypes.NewRow
            newRow.Item("ProofFieldValue") = "DN"
            newRow.Item("Description") = "Diners"
            tempTypes.Rows.InsertAt(newRow, 0)

            newRow = tempTypes.NewRow
            newRow.Item("ProofFieldValue") = "MA"
            newRow.Item("Description") = "Mastercard"
            tempTypes.Rows.InsertAt(newRow, 0)

            newRow = tempTypes.NewRow
            newRow.Item("ProofFieldValue") = "VS"
            newRow.Item("Description") = "Visa"
            tempTypes.Rows.InsertAt(newRow, 0)

            newRow = tempTypes.NewRow
            newRow.Item("ProofFieldValue") = "SW"
            newRow.Item("Description") = "Maestro (Switch)"
            tempTypes.Rows.InsertAt(newRow, 0)

            tempTypes.AcceptChanges()

            Dim dv As New DataView
            ' The table is sorted through a view over a copy and then materialised with ToTable.
            ' The result is Amex, Diners, Maestro (Switch), Mastercard, Visa, Visa Debit.
            dv = tempTypes.Copy.AsDataView
            dv.Sort = "Description ASC"
            tempTypes.Rows.Clear()
            tempTypes = dv.ToTable
            Return tempTypes
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Any code not listed falls back to "Water". For example, "XX" gives "Water", and because of
    ''' Option Compare Text "ga" gives "Gas".
    ''' </summary>
    Shared Function GetBillTypeDescriptionByCode(ByVal code As String) As String
        Dim desc As String = "Water"
        Select Case code
            Case "WA" : desc = "Water"
            Case "EL" : desc = "Electricity"
            Case "GA" : desc = "Gas"
        End Select

        Return desc
    End Function
    Private Function BillTypes() As DataTable
        Try
            Dim tempTypes As New DataTable("tblTypes")
            tempTypes.Columns.Add("ProofFieldValue")
            tempTypes.Columns.Add("Description")

            Dim newRow As DataRow

            newRow = tempTypes.NewRow
            newRow.Item("ProofFieldValue") = "WA"
            newRow.Item("Description") = "Water"
            ' These rows are not sorted, so repeated InsertAt(0) leaves them displayed as Gas,
            ' Electricity, Water.
            tempTypes.Rows.InsertAt(newRow, 0)

            newRow = tempTypes.NewRow
            newRow.Item("ProofFieldValue") = "EL"
            newRow.Item("Description") = "Electricity"
            tempTypes.Rows.InsertAt(newRow, 0)

            newRow = tempTypes.NewRow
            newRow.Item("ProofFieldValue") = "GA"
            newRow.Item("Description") = "Gas"
            tempTypes.Rows.InsertAt(newRow, 0)

            Return tempTypes
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' With no selected row the click does nothing and the dialog stays open.
        If dgvTypes.SelectedRows.Count > 0 Then
            selectedValue = dgvTypes.SelectedRows(0).Cells("ProofFieldValue").Value.ToString
            selectedValueDescription = dgvTypes.SelectedRows(0).Cells("Description").Value.ToString
            ShowImmediateRefundNotApplicableMessage()
            Me.Close()
        End If
    End Sub

    Private Sub dgCardTypes_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTypes.CellDoubleClick
        ' A negative index means the click was on a header, which is not treated as a choice.
        If (e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0) AndAlso dgvTypes.SelectedRows.Count > 0 Then
            selectedValue = dgvTypes.SelectedRows(0).Cells("ProofFieldValue").Value.ToString
            selectedValueDescription = dgvTypes.SelectedRows(0).Cells("Description").Value.ToString
            ShowImmediateRefundNotApplicableMessage()
            ' Only this path sets DialogResult to OK here; the OK button path just closes.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub getImmediateRefundNotApplicableCards()
        ' get the list of cards
        Dim dsCards As New DataSet
        lstIRNACards = New List(Of String)()

        ' The third argument, 6, picks which additional setting is fetched. The first column of
        ' each returned row is trimmed and stored as one card code.
        dsCards = Common.oWS.GetEbusinessProcessAdditionalSettings(cSession.DealerCode, ebusProcessID, 6)
        For Each dr As DataRow In dsCards.Tables("tblEBusinessProcessAdditionalSetting").Rows
            lstIRNACards.Add(dr(0).ToString.Trim())
        Next

        ' get the message to be displayed in system settings
        ' system setting id '1043'
        strCredDbtImmediateRefundMessage = "Please set the EE credit/Debit card immediate refund message - System setting 1043"
        If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1043").Length > 0 Then
            Dim drTemp As DataRow = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1043")(0)
            strCredDbtImmediateRefundMessage = IIf(IsDBNull(drTemp("Value")), strCredDbtImmediateRefundMessage, drTemp("Value").ToString)
        End If

        ' system setting id '1044'
        If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1044").Length > 0 Then
            ' The Value is converted to Boolean. If setting 1044 is absent, the flag keeps its
            ' False default.
            bDisplayImmediateRefundMessage = (cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1044")(0)("Value"))
        End If
    End Sub

    Private Sub ShowImmediateRefundNotApplicableMessage()
        ' The notice appears only for card types, when setting 1044 is False, the process id is 14
        ' and at least one code was loaded.
        If inputTypeCategory = DataType.CardType AndAlso _
            bDisplayImmediateRefundMessage = False AndAlso ebusProcessID = EE_EBUSINESS_PROCESS_ID _
            AndAlso lstIRNACards.Count > 0 Then

            ' This is a substring test on each entry, not an equality test. For example, an entry
            ' "VS,MA" matches a selected "MA".
            Dim isEECreditDebitcard As Boolean = lstIRNACards.Any(Function(s) s.Contains(selectedValue))
            If (isEECreditDebitcard = True) Then
                MessageBox.Show(strCredDbtImmediateRefundMessage, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub
End Class
