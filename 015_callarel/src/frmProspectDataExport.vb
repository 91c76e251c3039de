' Lists the fields a query can return as checkable items, then either writes the checked columns
' of the query's result to a CSV file or, when the form's owner is a marketing campaign form,
' hands the checked field names back to that owner. On load, BindColumnList fills chkExportList
' from the web service's field list. In export mode, btnExport_Click checks the selection and the
' query text, asks for a path, and ExportCSV fetches the rows and writes a header line plus one
' line per distinct row. In campaign mode, btnClose_Click copies the checked field names into
' FieldNames just before closing, so callers read FieldNames once the form has closed.
Option Compare Text

Imports System.IO
Imports Calritro.View.Common

Public Class frmProspectDataExport
    ''' <summary>
    ''' Set only by the four-argument constructor; btnExport_Click refuses to export while it is
    ''' Nothing or empty.
    ''' </summary>
    Private strQuery As String
    Private intQueryTypeId As Integer
    Private Const strQueryResultFieldTable As String = "tblQueryResultField"
    Private strFileName As String
    Private strFieldName As String = String.Empty
    ''' <summary>
    ''' Stays -1 unless a constructor or the BuiltQueryId setter supplies an id.
    ''' </summary>
    Private intBuiltQueryId As Integer = -1
    ''' <summary>
    ''' Filled by btnClose_Click only in campaign mode with at least one item checked; otherwise it
    ''' stays Nothing unless assigned through FieldNames.
    ''' </summary>
    Private strFieldNames() As String
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Export-mode constructor and the only one that sets strQuery. intQueryTypeId also picks which
    ''' fields BindColumnList offers.
    ''' </summary>
    Public Sub New(ByVal intRows As Integer, ByVal strSql As String, ByVal intQueryType As Integer, ByVal strExportFileName As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        strQuery = strSql
        intQueryTypeId = intQueryType
        strFileName = strExportFileName

    End Sub

    Public Sub New(ByVal _intBuiltQueryId As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        intBuiltQueryId = _intBuiltQueryId
    End Sub
    ''' <summary>
    ''' Gives BindColumnList a query type, which the other built-query constructor leaves at 0.
    ''' </summary>
    Public Sub New(ByVal _intBuiltQueryId As Integer, ByVal intQueryType As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        intBuiltQueryId = _intBuiltQueryId
        intQueryTypeId = intQueryType
    End Sub
    Public Property FieldNames() As String()
        Get
            Return strFieldNames
        End Get
        Set(ByVal Value As String())
            strFieldNames = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns Field1 of the first checked item in list order, or an empty string when nothing is
    ''' checked.
    ''' </summary>
    Public ReadOnly Property FieldName() As String
        Get
            Dim strFieldName As String = String.Empty
            Dim items As CheckedListBox.CheckedItemCollection = chkExportList.CheckedItems
            If items.Count > 0 Then
                strFieldName = CType(items.Item(0), cListItems).Field1
            End If
            Return strFieldName
        End Get
    End Property

    Public Property BuiltQueryId() As Integer
        Get
            Return intBuiltQueryId
        End Get
        Set(ByVal Value As Integer)
            intBuiltQueryId = Value
        End Set
    End Property

    Private Sub BindColumnList()
        Try
            Dim ds As DataTable
            If TypeOf Me.SalestarOwner Is frmMarketingCampaign Then
                ds = Common.oWS.QueryResultFieldList(intQueryTypeId, QueryResultType.MarketingCampaign, cSession.DealerCode).Tables(strQueryResultFieldTable)
            Else
                ds = Common.oWS.QueryResultFieldList(intQueryTypeId, QueryResultType.Sql, cSession.DealerCode).Tables(strQueryResultFieldTable)
            End If

            ' Outside campaign mode an empty field list is reported. In campaign mode it silently
            ' leaves the list empty. A missing table adds nothing in either mode.
            If Not TypeOf Me.SalestarOwner Is frmMarketingCampaign AndAlso Not ds Is Nothing AndAlso ds.Rows.Count = 0 Then
                MessageBox.Show("No Records to be exported.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            ElseIf Not ds Is Nothing Then
                Dim objChached As cListItems
                For Each row As DataRow In ds.Rows
                    ' Value (the display name) later becomes the CSV header text, while Field1
                    ' (the field name) must match a result column name.
                    objChached = New cListItems(row("DisplayName").ToString.Trim, CInt(row("QueryDisplayFieldID")), row("FieldName").ToString.Trim)
                    chkExportList.Items.Add(objChached)
                Next
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Quotes a value only if it holds a comma, quote, CR or LF, doubling any inner quotes. For
    ''' example Smith, "Jr" becomes "Smith, ""Jr""", while Smith is written unchanged.
    ''' </summary>
    Private Function CsvField(ByVal strValue As String) As String
        If strValue.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
            Return """" & strValue.Replace("""", """""") & """"
        End If
        Return strValue
    End Function

    Private Sub ExportCSV(ByVal strFileName As String)
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The query runs again at export time, so the file shows the data as it is now, not as
            ' it was when the form loaded.
            Dim dt As DataTable = Common.oWS.GetProspectQueryResult(strQuery, "tblBuiltQuery", cSession.DealerCode).Tables("tblBuiltQuery")
            Dim items As CheckedListBox.CheckedItemCollection = chkExportList.CheckedItems

            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then

                ' The target file is created or overwritten. If an error occurs later, the Catch
                ' below leaves behind whatever was already written.
                Using objStreamWriter As StreamWriter = New StreamWriter(strFileName)
                Dim intColumns As Integer = dt.Columns.Count
                Dim intCount As Integer = 0

                ' Write column headers
                Dim arrFields As New List(Of String)
                ' CheckedItems follows list order, and the data loop walks the same collection, so
                ' each header stays above its matching column.
                For Each item As cListItems In items
                    objStreamWriter.Write(CsvField(item.Value.Trim))
                    arrFields.Add(item.Field1.Trim)
                    ' A comma goes after every field except the last, e.g. three checked items
                    ' give A,B,C.
                    If intCount < items.Count - 1 Then
                        objStreamWriter.Write(",")
                    End If
                    intCount += 1
                Next
                objStreamWriter.Write(objStreamWriter.NewLine)

                Dim dtExport As DataTable
                If Not arrFields Is Nothing AndAlso arrFields.Count > 0 Then
                    ' ToTable with True keeps only the checked columns and drops repeated rows.
                    ' Two result rows that match in every checked column come out as one CSV line.
                    ' A field name that is not a result column throws, and the Catch shows the
                    ' error.
                    dtExport = dt.DefaultView.ToTable(True, arrFields.ToArray)
                Else
                    dtExport = dt
                End If

                ' Write data
                For Each row As DataRow In dtExport.Rows
                    intCount = 0
                    For Each item As cListItems In items
                        ' The column is looked up by name, not by position, so the order of
                        ' columns in dtExport does not matter.
                        objStreamWriter.Write(CsvField(row(item.Field1.Trim).ToString.Trim))
                        If intCount < items.Count - 1 Then
                            objStreamWriter.Write(",")
                        End If
                        intCount += 1
                    Next
                    objStreamWriter.Write(objStreamWriter.NewLine)
                Next
                objStreamWriter.Close()
                End Using
                MessageBox.Show("Records successfully exported.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("No records to be exported.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmExportProspectData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Campaign mode hides export. SelectionMode only limits highlighting, so several items can
        ' still be checked and btnClose_Click collects them all.
        If TypeOf Me.SalestarOwner Is frmMarketingCampaign Then
            btnExport.Visible = False
            chkExportList.SelectionMode = SelectionMode.One
        Else
            SaveFileDialog1.Filter = "CSV|*.csv"
            SaveFileDialog1.Title = "Export Data To CSV"
            SaveFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        End If
        ' Runs after the mode is set up. BindColumnList makes the same owner check to pick the
        ' result type.
        BindColumnList()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Only a campaign owner gets field names back. In export mode closing just dismisses the
        ' form.
        If TypeOf SalestarOwner Is frmMarketingCampaign Then
            Dim items As CheckedListBox.CheckedItemCollection = chkExportList.CheckedItems
            If Not items Is Nothing AndAlso items.Count > 0 Then
                ' A VB array declared with upper bound Count - 1 has exactly Count slots, one per
                ' checked item.
                Dim strArr(items.Count - 1) As String
                Dim i As Integer = 0
                For Each item As cListItems In items
                    strArr(i) = item.Field1
                    i += 1
                Next
                strFieldNames = strArr
            End If
        End If
        Me.Close()
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Exit Sub inside Try still runs Finally, so the wait cursor is always reset.
            If chkExportList.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select column(s) to be exported.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If String.IsNullOrEmpty(strQuery) Then
                MessageBox.Show("Script cannot be empty.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Cancelling the dialog ends the click with no file written.
            If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                ExportCSV(SaveFileDialog1.FileName)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub lnkSelectAll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelectAll.LinkClicked
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Each SetItemChecked call raises the list's ItemCheck event once, so checking every
            ' item is done one call per row.
            For i As Integer = 0 To chkExportList.Items.Count - 1
                chkExportList.SetItemChecked(i, True)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub lnkSelectNone_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelectNone.LinkClicked
        Try
            Me.Cursor = Cursors.WaitCursor
            For i As Integer = 0 To chkExportList.Items.Count - 1
                chkExportList.SetItemChecked(i, False)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
