' Exports an upfront subsidy claim report to a CSV file, filtered by status, date range,
' department, product category and service provider. On load, lookup tables are fetched from the
' web service into dsLookUps and bound to the combos, each with a placeholder row of ID 0.
' Changing the department re-filters the category list. Export fetches the rows into mdsData,
' writes them with a totals line, and then calls the update service unless the status filter is
' "Claimed".
Option Compare Text
Option Explicit On
Imports Calritro.View.Common
Imports System.IO

Public Class frmUpfrontSubsidyClaimReport

#Region "vars and consts"

    ''' <summary>
    ''' Holds the supplier, department and product category lookup tables merged from the web
    ''' service; the combos bind to views of these tables.
    ''' </summary>
    Private dsLookUps As New DataSet
    ''' <summary>
    ''' Filled by btnExport_Click and read by Export, so Export must only run after a successful
    ''' fetch.
    ''' </summary>
    Private mdsData As DataSet
    Private ObjWriter As System.IO.StreamWriter

#End Region

#Region "Methods"

    ''' <summary>
    ''' Defaults the date range to the last month and the status to "Not Claimed"; the status index
    ''' itself is sent to the service as the status code.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = Calritro.View.Common.mCommon.TranslateText("upfront subsidy claim report", "")

        dtpFrom.Value = DateTime.Now.AddMonths(-1)
        dtpTo.Value = DateTime.Now

        cmbStatus.Items.Add("<<ALL>>")
        cmbStatus.Items.Add("Not Claimed")
        cmbStatus.Items.Add("Claimed")
        cmbStatus.SelectedIndex = 1


    End Sub
    ''' <summary>
    ''' The category placeholder row is inserted before the department combo is bound, because that
    ''' binding raises SelectedIndexChanged, which binds the category combo from tblProductCategory.
    ''' </summary>
    Private Sub LoadData()
        Try
            Me.dsLookUps.Merge(Common.oWS.UpfrontSubsidyClaimServiceProviderList(cSession.DealerCode))
            Me.dsLookUps.Merge(Common.oWS.DepartmentList(cSession.DealerCode))
            Me.dsLookUps.Merge(Common.oWS.ProductCategoryList(0, cSession.DealerCode))

            ' Each lookup gets a row with ID 0 at the top, so that "<<Not Set>>" is the first
            ' choice and 0 can be sent to the service as "no filter" or tested by Validate.
            Dim drPdtCat As DataRow = dsLookUps.Tables("tblProductCategory").NewRow
            drPdtCat.Item("ProductCategoryID") = 0
            drPdtCat.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            dsLookUps.Tables("tblProductCategory").Rows.InsertAt(drPdtCat, 0)

            Dim drSupplier As DataRow = dsLookUps.Tables("tblSupplier").NewRow
            drSupplier.Item("SupplierID") = 0
            drSupplier.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            dsLookUps.Tables("tblSupplier").Rows.InsertAt(drSupplier, 0)

            Me.cmbServiceProvider.DataSource = Me.dsLookUps.Tables("tblSupplier").DefaultView
            cmbServiceProvider.DisplayMember = "Name"
            cmbServiceProvider.ValueMember = "SupplierID"

            Dim drDept As DataRow = dsLookUps.Tables("tblDepartment").NewRow
            drDept.Item("DepartmentID") = 0
            drDept.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            dsLookUps.Tables("tblDepartment").Rows.InsertAt(drDept, 0)

            Me.cmbProductDepartment.DataSource = Me.dsLookUps.Tables("tblDepartment").DefaultView
            cmbProductDepartment.DisplayMember = "Name"
            cmbProductDepartment.ValueMember = "DepartmentID"
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")

        End Try
    End Sub
    ''' <summary>
    ''' Only the service provider is required; department and category may stay at the placeholder
    ''' value 0.
    ''' </summary>
    Private Function Validate() As Boolean
        If cmbServiceProvider.SelectedValue = 0 Then
            MessageBox.Show("Please select a service provider.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Quotes a field only when it holds a comma, quote or line break, doubling any inner quotes;
    ''' for example a,"b becomes "a,""b" and plain text is returned unchanged.
    ''' </summary>
    Private Function CsvField(ByVal value As String) As String
        If value.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
            Return """" & value.Replace("""", """""") & """"
        End If
        Return value
    End Function
    ''' <summary>
    ''' Writes a header from the column names, one line per row, a blank line, and then a totals
    ''' line summing the Quantity and Total columns.
    ''' </summary>
    Private Sub Export(ByVal sFilePath As String)

        Try
            Dim d As DataColumn
            Dim str As String
            Dim strRow As String
            Dim f, fi As String
            f = ""

            Dim fname As String
            fname = FileIO.FileSystem.GetName(sFilePath)

            Dim fileTo As String
            fileTo = sFilePath

            ' The file is overwritten anyway, but an existing file is first sent to the Recycle
            ' Bin.
            If My.Computer.FileSystem.FileExists(sFilePath) Then
                My.Computer.FileSystem.DeleteFile(sFilePath, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
            End If

            ObjWriter = New System.IO.StreamWriter(sFilePath, False, System.Text.Encoding.Default)
            'header
            For Each d In mdsData.Tables(0).Columns
                f = f & Trim(d.ColumnName) & ","
            Next
            ' Drops the trailing comma; this assumes the table has at least one column.
            ObjWriter.WriteLine(f.Substring(0, f.Length - 1))

            Dim intQty As Integer = 0
            Dim decTotal As Decimal = 0
            Dim intTQty As Integer = 0
            Dim decTTotal As Decimal = 0
            Dim strTotalRow As String = ""
            For Each dr As DataRow In mdsData.Tables(0).Rows
                strRow = ""
                For i As Integer = 0 To mdsData.Tables(0).Columns.Count - 1
                    ' Columns 2 and 4 are prefixed with the session currency symbol; null values
                    ' are written as empty fields without a symbol.
                    If i = 2 OrElse i = 4 Then
                        strRow = strRow + CsvField(CStr(IIf(IsDBNull(dr(i)), "", cSession.CurrencySymbol.ToString() & dr(i).ToString()))) + ","
                    Else
                        strRow = strRow + CsvField(CStr(IIf(IsDBNull(dr(i)), "", dr(i).ToString()))) + ","
                    End If
                Next
                ObjWriter.WriteLine(strRow.Substring(0, strRow.Length - 1))
                ' Sums are built from the named columns, not from the currency-prefixed text, so a
                ' null Quantity or Total counts as 0.
                If Not IsDBNull(dr("Quantity")) Then
                    intQty = Int32.Parse(dr("Quantity").ToString())
                Else
                    intQty = 0
                End If
                If Not IsDBNull(dr("Total")) Then
                    decTotal = Decimal.Parse(dr("Total").ToString())
                Else
                    decTotal = 0
                End If
                intTQty = intTQty + intQty
                decTTotal = decTTotal + decTotal
            Next

            ' totals
            ObjWriter.WriteLine("")
            ' The empty fields line the totals up under the fourth and fifth columns; for rows
            ' with quantities 3 and 2 and totals 10.50 and 4.00, the line reads " Total, , ,5,"
            ' followed by the symbol and 14.50.
            strTotalRow = " Total, , ," & intTQty.ToString() & "," & cSession.CurrencySymbol.ToString() & decTTotal.ToString()
            ObjWriter.WriteLine(strTotalRow)

        Catch ex As Exception
            Throw ex
        Finally
            ' Closes the writer even when writing fails, so the file is not left locked.
            If ObjWriter IsNot Nothing Then
                ObjWriter.Close()
                ObjWriter.Dispose()
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Thin wrapper around the web service call that adds the session dealer code.
    ''' </summary>
    Private Function UpfrontSubsidyClaimReportList(ByVal Status As Int32, ByVal DateFrom As Date, ByVal DateTo As Date, ByVal DepartmentID As Integer, ByVal ProductCategoryID As Integer, ByVal ServiceProviderID As Integer) As DataSet
        Try
            Return Common.oWS.UpfrontSubsidyClaimReportList(Status, DateFrom, DateTo, DepartmentID, ProductCategoryID, ServiceProviderID, cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Sends the same filter values as the list call, so the update applies to the same set of rows
    ''' that was exported.
    ''' </summary>
    Private Function UpfrontSubsidyClaimReportUpdate(ByVal Status As Int32, ByVal DateFrom As Date, ByVal DateTo As Date, ByVal DepartmentID As Integer, ByVal ProductCategoryID As Integer, ByVal ServiceProviderID As Integer) As Boolean
        Try
            Return Common.oWS.UpfrontSubsidyClaimReportUpdate(Status, DateFrom, DateTo, DepartmentID, ProductCategoryID, ServiceProviderID, cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "Form Controls Events"
    Private Sub frmUpfrontSubsidyClaimReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadData()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")

        End Try
    End Sub
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Try
            If Not Validate() Then Exit Sub

            Me.Cursor = Cursors.WaitCursor
            ' The short date strings are implicitly converted back to Date, so the time of day is
            ' dropped from both bounds.
            mdsData = UpfrontSubsidyClaimReportList(cmbStatus.SelectedIndex, dtpFrom.Value.ToShortDateString(), dtpTo.Value.ToShortDateString, cmbProductDepartment.SelectedValue, cmbProductCategory.SelectedValue, cmbServiceProvider.SelectedValue)
            Me.Cursor = Cursors.Default

            ' An empty result skips the save dialog, the update call and the success message.
            If mdsData IsNot Nothing AndAlso mdsData.Tables(0) IsNot Nothing AndAlso mdsData.Tables(0).Rows.Count > 0 Then

                With sfdUpfrontSubClaim
                    .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
                    .Filter = "csv (*.csv)|*.csv"
                    .FilterIndex = 0
                    .RestoreDirectory = True

                    If sfdUpfrontSubClaim.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Me.Cursor = Cursors.WaitCursor

                        Dim sfilepath As String = sfdUpfrontSubClaim.FileName
                        ' If Export throws, control jumps to the Catch below, so the update call
                        ' is skipped and no success message appears.
                        Export(sfilepath)

                        ' Index 2 is "Claimed"; the update runs for "<<ALL>>" and "Not Claimed"
                        ' only after a file has been written.
                        If cmbStatus.SelectedIndex <> 2 Then
                            UpfrontSubsidyClaimReportUpdate(cmbStatus.SelectedIndex, dtpFrom.Value.ToShortDateString(), dtpTo.Value.ToShortDateString, cmbProductDepartment.SelectedValue, cmbProductCategory.SelectedValue, cmbServiceProvider.SelectedValue)
                        End If

                        MessageBox.Show("Successfully Exported.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End With
            Else
                mCommon.MsgBox("No records found for given criteria.", MsgBoxStyle.Information, "salestar connect")
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' When the combo is first bound and ValueMember is not yet set, SelectedValue is the row view
    ''' itself, so TryParse fails and intDeptId stays 0.
    ''' </summary>
    Private Sub cmbProductDepartment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProductDepartment.SelectedIndexChanged
        Try
            Dim intDeptId As Integer = 0
            Dim fltr As String
            Int32.TryParse(Me.cmbProductDepartment.SelectedValue.ToString, intDeptId)

            Dim dv As DataView = Me.dsLookUps.Tables("tblProductCategory").DefaultView
            ' Keeps the placeholder visible whatever the department; for department 7 the filter
            ' is "DepartmentID = 7 or ProductCategoryID = 0".
            fltr = "DepartmentID = " & intDeptId & " or ProductCategoryID = 0"
            dv.RowFilter = fltr

            ' Clearing the data source first makes the combo rebind to the re-filtered view.
            Me.cmbProductCategory.DataSource = Nothing
            Me.cmbProductCategory.DataSource = dv
            Me.cmbProductCategory.DisplayMember = "Name"
            Me.cmbProductCategory.ValueMember = "ProductCategoryID"

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region

End Class
