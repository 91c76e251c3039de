' Creates DataGridView columns set up from a single call and gives whole grids a common look.
' AddDataGridViewColumn chooses a column class from GridColumnType, sets its binding, width,
' sorting and style, and returns it without adding it to any grid; the seven-argument overload
' covers fewer column types and settings. GridStyling works separately, restyling a grid the
' caller passes in by replacing its header and row default styles. Option Compare Text makes
' string tests here, such as the blank-format check, ignore case.
Option Compare Text

''' <summary>
''' The grid helpers of the parts' forms: their columns (AddDataGridViewColumn) and look
''' (GridStyling), as callarel's mCommon has them.
''' </summary>
Partial Public Module mCommon

    ''' <summary>
    ''' The kinds of grid column AddDataGridViewColumn makes; the forms name several of them in
    ''' more than one way.
    ''' </summary>
    Public Enum GridColumnType
        TextColumn = 1
        BoolColumn = 2
        ComboColumn = 3
        ColoredTextColumn = 4
        LinkLabelColumn = 5
        LookUpComboColumn = 6
        IconOnlyColumn = 7
        Calender = 8
        ImageColumn = 9
        CheckColumn = 10
        CurrencyColumn = 11
        DefaultImageColumn = 12
        ''' <summary>
        ''' Every name from here on reuses one of the twelve values above, so a Select Case on a
        ''' base member also matches its aliases; for example Numeric, gcText and Numeric_ID are all
        ''' 1 and build a text column, and Calender and CalendarColumn are both 8.
        ''' </summary>
        CalendarColumn = Calender
        Text = TextColumn
        TextBox = TextColumn
        [String] = TextColumn
        PlainText = TextColumn
        ReadOnlyText = TextColumn
        ColumnText = TextColumn
        Numeric = TextColumn
        GC = TextColumn
        gcText = TextColumn
        gcNumeric = TextColumn
        eTextBoxColumn = TextColumn
        ''' <summary>
        ''' TextAndButton, Icon, ColumnImage and ColumnCollapseExpand all equal ImageColumn (9) and
        ''' build the same image column as ImageColumn.
        ''' </summary>
        TextAndButton = ImageColumn
        GC_TXT = TextColumn
        Numeric_ID = TextColumn
        [Boolean] = CheckColumn
        Check = CheckColumn
        CheckBox = CheckColumn
        CheckBoxText = CheckColumn
        gCheck = CheckColumn
        gcCheckbox = CheckColumn
        eCheckBoxColumn = CheckColumn
        DropDownList = ComboColumn
        Link = LinkLabelColumn
        Icon = ImageColumn
        ''' <summary>
        ''' ImageText equals TextColumn (1), so it builds a plain text column.
        ''' </summary>
        ImageText = TextColumn
        ColumnImage = ImageColumn
        ColumnCollapseExpand = ImageColumn
    End Enum

    ''' <summary>
    ''' The colour of the grid cells the user may edit.
    ''' </summary>
    Public EditableGridColumnColour As Drawing.Color = System.Drawing.Color.FromArgb(255, 255, 192)

    ''' <summary>
    ''' Initialised once, when the module's fields are first set up, so it keeps the TranslateText
    ''' result of that moment and is not recomputed later.
    ''' </summary>
    Public sVATText As String = TranslateText("VAT")

    ''' <summary>
    ''' Returns a new column, not yet in any grid, of the class chosen by the ColumnType branch
    ''' below. Each branch reads only some parameters: DataList, DisplayMember and ValueMember only
    ''' for combo columns, sFormat for text, link, image and calendar columns, MaxLengthofTextBox
    ''' and IsWrapText only for text columns, and defualtImage only for DefaultImageColumn. Example:
    ''' AddDataGridViewColumn("Name", "CustName", 120, , False) gives a text column bound to
    ''' CustName, 120 wide and editable.
    ''' </summary>
    Public Function AddDataGridViewColumn(ByVal HeaderText As String, ByVal FieldName As String, Optional ByVal Width As Integer = 0, Optional ByVal Alignment As DataGridViewContentAlignment = DataGridViewContentAlignment.NotSet, Optional ByVal [ReadOnly] As Boolean = True, Optional ByVal ColumnType As GridColumnType = GridColumnType.TextColumn, Optional ByVal sFormat As String = "", Optional ByVal ilIcons As ImageList = Nothing, Optional ByVal DataList As DataView = Nothing, Optional ByVal DisplayMember As String = "", Optional ByVal ValueMember As String = "", Optional ByVal SortMode As DataGridViewColumnSortMode = DataGridViewColumnSortMode.Automatic, Optional ByVal DefaultNewRowValue As Object = 0, Optional ByVal cmsContextMenuStrip As ContextMenuStrip = Nothing, Optional ByVal IsFrozen As Boolean = False, Optional ByVal DispalyIndex As Integer = -1, Optional ByVal IsVisible As Boolean = True, Optional ByVal MaxLengthofTextBox As Integer = 0, Optional ByVal defualtImage As Image = Nothing, Optional ByVal IsWrapText As Boolean = False) As DataGridViewColumn
        Try
            ' Header text is translated before use, so callers pass the untranslated key.
            ' FieldName serves as both the column name and the bound property.
            HeaderText = TranslateText(HeaderText, "")
            ' Cases compare values, so each label matches its whole family of aliases.
            ' LookUpComboColumn, IconOnlyColumn and ColoredTextColumn have no Case, so for them
            ' the Select ends without a Return and the function returns Nothing.
            Select Case ColumnType
                Case GridColumnType.TextColumn
                    Dim cTextBox As New DataGridViewTextBoxColumn
                    With cTextBox
                        ' Alignment goes both on the cell template's style, which cells created
                        ' from the template copy, and on the header cell below; NotSet leaves both
                        ' to inherit from the grid's styles.
                        .CellTemplate.Style.Alignment = Alignment
                        ' sFormat is a .NET format string applied when a cell's value is shown,
                        ' such as N2 for two decimals; the empty default leaves values in their
                        ' plain text form.
                        .DefaultCellStyle.Format = sFormat
                        .HeaderText = HeaderText
                        .DataPropertyName = FieldName
                        .Name = FieldName
                        .ReadOnly = [ReadOnly]
                        ' Setting Width below MinimumWidth would throw, so the larger of the two
                        ' is used; with the default Width of 0 and the library's default minimum
                        ' of 5 the column is 5 wide, while 120 stays 120.
                        .Width = Math.Max(Width, .MinimumWidth)
                        .SortMode = SortMode
                        .ContextMenuStrip = cmsContextMenuStrip
                        .HeaderCell.Style.Alignment = Alignment
                        .Visible = IsVisible
                        .MaxInputLength = MaxLengthofTextBox
                        If [ReadOnly] = False Then
                            ' RGB 255,255,192 is a pale yellow that marks editable columns. The
                            ' other column types repeat the same colour.
                            .DefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                        End If
                        .Frozen = IsFrozen

                        ' -1 leaves the display order as the grid assigns it.
                        If DispalyIndex <> -1 Then
                            .DisplayIndex = DispalyIndex
                        End If

                    End With
                    ' Wrapping lets long cell text break onto further lines within the cell.
                    If IsWrapText Then cTextBox.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                    Return cTextBox
                ' Check columns take no format, wrap mode or length limit; alignment, freezing,
                ' visibility, order and the editable colour are set as for text columns.
                Case GridColumnType.CheckColumn
                    Dim cCheckBox As New DataGridViewCheckBoxColumn
                    With cCheckBox
                        .CellTemplate.Style.Alignment = Alignment
                        .HeaderText = HeaderText
                        .DataPropertyName = FieldName
                        .Name = FieldName
                        .ReadOnly = [ReadOnly]
                        .Width = Math.Max(Width, .MinimumWidth)
                        .SortMode = SortMode
                        .ContextMenuStrip = cmsContextMenuStrip
                        .HeaderCell.Style.Alignment = Alignment
                        .Frozen = IsFrozen
                        .Visible = IsVisible
                        If DispalyIndex <> -1 Then
                            .DisplayIndex = DispalyIndex
                        End If

                        If [ReadOnly] = False Then
                            .DefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                        End If
                    End With
                    Return cCheckBox
                Case GridColumnType.ComboColumn
                    Dim cComboBox As New DataGridViewComboBoxColumn
                    With cComboBox
                        ' DataList supplies the choices: each cell shows the DisplayMember field
                        ' of the list row whose ValueMember field equals the bound value. A
                        ' non-null bound value missing from the list, including when DataList is
                        ' Nothing, makes the grid raise its DataError event.
                        .DataSource = DataList
                        .DisplayMember = DisplayMember
                        .ValueMember = ValueMember
                        .HeaderText = HeaderText
                        .DataPropertyName = FieldName
                        .Name = FieldName
                        .ReadOnly = [ReadOnly]
                        .Width = Math.Max(Width, .MinimumWidth)
                        .SortMode = SortMode
                        .ContextMenuStrip = cmsContextMenuStrip
                        .HeaderCell.Style.Alignment = Alignment
                        .Frozen = IsFrozen
                        .Visible = IsVisible

                        If DispalyIndex <> -1 Then
                            .DisplayIndex = DispalyIndex
                        End If

                        If [ReadOnly] = False Then
                            .DefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                        End If

                    End With
                    Return cComboBox
                ' Link columns get no editable background here, whatever ReadOnly is.
                Case GridColumnType.LinkLabelColumn
                    Dim cgLinkLabel As New DataGridViewLinkColumn
                    With cgLinkLabel
                        .CellTemplate.Style.Alignment = Alignment
                        .DefaultCellStyle.Format = sFormat
                        .HeaderText = HeaderText
                        .DataPropertyName = FieldName
                        .Name = FieldName
                        .ReadOnly = [ReadOnly]
                        .Width = Math.Max(Width, .MinimumWidth)
                        .SortMode = SortMode
                        .ContextMenuStrip = cmsContextMenuStrip
                        .HeaderCell.Style.Alignment = Alignment
                        .Frozen = IsFrozen
                        .Visible = IsVisible
                        If DispalyIndex <> -1 Then
                            .DisplayIndex = DispalyIndex
                        End If


                    End With
                    Return cgLinkLabel
                ' Matches both Calender and CalendarColumn. The class is CalendarColumn from
                ' Calritro.View.Common, and sFormat goes only to its constructor, not to
                ' DefaultCellStyle.Format.
                Case GridColumnType.CalendarColumn
                    Dim cDateTimePicker As Global.Calritro.View.Common.CalendarColumn
                    ' A blank or whitespace format uses the calendar column's parameterless
                    ' constructor.
                    If sFormat.Trim = "" Then
                        cDateTimePicker = New Global.Calritro.View.Common.CalendarColumn
                    Else
                        cDateTimePicker = New Global.Calritro.View.Common.CalendarColumn(sFormat)
                    End If

                    With cDateTimePicker
                        .HeaderText = HeaderText
                        .DataPropertyName = FieldName
                        .Name = FieldName
                        .ReadOnly = [ReadOnly]
                        .Width = Math.Max(Width, .MinimumWidth)
                        .SortMode = SortMode
                        .ContextMenuStrip = cmsContextMenuStrip
                        .HeaderCell.Style.Alignment = Alignment
                        .Frozen = IsFrozen
                        .Visible = IsVisible

                        If DispalyIndex <> -1 Then
                            .DisplayIndex = DispalyIndex
                        End If

                        If [ReadOnly] = False Then
                            .DefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                        End If
                    End With
                    Return cDateTimePicker
                Case GridColumnType.CurrencyColumn
                ' SortMode is not set for image columns, so the class default applies, which for
                ' DataGridViewImageColumn is NotSortable; header alignment is left unset too.
                Case GridColumnType.ImageColumn
                    Dim cImage As New DataGridViewImageColumn
                    With cImage
                        ' NotSet makes the column follow the grid's AutoSizeColumnsMode.
                        .AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
                        .CellTemplate.Style.Alignment = Alignment
                        .DefaultCellStyle.Format = sFormat
                        .HeaderText = HeaderText
                        .DataPropertyName = FieldName
                        .Name = FieldName
                        .ReadOnly = [ReadOnly]
                        .Width = Math.Max(Width, .MinimumWidth)
                        .Visible = IsVisible
                        .ContextMenuStrip = cmsContextMenuStrip
                        ' Normal draws each image centred at its own size, clipping any part
                        ' larger than the cell.
                        .ImageLayout = DataGridViewImageCellLayout.Normal
                        ' The image column's default NullValue is a placeholder icon. Nothing
                        ' draws empty cells blank instead.
                        .DefaultCellStyle.NullValue = Nothing
                        If [ReadOnly] = False Then
                            .DefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                        End If
                        .Frozen = IsFrozen
                        If DispalyIndex <> -1 Then
                            .DisplayIndex = DispalyIndex
                        End If
                    End With
                    Return cImage
                ' Compared with ImageColumn, this branch sets SortMode and header alignment but
                ' not format, freezing, display order, layout or the editable colour, and keeps
                ' the library's NullValue.
                Case GridColumnType.DefaultImageColumn
                    Dim cImage As New DataGridViewImageColumn
                    With cImage
                        .HeaderText = HeaderText
                        .DataPropertyName = FieldName
                        .Name = FieldName
                        .ReadOnly = [ReadOnly]
                        .Width = Math.Max(Width, .MinimumWidth)
                        .Visible = IsVisible
                        .SortMode = SortMode
                        .ContextMenuStrip = cmsContextMenuStrip
                        .HeaderCell.Style.Alignment = Alignment
                        ' defualtImage is drawn in cells that have no value.
                        .Image = defualtImage

                    End With
                    Return cImage
            End Select
        Catch ex As Exception
            Throw ex
        End Try


    End Function

    ''' <summary>
    ''' A short form that supports only text, check and link columns, and always sorts
    ''' automatically.
    ''' </summary>
    Public Function AddDataGridViewColumn(ByVal HeaderText As String, ByVal FieldName As String, ByVal Width As Integer, ByVal Alignment As DataGridViewContentAlignment, ByVal IsReadOnly As Boolean, ByVal ColumnType As GridColumnType, ByVal cmsContextMenuStrip As ContextMenuStrip) As DataGridViewColumn
        ' Any column type other than text, check or link, including combo and image, returns
        ' Nothing. This form sets no editable colour, format, freezing, visibility or display
        ' index. A seven-argument call whose last argument is a ContextMenuStrip binds here, since
        ' the long form's seventh parameter is the format string.
        Try
            HeaderText = TranslateText(HeaderText, "")
            Select Case ColumnType
                Case GridColumnType.TextColumn
                    Dim cTextBox As New DataGridViewTextBoxColumn
                    With cTextBox
                        .CellTemplate.Style.Alignment = Alignment
                        .HeaderText = HeaderText
                        .DataPropertyName = FieldName
                        .Name = FieldName
                        .ReadOnly = IsReadOnly
                        .Width = Math.Max(Width, .MinimumWidth)
                        .SortMode = DataGridViewColumnSortMode.Automatic
                        .ContextMenuStrip = cmsContextMenuStrip
                        .HeaderCell.Style.Alignment = Alignment
                    End With
                    Return cTextBox
                Case GridColumnType.CheckColumn
                    Dim cCheckBox As New DataGridViewCheckBoxColumn
                    With cCheckBox
                        .CellTemplate.Style.Alignment = Alignment
                        .HeaderText = HeaderText
                        .DataPropertyName = FieldName
                        .Name = FieldName
                        .ReadOnly = IsReadOnly
                        .Width = Math.Max(Width, .MinimumWidth)
                        .SortMode = DataGridViewColumnSortMode.Automatic
                        .ContextMenuStrip = cmsContextMenuStrip
                        .HeaderCell.Style.Alignment = Alignment
                    End With
                    Return cCheckBox
                Case GridColumnType.LinkLabelColumn
                    Dim cgLinkLabel As New DataGridViewLinkColumn
                    With cgLinkLabel
                        .CellTemplate.Style.Alignment = Alignment
                        .HeaderText = HeaderText
                        .DataPropertyName = FieldName
                        .Name = FieldName
                        .ReadOnly = IsReadOnly
                        .Width = Math.Max(Width, .MinimumWidth)
                        .SortMode = DataGridViewColumnSortMode.Automatic
                        .ContextMenuStrip = cmsContextMenuStrip
                        .HeaderCell.Style.Alignment = Alignment
                    End With
                    Return cgLinkLabel
            End Select
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Builds three new style objects and assigns them, so whatever default styles the grid had for
    ''' column headers, rows and row headers are replaced, not merged. The columns' own
    ''' DefaultCellStyle objects are left untouched.
    ''' </summary>
    Public Sub GridStyling(ByRef dgv As DataGridView)
        Try

            'Grid cell style
            Dim colColor As System.Drawing.Color = Nothing

            '-- Column Header style
            Dim colHeaderStyle As DataGridViewCellStyle = New DataGridViewCellStyle()
            With colHeaderStyle
                ' Lets long captions break onto several header lines.
                .WrapMode = DataGridViewTriState.[True]
                .BackColor = System.Drawing.Color.FromArgb(CType(110, Byte), CType(150, Byte), CType(214, Byte))
                .ForeColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(255, Byte))
                .Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
            End With

            '-- Row Style
            Dim rowStyle As DataGridViewCellStyle = New DataGridViewCellStyle()
            With rowStyle
                .BackColor = System.Drawing.Color.GhostWhite
                .ForeColor = System.Drawing.Color.MidnightBlue
                .Font = New System.Drawing.Font("Tahoma", 8.0!)
                .SelectionBackColor = System.Drawing.Color.LightSeaGreen
                .SelectionForeColor = System.Drawing.Color.Yellow
            End With

            '-- Row Header Style
            Dim dgvRowHeaderStyle As DataGridViewCellStyle = New DataGridViewCellStyle()
            With dgvRowHeaderStyle
                .BackColor = System.Drawing.Color.FromArgb(CType(170, Byte), CType(201, Byte), CType(233, Byte))
                .ForeColor = System.Drawing.Color.MidnightBlue
                ' Selection colours equal the normal ones, so selecting a row does not highlight
                ' its row header.
                .SelectionBackColor = .BackColor
                .SelectionForeColor = .ForeColor
            End With

            With dgv
                .BackColor = System.Drawing.Color.GhostWhite
                ' BackgroundColor fills the part of the grid not covered by rows or columns.
                .BackgroundColor = System.Drawing.Color.FromArgb(CType(228, Byte), CType(235, Byte), CType(247, Byte))
                .BorderStyle = System.Windows.Forms.BorderStyle.None
                .ColumnHeadersDefaultCellStyle = colHeaderStyle
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
                .RowsDefaultCellStyle = rowStyle
                ' The same style goes to both the existing rows' default and the template for new
                ' rows.
                .RowTemplate.DefaultCellStyle = rowStyle
                ' With header visual styles enabled, the grid ignores the header BackColor and
                ' ForeColor set above.
                .EnableHeadersVisualStyles = False
                .RowHeadersDefaultCellStyle = dgvRowHeaderStyle
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Module
