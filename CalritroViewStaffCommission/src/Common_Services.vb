' Shared helpers for WinForms DataGridView screens: building configured columns, applying one
' colour scheme, pasting a clipboard column of currency amounts into cells, copying a whole grid
' with headers, exporting rows to a delimited file, and formatting decimals as session-currency
' strings. Pasting and formatting both read cSession.CurrencySymbol, so the session must be set up
' before either runs. Header and message texts go through TranslateText, which forwards to
' Calritro.View.Common. The MessageBox module below shadows the framework class for unqualified
' calls, so the message boxes raised here translate their text with the MSG_ prefix first.
Imports Calritro.View.Common

Friend Module mCommon
    ''' <summary>
    ''' Used as the caption of every message box this module raises.
    ''' </summary>
    Public Const sApplicationName As String = "calritro connect"
    Public Const SAVE_MESSAGE As String = "Updated Successfully"
    ''' <summary>
    ''' Module-level state, public so any code in the project can read or overwrite it between
    ''' calls.
    ''' </summary>
    Public DealerCode As String
    Public Username As String
    Public Password As String


    ''' <summary>
    ''' Numbering starts at 1. AddDataGridViewColumn has no branch for LookUpComboColumn or
    ''' Calender, so for those two it returns Nothing.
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
    End Enum

    ''' <summary>
    ''' Returns a new, unattached column of the kind chosen by ColumnType, or Nothing for kinds
    ''' without a branch. The defaults leave Alignment at NotSet and MaxLengthofTextBox at 0. A
    ''' DispalyIndex of -1 keeps the grid's own ordering. Callers still have to add the result to a
    ''' grid's Columns collection.
    ''' </summary>
    Public Function AddDataGridViewColumn(ByVal HeaderText As String, ByVal FieldName As String, ByVal Width As Integer, Optional ByVal Alignment As DataGridViewContentAlignment = Nothing, Optional ByVal IsReadOnly As Boolean = True, Optional ByVal ColumnType As GridColumnType = GridColumnType.TextColumn, Optional ByVal sFormat As String = "", Optional ByVal ilIcons As ImageList = Nothing, Optional ByVal DataList As DataView = Nothing, Optional ByVal DisplayMember As String = "", Optional ByVal ValueMember As String = "", Optional ByVal SortMode As DataGridViewColumnSortMode = DataGridViewColumnSortMode.Automatic, Optional ByVal DefaultNewRowValue As Object = 0, Optional ByVal cmsContextMenuStrip As ContextMenuStrip = Nothing, Optional ByVal IsFrozen As Boolean = False, Optional ByVal DispalyIndex As Integer = -1, Optional ByVal IsVisible As Boolean = True, Optional ByVal MaxLengthofTextBox As Integer = Nothing, Optional defualtImage As Image = Nothing)
        Try
            Select Case ColumnType
                Case GridColumnType.ColoredTextColumn
                    Dim txt_column As New DataGridViewTextBoxColumn
                    With txt_column
                        ' Alignment is set on both the cell template and the header cell, so
                        ' header and values line up the same way.
                        .CellTemplate.Style.Alignment = Alignment
                        .DefaultCellStyle.Format = sFormat
                        ' The header shows translated text, while Name and DataPropertyName keep
                        ' the raw field name, so binding and lookups by name use FieldName.
                        .HeaderText = TranslateText(HeaderText, "")
                        .DataPropertyName = FieldName
                        .Name = FieldName
                        .ReadOnly = IsReadOnly
                        .Width = Width
                        .SortMode = SortMode
                        .ContextMenuStrip = cmsContextMenuStrip
                        .HeaderCell.Style.Alignment = Alignment
                        .Visible = IsVisible
                        .MaxInputLength = MaxLengthofTextBox
                        ' Read-only coloured columns stay yellow. An editable one has this
                        ' overwritten by the pale yellow below, so both kinds look the same when
                        ' editable.
                        .DefaultCellStyle.BackColor = Color.Yellow
                        If Not IsReadOnly = True Then
                            ' Pale yellow (255, 255, 192) marks cells the user may edit. The other
                            ' editable branches use the same colour.
                            .DefaultCellStyle.BackColor = Color.FromArgb(&HFF, &HFF, CType(&HC0S, Byte))
                        End If
                        .Frozen = IsFrozen

                        ' -1 is the sentinel for leaving DisplayIndex as the grid assigns it when
                        ' the column is added.
                        If Not DispalyIndex = -1 Then
                            .DisplayIndex = DispalyIndex
                        End If
                        Return txt_column
                    End With


                Case GridColumnType.TextColumn
                    Dim txt_column As New DataGridViewTextBoxColumn
                    With txt_column
                        .CellTemplate.Style.Alignment = Alignment
                        .DefaultCellStyle.Format = sFormat
                        .HeaderText = TranslateText(HeaderText, "")
                        .DataPropertyName = FieldName
                        .Name = FieldName
                        .ReadOnly = IsReadOnly
                        .Width = Width
                        .SortMode = SortMode
                        .ContextMenuStrip = cmsContextMenuStrip
                        .HeaderCell.Style.Alignment = Alignment
                        .Visible = IsVisible
                        .MaxInputLength = MaxLengthofTextBox
                        If Not IsReadOnly = True Then
                            .DefaultCellStyle.BackColor = Color.FromArgb(&HFF, &HFF, CType(&HC0S, Byte))
                        End If
                        .Frozen = IsFrozen

                        If Not DispalyIndex = -1 Then
                            .DisplayIndex = DispalyIndex
                        End If
                        Return txt_column
                    End With

                Case GridColumnType.BoolColumn
                    Dim bool_column As New DataGridViewCheckBoxColumn
                    With bool_column
                        .CellTemplate.Style.Alignment = Alignment
                        .HeaderText = TranslateText(HeaderText, "")
                        .DataPropertyName = FieldName
                        .Name = FieldName
                        .ReadOnly = IsReadOnly
                        .Width = Width
                        .SortMode = SortMode
                        .ContextMenuStrip = cmsContextMenuStrip
                        .HeaderCell.Style.Alignment = Alignment
                        .Frozen = IsFrozen
                        .Visible = IsVisible
                        If Not DispalyIndex = -1 Then
                            .DisplayIndex = DispalyIndex
                        End If
                        If Not IsReadOnly = True Then
                            .DefaultCellStyle.BackColor = Color.FromArgb(&HFF, &HFF, CType(&HC0S, Byte))
                        End If
                        Return bool_column
                    End With

                ' Combo cells show DisplayMember from DataList and store ValueMember in FieldName.
                ' No alignment is set on the cells, only on the header.
                Case GridColumnType.ComboColumn
                    Dim combo_column As New DataGridViewComboBoxColumn
                    With combo_column
                        .DataSource = DataList
                        .DisplayMember = DisplayMember
                        .ValueMember = ValueMember
                        .HeaderText = TranslateText(HeaderText, "")
                        .DataPropertyName = FieldName
                        .Name = FieldName
                        .ReadOnly = IsReadOnly
                        .Width = Width
                        .SortMode = SortMode
                        .ContextMenuStrip = cmsContextMenuStrip
                        .HeaderCell.Style.Alignment = Alignment
                        .Frozen = IsFrozen
                        .Visible = IsVisible
                        If Not DispalyIndex = -1 Then
                            .DisplayIndex = DispalyIndex
                        End If
                        If Not IsReadOnly = True Then
                            .DefaultCellStyle.BackColor = Color.FromArgb(&HFF, &HFF, CType(&HC0S, Byte))
                        End If
                        Return combo_column
                    End With

                ' Link columns never get the editable back colour, whatever IsReadOnly says.
                Case GridColumnType.LinkLabelColumn
                    Dim linklable_column As New DataGridViewLinkColumn
                    With linklable_column
                        .CellTemplate.Style.Alignment = Alignment
                        .DefaultCellStyle.Format = sFormat
                        .HeaderText = TranslateText(HeaderText, "")
                        .DataPropertyName = FieldName
                        .Name = FieldName
                        .ReadOnly = IsReadOnly
                        .Width = Width
                        .SortMode = SortMode
                        .ContextMenuStrip = cmsContextMenuStrip
                        .HeaderCell.Style.Alignment = Alignment
                        .Frozen = IsFrozen
                        .Visible = IsVisible
                        If Not DispalyIndex = -1 Then
                            .DisplayIndex = DispalyIndex
                        End If
                        Return linklable_column
                    End With

                Case GridColumnType.IconOnlyColumn
                    Dim icon_column As New DataGridViewImageColumn
                    With icon_column
                        ' NotSet lets the grid's AutoSizeColumnsMode decide. The fixed Width
                        ' applies only when that mode doesn't resize.
                        .AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
                        .CellTemplate.Style.Alignment = Alignment
                        .DefaultCellStyle.Format = sFormat
                        .HeaderText = TranslateText(HeaderText, "")
                        .DataPropertyName = FieldName
                        .Name = FieldName
                        .ReadOnly = IsReadOnly
                        .Width = Width
                        .Visible = IsVisible
                        .ContextMenuStrip = cmsContextMenuStrip
                        .ImageLayout = DataGridViewImageCellLayout.Normal
                        ' With a null NullValue, an empty value draws no image rather than the
                        ' default placeholder image.
                        .DefaultCellStyle.NullValue = Nothing
                        If Not IsReadOnly = True Then
                            .DefaultCellStyle.BackColor = Color.FromArgb(&HFF, &HFF, CType(&HC0S, Byte))
                        End If
                        .Frozen = IsFrozen
                        If Not DispalyIndex = -1 Then
                            .DisplayIndex = DispalyIndex
                        End If
                        Return icon_column
                    End With

                ' This branch sets no frozen state, display index, editable colour or cell
                ' alignment. Image is what cells show while their value is unset.
                Case GridColumnType.ImageColumn
                    Dim img_col As New DataGridViewImageColumn
                    With img_col
                        .HeaderText = TranslateText(HeaderText, "")
                        .DataPropertyName = FieldName
                        .Name = FieldName
                        .ReadOnly = IsReadOnly
                        .Width = Width
                        .Visible = IsVisible
                        .SortMode = SortMode
                        .ContextMenuStrip = cmsContextMenuStrip
                        .HeaderCell.Style.Alignment = Alignment
                        .Image = defualtImage
                        Return img_col
                    End With

            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Pastes only the first tab-separated column of the clipboard, one line per row, down from the
    ''' current cell. Each line must parse as a decimal once the session currency symbol is removed.
    ''' It is stored re-formatted as a currency string. A line that won't parse stops the paste with
    ''' an error message, but rows already written stay changed.
    ''' </summary>
    Public Sub PasteClipboard(ByRef dgv As DataGridView)
        Try
            Dim MyString As String = Clipboard.GetText
            ' Without RegexOptions.Singleline, "." doesn't match a newline, so this removes the
            ' first tab and everything after it on each line only. For example
            ' "12.5\tabc\r\n7\r\n" becomes "12.5\r\n7\r\n".
            MyString = System.Text.RegularExpressions.Regex.Replace(MyString, "\t.*", "")

            ' Splitting on line feed leaves a trailing carriage return on each line. Decimal.Parse
            ' accepts it as trailing white space under its default number style.
            Dim myLines() As String = MyString.Split(ControlChars.Lf)
            Dim ln As String
            Dim DataCellValue As String
            Dim Current_DataCellValue As String
            Dim DataCellDecimalValue As Decimal
            Dim i, ii, iRowsCreated, iRow, iCol As Integer
            Dim DataArray() As String
            Dim c As DataGridViewCell
            ii = 0
            ' A missing current cell throws here, and the general handler reports it as a format
            ' error.
            iRow = dgv.CurrentCell.RowIndex
            iCol = dgv.CurrentCell.ColumnIndex
            For Each ln In myLines
                If ln = "" Then Continue For
                ' With current-culture parsing, "1,234.50" gives 1234.50. formatStringToCurrency
                ' then turns it into the session symbol with "1234.50", placed by the culture's
                ' positive currency pattern.
                DataCellDecimalValue = Decimal.Parse(ln.Replace(cSession.CurrencySymbol, ""))
                DataCellValue = formatStringToCurrency(DataCellDecimalValue)
                ' Pasting never adds rows. Lines beyond the last grid row are dropped.
                If iRow >= dgv.RowCount Then Exit For
                ' An empty string here means formatStringToCurrency failed, and the paste ends at
                ' this line.
                If DataCellValue.Length > 0 Then
                    ' Tabs were already stripped, so this array holds one value. Only the current
                    ' column is written unless the formatted text contains a tab.
                    DataArray = DataCellValue.Split(Chr(9))
                    For i = 0 To DataArray.GetLength(0) - 1
                        If iCol + i >= dgv.ColumnCount Then
                            Exit For
                        End If
                        c = dgv.Item(iCol + i, iRow)
                        ' Read-only cells are skipped, but the row still advances, so later lines
                        ' keep their row positions.
                        If Not c.ReadOnly Then
                            If Convert.ToString(c.Value) <> DataArray(i) Then
                                ' The currency string is converted to the cell's ValueType. For a
                                ' numeric cell type, a string carrying the currency symbol fails
                                ' this conversion, and the handler shows the error message.
                                c.Value = Convert.ChangeType(DataArray(i), c.ValueType)
                            Else
                                ii = ii + 1
                            End If
                        End If
                    Next
                    iRow += 1
                Else
                    Exit For
                End If
            Next
        Catch FormatEx As FormatException

            MessageBox.Show("The data you pasted is in the wrong format for the cell", sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            MessageBox.Show("The data you pasted is in the wrong format for the cell", sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub


    ''' <summary>
    ''' Copies every cell plus header texts to the clipboard. On success it leaves the grid with no
    ''' selection and MultiSelect off, whatever the setting was before. When there is nothing to
    ''' copy, it returns with all cells still selected and MultiSelect on.
    ''' </summary>
    Public Sub CopyClipboard(ByRef dgv As DataGridView)
        Try
            dgv.MultiSelect = True
            ' GetClipboardContent copies only selected cells, so everything is selected first, and
            ' MultiSelect has to be on for SelectAll to cover more than one cell.
            dgv.SelectAll()

            dgv.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
            Dim aa = dgv.GetClipboardContent
            If aa Is Nothing Then
                MessageBox.Show("No data found to copy", sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Passing True keeps the data on the clipboard after the application exits.
            Clipboard.SetDataObject(dgv.GetClipboardContent, True)
            dgv.ClearSelection()
            dgv.MultiSelect = False
        Catch ex As Exception
            MessageBox.Show(ex.ToString, sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites the grid's header, row and background styles with one fixed scheme. Column
    ''' formats set earlier on individual columns are left alone, because the column styles sit
    ''' above these defaults.
    ''' </summary>
    Public Sub GridStyling(ByRef dgv As DataGridView)
        Try

            Dim ColumnHeaderStyle As New DataGridViewCellStyle
            Dim RowStyle As New DataGridViewCellStyle
            Dim RowHeaderStyle As New DataGridViewCellStyle
            With ColumnHeaderStyle
                .WrapMode = DataGridViewTriState.True
                .BackColor = Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(214, Byte), Integer))
                .ForeColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
                .Font = New Font("Tahoma", CType(8, Byte), FontStyle.Bold)

            End With
            With RowStyle
                .BackColor = Color.GhostWhite
                .ForeColor = Color.MidnightBlue
                .Font = New Font("Tahoma", CType(8, Byte))
                .SelectionBackColor = Color.LightSeaGreen
                .SelectionForeColor = Color.Yellow
            End With
            With RowHeaderStyle


                .BackColor = Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(233, Byte), Integer))

                .ForeColor = Color.MidnightBlue
                ' Selection colours equal the normal ones, so row headers don't change colour when
                ' their row is selected.
                .SelectionBackColor = .BackColor
                .SelectionForeColor = .ForeColor
            End With
            dgv.BackColor = Color.GhostWhite
            dgv.BackgroundColor = Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(247, Byte), Integer))
            dgv.BorderStyle = BorderStyle.None
            dgv.GridColor = Color.RoyalBlue
            With dgv
                .ColumnHeadersDefaultCellStyle = ColumnHeaderStyle
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
                .RowsDefaultCellStyle = RowStyle
                .RowTemplate.DefaultCellStyle = RowStyle
                ' Without this, the system visual style draws the headers and the custom header
                ' colours above are ignored.
                .EnableHeadersVisualStyles = False
                .RowHeadersDefaultCellStyle = RowHeaderStyle

            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Writes every grid row, hidden columns included, as one delimited line to strExportFileName,
    ''' replacing any existing file. Delimiters inside values are deleted, not quoted. File errors
    ''' are not caught here and reach the caller. The success message shows only after the write
    ''' completes.
    ''' </summary>
    Public Sub subExportDGVToCSV(ByVal strExportFileName As String, _
                                       ByVal DataGridView As DataGridView, _
                                       Optional ByVal blnWriteColumnHeaderNames As Boolean = False, _
                                       Optional ByVal strDelimiterType As String = ",")
        Dim objSB As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim strDelimiter As String
        Dim intLoopEnd As Integer
        Dim intColCounter As Integer
        Dim intRowCounter As Integer
        Dim strLine As String = ""
        strDelimiter = strDelimiterType
        intLoopEnd = DataGridView.Columns.Count - 1
        If blnWriteColumnHeaderNames Then
            For intColCounter = 0 To intLoopEnd
                ' The header row uses each column's Name, translated, not its HeaderText.
                strLine += Replace(TranslateText(DataGridView.Columns(intColCounter).Name, ""), strDelimiter, "") & IIf(intColCounter < intLoopEnd, strDelimiter, "")
            Next
            objSB.AppendLine(strLine)
        End If
        ' Rows.Count includes the new-row placeholder when users may add rows, and that row is
        ' written with empty values.
        For intRowCounter = 0 To DataGridView.Rows.Count - 1
            strLine = ""
            For intColCounter = 0 To intLoopEnd
                ' DBNull is swapped for Nothing first because CType of DBNull to String throws. A
                ' Nothing value then concatenates as an empty field.
                strLine &= Replace(CType(If(IsDBNull(DataGridView.Rows(intRowCounter).Cells(intColCounter).Value), Nothing, DataGridView.Rows(intRowCounter).Cells(intColCounter).Value), String), strDelimiter, "") & IIf(intColCounter < intLoopEnd, strDelimiter, "")
            Next
            objSB.AppendLine(strLine)
        Next
        ' BigEndianUnicode is UTF-16 in big-endian byte order, and WriteAllText puts its
        ' byte-order mark at the file start.
        System.IO.File.WriteAllText(strExportFileName, objSB.ToString, System.Text.Encoding.BigEndianUnicode)
        MessageBox.Show("Exported Successfully", sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Formats a decimal with the session currency symbol, two decimals, no grouping, and a leading
    ''' minus for negatives. For example, -1234.567 becomes "-" plus the symbol plus "1234.57". On
    ''' failure it shows the error and returns an empty string, and PasteClipboard treats that as
    ''' the end of the paste. The declared return type is Object.
    ''' </summary>
    Public Function formatStringToCurrency(ByVal _Input As Decimal)
        Try
            Dim info As System.Globalization.NumberFormatInfo
            ' CurrentInfo is read-only, so a writable clone is changed, and the culture's own
            ' settings are never touched.
            info = CType(System.Globalization.NumberFormatInfo.CurrentInfo.Clone(), System.Globalization.NumberFormatInfo)
            info.CurrencySymbol = cSession.CurrencySymbol
            info.CurrencyDecimalDigits = 2
            ' Negative pattern 1 puts the minus sign before the currency symbol, with no
            ' parentheses.
            info.CurrencyNegativePattern = 1
            info.CurrencyGroupSeparator = ""
            formatStringToCurrency = _Input.ToString("c", info)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            formatStringToCurrency = ""
        End Try
    End Function

    ''' <summary>
    ''' The result comes from oWS.AccessPermited, called with the permission and application ids
    ''' plus the session's logged-in employee and dealer code. Any failure is rethrown to the
    ''' caller.
    ''' </summary>
    Public Function AccessPermited(ByVal PermissionID As Integer, ByVal ApplicationID As Integer, ByVal EmployeeID As Integer) As Boolean
        Try
            AccessPermited = Common.Common.oWS.AccessPermited(PermissionID, ApplicationID, cSession.LogedInEmployeeID, cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The session language's text, from Calritro.View.Common's translation.
    ''' </summary>
    Public Function TranslateText(ByVal sText As String, Optional ByVal sPrefix As String = "") As String
        ' The fully qualified name is needed because an unqualified TranslateText here would call
        ' this same function again.
        Return Calritro.View.Common.mCommon.TranslateText(sText, sPrefix)
    End Function
End Module

''' <summary>
''' Because this module sits in the project's own namespace, unqualified MessageBox.Show calls in
''' the project resolve here, not to the framework class. Each overload translates the text with the
''' MSG_ prefix, while captions pass through untranslated.
''' </summary>
Public Module MessageBox
    Public Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
        ' The framework class is named in full so the call doesn't loop back into this module.
        Return System.Windows.Forms.MessageBox.Show(TranslateText(text, "MSG_"), caption, buttons, icon)
    End Function

    Public Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton) As DialogResult
        Return System.Windows.Forms.MessageBox.Show(TranslateText(text, "MSG_"), caption, buttons, icon, defaultButton)
    End Function

    Public Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons) As DialogResult
        Return System.Windows.Forms.MessageBox.Show(TranslateText(text, "MSG_"), caption, buttons)
    End Function

    Public Function Show(ByVal text As String) As DialogResult
        Return System.Windows.Forms.MessageBox.Show(TranslateText(text, "MSG_"))
    End Function

    Public Function Show(ByVal text As String, ByVal caption As String) As DialogResult
        Return System.Windows.Forms.MessageBox.Show(TranslateText(text, "MSG_"), caption)
    End Function

    Public Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal options As MessageBoxOptions) As DialogResult
        Return System.Windows.Forms.MessageBox.Show(TranslateText(text, "MSG_"), caption, buttons, icon, defaultButton, options)
    End Function

    Public Function MsgBox(ByVal Prompt As Object, Optional ByVal Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal Title As Object = Nothing) As MsgBoxResult
        ' The prompt is turned to a string before translation. Interaction is named in full so the
        ' call doesn't resolve back to this MsgBox.
        Return Interaction.MsgBox(TranslateText(CStr(Prompt), "MSG_"), Buttons, Title)
    End Function
End Module
