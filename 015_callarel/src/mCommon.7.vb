' Shared helpers for forms: they build and adjust DataGridView columns, count or find grid rows
' that match column values, read resource strings and appSettings, map database exception
' messages, check value limits and row-version conflicts, and test whether a printer is installed.
' The row-matching functions share one argument layout: column names, then a "|" marker, then the
' values in the same order. UpdateAppConfig increments a counter by reading it back through
' GetAppConfig. Option Compare Text makes every "=" string comparison in this file ignore case,
' including PrinterExists and the "|" marker search.
Option Compare Text

Imports System.Configuration
Imports System.Resources
Imports Calritro.View.Common

Partial Public Module mCommon
    ''' <summary>
    ''' Builds a text, check box or link column with identical settings and returns it as Object.
    ''' Any other GridColumnType reaches End Function and returns Nothing. Name and DataPropertyName
    ''' both take FieldName, so the column binds to that field and can be looked up by it.
    ''' </summary>
    Public Function AddDataGridViewColumn(ByVal HeaderText As String, ByVal FieldName As String, ByVal Width As Integer, ByVal Alignment As DataGridViewContentAlignment, ByVal IsReadOnly As Boolean, ByVal ColumnType As GridColumnType, ByVal cmsContextMenuStrip As ContextMenuStrip)
        Try
            ' The header is translated before use, so callers pass the untranslated text.
            HeaderText = Calritro.View.Common.mCommon.TranslateText(HeaderText, "")
            Select Case ColumnType
                Case GridColumnType.TextColumn
                    Dim cTextBox As New DataGridViewTextBoxColumn
                    With cTextBox
                        .CellTemplate.Style.Alignment = Alignment
                        .HeaderText = HeaderText
                        .DataPropertyName = FieldName
                        .Name = FieldName
                        .ReadOnly = IsReadOnly
                        .Width = Width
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
                        .Width = Width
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
                        .Width = Width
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

    '--------------------------------------To enable full Row selection instead of just cell - forcefully setting cell to be selected
    Public Sub FullRowSelect(ByVal dg As DataGridView, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' A missing event argument means there is no mouse position to hit-test.
        If e Is Nothing Then
            Exit Sub
        Else
            Dim info As DataGridView.HitTestInfo = dg.HitTest(e.X, e.Y)
            ' Only hits on a data cell select the row; clicks on headers or empty space leave the
            ' selection as it is.
            If info.Type = DataGridViewHitTestType.Cell Then
                dg.Rows(info.RowIndex).Selected = True
            End If
        End If
    End Sub
    '---------------------------------------------------------------------------------------------

    ' --------------Resource File - Shared common function to Grab Resource Files ---------------
    Public Function GetResourceString(ByVal ID As String, ByVal Paramenters As String()) As String
        ' The resource set "callarel.WinResourceFile" is read from the running assembly, and a new
        ' manager is created on each call.
        Dim resManager As ResourceManager = New ResourceManager("callarel.WinResourceFile", System.Reflection.Assembly.GetExecutingAssembly)
        Dim cInfo As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        Dim Context As String = resManager.GetString(ID, cInfo)
        ' Fills {0}, {1} and so on in the looked-up text from Paramenters; for example "Row {0}"
        ' with {"5"} gives "Row 5".
        Return String.Format(Context, Paramenters)
    End Function
    'Code for DataGridView- ShowOnlyThisColumns -Arr
    Public Sub ShowOnlyThisColumns(ByRef dgv As DataGridView, ByVal ParamArray columnNames() As String)
        Dim i, j As Int16

        ' Every column is hidden first and shown again only if its name matches a listed name in
        ' any case, so an empty list hides all columns.
        For i = 0 To dgv.Columns.Count - 1
            dgv.Columns(i).Visible = False
            For j = LBound(columnNames) To UBound(columnNames)
                If dgv.Columns(i).Name.ToUpper = columnNames(j).ToUpper Then
                    dgv.Columns(i).Visible = True
                End If
            Next
        Next i
    End Sub
    'Code for datagridvew-Hide This Column only
    Public Sub HideThisColumns(ByRef dgv As DataGridView, ByVal ParamArray columnNames() As String)
        Dim i, j As Int16

        ' The inverse of ShowOnlyThisColumns: every column is shown unless it is named in the
        ' list, so an empty list shows all columns.
        For i = 0 To dgv.Columns.Count - 1
            dgv.Columns(i).Visible = True
            For j = LBound(columnNames) To UBound(columnNames)
                If dgv.Columns(i).Name.ToUpper = columnNames(j).ToUpper Then
                    dgv.Columns(i).Visible = False
                End If
            Next
        Next i
    End Sub
    'Code for datagridview-ColumnRename-Arr
    Public Sub RenameColumnHeadersAndResize(ByRef dgv As DataGridView, ByVal ParamArray columnNames() As String)
        Dim i As Int16
        Dim ColumnNameAndSize() As String

        For i = 0 To UBound(columnNames)

            ' Each entry has the form "column|header" or "column|header|width"; for example
            ' "Qty|Quantity|80" gives column Qty the header "Quantity" and a width of 80.
            ColumnNameAndSize = Split(columnNames(i), "|")
            dgv.Columns(ColumnNameAndSize(0)).HeaderText = ColumnNameAndSize(1)

            ' The width is changed only when a third part is present.
            If UBound(ColumnNameAndSize) > 1 Then
                dgv.Columns(ColumnNameAndSize(0)).Width = CShort(ColumnNameAndSize(2))
            End If
        Next
    End Sub
    ' code to resize particular column - default size set at design condition
    Public Sub ReSizeColumns(ByRef dgv As DataGridView, ByVal ParamArray columnNamesAndSizes() As String)
        Dim i As Int16
        For i = 0 To UBound(columnNamesAndSizes)
            ' Each entry has the form "column|width"; for example "Qty|80" sets column Qty to 80.
            dgv.Columns(Split(columnNamesAndSizes(i), "|")(0)).Width = CShort(Split(columnNamesAndSizes(i), "|")(1))
        Next
    End Sub
    Public Function GridRowCount(ByRef dgv As DataGridView, ByVal ParamArray columnNamesAndValueSet() As Object) As Int16
        'this function returns either the total number of rows when no criteria is passed or checks the number of 
        'rows that satisfy the given criteria
        'the column names are passed first, then "|", then the values in the same order
        'function returns the count of the rows satisfying the given criteria.


        Dim iCount As Int16
        Dim iJump, iCounter As Int16
        Dim blnRecordMatch As Boolean
        Dim dgvRow As DataGridViewRow

        ' Finds the index of the "|" marker, which equals the number of criteria columns. With
        ' ("Name","Qty","|","Bob",5), iJump is 2 and the values sit at indexes 3 and 4. With no
        ' arguments the loop does not run, iJump stays 0 and every row is counted.
        For iJump = 0 To UBound(columnNamesAndValueSet)
            If columnNamesAndValueSet(iJump).ToString = "|" Then
                Exit For
            End If
        Next
        For Each dgvRow In dgv.Rows
            blnRecordMatch = True
            For iCounter = 0 To iJump - 1
                ' Trimming writes back into the argument array, so a string value is trimmed on
                ' the first row and stays trimmed for later rows.
                If columnNamesAndValueSet(iCounter + iJump + 1).GetType Is "".GetType Then
                    columnNamesAndValueSet(iCounter + iJump + 1) = Trim(columnNamesAndValueSet(iCounter + iJump + 1))
                End If
                ' A DBNull criterion matches only a DBNull cell. When exactly one side is DBNull
                ' the row fails; otherwise the values are compared with "=".
                If IsDBNull(columnNamesAndValueSet(iCounter + iJump + 1)) And _
                IsDBNull(dgvRow.Cells(columnNamesAndValueSet(iCounter).ToString).Value) Then
                    ' if both dbnull thenONLY condition is satisfied 
                ElseIf (IsDBNull(columnNamesAndValueSet(iCounter + iJump + 1)) Xor _
                IsDBNull(dgvRow.Cells(columnNamesAndValueSet(iCounter).ToString).Value)) Then
                    blnRecordMatch = False
                    Exit For
                ElseIf dgvRow.Cells(columnNamesAndValueSet(iCounter).ToString).Value = columnNamesAndValueSet(iCounter + iJump + 1) Then ' checking for the row - values
                    'satisfying the condition
                Else
                    blnRecordMatch = False
                    Exit For
                End If
            Next

            ' A row counts only when no criterion cleared the flag.
            If blnRecordMatch Then
                iCount += 1
            End If

        Next
        Return iCount

    End Function
    Public Function GetDataGridViewRowIndex(ByRef dgv As DataGridView, ByVal ParamArray columnNamesAndValueSet() As Object) As Int16
        'this function returns the index of the first row that satisfies the given criteria
        'the column names are passed first, then "|", then the values in the same order
        'function returns -5 when no row satisfies the given criteria.


        Dim iCount As Int16
        Dim iJump, iCounter As Int16
        Dim blnRecordMatch As Boolean
        Dim dgvRow As DataGridViewRow

        ' Uses the same "|" marker layout as GridRowCount, but values are compared directly with
        ' no trimming and no DBNull handling.
        For iJump = 0 To UBound(columnNamesAndValueSet)
            If columnNamesAndValueSet(iJump).ToString = "|" Then
                Exit For
            End If
        Next
        For Each dgvRow In dgv.Rows
            blnRecordMatch = True
            For iCounter = 0 To iJump - 1
                If dgvRow.Cells(columnNamesAndValueSet(iCounter).ToString).Value = columnNamesAndValueSet(iCounter + iJump + 1) Then ' checking for the row - values
                    'satisfying the condition
                Else
                    blnRecordMatch = False
                    Exit For
                End If
            Next

            If blnRecordMatch Then
                ' Rows are scanned in grid order, so the first matching row wins.
                Return dgvRow.Index
            End If

        Next
        Return -5

    End Function
    Public Sub UpdateAppConfig(ByVal obj As Object)
        ' obj must be a Button; its Name is the appSettings key whose value counts calls for that
        ' button.
        Dim btnName As String = CType(obj, Button).Name
        Dim appConfig As Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
        Dim element As ConfigurationElement = appConfig.AppSettings.Settings(btnName)

        ' The first call for a key stores 1; each later call reads the stored value and adds one,
        ' so "3" becomes 4.
        If element Is Nothing Then
            appConfig.AppSettings.Settings.Add(btnName, 1)

        Else

            Dim newValue As Integer = CDbl(GetAppConfig(btnName)) + 1
            appConfig.AppSettings.Settings(btnName).Value = newValue
        End If
        ' Saving writes only the changed settings back to the exe's config file.
        appConfig.Save(ConfigurationSaveMode.Modified)

        ' Refreshing the section makes ConfigurationManager.AppSettings re-read the saved value
        ' instead of keeping the earlier copy.
        ConfigurationManager.RefreshSection("appSettings")
    End Sub
    Public Function GetAppConfig(ByVal sKey As String) As String
        ' The exe's configuration is opened again: Mono's AppSettings keeps the values read at start.
        Dim element As KeyValueConfigurationElement = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None).AppSettings.Settings(sKey)
        ' A missing key gives Nothing, not an empty string.
        Return If(element Is Nothing, Nothing, element.Value)
    End Function
    ''' <summary>
    ''' Never returns normally. Resource-string fragments are checked against the message in the
    ''' order written, and the first match decides the wrapper. A duplicate-key match is also
    ''' wrapped as ConcurrencyException, with the duplicate-key message. Any other exception is
    ''' rethrown.
    ''' </summary>
    Public Function GetCustomException(ByVal ex As Exception)
        If ex.Message.Contains(GetResourceString("System_ReferenceException")) Then
            Throw New ReferenceException(GetResourceString("System_ReferenceExceptionMsg"), ex)
        ElseIf ex.Message.Contains(GetResourceString("System_ConcurrencyException")) Then
            Throw New ConcurrencyException(GetResourceString("System_ConcurrencyExceptionMsg"), ex)
        ElseIf ex.Message.Contains(GetResourceString("System_DuplicateKeyException")) Then
            Throw New ConcurrencyException(GetResourceString("System_DuplicateKeyExceptionMsg"), ex)
        Else
            Throw ex
        End If
    End Function
    Public Function DBLengthRestrictionPass(ByVal objVal As Object, Optional ByVal GiveWarning As Boolean = False)
        'Note this returns true if REStriction passed Otherwise False
        'Meaning only of Here is some transformation is intended within the checks we may have to put it at caller of this Func using ByRef.

        Try
            Dim sMesg As String = "Systemwide Input Restriction: Maximum total value supported is {0}"
            ' Both limits are 999,999,999. Only Decimal and Integer values are checked; every
            ' other type passes.
            Dim MaxMoneyValue As Decimal = New Decimal(999999999), MaxIntValue As Decimal = New Decimal(999999999)

            Dim PassedValidation As Boolean = True
            If TypeOf (objVal) Is Decimal Then
                ' Only values above the limit fail. For example 1000000000D fails and the message
                ' shows "999,999,999.00", while an Integer that is too large shows "999999999".
                If Decimal.Compare(objVal, MaxMoneyValue) > 0 Then
                    PassedValidation = False
                    sMesg = String.Format(sMesg, Format(MaxMoneyValue, "#,##0.00"))
                End If
            ElseIf TypeOf (objVal) Is Integer Then
                If Decimal.Compare(New Decimal(CInt(objVal)), MaxIntValue) > 0 Then
                    PassedValidation = False
                    sMesg = String.Format(sMesg, MaxIntValue.ToString())
                End If
            Else

            End If
            ' The warning box appears only when the caller asks for it; the result is returned
            ' either way.
            If Not PassedValidation AndAlso GiveWarning Then
                MsgBox(sMesg, MsgBoxStyle.Exclamation, sApplicationName)
            End If
            Return PassedValidation
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
        End Try

    End Function

    ''' <summary>
    ''' Returns True when the row should not be saved, either because the server's stored version
    ''' differs or because an error occurred. It returns False when the row is absent or has no
    ''' local version.
    ''' </summary>
    Public Function CheckForConcurrencyIssue(ByVal ObjectTypeID As ObjectType, ByVal ObjectID As Integer, ByVal ObjectTable As DataTable, ByVal ColumnToUpdate As String, ByVal ColumnToCheck As String, ByVal IDColumn As String, Optional ByVal bCustomer As Boolean = False) As Boolean
        Dim drObject As DataRow
        Dim LocalLastUpdate() As Byte
        Dim i As Integer
        Dim ServerLastUpdate() As Byte

        Try
            ' The filter is built by concatenation, for example "CustomerID = 42", and only
            ' current rows are searched.
            If ObjectTable.Select(IDColumn & " = " & ObjectID, Nothing, DataViewRowState.CurrentRows).Length > 0 Then
                drObject = ObjectTable.Select(IDColumn & " = " & ObjectID, Nothing, DataViewRowState.CurrentRows)(0)
                LocalLastUpdate = CType(drObject(ColumnToCheck), Byte())
                If Not IsNothing(LocalLastUpdate) Then
                    ' An empty version array skips the server check entirely.
                    If LocalLastUpdate.Length > 0 Then
                        ServerLastUpdate = Calritro.View.Common.Common.oWS.ConcurrencyCheckGetLastUpdate(ObjectTypeID, ObjectID, cSession.DealerCode)
                        i = 0
                        ' The comparison runs over the server array's length, so a shorter local
                        ' array raises an exception and ends up in the Catch, which returns True.
                        For i = 0 To ServerLastUpdate.Length - 1
                            If ServerLastUpdate(i) <> LocalLastUpdate(i) Then
                                MsgBox(GetResourceString("ConcurrencyErr_Msg"), MsgBoxStyle.Information, sApplicationName)
                                Return True
                            End If
                        Next
                        ' When the versions match, the server update call is made only for
                        ' non-customer objects.
                        If Not bCustomer Then
                            Calritro.View.Common.Common.oWS.ConcurrencyCheckUpdateLastUpdate(ObjectTypeID, ObjectID, ColumnToUpdate, cSession.DealerCode)
                        End If
                    End If
                End If
                Return False
            End If
            Return False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
            ' An error is treated as a conflict, so the caller does not save.
            Return True
        End Try

    End Function

    Public Function PrinterExists(ByVal PrinterName As String) As Boolean

        Try

            ' Printer names are compared without regard to case. If there is no match, or the
            ' enumeration throws, the result is False.
            For Each sPrinter As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                If sPrinter = PrinterName Then
                    Return True
                End If
            Next
        Catch ex As Exception
            Return False
        End Try

    End Function

End Module
