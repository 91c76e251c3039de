' Lets the user build one filter condition by picking a field, an operator allowed for that field
' and a value. The field list comes from the web service for the filter section, query type, base
' query and dealer code, and the operators come from the selected field's id. The value editor
' placed in pnlCtrl depends on the field's data type, or is a lookup combo when the field has a
' lookup query. On Load the field, operator and lookup lists are bound in that order; if drSource
' is set, the saved selections and value are then restored. Callers read the result either as a
' SQL condition fragment (GetBuiltQueryCondition) or as a filled DataRow
' (GetBuiltQueryConditionRow), and remove the control when DeleteFilter is raised. Option Compare
' Text makes every string comparison here case-insensitive, including the "LIKE" and
' "System.Data.DataRowView" checks.
Option Compare Text

Imports Calritro.View.Common

Public Class ctrlQueryBuilder

    ''' <summary>
    ''' Carries this control's Guid so a host holding several filter controls can find and remove
    ''' this one; the control never removes itself.
    ''' </summary>
    Public Event DeleteFilter(ByVal sender As ctrlQueryBuilder, ByVal id As Guid)

    ''' <summary>
    ''' Sent as the query type in both field-list requests (BindFieldList and FilterFieldExistency),
    ''' so both see the same list.
    ''' </summary>
    Public intQuiryTypeId As Integer = 1
    ''' <summary>
    ''' Read only in GetBuiltQueryConditionRow, where its BuiltQueryId is copied onto the output row
    ''' so an edited filter keeps its id.
    ''' </summary>
    Public drBuiltQueryConfiguration As DataRow 'Has values only while editing the filter field list.
    ''' <summary>
    ''' Besides being sent to the field-list request, this is overwritten by CreateValueControl with
    ''' the selected field's BaseQueryId and written to the output row.
    ''' </summary>
    Public intBaseQueryId As Integer 'To get available fields.

    ''' <summary>
    ''' Created once per instance; it becomes the control's Name and the DeleteFilter id, so sibling
    ''' filter controls get distinct names.
    ''' </summary>
    Private gdUniqueId As Guid = Guid.NewGuid()
    Private enumFilterSection As FilterSection

    ''' <summary>
    ''' Only one of these editors is in pnlCtrl at a time, but the fields keep the last one created.
    ''' GetValue, GetDisplayValue and SetFieldValueControl pick which one to read by the same type
    ''' rules CreateValueControl used to create it.
    ''' </summary>
    Private txtValue As TextBox
    Private cbValue As ComboBox
    Private chkValue As CheckBox
    Private dtpValue As DateTimePicker
    Private txtNumericValue As NumericTextBox

    ''' <summary>
    ''' Saved filter row holding QueryFilterFieldID, QueryOperatorId and FilterValue; when it is set
    ''' before Load, those values are restored into the combos and the editor.
    ''' </summary>
    Public drSource As DataRow
    Private dstFieldTable As DataTable
    Private dstFilterTable As DataTable
    Private dstValueTable As DataTable

    ' Constant Variables to hold table names of datasource
    Private Const strDataTypeOperatorListTable As String = "tblDataTypeOperatorList"
    Private Const strQueryFilterFieldListTable As String = "tblQueryFilterFieldList"
    Private Const strLookUpQueryTable As String = "tblLookUpQuery"

    Private enumControlType As ControlType

    Public Sub New()
        InitializeComponent()
        Me.Name = UniqueId.ToString
    End Sub

    ''' <summary>
    ''' Used for a new filter; the base query id limits which fields the service offers.
    ''' </summary>
    Public Sub New(ByVal section As FilterSection, ByVal intBaseQuery As Integer)
        InitializeComponent()
        Me.Name = UniqueId.ToString
        Me.FilterSection = section
        intBaseQueryId = intBaseQuery
    End Sub

    ''' <summary>
    ''' Used when editing a built query; the row supplies the BuiltQueryId carried onto the output
    ''' row.
    ''' </summary>
    Public Sub New(ByVal section As FilterSection, ByRef drBuiltQueryConfigurationRow As DataRow)
        InitializeComponent()
        Me.Name = UniqueId.ToString
        Me.FilterSection = section
        drBuiltQueryConfiguration = drBuiltQueryConfigurationRow
    End Sub

    ''' <summary>
    ''' These properties are typed Object, so any value compiles and is converted to the backing
    ''' field's type only when assigned at run time.
    ''' </summary>
    Public Property ControlType() As Object
        Get
            Return enumControlType
        End Get
        Set(ByVal value As Object)
            enumControlType = value
        End Set
    End Property

    Public Property dtFieldTable() As Object
        Get
            Return dstFieldTable
        End Get
        Set(ByVal value As Object)
            dstFieldTable = value
        End Set
    End Property

    Public Property dtFilterTable() As Object
        Get
            Return dstFilterTable
        End Get
        Set(ByVal value As Object)
            dstFilterTable = value
        End Set
    End Property

    Public Property dtValueTable() As Object
        Get
            Return dstValueTable
        End Get
        Set(ByVal value As Object)
            dstValueTable = value
        End Set
    End Property

    Public ReadOnly Property UniqueId() As Object
        Get
            Return gdUniqueId
        End Get
    End Property

    Public Property FilterSection() As Object
        Get
            Return enumFilterSection
        End Get
        Set(ByVal value As Object)
            enumFilterSection = value
        End Set
    End Property

    ''' <summary>
    ''' Gives three outcomes. With nothing selected it returns an empty string; with selected value
    ''' 0 it returns Nothing; otherwise it returns the id as text, for example 7 gives "7". Validate
    ''' and subValidate treat only Nothing as missing.
    ''' </summary>
    Public Property SelectField() As Object
        Get
            If cbField.SelectedValue Is Nothing Then
                Return String.Empty
            Else
                Return IIf(cbField.SelectedValue <> 0, cbField.SelectedValue.ToString, Nothing)
            End If
        End Get
        Set(ByVal value As Object)
            cbField.SelectedValue = value
        End Set
    End Property

    Public Property SelectFilter() As Object
        Get
            If cbFilter.SelectedValue Is Nothing Then
                Return String.Empty
            Else
                Return IIf(cbFilter.SelectedValue <> 0, cbFilter.SelectedValue.ToString, Nothing)
            End If
        End Get
        Set(ByVal value As Object)
            cbFilter.SelectedValue = value
        End Set
    End Property

    ''' <summary>
    ''' Fields are bound first because the operator and lookup lists both read the selected field.
    ''' When restoring, BindData changes cbField, which rebuilds the editor and lists through
    ''' SelectedIndexChanged. SetFieldValueControl then writes the saved value into that new editor.
    ''' </summary>
    Private Sub ctrlQueryBuilder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Bind Field List
        BindFieldList()
        'Bind Filter List
        BindFilterList()
        BindFieldValueList()

        If drSource IsNot Nothing Then
            BindData()
            SetFieldValueControl()
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Try
            RaiseEvent DeleteFilter(Me, UniqueId)
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' While a DataSource is being assigned, SelectedValue can briefly be the DataRowView itself;
    ''' the guard skips that state. The editor is rebuilt before the lists so BindFieldValueList has
    ''' a fresh cbValue to bind.
    ''' </summary>
    Private Sub cbField_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbField.SelectedIndexChanged
        Try
            If Not cbField.SelectedValue Is Nothing AndAlso cbField.SelectedValue.ToString.Trim() <> "" AndAlso cbField.SelectedValue.ToString <> "System.Data.DataRowView" Then
                CreateValueControl()

                BindFilterList()
                BindFieldValueList()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try


    End Sub

    Private Sub BindFieldList()
        Try
            ' Stored through the dtFieldTable property, which fills dstFieldTable; GetFieldRow and
            ' GetFieldDataType search that table.
            dtFieldTable = oWS.QueryFilterFieldList(CType(enumFilterSection, Integer), intQuiryTypeId, intBaseQueryId, cSession.DealerCode).Tables(strQueryFilterFieldListTable)

            ' Binding The Field List
            With cbField
                ' DataSource is assigned before ValueMember, so SelectedIndexChanged may fire with
                ' a DataRowView value; the handler's guard filters that out.
                .DataSource = dstFieldTable
                .ValueMember = "QueryFilterFieldId"
                .DisplayMember = "DisplayName"

                If .Items.Count > 0 Then .SelectedIndex = 0

                ' Called directly because the change event may have been skipped by its guard,
                ' which would leave pnlCtrl without an editor.
                CreateValueControl()
            End With

        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try
    End Sub

    Private Sub BindFilterList()
        Dim drField As DataRow
        Try
            If cbField.Items.Count > 0 Then
                drField = GetFieldRow()
                If Not drField Is Nothing Then

                    ' Operators are requested per field id, so the choices follow the selected
                    ' field's type.
                    dstFilterTable = oWS.DataTypeOperatorListByFieldId(drField("QueryFilterFieldId"), cSession.DealerCode).Tables(strDataTypeOperatorListTable)

                    With cbFilter
                        .DataSource = dstFilterTable
                        .ValueMember = "QueryOperatorID"
                        .DisplayMember = "Name"

                        If .Items.Count > 0 Then .SelectedIndex = 0
                    End With
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Fills cbValue only for lookup fields with a positive id. Non-lookup fields keep whatever
    ''' editor CreateValueControl made.
    ''' </summary>
    Private Sub BindFieldValueList()
        Dim drField As Object
        Dim nFieldDataType As Integer
        Dim nFieldId As Integer
        Try


            'Field value will be a dropdown list only if the field's data type is the list type
            If cbField.Items.Count > 0 Then
                nFieldDataType = GetFieldDataType()
                nFieldId = cbField.SelectedValue
                drField = GetFieldRow()


                If drField("LookUpQuery").ToString.Trim() <> "" AndAlso nFieldId > 0 Then

                    ' Runs the field's lookup query on the service by field id; the rows become
                    ' the combo's items.
                    dstValueTable = oWS.ExecuteLookUpQuery(nFieldId, cSession.DealerCode).Tables(strLookUpQueryTable)

                    With cbValue
                        .DataSource = dstValueTable
                        ' The value and display column names come from the field row, so each
                        ' lookup can return differently named columns.
                        .ValueMember = drField("ValueMember").ToString
                        .DisplayMember = drField("DisplayMember").ToString

                        If .Items.Count > 0 Then .SelectedIndex = 0
                    End With
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the value editor for the selected field and also moves intBaseQueryId to that
    ''' field's base query.
    ''' </summary>
    Private Sub CreateValueControl()
        Dim drField As Object
        Dim nFieldDataType As Integer
        Dim strValue As String

        Try
            'Get the id of the field's data type
            drField = GetFieldRow()
            nFieldDataType = CInt(drField("DataTypeId").ToString)
            Me.intBaseQueryId = CInt(drField("BaseQueryId"))

            ' A lookup query overrides the field's own DataTypeId with 0, so lookup fields are
            ' routed by that value instead of their stored type. GetValue and SetFieldValueControl
            ' apply the same override.
            If drField("LookUpQuery").ToString.Trim() <> "" Then nFieldDataType = 0

            strValue = String.Empty
            If Not drSource Is Nothing Then
                strValue = CStr(drSource("FilterValue"))
            End If

            ' Disposing a child removes it from the collection and shifts later indexes; walking
            ' backwards keeps the remaining indexes valid. Clear then empties anything left.
            For i As Integer = pnlCtrl.Controls.Count - 1 To 0 Step -1
                pnlCtrl.Controls(i).Dispose()
            Next
            pnlCtrl.Controls.Clear()

            ' Short text and whole numbers get a plain text box, yes/no gets a check box, and
            ' decimal, currency and percentage get a right-aligned numeric box. A date field with
            ' bDateRange set also gets a numeric box; otherwise it gets a date picker.
            Select Case nFieldDataType
                Case mCommon.comboBox
                    cbValue = New ComboBox
                    cbValue.DropDownStyle = ComboBoxStyle.DropDownList

                    cbValue.Width = 141
                    pnlCtrl.Controls.Add(cbValue)

                Case mCommon.wholeNumber, mCommon.shortText
                    txtValue = New TextBox
                    txtValue.Width = 141

                    pnlCtrl.Controls.Add(txtValue)

                Case mCommon.yesNo
                    chkValue = New CheckBox
                    chkValue.Width = 141

                    pnlCtrl.Controls.Add(chkValue)

                Case mCommon.decimalNumber, mCommon.currencyNUmeric, mCommon.Percentage
                    txtNumericValue = New NumericTextBox
                    txtNumericValue.TextAlign = HorizontalAlignment.Right
                    txtNumericValue.Width = 141
                    pnlCtrl.Controls.Add(txtNumericValue)

                Case mCommon.dateField
                    If CBool(drField("bDateRange")) Then
                        txtNumericValue = New NumericTextBox
                        txtNumericValue.TextAlign = HorizontalAlignment.Right
                        txtNumericValue.Width = 141
                        pnlCtrl.Controls.Add(txtNumericValue)
                    Else
                        dtpValue = New DateTimePicker
                        dtpValue.Width = 141
                        dtpValue.Format = DateTimePickerFormat.Custom
                        ' This format only affects display; GetFormatedFieldValue sends the
                        ' picker's date as yyyyMMdd text.
                        dtpValue.CustomFormat = "dd/MMM/yyyy"

                        pnlCtrl.Controls.Add(dtpValue)
                    End If
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Must run after CreateValueControl, since it writes the saved FilterValue into whichever
    ''' editor exists. Yes/no values go through CBool, matching the "True"/"False" text GetValue
    ''' stores. Picker dates are parsed back from the current-culture text GetValue produced.
    ''' </summary>
    Private Sub SetFieldValueControl()
        Dim drField As Object
        Dim nFieldDataType As Integer
        Dim strValue As String

        Try
            'Get the id of the field's data type
            drField = GetFieldRow()
            If Not drField Is Nothing Then
                nFieldDataType = CInt(drField("DataTypeId").ToString)

                If drField("LookUpQuery").ToString.Trim() <> "" Then nFieldDataType = 0

                strValue = String.Empty
                If Not drSource Is Nothing Then
                    strValue = CStr(drSource("FilterValue"))

                    Select Case nFieldDataType
                        Case mCommon.comboBox
                            cbValue.SelectedValue = strValue
                        Case mCommon.wholeNumber, mCommon.shortText
                            txtValue.Text = strValue
                        Case mCommon.yesNo
                            chkValue.Checked = CBool(strValue)
                        Case mCommon.decimalNumber, mCommon.currencyNUmeric, mCommon.Percentage
                            txtNumericValue.Text = strValue
                        Case mCommon.dateField
                            If CBool(drField("bDateRange")) Then
                                txtNumericValue.Text = strValue
                            Else
                                dtpValue.Value = Date.Parse(strValue)
                            End If
                    End Select
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Makes the same three checks as Validate, but stops at the first failure, shows a message and
    ''' focuses the missing input. It returns no result to the caller.
    ''' </summary>
    Public Sub subValidate()
        Dim bValid As Boolean

        Try
            bValid = False

            If SelectField Is Nothing Then
                MessageBox.Show("Please select a field", "Field Required", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cbField.Focus()
                Exit Sub
            End If

            If SelectFilter Is Nothing Then
                MessageBox.Show("Please select a filter", "Filter Required", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cbFilter.Focus()
                Exit Sub
            End If

            If GetValue() = String.Empty Then
                MessageBox.Show("Value is required.", "Value Required", MessageBoxButtons.OK, MessageBoxIcon.Information)
                pnlCtrl.Focus()
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' The field must be set before the operator: changing cbField rebinds cbFilter through
    ''' SelectedIndexChanged, which would replace an operator chosen earlier.
    ''' </summary>
    Private Sub BindData()
        cbField.SelectedValue = drSource("QueryFilterFieldID")
        cbFilter.SelectedValue = drSource("QueryOperatorId")
    End Sub

    ''' <summary>
    ''' Returns -1 when no field is selected. Otherwise it builds a filter expression; selected id
    ''' 12 gives "QueryFilterFieldId=12", and the first match's DataTypeId is returned. Unlike
    ''' GetValue, it does not apply the lookup override.
    ''' </summary>
    Private Function GetFieldDataType() As Integer
        Dim drField As DataRow
        Dim nDataTypeId As Integer
        Dim nFieldId As Integer

        Try
            nDataTypeId = -1
            If Not cbField.SelectedValue Is Nothing AndAlso cbField.SelectedValue.ToString <> "System.Data.DataRowView" Then

                nFieldId = cbField.SelectedValue
                drField = dstFieldTable.Select("QueryFilterFieldId=" & nFieldId)(0)
                nDataTypeId = CInt(drField("DataTypeId").ToString)
            End If
            Return nDataTypeId
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing when there is no valid selection. If Select finds no row, indexing (0)
    ''' throws; the message is shown and the function ends with its default result, Nothing.
    ''' </summary>
    Private Function GetFieldRow() As DataRow
        Dim drField As DataRow
        Dim nFieldId As Integer

        Try
            If Not cbField.SelectedValue Is Nothing AndAlso cbField.SelectedValue.ToString <> "System.Data.DataRowView" Then
                nFieldId = cbField.SelectedValue
                drField = dstFieldTable.Select("QueryFilterFieldId=" & nFieldId)(0)
            End If
            Return drField
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Same lookup as GetFieldRow, but against the operator table loaded by BindFilterList.
    ''' </summary>
    Private Function GetFilterRow() As DataRow
        Dim drFilter As DataRow
        Dim nFilterId As Integer

        Try
            If Not cbFilter.SelectedValue Is Nothing AndAlso cbFilter.SelectedValue.ToString <> "System.Data.DataRowView" Then
                nFilterId = cbFilter.SelectedValue
                drFilter = dstFilterTable.Select("QueryOperatorID=" & nFilterId)(0)
            End If

            Return drFilter
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try

    End Function

    ''' <summary>
    ''' Builds " alias.field OP value". For alias c, field City, operator "=" and short text O'Neil,
    ''' this gives " c.City ='O''Neil'". No space is added between operator and value. When Validate
    ''' fails the result is an empty string.
    ''' </summary>
    Public Function GetBuiltQueryCondition() As String
        Dim drField As DataRow
        Dim drStandard As DataRow
        Dim sb As New Text.StringBuilder
        Dim strTableAlias As Object
        Dim fieldName As Object

        Try
            drField = GetFieldRow()
            drStandard = GetFilterRow()

            strTableAlias = drField("TableAlias").ToString
            fieldName = drField("FieldName").ToString

            If Validate() = True Then
                'Built the condtion
                sb.Append(" ")
                sb.Append(strTableAlias & ".")
                sb.Append(fieldName & " ")
                sb.Append(drStandard("Operator").ToString)

                ' Case-insensitive under Option Compare Text. A LIKE operator turns the value into
                ' a prefix pattern: Sm becomes 'Sm%', with embedded quotes doubled.
                If drStandard("Operator").ToString.Trim = "LIKE" Then
                    sb.Append("'" & Replace(GetValue(), "'", "''") & "%'")
                Else
                    sb.Append(GetFormatedFieldValue)
                End If

            End If

            Return sb.ToString
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Fills the caller's row in place and returns that same row. When Validate fails, the row
    ''' comes back untouched.
    ''' </summary>
    Public Function GetBuiltQueryConditionRow(ByRef drRow As DataRow) As DataRow
        Dim drField As DataRow
        Dim drStandard As DataRow

        Try
            'If true then add a row to built queryconfigration datatable
            If Validate() = True Then
                drField = GetFieldRow()
                drStandard = GetFilterRow()

                drRow("QueryFilterFieldID") = CInt(drField("QueryFilterFieldID"))

                ' Stores a plain True or False whatever form the field row holds.
                If CBool(drField("bDateRange")) Then
                    drRow("bDateRange") = True
                Else
                    drRow("bDateRange") = False
                End If

                drRow("QueryOperatorId") = CInt(drStandard("QueryOperatorID"))
                drRow("FilterValue") = GetValue()

                ' Reset first so a new filter has no id; the edit branch below replaces it.
                drRow("BuiltQueryId") = DBNull.Value
                drRow("InsertedEmployeeID") = cSession.LogedInEmployeeID
                drRow("FilterSectionId") = CInt(Me.FilterSection)
                drRow("Operator") = drStandard("Operator").ToString
                drRow("BaseQueryId") = intBaseQueryId
                drRow("TableAliasCustomer") = drField("TableAlias").ToString
                drRow("FieldName") = drField("FieldName").ToString
                drRow("DisplayName") = drField("DisplayName").ToString
                drRow("FilterValueForDisplay") = GetDisplayValue()

                'For Joins in receiving page
                drRow("DataTypeID") = GetFieldDataType()
                drRow("bOpportunity") = drField("bOpportunity")

                'For Edit of built query
                If Not drBuiltQueryConfiguration Is Nothing AndAlso Not drBuiltQueryConfiguration("BuiltQueryId") Is Nothing Then
                    drRow("BuiltQueryId") = drBuiltQueryConfiguration("BuiltQueryId")
                End If
            End If

            Return drRow
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Returns the value in its stored form, or an empty string when no field is selected. A lookup
    ''' combo with no selection yields Nothing, which VB's string = treats as equal to String.Empty,
    ''' so Validate still fails it.
    ''' </summary>
    Public Function GetValue() As String
        Dim drField As DataRow
        Dim strValue As String
        Dim nFieldDataType As Integer

        Try
            drField = GetFieldRow()
            strValue = String.Empty

            If Not drField Is Nothing Then
                nFieldDataType = drField("DataTypeId")
                If drField("LookUpQuery").ToString.Trim() <> "" Then nFieldDataType = 0

                'Get the id of the field's data type
                Select Case nFieldDataType
                    Case mCommon.comboBox
                        strValue = cbValue.SelectedValue

                    Case mCommon.shortText
                        strValue = txtValue.Text.Trim

                    Case mCommon.wholeNumber
                        strValue = txtValue.Text.Trim
                    Case mCommon.yesNo
                        strValue = chkValue.Checked.ToString
                    Case mCommon.currencyNUmeric
                        strValue = txtNumericValue.Text.Trim
                    Case mCommon.dateField
                        ' CInt on a Boolean gives -1 or 0, so any true flag passes the nonzero
                        ' test.
                        If CInt(drField("bDateRange")) <> 0 Then
                            strValue = txtNumericValue.Text
                        Else
                            ' Produces current-culture text of the date at midnight;
                            ' SetFieldValueControl parses this same form back with Date.Parse.
                            strValue = dtpValue.Value.Date.ToString
                        End If
                    Case mCommon.decimalNumber, mCommon.Percentage
                        strValue = txtNumericValue.Text.Trim
                End Select
            End If

            Return strValue
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Builds the text stored as FilterValueForDisplay. For lookup fields it returns the combo's
    ''' visible text rather than its value. Yes/no becomes "Yes" or "No".
    ''' </summary>
    Public Function GetDisplayValue() As String
        Dim drField As DataRow
        Dim strValue As String
        Dim nFieldDataType As Integer

        Try
            drField = GetFieldRow()
            strValue = String.Empty

            If Not drField Is Nothing Then
                nFieldDataType = drField("DataTypeId")

                If drField("LookUpQuery").ToString.Trim() <> "" Then
                    nFieldDataType = 0
                    Return cbValue.Text.Trim
                End If
                'Get the id of the field's data type
                Select Case nFieldDataType
                    Case mCommon.comboBox
                        strValue = cbValue.SelectedText.Trim

                    Case mCommon.shortText
                        strValue = txtValue.Text.Trim

                    Case mCommon.wholeNumber
                        strValue = txtValue.Text.Trim
                    Case mCommon.yesNo
                        strValue = "No"
                        If chkValue.Checked Then strValue = "Yes"

                    Case mCommon.currencyNUmeric
                        strValue = txtNumericValue.Text.Trim
                    Case mCommon.dateField
                        If CInt(drField("bDateRange")) <> 0 Then
                            strValue = txtNumericValue.Text.Trim
                        Else
                            strValue = dtpValue.Value.Date.ToString
                        End If

                    Case mCommon.decimalNumber, mCommon.Percentage
                        strValue = txtNumericValue.Text.Trim
                End Select
            End If

            Return strValue
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Makes the same checks as subValidate without messages. The condition builders call it to
    ''' decide whether to produce output.
    ''' </summary>
    Public Function Validate() As Boolean
        Dim bValid As Boolean

        bValid = True
        If SelectField Is Nothing Then
            bValid = False
        End If

        If SelectFilter Is Nothing Then
            bValid = False
        End If

        If GetValue() = String.Empty Then
            bValid = False
        End If

        Return bValid
    End Function

    Private Function GetOperator() As String
        Dim drStandard As DataRow
        Dim strOperator As String
        Dim nStandardId As Object

        Try
            strOperator = String.Empty
            If cbFilter.SelectedValue <> "" Then
                nStandardId = CInt(cbFilter.SelectedValue)
                drStandard = dstFilterTable.Select("QueryOperatorId=" & nStandardId)(0)
                If Not drStandard Is Nothing Then
                    strOperator = drStandard("Operator").ToString
                End If
            End If

            Return strOperator
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Turns GetValue's text into a SQL literal using the raw DataTypeId. Every listed type except
    ''' comboBox is wrapped in single quotes with embedded quotes doubled; for example, whole number
    ''' 42 becomes '42'. A comboBox type is returned as is.
    ''' </summary>
    Public Function GetFormatedFieldValue() As String
        Dim bDsLookup As Boolean
        Dim strValue As String

        Try
            strValue = GetValue()

            bDsLookup = False

            Select Case CInt(GetFieldDataType())
                Case mCommon.comboBox

                Case mCommon.shortText
                    strValue = "'" & Replace(strValue, "'", "''") & "'"

                Case mCommon.wholeNumber
                    strValue = "'" & Replace(strValue, "'", "''") & "'"

                Case mCommon.yesNo
                    strValue = "'" & Replace(strValue, "'", "''") & "'"

                Case mCommon.currencyNUmeric
                    strValue = "'" & Replace(strValue, "'", "''") & "'"

                Case mCommon.dateField
                    ' Only a non-lookup, non-range field with a picker is reformatted; range
                    ' values keep their numeric text. The yyyyMMdd invariant form does not depend
                    ' on the user's culture, unlike GetValue's text.
                    If dtpValue IsNot Nothing AndAlso GetFieldRow()("LookUpQuery").ToString.Trim() = "" AndAlso CInt(GetFieldRow()("bDateRange")) = 0 Then
                        strValue = dtpValue.Value.Date.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
                    End If
                    strValue = "'" & Replace(strValue, "'", "''") & "'"

                Case mCommon.decimalNumber
                    strValue = "'" & Replace(strValue, "'", "''") & "'"

                Case mCommon.Percentage
                    strValue = "'" & Replace(strValue, "'", "''") & "'"
            End Select

            Return strValue
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Repeats BindFieldList's request with the same arguments but binds nothing; it only reports
    ''' whether any field row came back. On an exception it shows the message and returns the
    ''' default False.
    ''' </summary>
    Public Function FilterFieldExistency() As Boolean
        Dim bAvailable As Boolean
        Dim dtFieldList As DataTable

        Try
            bAvailable = False

            dtFieldList = oWS.QueryFilterFieldList(CType(enumFilterSection, Integer), intQuiryTypeId, intBaseQueryId, cSession.DealerCode).Tables(strQueryFilterFieldListTable)

            If Not dtFieldList Is Nothing AndAlso dtFieldList.Rows.Count > 0 Then
                bAvailable = True
            End If

            Return bAvailable
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try
    End Function
End Class
