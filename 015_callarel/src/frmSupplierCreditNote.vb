' A Windows Forms screen for creating, opening, editing, completing and printing supplier credit
' notes against items of supplier returns. Load defines the grid columns, fetches the note and its
' return items into mdsMain with LoadCreditNote, and fetches the supplier list and cached product
' tables into mdsLookups. It then sets eMode, whose setter configures the buttons and calls
' PopulateCreditNote to fill the header and bind the grid. Grid edits keep bSelect,
' CreditedQuantity and CreditedAmount in step and recompute the total. Complete, or Close with
' save, runs ValidateInput, AssignData and UpdateData in that order, and UpdateData compares a
' server timestamp before saving. Option Compare Text makes the = and Select Case string tests on
' column names case-insensitive.
Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports Calritro.View.Common
Public Class frmSupplierCreditNote

#Region "enumerations"

    ''' <summary>
    ''' Form states. Each assignment to eMode sets the buttons and control editability for that
    ''' state.
    ''' </summary>
    Private Enum enumMode As Short
        Start = 0
        Add = 1
        Edit = 2
        View = 3
    End Enum

    ''' <summary>
    ''' How the form was started. Load reads this to decide whether to go straight to Add mode.
    ''' </summary>
    Private Enum enumInitiationType As Short
        Standalone = 0
        ExternalNew = 1
        ExternalOpen = 2
    End Enum

#End Region

#Region "variables"

    ''' <summary>
    ''' Left at Standalone (0) unless the supplier constructor or btnNew sets ExternalNew.
    ''' </summary>
    Private meInitiationType As enumInitiationType

    ' Used to hold on to the state of the form.
    Private meMode As enumMode
    ''' <summary>
    ''' Zero until set. Cancel and the concurrency reset set it to -1, and PopulateCreditNote
    ''' overwrites it from the loaded header row.
    ''' </summary>
    Private miSupplierID As Int32
    ''' <summary>
    ''' A value below 1 means the note is not yet saved. AssignData then creates a new header row,
    ''' and after saving the ID is read back from the first header row returned.
    ''' </summary>
    Private miCreditNoteID As Int32
    ''' <summary>
    ''' Chooses FilterDataView's row filter: 0 shows all return items, 1 shows rows with bSelect=1
    ''' and 2 shows rows with LoadedCreditedQuantity=0. Add mode sets 20, which matches none of
    ''' those cases.
    ''' </summary>
    Private miDisplayMode As Integer
    ''' <summary>
    ''' Backing field for CreditNoteTotal. Setting the property, not this field, also refreshes
    ''' lblTotalValue.
    ''' </summary>
    Private mdecCreditNoteTotal As Decimal
    ''' <summary>
    ''' True once a loaded note has bComplete set. Edit mode uses it to keep Complete disabled, and
    ''' ClearControlValues resets it to False.
    ''' </summary>
    Private bCurrentCompleteState As Boolean

    ' Related to data.
    Private mdsMain, mdsLookups As DataSet
    ''' <summary>
    ''' View over tblSupplierReturnItem that is bound to the grid. It is rebuilt on every
    ''' PopulateCreditNoteDetails call.
    ''' </summary>
    Private dvData As DataView

    ' Related to validation.
    Private bIsSaved As Boolean
    ''' <summary>
    ''' Copied to btnNew in Start mode. The supplier constructor sets it to False, the default
    ''' constructor sets it to True, and Cancel sets it back to True.
    ''' </summary>
    Private bEnableNew As Boolean
    ''' <summary>
    ''' True only while btnComplete_Click runs, and its Finally resets it. AssignData writes it into
    ''' the header's bComplete, so the save on Close stores the note as incomplete.
    ''' </summary>
    Private bComplete As Boolean

    ' Related to concurrency check
    Private tsOriginalTimeStamp() As Byte

#Region "Current Credit Note Total"
    ''' <summary>
    ''' The setter also rewrites lblTotalValue as the currency symbol plus the value in N2 format,
    ''' so 12.5 shows as the symbol followed by "12.50". ValidateInput later parses that label back
    ''' to a number.
    ''' </summary>
    Public Property CreditNoteTotal() As Decimal
        Get
            Return Me.mdecCreditNoteTotal
        End Get
        Set(ByVal value As Decimal)
            Me.mdecCreditNoteTotal = value
            lblTotalValue.Text = cSession.CurrencySymbol & mdecCreditNoteTotal.ToString("N2")
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The setter stores the new state first and then configures the controls. Every state except
    ''' Start calls PopulateCreditNote, so mdsMain and mdsLookups must already be loaded. Exceptions
    ''' are rethrown to whichever handler set the mode.
    ''' </summary>
    Private Property eMode() As enumMode
        Get
            Return meMode
        End Get

        Set(ByVal value As enumMode)
            Try
                ' Set the state of the form.
                meMode = value

                Select Case value
                    Case enumMode.Start
                        ' Start empties every table in mdsMain and accepts the changes, so no
                        ' pending rows remain.
                        Me.mdsMain.Clear()
                        Me.mdsMain.AcceptChanges()

                        Call ClearControls()
                        EnableControls(False)
                        ' A form opened for one supplier, with bEnableNew False, cannot start
                        ' another note until Cancel is pressed.
                        btnNew.Enabled = bEnableNew
                        btnOpen.Enabled = True
                        btnComplete.Enabled = False
                        btnCancel.Enabled = False
                        btnPreview.Enabled = False
                        btnHistory.Enabled = False


                    Case enumMode.Add
                        EnableControls(True)
                        ' PopulateCreditNote finds no header row for a new note, so it only sets
                        ' bIsSaved to False before binding the grid.
                        miDisplayMode = 20
                        Me.PopulateCreditNote()
                        btnNew.Enabled = False
                        btnOpen.Enabled = False
                        ' Complete is offered only when the supplier has return items to credit.
                        If dgvDetails.Rows.Count > 0 Then
                            btnComplete.Enabled = True
                        Else
                            btnComplete.Enabled = False
                        End If
                        btnCancel.Enabled = True
                        btnPreview.Enabled = False
                        btnHistory.Enabled = False

                        ' Set here because PopulateCreditNote writes the status label only when a
                        ' header row exists.
                        lblStatus.Text = mCommon.mstrIncompleteText

                    Case enumMode.Edit
                        ' If the loaded note is complete, PopulateCreditNote calls
                        ' EnableControls(False) after this line, so a completed note still opens
                        ' read-only in Edit mode.
                        EnableControls(True)
                        miDisplayMode = 1
                        Me.PopulateCreditNote()
                        btnNew.Enabled = False
                        btnOpen.Enabled = False
                        ' This repeats PopulateCreditNote's choice for the Complete button, using
                        ' the state that call just recorded.
                        btnComplete.Enabled = Not bCurrentCompleteState
                        btnCancel.Enabled = True
                        btnPreview.Enabled = True
                        btnHistory.Enabled = True

                    Case enumMode.View
                        ' Everything is read-only, but Preview and History stay available because
                        ' a saved note is shown.
                        EnableControls(False)
                        miDisplayMode = 1
                        Me.PopulateCreditNote()
                        btnNew.Enabled = False
                        btnOpen.Enabled = False
                        btnComplete.Enabled = False
                        btnCancel.Enabled = True
                        btnPreview.Enabled = True
                        btnHistory.Enabled = True

                End Select

            Catch ex As Exception
                Throw ex
            End Try
        End Set
    End Property


#End Region

#Region "form events"

    ''' <summary>
    ''' Columns are defined before any data is bound. LoadLookups runs before eMode is set because
    ''' PopulateCreditNote reads the supplier name from mdsLookups. A standalone form loads with IDs
    ''' 0 and then shows Start.
    ''' </summary>
    Private Sub frmSupplierCreditNote_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Call GridInitialize()
            Call GridDraw()

            ' LoadCreditNote has already shown its error, so loading stops here and the form
            ' remains empty.
            If Not Me.LoadCreditNote() Then Return

            Call LoadLookups()

            Select Case meInitiationType
                Case enumInitiationType.ExternalNew
                    eMode = enumMode.Add

                ' This case sets no mode, so the form keeps its designer state.
                Case enumInitiationType.ExternalOpen
                Case Else
                    eMode = enumMode.Start
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "menu commands"

    ''' <summary>
    ''' On success the note is reloaded from the server and shown in Edit mode. PopulateCreditNote
    ''' then sees bComplete set and makes the form read-only. A failed validation or save leaves the
    ''' edits on screen.
    ''' </summary>
    Private Sub btnComplete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComplete.Click
        Try
            ' Read by AssignData so that the header is saved with bComplete = 1.
            bComplete = True

            If Me.ValidateInput Then
                Me.AssignData()

                If Me.UpdateData() Then
                    Call mCommon.MsgBox("Successfully updated.", MsgBoxStyle.Information, "salestar connect")

                    ' For a new note, UpdateData has already replaced mdsMain with the saved data,
                    ' so the first header row now carries the new ID.
                    If miCreditNoteID < 1 Then
                        miCreditNoteID = CType(Me.mdsMain.Tables("tblSupplierCreditNote").Rows(0)("SupplierCreditNoteID"), Int32)
                    End If
                    'reload main table
                    Me.LoadCreditNote()
                    ' eMode = Edit populates the form again, so the note is bound twice. The
                    ' second pass is the one that sets the final button states.
                    Me.PopulateCreditNote()
                    eMode = enumMode.Edit
                    Me.bIsSaved = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            bComplete = False
        End Try

    End Sub

    ''' <summary>
    ''' The search dialog returns a positive pCreditNoteID only when a note was chosen. Closing it
    ''' without a choice leaves the current note untouched.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Try
            Dim oFind As New frmSupplierCreditNoteSearch
            oFind.SalestarOwner = Me
            oFind.StartPosition = FormStartPosition.CenterParent
            oFind.ShowDialog()

            If oFind.pCreditNoteID > 0 Then
                miCreditNoteID = oFind.pCreditNoteID
                miSupplierID = oFind.pSupplierID

                LoadCreditNote()
                LoadLookups()
                ' Lookups are reloaded before the mode change because Edit mode calls
                ' PopulateCreditNote, which needs the supplier table.
                eMode = enumMode.Edit
            End If
            oFind.Dispose()


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Resets to an empty form. bIsSaved is set to True so that Close does not ask to save the
    ''' discarded note, and New is re-enabled even when the form was opened for a given supplier.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            bEnableNew = True
            miSupplierID = -1
            miCreditNoteID = -1
            eMode = enumMode.Start
            bIsSaved = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Checked shows only ticked rows (mode 1) and unchecked shows every return item (mode 0). The
    ''' grid is rebuilt from a new view either way.
    ''' </summary>
    Private Sub chkShowSelectedOnly_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkShowSelectedOnly.CheckedChanged
        Try

            If chkShowSelectedOnly.Checked Then
                miDisplayMode = 1
            Else
                miDisplayMode = 0
            End If

            PopulateCreditNoteDetails()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A credited amount cannot be entered until the row has a credited quantity above zero. The
    ''' row is taken from the CurrencyManager's current item, which is the row being edited because
    ''' the grid selects whole rows.
    ''' </summary>
    Private Sub dgvDetails_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles dgvDetails.CellBeginEdit
        Try
            Dim cm As CurrencyManager
            Dim drv As DataRowView

            cm = CType(Me.BindingContext(Me.dgvDetails.DataSource), CurrencyManager)
            drv = CType(cm.Current, DataRowView)

            Select Case Me.dgvDetails.Columns(e.ColumnIndex).Name
                Case "CreditedAmount"
                    If drv("CreditedQuantity") <= 0 Then
                        e.Cancel = True
                    Else
                        ' -- can edit the amount.
                    End If
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A rejected value sets e.Cancel, which keeps the focus in the cell until it is corrected. Row
    ''' ErrorText is cleared only when a value passes.
    ''' </summary>
    Private Sub dgvDetails_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs) Handles dgvDetails.CellValidating
        Dim ivalue As Integer
        Dim decCreditedAmount As Decimal
        Try
            Select Case Me.dgvDetails.Columns(e.ColumnIndex).Name
                Case "CreditedQuantity"
                    Dim iExpectedQuantity As Integer
                    ' This accepts only whole numbers, so "2.5" or an empty cell counts as a
                    ' format error.
                    If Integer.TryParse(e.FormattedValue.ToString(), ivalue) Then ' Is in correct format.
                        If ivalue < 0 Then
                            Me.dgvDetails.Rows(e.RowIndex).ErrorText = Me.dgvDetails.Columns(e.ColumnIndex).HeaderText & " not in correct format."
                            e.Cancel = True
                            Return
                        Else

                            Me.dgvDetails.Rows(e.RowIndex).ErrorText = ""

                            Dim cm As CurrencyManager = CType(Me.BindingContext(Me.dgvDetails.DataSource), CurrencyManager)
                            Dim drv As DataRowView = CType(cm.Current, DataRowView)

                            iExpectedQuantity = CType(drv("ExpectedQuantity"), Integer)
                            Dim iEnteredValue As Integer = Convert.ToInt32(e.FormattedValue)

                            ' For example, ExpectedQuantity 5 and an entry of 6 shows the message
                            ' and rejects the edit, while 5 or less is accepted.
                            If iEnteredValue > iExpectedQuantity Then
                                MessageBox.Show("Credited quantity cannot exceed the expected quantity", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                e.Cancel = True
                                Return
                            End If
                        End If
                    Else
                        Me.dgvDetails.Rows(e.RowIndex).ErrorText = Me.dgvDetails.Columns(e.ColumnIndex).HeaderText & " not in correct format."
                        e.Cancel = True
                        Return
                    End If

                Case "CreditedAmount"

                    ' When the text starts with the currency symbol, its first character is
                    ' removed before parsing, so "$12.50" parses as 12.50. An empty cell fails the
                    ' length test and is rejected.
                    If e.FormattedValue.ToString().Length > 0 AndAlso Decimal.TryParse(IIf(e.FormattedValue.ToString().StartsWith(cSession.CurrencySymbol), e.FormattedValue.ToString().Remove(0, 1), e.FormattedValue.ToString()), decCreditedAmount) Then
                        If decCreditedAmount < 0 Then
                            Me.dgvDetails.Rows(e.RowIndex).ErrorText = Me.dgvDetails.Columns(e.ColumnIndex).HeaderText & " not in correct format."
                            e.Cancel = True
                        Else
                            Me.dgvDetails.Rows(e.RowIndex).ErrorText = ""
                        End If
                    Else
                        Me.dgvDetails.Rows(e.RowIndex).ErrorText = Me.dgvDetails.Columns(e.ColumnIndex).HeaderText & " not in correct format."
                        e.Cancel = True
                    End If

            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the tick, quantity and amount of a row consistent, then recomputes the note total.
    ''' RowIndex and ColumnIndex of -1 belong to headers and are ignored.
    ''' </summary>
    Private Sub dgvDetails_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvDetails.CellValueChanged
        Dim bSelect As Boolean
        Dim bTrackable As Boolean

        Try
            If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then

                Dim cm As CurrencyManager = CType(Me.BindingContext(Me.dgvDetails.DataSource), CurrencyManager)
                Dim drv As DataRowView = CType(cm.Current, DataRowView)

                ' A DBNull tick is treated as unticked.
                bSelect = IIf(IsDBNull(drv("bSelect")), False, drv("bSelect"))
                bTrackable = Convert.ToBoolean(drv("bTrackable"))

                Select Case Me.dgvDetails.Columns(e.ColumnIndex).Name
                    Case "bSelect"
                        ' Ticking a row with ExpectedQuantity 3 and ExpectedAmount 30.00 credits 3
                        ' and 30.00. Unticking it sets both to 0.
                        If bSelect Then
                            drv("CreditedQuantity") = drv("ExpectedQuantity")
                            drv("CreditedAmount") = drv("ExpectedAmount")
                        Else
                            drv("CreditedQuantity") = 0
                            drv("CreditedAmount") = 0
                        End If
                        Me.CalculateTotal()

                    Case "CreditedQuantity"
                        ' Any quantity above 0 ticks the row. A quantity of 0 unticks it and
                        ' zeroes its amount, so CalculateTotal does not count it.
                        If drv("CreditedQuantity") > 0 Then
                            drv("bSelect") = 1
                        Else
                            drv("bSelect") = 0
                            drv("CreditedAmount") = 0
                        End If
                        Me.CalculateTotal()

                    Case "CreditedAmount"
                        Me.CalculateTotal()
                End Select
                ' Repaints so that the values written through the DataRowView appear at once.
                dgvDetails.Refresh()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A checkbox cell stays dirty until the cell is left. Committing as soon as it changes makes
    ''' CellValueChanged run on the click itself.
    ''' </summary>
    Private Sub dgvDetails_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dgvDetails.CurrentCellDirtyStateChanged
        Try
            If dgvDetails.Columns(dgvDetails.CurrentCell.ColumnIndex).Name = "bSelect" Then dgvDetails.CommitEdit(DataGridViewDataErrorContexts.Commit)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Unsaved changes prompt Yes/No/Cancel. Yes saves the note as incomplete because bComplete is
    ''' False here, and the form closes only if validation and the save both succeed. No closes
    ''' without saving, and Cancel keeps the form open.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            If Not bIsSaved Then
                Select Case MessageBox.Show("Do you want to save the changes?", "salestar connect", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case Windows.Forms.DialogResult.Yes
                        If Me.ValidateInput Then
                            Me.AssignData()

                            If Me.UpdateData() Then
                                Call mCommon.MsgBox("Successfully updated.", MsgBoxStyle.Information, "salestar connect")

                                If miCreditNoteID < 1 Then
                                    miCreditNoteID = CType(Me.mdsMain.Tables("tblSupplierCreditNote").Rows(0)("SupplierCreditNoteID"), Int32)
                                End If

                                'reload main table
                                Me.LoadCreditNote()
                                Me.PopulateCreditNote()
                                eMode = enumMode.Edit

                                Me.Close()
                            End If
                        End If

                    Case Windows.Forms.DialogResult.No
                        Me.Close()

                    Case Windows.Forms.DialogResult.Cancel
                        Return
                End Select
            Else
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Only a saved note has an ID above 0 that the print query can use.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Try
            If miCreditNoteID > 0 Then
                Me.LoadReport()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' After a supplier is chosen, an empty note for that supplier is loaded and Add mode is
    ''' entered. Lookups are not reloaded, so the supplier table loaded by Load is used.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            Dim oFind As New frmSupplierCreditNoteSupplierSearch
            oFind.SalestarOwner = Me
            oFind.StartPosition = FormStartPosition.CenterParent
            oFind.ShowDialog()

            If oFind.SupplierID > 0 Then
                meInitiationType = enumInitiationType.ExternalNew
                miCreditNoteID = -1
                miSupplierID = oFind.SupplierID

                ' On a load failure the dialog is disposed here because Return skips the Dispose
                ' call below.
                If Not LoadCreditNote() Then oFind.Dispose() : Return

                eMode = enumMode.Add

            End If
            oFind.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Handling DataError, even with an empty body, stops the grid from showing its default error
    ''' dialog for a bad cell value.
    ''' </summary>
    Private Sub dgvDetails_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles dgvDetails.DataError
        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The grid reuses one editing TextBox across cells, so both key filters are removed before one
    ''' is attached. Otherwise handlers would pile up from cell to cell. The cell format picks the
    ''' filter: columns with no format get 50 characters, the currency format gets 8 characters with
    ''' the currency filter, and "#0" gets 8 with the integer filter.
    ''' </summary>
    Private Sub dgvDetails_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles dgvDetails.EditingControlShowing

        Try
            If TypeOf e.Control Is TextBox Then
                RemoveHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress_Currency
                RemoveHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress_Integer
                If e.CellStyle.Format.Length = 0 Then
                    DirectCast(e.Control, TextBox).MaxLength = 50
                ElseIf String.Compare(e.CellStyle.Format, cSession.CurrencySymbol & "##0.#0") = 0 Then
                    DirectCast(e.Control, TextBox).MaxLength = 8
                    AddHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress_Currency
                ElseIf String.Compare(e.CellStyle.Format, "#0") = 0 Then
                    DirectCast(e.Control, TextBox).MaxLength = 8
                    AddHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress_Integer
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Allows digits, backspace, and a '.' only while the text has no '.' yet. "12" splits into one
    ''' part, so '.' is allowed, while "12.5" splits into two, so a second '.' is blocked. Every
    ''' other key is swallowed.
    ''' </summary>
    Private Sub textBox_KeyPress_Currency(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        e.Handled = (Char.IsDigit(e.KeyChar) Or (e.KeyChar = "."c And DirectCast(sender, TextBox).Text.Split(".".ToCharArray).Length < 2) Or Asc(e.KeyChar) = Keys.Back) = False
    End Sub

    ''' <summary>
    ''' Only digits and backspace get through, so neither a minus sign nor a decimal point can be
    ''' typed.
    ''' </summary>
    Private Sub textBox_KeyPress_Integer(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        e.Handled = (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = Keys.Back) = False
    End Sub
#End Region

#Region "constructors"

    ''' <summary>
    ''' A supplier ID above 0 makes Load open a new note for that supplier in Add mode. An ID of 0
    ''' or below leaves the form Standalone. In both cases New stays disabled.
    ''' </summary>
    Public Sub New(ByVal iSupplierID As Int32)
        bCurrentCompleteState = False
        Call InitializeComponent()
        bEnableNew = False

        If iSupplierID > 0 Then
            meInitiationType = enumInitiationType.ExternalNew
            miCreditNoteID = -1
            miSupplierID = iSupplierID
        End If
    End Sub

    ''' <summary>
    ''' A standalone form opens in Start mode with New enabled.
    ''' </summary>
    Public Sub New()
        bCurrentCompleteState = False
        Call InitializeComponent()
        bEnableNew = True
    End Sub

#End Region

#Region "private functions"

    ''' <summary>
    ''' Replaces mdsMain with the note (or an empty note when the ID is -1) and the supplier's
    ''' return items. It also records the server timestamp that UpdateData later compares against.
    ''' It returns False only after showing the error.
    ''' </summary>
    Private Function LoadCreditNote() As Boolean
        Try
            mdsMain = oWS.SupplierCreditNoteSelect(miCreditNoteID, miSupplierID, cSession.LogedInSiteID, cSession.DealerCode)
            'obtain time stamp upon load
            tsOriginalTimeStamp = Common.oWS.ConcurrencyCheckGetLastUpdate(26, miCreditNoteID, cSession.DealerCode)
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Sub GridInitialize()
        Try
            Call mCommon.GridStyling(Me.dgvDetails)
            ' Only the columns from GridDraw appear. The handlers find columns by the names passed
            ' as the second argument there.
            dgvDetails.AutoGenerateColumns = False
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            dgvDetails.AllowUserToOrderColumns = False
            dgvDetails.AllowUserToResizeColumns = True
            dgvDetails.AllowUserToResizeRows = False
            dgvDetails.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgvDetails.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgvDetails.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            dgvDetails.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            dgvDetails.RowHeadersWidth = 22
            dgvDetails.MultiSelect = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDetails.RowHeadersVisible = False
            dgvDetails.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
            ' This second assignment wins, so row headers end up visible.
            dgvDetails.RowHeadersVisible = True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Clears and re-adds all eleven columns. PopulateCreditNoteDetails calls it on every rebind.
    ''' The "#0" and currency formats given here are what EditingControlShowing matches to attach
    ''' the key filters.
    ''' </summary>
    Private Sub GridDraw()
        Try
            With dgvDetails.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("", "bSelect", 40, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Despatch Reference", "DespatchRef", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Supplier Return Reference", "SRNRef", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Product Code", "ProductCode", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Supplier Product Code", "SupplierProductCode", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Description", "Description", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Trackable Details", "TrackableDetails", 350, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Expected Quantity", "ExpectedQuantity", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Credited Quantity", "CreditedQuantity", 75, DataGridViewContentAlignment.MiddleRight, False, mCommon.GridColumnType.TextColumn, "#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Expected Amount", "ExpectedAmount", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Credited Amount", "CreditedAmount", 80, DataGridViewContentAlignment.MiddleRight, False, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new lookup set each time. The supplier list is fetched with -1 as its first
    ''' argument, and the product, barcode, trackable and product class tables are merged from the
    ''' session cache. PopulateCreditNote reads supplier names from tblSupplier.
    ''' </summary>
    Private Sub LoadLookups()
        Try
            mdsLookups = New DataSet()
            mdsLookups.Merge(oWS.SupplierList(-1, cSession.DealerCode))
            mdsLookups.Merge(cSession.dsCache.Tables("tblProduct"))
            mdsLookups.Merge(cSession.dsCache.Tables("tblProductBarcode"))
            mdsLookups.Merge(cSession.dsCache.Tables("tblTrackableItem"))
            mdsLookups.Merge(cSession.dsCache.Tables("tblProductClassTracking"))
            mdsLookups.Merge(cSession.dsCache.Tables("tblProductClass"))

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the header, detail and footer panels in turn.
    ''' </summary>
    Private Sub ClearControls()
        Try
            Me.ClearControlValues(pnlHeaderMain)
            Me.ClearControlValues(pnlDetail)
            Me.ClearControlValues(pnlFooterMain)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Walks child controls recursively through panels, group boxes and tab pages. Types are
    ''' matched exactly, so subclasses other than CurrencyTextBox are skipped, and unnamed controls
    ''' are left alone. A Label is cleared only when its Tag is "clear", and lblTotalValue is reset
    ''' to the symbol plus "0.00".
    ''' </summary>
    Private Sub ClearControlValues(ByRef OwnerCTRL As Control)
        Try
            For Each cCTRL As Control In OwnerCTRL.Controls()
                If cCTRL.GetType() Is GetType(TextBox) Or cCTRL.GetType() Is GetType(CurrencyTextBox) Then
                    Select Case cCTRL.Name

                        Case ""
                        Case Else
                            cCTRL.Text = ""
                            cCTRL.Tag = Nothing
                    End Select
                ElseIf cCTRL.GetType() Is GetType(ComboBox) Then
                    Select Case cCTRL.Name

                        Case ""
                        Case Else
                            CType(cCTRL, ComboBox).SelectedIndex = -1
                    End Select
                ElseIf cCTRL.GetType() Is GetType(DateTimePicker) Then
                    Select Case cCTRL.Name

                        Case ""
                        Case Else
                            CType(cCTRL, DateTimePicker).Value = Now
                    End Select
                ElseIf cCTRL.GetType() Is GetType(CheckedListBox) Then
                    For iCtr As Integer = 0 To CType(cCTRL, CheckedListBox).Items.Count - 1
                        CType(cCTRL, CheckedListBox).SetItemChecked(iCtr, False)
                    Next
                ElseIf cCTRL.GetType() Is GetType(CheckBox) Then
                    CType(cCTRL, CheckBox).Checked = False
                    ' Status checkboxes inside pnlStatusDisplay keep their reset check state in
                    ' Tag and are drawn in the not-completed colour.
                    If String.Equals(CType(cCTRL, CheckBox).Parent.Name, "pnlStatusDisplay") Then
                        CType(cCTRL, CheckBox).Tag = CType(cCTRL, CheckBox).CheckState
                        CType(cCTRL, CheckBox).ForeColor = mCommon.NOTCOMPLETEDCOLOR
                    End If
                ElseIf cCTRL.GetType() Is GetType(Label) Then
                    If Object.Equals(CType(cCTRL, Label).Tag, "clear") Then
                        CType(cCTRL, Label).Text = ""
                    ElseIf cCTRL.Name = "lblTotalValue" Then
                        cCTRL.Text = cSession.CurrencySymbol & "0.00"
                    End If

                ElseIf cCTRL.GetType() Is GetType(Panel) Or cCTRL.GetType() Is GetType(GroupBox) Or cCTRL.GetType() Is GetType(TabPage) Then
                    ClearControlValues(cCTRL)
                End If
            Next
            ' This runs at every level of the recursion, so each call leaves the complete flag
            ' False.
            bCurrentCompleteState = False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same enabled state to the header, detail and footer panels.
    ''' </summary>
    Private Sub EnableControls(ByVal bValue As Boolean)
        Try
            EnableControls(pnlHeaderMain, bValue)
            EnableControls(pnlDetail, bValue)
            EnableControls(pnlFooterMain, bValue)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Unlike ClearControlValues, TypeOf also matches subclasses. Text boxes and the grid become
    ''' read-only rather than disabled. A GroupBox is disabled as a whole, while panels and tab
    ''' pages are recursed into.
    ''' </summary>
    Private Sub EnableControls(ByRef OwnerCTRL As Control, ByVal bValue As Boolean)
        For Each cCTRL As Control In OwnerCTRL.Controls()
            If TypeOf (cCTRL) Is TextBox Then
                Select Case cCTRL.Name

                    Case ""
                    Case Else
                        CType(cCTRL, TextBox).ReadOnly = Not bValue
                End Select
            ElseIf TypeOf (cCTRL) Is ComboBox Then
                Select Case cCTRL.Name

                    Case ""
                    Case Else
                        CType(cCTRL, ComboBox).Enabled = bValue
                End Select
            ElseIf TypeOf (cCTRL) Is DateTimePicker Then
                Select Case cCTRL.Name

                    Case ""
                    Case Else
                        CType(cCTRL, DateTimePicker).Enabled = bValue
                End Select
            ElseIf TypeOf (cCTRL) Is CheckedListBox Then
                CType(cCTRL, CheckedListBox).Enabled = bValue
            ElseIf TypeOf (cCTRL) Is DataGridView Then
                CType(cCTRL, DataGridView).ReadOnly = Not bValue
            ElseIf TypeOf (cCTRL) Is CheckBox Then
                Select Case cCTRL.Name

                    Case ""
                    Case Else
                        CType(cCTRL, CheckBox).Enabled = bValue
                End Select
            ElseIf TypeOf (cCTRL) Is Button Then
                CType(cCTRL, Button).Enabled = bValue
            ElseIf TypeOf (cCTRL) Is GroupBox Then
                CType(cCTRL, GroupBox).Enabled = bValue
            ElseIf TypeOf (cCTRL) Is Panel Or TypeOf (cCTRL) Is TabPage Then
                Me.EnableControls(cCTRL, bValue)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills the header from the first row of tblSupplierCreditNote when one exists, then shows the
    ''' supplier name and binds the item grid. A complete note is made read-only and marked saved
    ''' because there is nothing to save. An incomplete or absent header marks the form unsaved, so
    ''' Close will prompt.
    ''' </summary>
    Private Sub PopulateCreditNote()
        Dim dr As DataRow
        Try
            If mdsMain.Tables("tblSupplierCreditNote").Rows.Count > 0 Then
                dr = mdsMain.Tables("tblSupplierCreditNote").Rows(0)

                Me.txtReference.Text = CType(dr("Reference"), String)
                miSupplierID = CType(dr("SupplierID"), Int32)
                CreditNoteTotal = CType(dr("TotalValue"), Decimal)

                ' A DBNull bComplete counts as incomplete.
                Dim bCurrentComplete As Boolean = Convert.ToBoolean(IIf(IsDBNull(dr("bComplete")), 0, dr("bComplete")))
                If bCurrentComplete Then
                    EnableControls(False)
                    btnComplete.Enabled = False
                    lblStatus.Text = mCommon.mstrCompleteText
                    bCurrentCompleteState = True
                    bIsSaved = True
                Else
                    btnComplete.Enabled = True
                    lblStatus.Text = mCommon.mstrIncompleteText
                    bCurrentCompleteState = False
                    bIsSaved = False
                End If
            Else
                bIsSaved = False
            End If

            ' Uses the header's supplier when one was loaded, otherwise the ID passed to
            ' LoadCreditNote, giving a filter such as "SupplierID=42". An unknown supplier makes
            ' the indexer throw, and the catch below shows that error.
            Me.lblSupplier.Text = mdsLookups.Tables("tblSupplier").Select("SupplierID=" & miSupplierID)(0)("Name")

            PopulateCreditNoteDetails()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Unbinds the grid, redraws its columns, builds a fresh filtered view and rebinds it. The rows
    ''' are sorted by product code in ascending order and the editable cells are coloured.
    ''' </summary>
    Private Sub PopulateCreditNoteDetails()

        Try
            dgvDetails.DataSource = Nothing
            Call GridDraw()

            FilterDataView()
            dgvDetails.DataSource = dvData
            dgvDetails.Sort(dgvDetails.Columns("ProductCode"), ComponentModel.ListSortDirection.Ascending)
            mCommon.GridStylingSetEditableColor(Me.dgvDetails)
            ' If the box was unchecked, this raises CheckedChanged, which sets mode 1 again and
            ' repeats this method once.
            If miDisplayMode = 1 Then chkShowSelectedOnly.Checked = True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Builds dvData over the current rows of tblSupplierReturnItem. For example, mode 1 gives the
    ''' filter "bSelect=1". A mode with no matching case, such as Add's 20, leaves the filter
    ''' unassigned, and the view then shows every row.
    ''' </summary>
    Private Sub FilterDataView()
        Dim sFilter As String

        Try

            Select Case miDisplayMode
                Case 0
                    sFilter = ""
                Case 1 ' selected only
                    sFilter = "bSelect=" & 1
                Case 2 '
                    sFilter = "LoadedCreditedQuantity=" & 0
            End Select

            dvData = New DataView(mdsMain.Tables("tblSupplierReturnItem"), sFilter, "", DataViewRowState.CurrentRows)


        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in order and the first failure shows its message and returns False: a non-blank
    ''' reference, at least one return item, at least one ticked item, a reference the server does
    ''' not report as existing, and a total label that parses and passes DBLengthRestrictionPass.
    ''' </summary>
    Private Function ValidateInput() As Boolean
        Dim dsReference As DataSet
        Dim dr As DataRow()
        Dim sMessage As String

        Try
            sMessage = "Please select at least one item"

            If txtReference.Text.Trim = "" Then
                MessageBox.Show("Please enter credit note reference", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If mdsMain.Tables("tblSupplierReturnItem").Rows.Count = 0 Then
                MessageBox.Show(sMessage, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            'check if select returns exists
            dr = mdsMain.Tables("tblSupplierReturnItem").Select("bSelect=1")
            If dr.Length <= 0 Then
                MessageBox.Show(sMessage, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' Any row returned by the server is treated as a duplicate reference.
            dsReference = oWS.SupplierCreditNoteReferenceValidation(txtReference.Text.Trim, miCreditNoteID, cSession.DealerCode)

            If Not dsReference Is Nothing Then
                If dsReference.Tables(0).Rows.Count > 0 Then
                    mCommon.MsgBox("Reference : " & txtReference.Text.Trim & " already exists.", MsgBoxStyle.Information, "salestar connect")
                    txtReference.Focus()
                    Return False
                End If
            End If

            If lblTotalValue.Text.Length > 0 Then
                Dim decTotalValue As Decimal

                ' The currency symbol is stripped before parsing, so a label of "$1,234.50" parses
                ' as 1234.50, since the default number style accepts group separators.
                If Decimal.TryParse(lblTotalValue.Text.Replace(cSession.CurrencySymbol, ""), decTotalValue) = False Then
                    mCommon.MsgBox("This total value is not supported by the system.", MsgBoxStyle.Exclamation, "salestar connect")
                    Return False
                End If

                If Not mCommon.DBLengthRestrictionPass(decTotalValue, True) Then Return False

            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies the form into mdsMain's header and detail tables, leaving the saving to UpdateData. A
    ''' detail row is added for a ticked item with no detail ID and updated for a ticked item that
    ''' has one. It is deleted when that item has been unticked, and an unticked item with no detail
    ''' ID is ignored.
    ''' </summary>
    Private Sub AssignData()
        Dim bSelect As Boolean
        Try
            Dim drParent As DataRow
            ' A new header row is created only for an unsaved note whose header table is empty.
            ' Otherwise the existing first row is updated, which keeps its SupplierID and
            ' CreatedEmployeeID.
            If miCreditNoteID < 1 AndAlso mdsMain.Tables("tblSupplierCreditNote").Rows.Count < 1 Then

                drParent = mdsMain.Tables("tblSupplierCreditNote").NewRow
                drParent("Reference") = txtReference.Text.Trim
                drParent("SupplierID") = miSupplierID
                drParent("TotalValue") = CreditNoteTotal
                drParent("CreatedEmployeeID") = cSession.LogedInEmployeeID

                If bComplete Then
                    drParent("bComplete") = 1
                Else
                    drParent("bComplete") = 0
                End If

                mdsMain.Tables("tblSupplierCreditNote").Rows.Add(drParent)
            Else
                drParent = mdsMain.Tables("tblSupplierCreditNote").Rows(0)
                drParent("Reference") = txtReference.Text.Trim
                drParent("TotalValue") = CreditNoteTotal

                If bComplete Then
                    drParent("bComplete") = 1
                Else
                    drParent("bComplete") = 0
                End If

                drParent("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            End If

            If IsNothing(mdsMain.Tables("tblSupplierReturnItem")) Then Exit Sub
            If mdsMain.Tables("tblSupplierReturnItem").Rows.Count <= 0 Then Exit Sub

            For Each dr As DataRow In mdsMain.Tables("tblSupplierReturnItem").Rows
                ' Object value to Boolean.
                bSelect = IIf(IsDBNull(dr("bSelect")), False, dr("bSelect"))

                If IsDBNull(dr("SupplierCreditNoteDetailID")) Then ' new credit note detail
                    If bSelect Then
                        Dim drChild As DataRow = mdsMain.Tables("tblSupplierCreditNoteDetail").NewRow
                        ' For a new note this is -1. The link to the real header ID is left to the
                        ' save.
                        drChild("SupplierCreditNoteID") = miCreditNoteID
                        drChild("SupplierReturnItemID") = dr("SupplierReturnItemID")
                        drChild("DespatchDetailID") = dr("DespatchDetailID")
                        drChild("CreditedAmount") = dr("CreditedAmount")
                        drChild("CreditedQuantity") = dr("CreditedQuantity")
                        drChild("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        mdsMain.Tables("tblSupplierCreditNoteDetail").Rows.Add(drChild)
                    End If

                Else    ' update existing credit note detail

                    ' Rows.Find needs a primary key on tblSupplierCreditNoteDetail. The key comes
                    ' from the loaded data.
                    Dim drChild As DataRow = mdsMain.Tables("tblSupplierCreditNoteDetail").Rows.Find(dr("SupplierCreditNoteDetailID"))
                    If bSelect Then
                        drChild.BeginEdit()
                        drChild("CreditedAmount") = dr("CreditedAmount")
                        drChild("CreditedQuantity") = dr("CreditedQuantity")
                        drChild("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        drChild.EndEdit()
                    Else
                        ' Delete marks the row as Deleted rather than removing it, so the copied
                        ' table sent to the save still carries the deletion.
                        drChild.Delete()
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the server timestamp, sends copies of the header and detail tables, stamps the note
    ''' as updated, then replaces mdsMain with the saved data and re-reads the timestamp. It returns
    ''' False only when the timestamp check fails, and other exceptions go to the caller's handler.
    ''' </summary>
    Private Function UpdateData() As Boolean
        Dim dsData As DataSet
        Dim dsUpdate As New DataSet
        UpdateData = False

        Try
            ' obtain latest time stamp and compare with original timestamp at form load
            If tsOriginalTimeStamp.Length > 0 Then
                Dim tsNew() As Byte
                Dim ictr As Integer = 0

                ' Compared byte by byte, across the length of the newly read timestamp, with the
                ' one read at load.
                tsNew = Common.oWS.ConcurrencyCheckGetLastUpdate(26, miCreditNoteID, cSession.DealerCode)

                For ictr = 0 To tsNew.Length - 1
                    If Not tsNew(ictr) = tsOriginalTimeStamp(ictr) Then
                        ' On a mismatch the local edits are discarded: the form is cleared, the
                        ' same note is reloaded from the server and shown in Edit mode. False is
                        ' then returned, so the caller skips its success message.
                        mCommon.MsgBox(mCommon.GetResourceString("ConcurrencyErr_Msg"), MsgBoxStyle.Information, "salestar connect")
                        Dim tempID As Integer = miCreditNoteID
                        miSupplierID = -1
                        miCreditNoteID = -1
                        eMode = enumMode.Start
                        bIsSaved = True
                        miCreditNoteID = tempID
                        LoadCreditNote()
                        PopulateCreditNote()
                        eMode = enumMode.Edit
                        Return False
                    End If
                Next

            End If
            ' Make all data relationships.
            dsUpdate.Merge(mdsMain.Tables("tblSupplierCreditNote").Copy)
            ' Only these two tables go to the server. The return items serve only for editing, and
            ' their changes reach the save through AssignData.
            dsUpdate.Merge(mdsMain.Tables("tblSupplierCreditNoteDetail").Copy)

            ' The returned DataSet becomes the new mdsMain below, so any new header ID is read
            ' from it afterwards.
            dsData = oWS.SupplierCreditNoteSave(dsUpdate, cSession.DealerCode)
            ' Marks the note as changed once saved, so any other session still holding the
            ' earlier timestamp fails its own comparison.
            If tsOriginalTimeStamp.Length > 0 Then oWS.ConcurrencyCheckUpdateLastUpdate(26, miCreditNoteID, "Reference", cSession.DealerCode)
            ' The grid is unbound before mdsMain is replaced, so it no longer points at rows of
            ' the discarded DataSet.
            dgvDetails.DataSource = Nothing
            Me.mdsMain = dsData.Copy()

            'obtain time stamp for newly added credit note
            tsOriginalTimeStamp = Common.oWS.ConcurrencyCheckGetLastUpdate(26, miCreditNoteID, cSession.DealerCode)

            ' A new note's timestamp is read with miCreditNoteID still below 1, because the caller
            ' assigns the new ID only after this returns.
            Return True

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Sums CreditedAmount over every return item, including rows hidden by the filter. Unticked
    ''' rows hold 0, so 10.00, 0 and 5.25 give 15.25. An empty or missing table returns early and
    ''' leaves the shown total unchanged.
    ''' </summary>
    Private Sub CalculateTotal()
        Dim decTotal As Decimal
        Try
            If IsNothing(mdsMain.Tables("tblSupplierReturnItem")) Then Exit Sub
            If mdsMain.Tables("tblSupplierReturnItem").Rows.Count <= 0 Then Exit Sub

            decTotal = 0

            For Each dr As DataRow In mdsMain.Tables("tblSupplierReturnItem").Rows
                decTotal += dr("CreditedAmount")
            Next

            ' Set through the property so that the label ValidateInput parses is refreshed too.
            Me.CreditNoteTotal = decTotal
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the saved note as a Crystal Reports document in a modal viewer. Five parameters carry
    ''' the company name, address and registration, the application version and the currency symbol.
    ''' The report data is the first table of the print query, and the viewer and report are
    ''' disposed after the dialog closes.
    ''' </summary>
    Private Sub LoadReport()
        Try
            Dim frmViewer As New frmReportViewer
            Dim rpt As New Salestar.Reports.rptSupplierCreditNote
            Dim ds As DataSet
            Dim sCompanyName As String
            Dim sCompanyAddress As String
            Dim sRegistration As String

            ' On any failure these remain Nothing and the report is still shown.
            GetComapnyDetails(sCompanyName, sCompanyAddress, sRegistration)

            Dim parameterFields(5) As CrystalDecisions.Shared.ParameterField
            Dim parameterDiscreteValue(5) As CrystalDecisions.Shared.ParameterDiscreteValue
            Dim parameterFieldsCollection As New CrystalDecisions.Shared.ParameterFields

            parameterFields(0) = New CrystalDecisions.Shared.ParameterField
            parameterDiscreteValue(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
            parameterFields(1) = New CrystalDecisions.Shared.ParameterField
            parameterDiscreteValue(1) = New CrystalDecisions.Shared.ParameterDiscreteValue
            parameterFields(2) = New CrystalDecisions.Shared.ParameterField
            parameterDiscreteValue(2) = New CrystalDecisions.Shared.ParameterDiscreteValue
            parameterFields(3) = New CrystalDecisions.Shared.ParameterField
            parameterDiscreteValue(3) = New CrystalDecisions.Shared.ParameterDiscreteValue
            parameterFields(4) = New CrystalDecisions.Shared.ParameterField
            parameterDiscreteValue(4) = New CrystalDecisions.Shared.ParameterDiscreteValue

            parameterFields(0).ParameterFieldName = "CompanyName"
            parameterDiscreteValue(0).Value = sCompanyName
            parameterFields(0).CurrentValues.Add(parameterDiscreteValue(0))

            parameterFields(1).ParameterFieldName = "CompanyAddress"
            parameterDiscreteValue(1).Value = sCompanyAddress
            parameterFields(1).CurrentValues.Add(parameterDiscreteValue(1))

            parameterFields(2).ParameterFieldName = "CompanyRegistration"
            parameterDiscreteValue(2).Value = sRegistration
            parameterFields(2).CurrentValues.Add(parameterDiscreteValue(2))

            parameterFields(3).ParameterFieldName = "Version"
            ' The version parameter is the fixed product label followed by
            ' Application.ProductVersion.
            parameterDiscreteValue(3).Value = "salestar connect " & System.Windows.Forms.Application.ProductVersion.ToString()
            parameterFields(3).CurrentValues.Add(parameterDiscreteValue(3))

            parameterFields(4).ParameterFieldName = "Currency"
            parameterDiscreteValue(4).Value = cSession.CurrencySymbol
            parameterFields(4).CurrentValues.Add(parameterDiscreteValue(4))

            parameterFieldsCollection.Add(parameterFields(0))
            parameterFieldsCollection.Add(parameterFields(1))
            parameterFieldsCollection.Add(parameterFields(2))
            parameterFieldsCollection.Add(parameterFields(3))
            parameterFieldsCollection.Add(parameterFields(4))

            frmViewer.crvReport.ParameterFieldInfo = parameterFieldsCollection

            ds = GetRptDS()
            ' Only the first table of the print DataSet is bound to the report.
            rpt.SetDataSource(ds.Tables(0))

            frmViewer.crvReport.ReportSource = rpt
            frmViewer.ShowDialog()
            frmViewer.Dispose()
            rpt.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the first row of the company list and maps DBNull fields to "". With no rows all three
    ''' are set to "". If the call throws, the ByRef arguments are left as the caller passed them.
    ''' </summary>
    Private Sub GetComapnyDetails(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)
        Try
            Dim dr As DataRow
            Dim dsData As DataSet

            dsData = oWS.CompanyList(cSession.DealerCode)

            If dsData.Tables(0).Rows.Count > 0 Then
                dr = dsData.Tables(0).Rows(0)
                CompanyName = CType(IIf(IsDBNull(dr("TradingName")), "", dr("TradingName")), String)
                CompanyAddress = CType(IIf(IsDBNull(dr("FullAddress")), "", dr("FullAddress")), String)
                Registration = CType(IIf(IsDBNull(dr("RegisteredName")), "", dr("RegisteredName")), String)
            Else
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rethrows with a bare Throw, so LoadReport's handler reports the original exception.
    ''' </summary>
    Private Function GetRptDS() As DataSet
        Try
            Return oWS.SupplierCreditNotePrintSelect(miCreditNoteID, cSession.DealerCode)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Sub chkCheckAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkCheckAll.CheckedChanged
        ' Table.Select with no filter sets bSelect on every row of the table, including rows the
        ' view currently hides. As a tick in the grid does, a row whose tick changes is credited
        ' in full or cleared; a row already in that state keeps its credited values.
        For Each dr As DataRow In CType(dgvDetails.DataSource, DataView).Table.Select
            ' A DBNull tick counts as unticked when compared with the Check All state.
            If CBool(IIf(IsDBNull(dr("bSelect")), False, dr("bSelect"))) = chkCheckAll.Checked Then Continue For
            dr("bSelect") = chkCheckAll.Checked
            If chkCheckAll.Checked Then
                dr("CreditedQuantity") = dr("ExpectedQuantity")
                dr("CreditedAmount") = dr("ExpectedAmount")
            Else
                dr("CreditedQuantity") = 0
                dr("CreditedAmount") = 0
            End If
        Next
        ' The total is recomputed once, after all rows have been changed.
        Me.CalculateTotal()

    End Sub

#End Region

End Class
