Option Compare Text

''' <summary>
''' A grid column of dates edited with a date picker (mCommon's grid builder, GridColumnType
''' CalendarColumn). The format, when given, is the cells' display format and the picker's.
''' </summary>
Public Class CalendarColumn
    Inherits DataGridViewColumn

    Public Sub New()
        MyBase.New(New CalendarCell())
    End Sub

    Public Sub New(ByVal sFormat As String)
        Me.New()
        Me.DefaultCellStyle.Format = sFormat
    End Sub

    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As DataGridViewCell)
            If value IsNot Nothing AndAlso Not TypeOf value Is CalendarCell Then
                Throw New InvalidCastException("The template of a CalendarColumn must be a CalendarCell.")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property
End Class

''' <summary>
''' A date cell: shown as text in its style's format and edited with a CalendarEditingControl.
''' The connection wizards place it in their proof grids with the format "dd'/'MM'/'yyyy" or
''' "MM/yyyy".
''' </summary>
Public Class CalendarCell
    Inherits DataGridViewTextBoxCell

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        ' Mono's text box cell puts its own text box in place of the editing control, so there
        ' the text box cell's part is left out.
        If Type.GetType("Mono.Runtime") Is Nothing Then MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
        Dim ctl As CalendarEditingControl = TryCast(DataGridView.EditingControl, CalendarEditingControl)
        If ctl Is Nothing Then Exit Sub
        Dim sFormat As String = If(dataGridViewCellStyle.Format, "")
        If sFormat.Trim() = "" Then
            ctl.Format = DateTimePickerFormat.Short
            ctl.CustomFormat = ""
        Else
            ctl.Format = DateTimePickerFormat.Custom
            ctl.CustomFormat = sFormat
        End If
        Dim oValue As Object = Me.Value
        If oValue Is Nothing OrElse IsDBNull(oValue) Then
            ctl.Value = Date.Today
        ElseIf TypeOf oValue Is Date Then
            ctl.Value = CDate(oValue)
        Else
            Dim oParsed As Object = Nothing
            Try
                oParsed = ParseFormattedValue(oValue.ToString(), dataGridViewCellStyle, Nothing, Nothing)
            Catch ex As Exception
            End Try
            If TypeOf oParsed Is Date Then ctl.Value = CDate(oParsed) Else ctl.Value = Date.Today
        End If
    End Sub

    ''' <summary>
    ''' Reads the edited text back as a date in the cell's own format first (so "05/03/2024" under
    ''' "dd'/'MM'/'yyyy" is 5 March in any culture, "03/2024" under "MM/yyyy" is 1 March), else as
    ''' the culture reads it.
    ''' </summary>
    Public Overrides Function ParseFormattedValue(ByVal formattedValue As Object, ByVal cellStyle As DataGridViewCellStyle, ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter, ByVal valueTypeConverter As System.ComponentModel.TypeConverter) As Object
        Dim sText As String = TryCast(formattedValue, String)
        Dim sFormat As String = If(cellStyle Is Nothing, "", If(cellStyle.Format, ""))
        Dim dValue As Date
        If sText IsNot Nothing AndAlso sFormat.Trim() <> "" AndAlso Date.TryParseExact(sText.Trim(), sFormat, Globalization.CultureInfo.CurrentCulture, Globalization.DateTimeStyles.None, dValue) Then
            Return dValue
        End If
        Return MyBase.ParseFormattedValue(formattedValue, cellStyle, formattedValueTypeConverter, valueTypeConverter)
    End Function

    Public Overrides ReadOnly Property EditType() As Type
        Get
            Return GetType(CalendarEditingControl)
        End Get
    End Property

    Public Overrides ReadOnly Property ValueType() As Type
        Get
            Return GetType(Date)
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            Return Date.Today
        End Get
    End Property
End Class

''' <summary>
''' The date picker that edits a CalendarCell; its CustomFormat is the cell's format, which the
''' wizards read to switch month/year cells to up-down spinners.
''' </summary>
Public Class CalendarEditingControl
    Inherits DateTimePicker
    Implements IDataGridViewEditingControl

    Private mGrid As DataGridView
    Private mbValueChanged As Boolean
    Private miRowIndex As Integer

    Public Sub New()
        Me.Format = DateTimePickerFormat.Short
    End Sub

    ''' <summary>
    ''' The picked date as the cell's style shows it; the grid parses it back into a Date.
    ''' </summary>
    Public Property EditingControlFormattedValue() As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            If Me.Format = DateTimePickerFormat.Custom AndAlso Me.CustomFormat <> "" Then Return Me.Value.ToString(Me.CustomFormat)
            Return Me.Value.ToShortDateString()
        End Get
        Set(ByVal value As Object)
            Dim dValue As Date
            If Not TypeOf value Is String Then Exit Property
            If Me.Format = DateTimePickerFormat.Custom AndAlso Date.TryParseExact(CStr(value), Me.CustomFormat, Globalization.CultureInfo.CurrentCulture, Globalization.DateTimeStyles.None, dValue) Then
                Me.Value = dValue
            ElseIf Date.TryParse(CStr(value), dValue) Then
                Me.Value = dValue
            End If
        End Set
    End Property

    Public Function GetEditingControlFormattedValue(ByVal context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
        Return EditingControlFormattedValue
    End Function

    Public Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
        Me.Font = dataGridViewCellStyle.Font
        Me.CalendarForeColor = dataGridViewCellStyle.ForeColor
        Me.CalendarMonthBackground = dataGridViewCellStyle.BackColor
    End Sub

    Public Property EditingControlRowIndex() As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
        Get
            Return miRowIndex
        End Get
        Set(ByVal value As Integer)
            miRowIndex = value
        End Set
    End Property

    ''' <summary>
    ''' The arrow, page and home/end keys move within the picker; other keys go to the grid.
    ''' </summary>
    Public Function EditingControlWantsInputKey(ByVal key As Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
        Select Case key And Keys.KeyCode
            Case Keys.Left, Keys.Up, Keys.Down, Keys.Right, Keys.Home, Keys.End, Keys.PageDown, Keys.PageUp
                Return True
            Case Else
                Return Not dataGridViewWantsInputKey
        End Select
    End Function

    Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
    End Sub

    Public ReadOnly Property RepositionEditingControlOnValueChange() As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            Return False
        End Get
    End Property

    Public Property EditingControlDataGridView() As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
        Get
            Return mGrid
        End Get
        Set(ByVal value As DataGridView)
            mGrid = value
        End Set
    End Property

    Public Property EditingControlValueChanged() As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged
        Get
            Return mbValueChanged
        End Get
        Set(ByVal value As Boolean)
            mbValueChanged = value
        End Set
    End Property

    Public ReadOnly Property EditingPanelCursor() As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
        Get
            Return MyBase.Cursor
        End Get
    End Property

    ''' <summary>
    ''' A picked date tells the grid that the cell is dirty, so the value is committed.
    ''' </summary>
    Protected Overrides Sub OnValueChanged(ByVal eventargs As EventArgs)
        mbValueChanged = True
        If mGrid IsNot Nothing Then mGrid.NotifyCurrentCellDirty(True)
        MyBase.OnValueChanged(eventargs)
    End Sub
End Class
