' Lets the user build prospect filters in three sections: customer information, past mailing and
' past sales. Each filter is a ctrlQueryBuilder control placed in that section's panel. A
' configuration DataTable passed to the constructor is read on Load to recreate saved filters, and
' is cleared and refilled from the panels when OK is clicked. GetBuiltQueryCondition joins the
' conditions of every control bound to one base query with AND. Option Compare Text makes string
' comparisons in this file case-insensitive.
Option Compare Text
Imports System.Text

Public Class frmProspectFilterQueryBuilder

#Region "variable"
    ''' <summary>
    ''' Holds the text from earlier calls of GetBuiltQueryCondition. Each call appends its new
    ''' result to whatever this already held, so two calls leave the conditions in it twice.
    ''' </summary>
    Public strBuiltCondition As String
    ''' <summary>
    ''' Passed to every new filter control, so the caller must set it before the form loads. Load
    ''' recreates saved filters through the Add methods, and they read this value.
    ''' </summary>
    Public intBaseQueryId As Integer
#End Region
    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Keeps the caller's table object, so rows rewritten in btnOk_Click are visible to the caller
    ''' after the form closes.
    ''' </summary>
    Public sub New( ByRef dtBuiltQueryConfigurationTable as Datatable)
        InitializeComponent()
        dtBuiltQueryConfiguration = dtBuiltQueryConfigurationTable
    End Sub
    ''' <summary>
    ''' Stays Nothing when the parameterless constructor is used. Load then skips repopulating, and
    ''' the Rows.Clear call in btnOk_Click throws, so the error box appears and the form stays open.
    ''' </summary>
    Public dtBuiltQueryConfiguration As DataTable


#Region "events"
    Private Sub frmQueryBuilder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If dtBuiltQueryConfiguration IsNot Nothing Then
            PopulateFilterList()
        End If
    End Sub
    Private Sub btnAddCustomerFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCustomerFilter.Click
        AddCustomerFilters()
    End Sub
    Private Sub btnAddCustomerPastSalesFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCustomerPastSalesFilter.Click
        AddCustomerPastSalesFilters()
    End Sub
    Private Sub AddCustPastMailingFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddCustPastMailingFilter.Click
        AddCustPastMailingFilters()
    End Sub    
    ''' <summary>
    ''' Closes without touching dtBuiltQueryConfiguration, so the caller's table keeps the rows it
    ''' had before the form opened.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Raised by a filter control's DeleteFilter event, wired in the Add methods. Only the panel
    ''' matching the sender's FilterSection is searched for the control whose UniqueId equals id.
    ''' The user is asked to confirm before that control is removed.
    ''' </summary>
    Private Sub DeleteFilter(ByVal sender As ctrlQueryBuilder, ByVal id As Guid)
        'try
        Try
            Dim questionnaire As String = "Are you sure you want to delete this filter?"
            Cursor = Cursors.WaitCursor
            If sender.FilterSection = FilterSection.CustomerInformation Then
                If pnlCustomerFilter.Controls.Count > 0 Then
                    ' Every control in the panel is cast to ctrlQueryBuilder, so any other control
                    ' type throws InvalidCastException, which is reported in the Catch block.
                    For Each ctrTable As ctrlQueryBuilder In pnlCustomerFilter.Controls
                        If CType(ctrTable.UniqueId, Guid) = id Then
                            Dim result As Boolean = True
                            result = MessageBox.Show(questionnaire, "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
                            If result = True Then
                                'delete the filter from the panel
                                pnlCustomerFilter.Controls.Remove(ctrTable)
                                'refresh the panel
                                pnlCustomerFilter.Refresh()
                                ' Stops the search as soon as the matching control is removed. If
                                ' the user answers No, the loop goes on through the remaining
                                ' controls.
                                Exit Sub
                            End If
                        End If
                    Next
                End If
            ElseIf sender.FilterSection = FilterSection.PastMailing Then
                If pnlCustomerPastMailing.Controls.Count > 0 Then
                    For Each ctrTable As ctrlQueryBuilder In pnlCustomerPastMailing.Controls
                        If CType(ctrTable.UniqueId, Guid) = id Then
                            Dim result As Boolean = True
                            result = MessageBox.Show(questionnaire, "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
                            If result = True Then
                                'delete the filter from the panel
                                pnlCustomerPastMailing.Controls.Remove(ctrTable)
                                'refresh the panel
                                pnlCustomerPastMailing.Refresh()
                                Exit Sub
                            End If
                        End If
                    Next
                End If
            ElseIf sender.FilterSection = FilterSection.PastSales Then
                If pnlCustomerPastSalesFilter.Controls.Count > 0 Then
                    For Each ctrTable As ctrlQueryBuilder In pnlCustomerPastSalesFilter.Controls
                        If CType(ctrTable.UniqueId, Guid) = id Then
                            Dim result As Boolean = True
                            result = MessageBox.Show(questionnaire, "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
                            If result = True Then
                                'delete the filter from the panel
                                pnlCustomerPastSalesFilter.Controls.Remove(ctrTable)
                                'refresh the panel
                                pnlCustomerPastSalesFilter.Refresh()
                                Exit Sub
                            End If
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the whole configuration table from what is on screen, in panel order: customer
    ''' information, past mailing, then past sales. A control whose Validate returns False is left
    ''' out without any message. If an exception occurs partway, the table keeps only the rows added
    ''' so far and the form stays open.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        'try
        Try
            Dim drConfigRow As DataRow
            Cursor = Cursors.WaitCursor
            ' Clearing first means filters deleted in this session do not survive. Only controls
            ' still in a panel are written back.
            dtBuiltQueryConfiguration.Rows.Clear()

            '=> Customer Information            
            If pnlCustomerFilter.Controls.Count > 0 Then
                For Each ctrTable As ctrlQueryBuilder In pnlCustomerFilter.Controls
                    If ctrTable.Validate() Then
                        ' NewRow gives a row with this table's schema, and the control fills it in
                        ' GetBuiltQueryConditionRow before the filled row is added.
                        drConfigRow = dtBuiltQueryConfiguration.NewRow
                        dtBuiltQueryConfiguration.Rows.Add(ctrTable.GetBuiltQueryConditionRow(drConfigRow))
                    End If
                Next
            End If

            '=> Customer Past Mailing
            If pnlCustomerPastMailing.Controls.Count > 0 Then
                For Each ctrTable As ctrlQueryBuilder In pnlCustomerPastMailing.Controls
                    If ctrTable.Validate() Then
                        drConfigRow = dtBuiltQueryConfiguration.NewRow
                        dtBuiltQueryConfiguration.Rows.Add(ctrTable.GetBuiltQueryConditionRow(drConfigRow))
                    End If
                Next
            End If
            '=> Customer Past Sales
            If pnlCustomerPastSalesFilter.Controls.Count > 0 Then
                For Each ctrTable As ctrlQueryBuilder In pnlCustomerPastSalesFilter.Controls
                    If ctrTable.Validate() Then
                        drConfigRow = dtBuiltQueryConfiguration.NewRow
                        dtBuiltQueryConfiguration.Rows.Add(ctrTable.GetBuiltQueryConditionRow(drConfigRow))
                    End If
                Next
            End If
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' Each saved row is sent to the Add method for its FilterSectionId, which creates one control
    ''' per row. Rows with any other section value are skipped. An exception stops the loading of
    ''' all later rows.
    ''' </summary>
    Private Sub PopulateFilterList()
        Dim intFilterSection As FilterSection
        Try
            For Each drConfiguration As DataRow In dtBuiltQueryConfiguration.Rows
                intFilterSection = CType(drConfiguration.Item("FilterSectionId"), FilterSection)
                Select Case intFilterSection
                    Case FilterSection.CustomerInformation
                        AddCustomerFilters(drConfiguration)
                    Case FilterSection.PastMailing
                        AddCustPastMailingFilters(drConfiguration)
                    Case FilterSection.PastSales
                        AddCustomerPastSalesFilters(drConfiguration)
                End Select
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a past-sales filter control for the current intBaseQueryId. It is added only if the
    ''' control reports configured filter fields through FilterFieldExistency. Otherwise an
    ''' information message is shown, once for each call, so loading three saved rows of such a
    ''' section shows it three times.
    ''' </summary>
    Private Sub AddCustomerPastSalesFilters(Optional ByVal row As DataRow = Nothing)
        Try
            Dim CustPastFiltersItem As ctrlQueryBuilder
            CustPastFiltersItem = New ctrlQueryBuilder(FilterSection.PastSales, intBaseQueryId)
            If CustPastFiltersItem.FilterFieldExistency = True Then
                AddHandler CustPastFiltersItem.DeleteFilter, AddressOf DeleteFilter
                ' Only when the panel already holds at least two controls does the new control
                ' copy the last one's X and Y. With last control at (0, 40), the new control also
                ' gets (0, 40).
                If pnlCustomerPastSalesFilter.Controls.Count > 1 Then
                    Dim ctrTable As ctrlQueryBuilder = CType(pnlCustomerPastSalesFilter.Controls.Item(pnlCustomerPastSalesFilter.Controls.Count - 1), ctrlQueryBuilder)
                    CustPastFiltersItem.Location = New Point(ctrTable.Location.X, ctrTable.Location.Y + 0)
                End If
                ' A saved configuration row is handed to the control as drSource. Button clicks
                ' pass no row, so those controls get no source row.
                If row IsNot Nothing Then
                    CustPastFiltersItem.drSource = row
                End If
                'add ctrlQueryBuilder control to panel
                pnlCustomerPastSalesFilter.Controls.Add(CustPastFiltersItem)
            Else
                MessageBox.Show("No filter fields have been configured for this section.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK)
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as AddCustomerPastSalesFilters, for the customer information panel and section.
    ''' </summary>
    Private Sub AddCustomerFilters(Optional ByVal row As DataRow = Nothing)
        Try
            Dim CustFiltersItem As ctrlQueryBuilder
            CustFiltersItem = New ctrlQueryBuilder(FilterSection.CustomerInformation, intBaseQueryId)
            If CustFiltersItem.FilterFieldExistency = True Then
                AddHandler CustFiltersItem.DeleteFilter, AddressOf DeleteFilter
                If pnlCustomerFilter.Controls.Count > 1 Then
                    Dim ctrTable As ctrlQueryBuilder = CType(pnlCustomerFilter.Controls.Item(pnlCustomerFilter.Controls.Count - 1), ctrlQueryBuilder)
                    CustFiltersItem.Location = New Point(ctrTable.Location.X, ctrTable.Location.Y + 0)
                End If
                If row IsNot Nothing Then
                    CustFiltersItem.drSource = row
                End If
                'add ctrlQueryBuilder control to panel
                pnlCustomerFilter.Controls.Add(CustFiltersItem)
            Else
                MessageBox.Show("No filter fields have been configured for this section.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK)
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as AddCustomerPastSalesFilters, for the past mailing panel and section.
    ''' </summary>
    Private Sub AddCustPastMailingFilters(Optional ByVal row As DataRow = Nothing)
        Try
            Dim CustPastmailingFiltersItem As ctrlQueryBuilder
            CustPastmailingFiltersItem = New ctrlQueryBuilder(FilterSection.PastMailing, intBaseQueryId)
            If CustPastmailingFiltersItem.FilterFieldExistency = True Then
                AddHandler CustPastmailingFiltersItem.DeleteFilter, AddressOf DeleteFilter
                If pnlCustomerPastMailing.Controls.Count > 1 Then
                    Dim ctrTable As ctrlQueryBuilder = CType(pnlCustomerPastMailing.Controls.Item(pnlCustomerPastMailing.Controls.Count - 1), ctrlQueryBuilder)
                    CustPastmailingFiltersItem.Location = New Point(ctrTable.Location.X, ctrTable.Location.Y + 0)
                End If
                If row IsNot Nothing Then
                    CustPastmailingFiltersItem.drSource = row
                End If
                'add ctrlQueryBuilder control to panel
                pnlCustomerPastMailing.Controls.Add(CustPastmailingFiltersItem)
            Else
                MessageBox.Show("No filter fields have been configured for this section.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK)
        End Try
    End Sub
    ''' <summary>
    ''' Walks the three panels in the same order as btnOk_Click and keeps only controls whose
    ''' intBaseQueryId equals intBaseQuery. Conditions are joined by a new line, " AND " and another
    ''' new line. For conditions "A" and "B" this gives "A", newline, " AND ", newline, "B". The
    ''' return value holds only this call's text. On an exception the error is shown and the
    ''' function returns Nothing.
    ''' </summary>
    Public Function GetBuiltQueryCondition(ByVal intBaseQuery As Integer) As String
        Try
            'var   
            Dim builder As New StringBuilder()
            ' Snapshot taken before any panel is read. Each later assignment to strBuiltCondition
            ' rebuilds from this snapshot plus the whole builder, so earlier sections are not
            ' appended twice.
            Dim strPriorCondition As String = strBuiltCondition

            ' Shared by all three panels, so AND is also placed between conditions from different
            ' sections.
            Dim index As Integer = 0
            If pnlCustomerFilter.Controls.Count > 0 Then
                For Each ctrTable As ctrlQueryBuilder In pnlCustomerFilter.Controls
                    If ctrTable.intBaseQueryId = intBaseQuery Then
                        If index > 0 Then
                            builder.AppendLine()
                            builder.Append(" AND ")
                            builder.AppendLine()
                        End If
                        builder.Append(ctrTable.GetBuiltQueryCondition())
                        index += 1
                    End If
                Next
                ' Assigned only when the panel has controls. If all three panels are empty,
                ' strBuiltCondition keeps its old value and an empty string is returned.
                strBuiltCondition = strPriorCondition & builder.ToString
            End If
            If pnlCustomerPastMailing.Controls.Count > 0 Then
                For Each ctrTable As ctrlQueryBuilder In pnlCustomerPastMailing.Controls
                    If ctrTable.intBaseQueryId = intBaseQuery Then
                        If index > 0 Then
                            builder.AppendLine()
                            builder.Append(" AND ")
                            builder.AppendLine()
                        End If
                        builder.Append(ctrTable.GetBuiltQueryCondition())
                        index += 1
                    End If
                Next
                strBuiltCondition = strPriorCondition & builder.ToString
            End If

            If pnlCustomerPastSalesFilter.Controls.Count > 0 Then
                For Each ctrTable As ctrlQueryBuilder In pnlCustomerPastSalesFilter.Controls
                    If ctrTable.intBaseQueryId = intBaseQuery Then
                        If index > 0 Then
                            builder.AppendLine()
                            builder.Append(" AND ")
                            builder.AppendLine()
                        End If
                        builder.Append(ctrTable.GetBuiltQueryCondition())
                        index += 1
                    End If
                Next
                strBuiltCondition = strPriorCondition & builder.ToString
            End If
            ' Returns the new conditions without the prior text that was prepended to
            ' strBuiltCondition.
            Return builder.ToString
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK)
        End Try
    End Function
#End Region


End Class
