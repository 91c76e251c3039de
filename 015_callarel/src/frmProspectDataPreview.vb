' Shows a preview grid of the rows a stored query returns, filling it both when the form loads and
' when Show is clicked. BindData first has FormatGridView build the grid columns from a field list
' fetched for the query type. It then wraps the query in a common table expression with a TOP
' limit and runs it through the web service. Finally it binds a distinct copy of the result
' holding only the configured columns. Column alignment and type come from each field-list row,
' with GetGridColumnType mapping the data type id.
Option Compare Text
Imports Calritro.View.Common

Public Class frmProspectDataPreview
    Private strQuery As String
    ''' <summary>
    ''' Stays 1 when the parameterless constructor is used and selects which field list
    ''' QueryResultFieldList returns.
    ''' </summary>
    Private intQueryTypeId As Integer = 1
    Private Const strQueryResultFieldTable As String = "tblQueryResultField"
    Private Const strSystemSettingTable As String = "tblSystemSetting"
    Private Const strBuiltQueryTable As String = "tblBuiltQuery"

    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' The row count goes into txtRows rather than a field, so BindData reads it back and the user
    ''' can change it before pressing Show.
    ''' </summary>
    Public Sub New(ByVal intRows As Integer, ByVal strSql As String, ByVal intQueryType As Integer)
        InitializeComponent()

        strQuery = strSql
        txtRows.Text = CStr(intRows)
        intQueryTypeId = intQueryType
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ' An empty or Nothing query stops here before any service call.
        If String.IsNullOrEmpty(strQuery) Then
            MessageBox.Show("Search query could not found.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        BindData()
    End Sub

    Private Sub frmPreviewProspectData_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            BindData()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub BindData()
        Try
            Me.Cursor = Cursors.WaitCursor

            GridStyling(dgvResults)

            ' Unbinding before Columns.Clear lets the columns be rebuilt, and with
            ' AutoGenerateColumns off only the columns added by FormatGridView appear.
            dgvResults.DataSource = Nothing
            dgvResults.AutoGenerateColumns = False
            ' Multi-row selection is turned on only when this rights check returns True.
            If frmUserRightsValidate.VerifyUserRight(1095, 2, cSession.LogedInEmployeeID, True) = True Then
                dgvResults.MultiSelect = True
            Else
                dgvResults.MultiSelect = False
            End If
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.Columns.Clear()

            ' False means no field rows or a failure, since the function's Catch falls through to
            ' the default False, so nothing is bound and the grid stays empty.
            If FormatGridView() = True Then
                Dim result As DataTable
                Dim strSql As String = strQuery
                Dim intRows As Integer = 100

                ' Precedence example: if setting 37 holds 250, a rows box of "50" gives 50, while
                ' "0" or "abc" gives 250; with no such setting and an empty box the limit stays
                ' 100.
                If cSession.SystemSettings.Tables(strSystemSettingTable).Select("SystemSettingID=37").Length > 0 Then
                    intRows = CInt(cSession.SystemSettings.Tables(strSystemSettingTable).Select("SystemSettingID=37")(0)("Value"))
                End If
                If IsNumeric(txtRows.Text) AndAlso CInt(txtRows.Text) > 0 Then
                    intRows = CInt(txtRows.Text)
                End If
                ' For strSql "SELECT * FROM X" and 50 rows this yields "WITH TopFilterTable AS
                ' (SELECT * FROM X) SELECT TOP 50 * FROM TOPFilterTable", so strQuery must be a
                ' statement that can sit inside a CTE.
                Dim strFinalSql As String = String.Format("{0}{1}{2}", "WITH TopFilterTable AS (", strSql, ") SELECT TOP " & intRows.ToString & " * FROM TOPFilterTable")

                result = Common.oWS.GetProspectQueryResult(strFinalSql, strBuiltQueryTable, cSession.DealerCode).Tables(strBuiltQueryTable)

                ' Each column's DataPropertyName must match a result column name, or ToTable
                ' throws and the error is shown by the Catch below.
                Dim bindingColumns() As String = New String(dgvResults.Columns.Count - 1) {}
                For part As Integer = 0 To dgvResults.Columns.Count - 1
                    bindingColumns(part) = dgvResults.Columns(part).DataPropertyName
                Next

                ' Passing True keeps only distinct rows over the chosen columns, so the grid can
                ' show fewer rows than the TOP limit.
                Dim bindingDt As DataTable = result.DefaultView.ToTable(True, bindingColumns)
                dgvResults.DataSource = bindingDt
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK)
        Finally
            ' Runs on success and failure alike, so the wait cursor never stays on.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Function FormatGridView() As Boolean
        Try
            Dim blnFormatted As Boolean = True
            Dim dtColumn As DataTable = Common.oWS.QueryResultFieldList(intQueryTypeId, 1, cSession.DealerCode).Tables(strQueryResultFieldTable)
            If dtColumn.Rows.Count = 0 Then
                Return False
            End If
            Dim datarowColumn As DataRow
            Dim iStyleId As DataGridViewContentAlignment
            For Each datarowColumn In dtColumn.Rows
                ' Alignment values matching no listed enum member keep this MiddleCenter default.
                iStyleId = DataGridViewContentAlignment.MiddleCenter
                Select Case CInt(datarowColumn("Alignment"))
                    Case DataGridViewContentAlignment.MiddleLeft
                        iStyleId = DataGridViewContentAlignment.MiddleLeft
                    Case DataGridViewContentAlignment.BottomCenter
                        iStyleId = DataGridViewContentAlignment.BottomCenter
                    Case DataGridViewContentAlignment.BottomLeft
                        iStyleId = DataGridViewContentAlignment.BottomLeft
                    Case DataGridViewContentAlignment.BottomRight
                        iStyleId = DataGridViewContentAlignment.BottomRight
                    Case DataGridViewContentAlignment.MiddleCenter
                        iStyleId = DataGridViewContentAlignment.MiddleCenter
                    Case DataGridViewContentAlignment.MiddleRight
                        iStyleId = DataGridViewContentAlignment.MiddleRight
                    Case DataGridViewContentAlignment.NotSet
                        iStyleId = DataGridViewContentAlignment.NotSet
                    Case DataGridViewContentAlignment.TopCenter
                        iStyleId = DataGridViewContentAlignment.TopCenter
                    Case DataGridViewContentAlignment.TopLeft
                        iStyleId = DataGridViewContentAlignment.TopLeft
                    Case DataGridViewContentAlignment.TopRight
                        iStyleId = DataGridViewContentAlignment.TopRight
                End Select

                ' One column per field row, with the DisplayName header, a binding to FieldName
                ' and the DisplayColumnLength width.
                dgvResults.Columns.Add(AddDataGridViewColumn(CStr(datarowColumn("DisplayName")), CStr(datarowColumn("FieldName")), CInt(datarowColumn("DisplayColumnLength")), iStyleId, True, GetGridColumnType(CInt(datarowColumn("DataTypeId"))), "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            Next
            Return blnFormatted
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK)
        End Try
    End Function

    Private Function GetGridColumnType(ByVal intDataTypeId As Integer) As mCommon.GridColumnType
        Dim cctType As mCommon.GridColumnType

        cctType = mCommon.GridColumnType.TextColumn
        Select Case intDataTypeId
            ' Data type id 4 maps to BoolColumn, and every other id, listed or not, stays
            ' TextColumn.
            Case 1, 2, 3, 5, 6, 7
                cctType = mCommon.GridColumnType.TextColumn
            Case 4
                cctType = mCommon.GridColumnType.BoolColumn
        End Select
        Return cctType
    End Function

End Class
