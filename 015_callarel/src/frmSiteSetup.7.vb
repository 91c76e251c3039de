' Site setup form code that builds two report-template selection grids from the site's channels
' and a web-service list, sets up the integration and address grids, and writes the address panel
' into the default address row. LoadReportsGrid needs mdsSiteChannel loaded first. It fills the
' form-level tables dtReportBind and dtReportHeader, binds them to dgvReports and
' dgvReportsHeader, and accepts them so that only later user edits count as changes.
' SaveToAddressList edits rows in mdsAddress's first table, whose LineAddress and Name fields are
' the only columns SetAddressGridStyles leaves visible in dgvAddress. Option Compare Text makes
' string comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmSiteSetup
    Inherits frmBase
#Region "Properties"
#End Region
    ''' <summary>
    ''' Builds both template grids once: the column-count check makes later calls do nothing once
    ''' the grids are built.
    ''' </summary>
    Private Sub LoadReportsGrid()
        If dgvReports.Columns.Count = 0 Then
            Dim dsReports As DataSet
            If Not IsNothing(mdsSiteChannel) Then
                If mdsSiteChannel.Tables("tblSiteChannel").Rows.Count > 0 Then
                    dtReportBind = New DataTable
                    ' Columns are added to each grid and its table in the same order, so index 0
                    ' is the type ID, index 1 is the type name, and every later index is one
                    ' channel; the loops below rely on this by starting at index 2.
                    dgvReports.Columns.Add(mCommon.AddDataGridViewColumn("CustomizableReportTypeID", "CustomizableReportTypeID", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                    dtReportBind.Columns.Add("CustomizableReportTypeID", Type.GetType("System.Int32"))
                    dgvReports.Columns.Add(mCommon.AddDataGridViewColumn("Document Type", "Type", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    dtReportBind.Columns.Add("Type", Type.GetType("System.String"))

                    dtReportHeader = New DataTable
                    dgvReportsHeader.Columns.Add(mCommon.AddDataGridViewColumn("CustomizableReportTypeID", "CustomizableReportTypeID", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                    dtReportHeader.Columns.Add("CustomizableReportTypeID", Type.GetType("System.Int32"))
                    dgvReportsHeader.Columns.Add(mCommon.AddDataGridViewColumn("Document Type", "Type", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    dtReportHeader.Columns.Add("Type", Type.GetType("System.String"))

                    ' Tables(0), Tables(1) and Tables(2) of the result are read below as the
                    ' current channel/type assignments, the report types, and the available
                    ' templates.
                    dsReports = oWS.CustomizableReportSetupList(SiteID, 0, cSession.DealerCode)

                    If dsReports Is Nothing Then
                        ' Clearing the columns returns both grids to zero columns, so the next
                        ' call passes the column-count check and tries the whole build again.
                        dgvReports.Columns.Clear()
                        dgvReportsHeader.Columns.Clear()
                        Exit Sub
                    Else
                        Dim dtTemplates As DataTable = dsReports.Tables(2)
                        ' A placeholder template with ID -1 is added so that channels with no
                        ' stored template can show it, because the fill loops below write -1 in
                        ' that case.
                        Dim newRowNot As DataRow = dtTemplates.NewRow
                        newRowNot("CustomizableReportTemplateID") = -1
                        newRowNot("CustomizableReportTypeID") = 1
                        newRowNot("Name") = TranslateText("<< Not set >>", "")

                        dtTemplates.Rows.Add(newRowNot)
                        Dim dv As DataView = dtTemplates.DefaultView
                        ' Only templates of types 1 and 5 are offered in the per-channel grid;
                        ' ToTable copies the filtered rows so the combo list is separate from the
                        ' source table.
                        dv.RowFilter = "CustomizableReportTypeID IN (1,5)"
                        dtTemplates = dv.ToTable
                        For Each dr As DataRow In mdsSiteChannel.Tables("tblSiteChannel").Rows
                            ' A null bActive counts as inactive, so only channels with bActive
                            ' true get a column.
                            If IIf(IsDBNull(dr("bActive")) = True, False, dr("bActive")) = True Then
                                ' The grid column's name carries the ChannelID, which the fill
                                ' loop later converts back to an Integer to look up assignments.
                                Dim newCol As Integer = dgvReports.Columns.Add(mCommon.AddDataGridViewColumn(dr("Name"), dr("ChannelID"), 100, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.ComboColumn, "", Nothing, dtTemplates.DefaultView, "Name", "CustomizableReportTemplateID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                                dtReportBind.Columns.Add(dr("ChannelID"), Type.GetType("System.Int32"))
                            End If
                        Next
                        GridStyling(dgvReports)
                        '------Report Table Header---------
                        dtTemplates = Nothing
                        ' This is the same Tables(2) object, so dv still views it; the type-1
                        ' placeholder added above stays in the table but is dropped by the new
                        ' filter.
                        dtTemplates = dsReports.Tables(2)
                        newRowNot = dtTemplates.NewRow
                        newRowNot("CustomizableReportTemplateID") = -1
                        newRowNot("CustomizableReportTypeID") = 4
                        newRowNot("Name") = TranslateText("<< Not set >>", "")
                        dtTemplates.Rows.Add(newRowNot)
                        ' The header combo offers only templates of types 3, 4 and 6, plus the new
                        ' type-4 placeholder with ID -1.
                        dv.RowFilter = "CustomizableReportTypeID IN (3,4,6)"
                        dtTemplates = dv.ToTable

                        For Each dr1 As DataRow In mdsSiteChannel.Tables("tblSiteChannel").Rows
                            dgvReportsHeader.Columns.Add(mCommon.AddDataGridViewColumn("", dr1("ChannelID"), 250, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.ComboColumn, "", Nothing, dtTemplates.DefaultView, "Name", "CustomizableReportTemplateID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                            dtReportHeader.Columns.Add(dr1("ChannelID"), Type.GetType("System.Int32"))
                            ' Exit For stops after the first channel row whether or not it is
                            ' active, so the header grid gets exactly one combo column.
                            Exit For
                        Next

                        '--------Report Table Header-----------
                        GridStyling(dgvReportsHeader)

                        If Not dsReports Is Nothing AndAlso dsReports.Tables(1).Rows.Count > 0 Then
                            For Each dRow As DataRow In dsReports.Tables(1).Rows
                                ' Report types are split between the tables: types 1 and 5 become
                                ' rows of the per-channel grid, and types 3, 4 and 6 become rows
                                ' of the header grid; any other type appears in neither.
                                If dRow("CustomizableReportTypeID") = 1 Or dRow("CustomizableReportTypeID") = 5 Then
                                    Dim newdRow As DataRow = dtReportBind.NewRow
                                    newdRow("CustomizableReportTypeID") = dRow("CustomizableReportTypeID")
                                    newdRow("Type") = dRow("Name")
                                    dtReportBind.Rows.Add(newdRow)
                                End If
                                If dRow("CustomizableReportTypeID") = 3 Or dRow("CustomizableReportTypeID") = 4 Or dRow("CustomizableReportTypeID") = 6 Then
                                    Dim newdRow1 As DataRow = dtReportHeader.NewRow
                                    newdRow1("CustomizableReportTypeID") = dRow("CustomizableReportTypeID")
                                    newdRow1("Type") = dRow("Name")
                                    dtReportHeader.Rows.Add(newdRow1)
                                End If
                            Next
                        End If
                        Dim i As Integer

                        For i = 0 To dtReportBind.Rows.Count - 1
                            Dim reportTypeId As Integer = dtReportBind.Rows(i)(0)
                            For dvc As Integer = 2 To dtReportBind.Columns.Count - 1
                                Dim ChannelID As Integer = dgvReports.Columns(dvc).Name
                                ' Each cell takes the template stored for that channel and report
                                ' type; with no match or a null template it gets -1. For example,
                                ' if channel 7 has no row for type 5, the cell is set to -1 and
                                ' shows the placeholder.
                                Dim dr() As DataRow = dsReports.Tables(0).Select("ChannelID = " & ChannelID & "AND CustomizableReportTypeID=" & reportTypeId)

                                If dr.Length > 0 Then dtReportBind.Rows(i)(dvc) = IIf(IsDBNull(dr(0)("CustomizableReportTemplateID")) = True, -1, dr(0)("CustomizableReportTemplateID")) Else dtReportBind.Rows(i)(dvc) = -1
                            Next
                        Next
                        dgvReports.DataSource = dtReportBind
                        ' AcceptChanges runs after binding, so the filled rows start as Unchanged.
                        dtReportBind.AcceptChanges()
                        For i = 0 To dtReportHeader.Rows.Count - 1
                            Dim reportTypeId As Integer = dtReportHeader.Rows(i)(0)
                            For dvc As Integer = 2 To dtReportHeader.Columns.Count - 1
                                Dim ChannelID As Integer = dgvReportsHeader.Columns(dvc).Name
                                ' Header lookups always use ChannelID 0 rather than the column's
                                ' channel, so every header cell of a report type gets the same
                                ' stored template.
                                Dim dr() As DataRow = dsReports.Tables(0).Select("ChannelID = " & 0 & "AND CustomizableReportTypeID=" & reportTypeId)

                                If dr.Length > 0 Then dtReportHeader.Rows(i)(dvc) = IIf(IsDBNull(dr(0)("CustomizableReportTemplateID")) = True, -1, dr(0)("CustomizableReportTemplateID")) Else dtReportHeader.Rows(i)(dvc) = -1
                            Next
                        Next
                        ' The header table is bound only when it has rows.
                        If dtReportHeader.Rows.Count > 0 Then
                            dgvReportsHeader.DataSource = dtReportHeader
                            dtReportHeader.AcceptChanges()
                        End If
                    End If
                End If
            End If

        End If
    End Sub
    Private Sub CreateGridColumnStyleIntegrationList()
        Try
            ' Rows can be deleted but not added from the grid, and one full row is selected at a
            ' time.
            dgvIntegrationTypes.AllowUserToAddRows = False
            dgvIntegrationTypes.AllowUserToDeleteRows = True
            ' With automatic column generation off, a bound source shows only the two columns
            ' defined below, read from its IntegrationName and SupplierName fields.
            dgvIntegrationTypes.AutoGenerateColumns = False
            dgvIntegrationTypes.EnableHeadersVisualStyles = False
            dgvIntegrationTypes.ScrollBars = ScrollBars.Both
            dgvIntegrationTypes.RowHeadersVisible = True
            dgvIntegrationTypes.RowHeadersWidth = 22
            dgvIntegrationTypes.ColumnHeadersHeight = 44
            dgvIntegrationTypes.MultiSelect = False
            dgvIntegrationTypes.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvIntegrationTypes.AllowUserToResizeColumns = True
            With dgvIntegrationTypes.Columns
                ' Clearing first lets the method run more than once without duplicating the
                ' columns.
                .Clear()

                .Add(mCommon.AddDataGridViewColumn("Integration Type", "IntegrationName", 250, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Supplier", "SupplierName", 250, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))


            End With
            GridStyling(dgvIntegrationTypes)
        Catch ex As Exception
            ' Any setup error is shown in a message box instead of being raised to the caller.
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub SaveToAddressList()

        Dim strAddress As String = ""

        strAddress = Trim(UcAddressPanel1.txtAddressLine1.Text)

        If Not Trim(UcAddressPanel1.txtAddressLine2.Text & "") = "" Then
            strAddress = strAddress & ", " & Trim(UcAddressPanel1.txtAddressLine2.Text)
        End If

        If Not Trim(UcAddressPanel1.txtAddressLine3.Text & "") = "" Then
            strAddress = strAddress & ", " & Trim(UcAddressPanel1.txtAddressLine3.Text)
        End If

        If Not Trim(UcAddressPanel1.txtAddressLine4.Text & "") = "" Then
            strAddress = strAddress & ", " & Trim(UcAddressPanel1.txtAddressLine4.Text)
        End If

        If Not Trim(UcAddressPanel1.txtAddressLine5.Text & "") = "" Then
            strAddress = strAddress & ", " & Trim(UcAddressPanel1.txtAddressLine5.Text)
        End If

        If Not Trim(UcAddressPanel1.txtCity.Text & "") = "" Then
            strAddress = strAddress & ", " & Trim(UcAddressPanel1.txtCity.Text)
        End If

        If Not Trim(UcAddressPanel1.txtPostCode.Text & "") = "" Then
            strAddress = strAddress & ", " & Trim(UcAddressPanel1.txtPostCode.Text)
        End If

        ' A country is appended only when the combo's selected value is not 0; the text shown in
        ' the combo is used, not its ID.
        If UcAddressPanel1.cboCountry.SelectedValue <> 0 Then
            strAddress = strAddress & ", " & Trim(UcAddressPanel1.cboCountry.Text)
        End If

        Dim dRow As DataRow
        ' The row with bDefault=1 is edited in place; when none exists, a new default row of
        ' AddressTypeID 2 is created and inserted at position 0 so it is the first row.
        If mdsAddress.Tables(0).Select("bDefault=1").Length > 0 Then
            dRow = mdsAddress.Tables(0).Select("bDefault=1")(0)
        Else
            dRow = mdsAddress.Tables(0).NewRow()
            dRow("AddressTypeID") = 2
            dRow("bDefault") = 1
            mdsAddress.Tables(0).Rows.InsertAt(dRow, 0)
        End If
        ' A selected value of 0 is stored as DBNull for both the premises type and the country.
        dRow("PremisesTypeID") = IIf(UcAddressPanel1.cboAddressType.SelectedValue = 0, DBNull.Value, UcAddressPanel1.cboAddressType.SelectedValue)
        dRow("AddressLine1") = UcAddressPanel1.txtAddressLine1.Text.Trim
        dRow("AddressLine2") = UcAddressPanel1.txtAddressLine2.Text.Trim
        dRow("AddressLine3") = UcAddressPanel1.txtAddressLine3.Text.Trim
        dRow("AddressLine4") = UcAddressPanel1.txtAddressLine4.Text.Trim
        dRow("AddressLine5") = UcAddressPanel1.txtAddressLine5.Text.Trim
        dRow("City") = UcAddressPanel1.txtCity.Text.Trim
        dRow("PostCode") = UcAddressPanel1.txtPostCode.Text.Trim
        dRow("CountryID") = IIf(UcAddressPanel1.cboCountry.SelectedValue = 0, DBNull.Value, UcAddressPanel1.cboCountry.SelectedValue)
        ' The premises-type text goes into Name, which the address grid shows as Premises Type; an
        ' empty combo text is stored as DBNull.
        dRow("Name") = IIf(UcAddressPanel1.cboAddressType.Text = "", DBNull.Value, UcAddressPanel1.cboAddressType.Text)
        dRow("LineAddress") = strAddress
    End Sub
    Private Sub SetAddressGridStyles()
        Try
            With dgvAddress
                .AllowUserToAddRows = False
                .AllowUserToResizeColumns = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                GridStyling(dgvAddress)
            End With

            ' Only columns already in dgvAddress are adjusted, so the grid should be bound before
            ' this runs. Every column other than LineAddress and Name is hidden.
            For Each column As DataGridViewColumn In dgvAddress.Columns
                Select Case column.Name
                    Case "LineAddress"
                        column.Width = 470
                        column.HeaderText = "Address"
                        column.ReadOnly = True
                    Case "Name"
                        column.Width = 100
                        column.HeaderText = "Premises Type"
                        column.ReadOnly = True
                    Case Else
                        column.Visible = False
                End Select
            Next

        Catch ex As Exception
            ' Styling errors are reported in a critical message box rather than raised to the
            ' caller.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Int32.Parse accepts leading and trailing spaces and a sign, so " -12 " gives True. Text that
    ''' is not a whole number, a value outside the Int32 range such as "2147483648", or Nothing all
    ''' raise exceptions, and each one gives False.
    ''' </summary>
    Public Function IsInteger(ByVal value As String) As Boolean
        Try
            Int32.Parse(value)
            Return True
        Catch ex As FormatException
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
