' Lets a user define a prospect filter over customers, leads or both, turn it into SQL text, and
' use the web service object oWS to count, preview, export and save it or fetch a campaign
' prospect result. On load the form fills dsBuiltQuery from a saved query (BindData) or an empty
' template, then makes sure it holds the filter configuration table. The query builder dialog and
' the marketing-channel checkboxes put filter rows into that data set. AppendFullQuery is the one
' place that rebuilds the executable strFullQuery from those rows plus the base SELECT text
' fetched into dsBaseQuery, and DisplayBuiltQuery writes a readable version into txtQuery. Most
' buttons read strFullQuery or txtQuery, so they act on whatever the last rebuild produced.
Option Compare Text
Imports System.Text
Imports Calritro.View.Common
Imports callarel.WinResourceFile

''' <summary>
''' Because Option Compare Text is set for this file, every = and &lt;&gt; between strings here
''' ignores case. So "true" matches "True" in the master-row helpers, "con" matches "CON" in
''' AppendFullQuery, and "yes" matches "Yes" in GetBuiltQueryCondition; String.Contains and ToUpper
''' calls are not affected.
''' </summary>
Public Class frmProspectFilter


#Region "class level VARIABLES"
    ''' <summary>
    ''' -1 means no saved query. BindData exits for any value below 1, so 0 and negative ids also
    ''' start a new query. The BuiltQueryId property reads and writes this same field.
    ''' </summary>
    Public intBuiltQueryId As Integer = -1
    ''' <summary>
    ''' Assigned only in btnCreateCampaign_Click, right before the form closes, so a caller reads it
    ''' after the form has closed; it stays Nothing if the form is closed any other way.
    ''' </summary>
    Public dsCampaignProspectList As DataSet
    ''' <summary>
    ''' Holds tblBuiltQuery, of which only row 0 is used, and tblBuiltQueryConfiguration with the
    ''' user's filter rows. It also holds tblBuiltQueryConfiguration2, which AddMasterFieldRow2
    ''' builds locally for the marketing channels. After each save it is replaced by the data set
    ''' the service returns.
    ''' </summary>
    Public dsBuiltQuery As DataSet
    ''' <summary>
    ''' Never changed in this class. It is sent to BaseQueryList, stored as QueryTypeID on save, and
    ''' passed to the preview and export forms.
    ''' </summary>
    Private intQueryTypeId As Integer = 1
    ''' <summary>
    ''' Last result of BaseQueryList. Row 0's QueryText starts the SQL; when both prospect types are
    ''' included, row 1's QueryText starts the lead half of the UNION. CheckBaseQueryChange compares
    ''' its row count and BaseQueryId with the checkboxes.
    ''' </summary>
    Private dsBaseQuery As DataSet
    ''' <summary>
    ''' Executable SQL that is sent to the service. Nothing or empty means there is nothing to
    ''' count, preview or export. It is set by BindData from the saved QueryText and rebuilt by
    ''' AppendFullQuery only while filter rows exist.
    ''' </summary>
    Private strFullQuery As String
    ''' <summary>
    ''' When True, the form works on the prospect list already stored for intCampaignId. It
    ''' restricts every generated WHERE to that list, locks most controls in BindData, and makes
    ''' Create Campaign skip the save.
    ''' </summary>
    Private blnStoredProspectList As Boolean = False
    Private intCampaignId As Integer = -1
    ''' <summary>
    ''' Appended as-is after the customer conditions with only a space between them, so the text
    ''' must read as a continuation of that WHERE clause.
    ''' </summary>
    Private strSecondaryCustomerQueryFilter As String = String.Empty
    ''' <summary>
    ''' Appended as-is after the lead conditions, the same way the customer filter is added to the
    ''' customer part.
    ''' </summary>
    Private strSecondaryLeadQueryFilter As String = String.Empty
#Region "TABLES USED"
    ''' <summary>
    ''' Table names used as keys into the data sets that the service returns; a lookup by a name
    ''' that is not present gives Nothing.
    ''' </summary>
    Private Const strBaseQueryTable As String = "tblBaseQuery"
    Private Const strBuiltQueryTable As String = "tblBuiltQuery"
    Private Const strBuiltQueryConfigurationTable As String = "tblBuiltQueryConfiguration"
    ''' <summary>
    ''' Never returned by the service. AddMasterFieldRow2 creates it as an empty clone of the
    ''' configuration table, and BuiltQuery joins its rows with OR instead of AND.
    ''' </summary>
    Private Const strBuiltQueryConfigurationTable2 As String = "tblBuiltQueryConfiguration2"
    Private Const strSystemSettingTable As String = "tblSystemSetting"
    Private Const strCampaignProspectResultTable As String = "tblCampaignProspectListResult"
#End Region
    ''' <summary>
    ''' Cache of the last computed type. The getter overwrites it on every call, so a value written
    ''' through the setter only lasts until the next Get.
    ''' </summary>
    Private enumQueryType As BaseQueryType = BaseQueryType.None
    ''' <summary>
    ''' Called without arguments, it derives the type from the two checkboxes: both checked gives
    ''' Both, one checked gives that type, none gives None. Passing bOther True with a QueryType
    ''' other than None returns that QueryType instead. AppendFullQuery uses this to ask for the
    ''' Opportunity base query; for example, (True, Opportunity) gives Opportunity while (False,
    ''' Opportunity) still follows the checkboxes.
    ''' </summary>
    Public Property SelectedBaseQueryType(Optional ByVal bOther As Boolean = False, Optional ByVal QueryType As BaseQueryType = BaseQueryType.None) As BaseQueryType
        Get
            If bOther And QueryType <> BaseQueryType.None Then
                enumQueryType = QueryType
            Else
                If chkIncludeCustomers.Checked And chkIncludeLeads.Checked Then
                    enumQueryType = BaseQueryType.Both
                ElseIf chkIncludeCustomers.Checked Then
                    enumQueryType = BaseQueryType.Customer
                ElseIf chkIncludeLeads.Checked Then
                    enumQueryType = BaseQueryType.Lead
                Else
                    enumQueryType = BaseQueryType.None
                End If
            End If
            Return enumQueryType
        End Get
        Set(ByVal value As BaseQueryType)
            enumQueryType = value
        End Set
    End Property

    ''' <summary>
    ''' BindData reads this flag only during Load, so controls get locked only if it is set before
    ''' the form loads. AppendFullQuery reads it on every rebuild.
    ''' </summary>
    Public Property IsStoredProspectList() As Boolean
        Get
            Return blnStoredProspectList
        End Get
        Set(ByVal value As Boolean)
            blnStoredProspectList = value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before the form loads for BindData to pick up the saved query.
    ''' </summary>
    Public Property BuiltQueryId() As Integer
        Get
            Return intBuiltQueryId
        End Get
        Set(ByVal value As Integer)
            intBuiltQueryId = value
        End Set
    End Property
   
    ''' <summary>
    ''' Inserted as a number into the campaign-restriction SQL built in AppendFullQuery and
    ''' btnCreateCampaign_Click.
    ''' </summary>
    Public Property CampaignId() As Integer
        Get
            Return intCampaignId
        End Get
        Set(ByVal value As Integer)
            intCampaignId = value
        End Set
    End Property
    Public Property SecondaryCustomerQueryFilter() As String
        Get
            Return strSecondaryCustomerQueryFilter
        End Get
        Set(ByVal value As String)
            strSecondaryCustomerQueryFilter = value
        End Set
    End Property
    Public Property SecondaryLeadQueryFilter() As String
        Get
            Return strSecondaryLeadQueryFilter
        End Get
        Set(ByVal value As String)
            strSecondaryLeadQueryFilter = value
        End Set
    End Property

#End Region
#Region "FORM LEVEL METHODS"
    ''' <summary>
    ''' Leaves intBuiltQueryId at -1, so Load starts with an empty template query.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Load will read the saved query with this id through BindData.
    ''' </summary>
    Public Sub New(ByVal builtQueryId As Integer)
        InitializeComponent()
        intBuiltQueryId = builtQueryId
    End Sub
    ''' <summary>
    ''' Opens the filter over a campaign's stored prospect list. When the secondary filters are left
    ''' out they are empty strings, so the query composition only adds spaces for them.
    ''' </summary>
    Public Sub New(ByVal builtQueryId As Integer, ByVal bUserStoredProspectList As Boolean, _
                   ByVal ProspectCampaignId As Integer, _
                   Optional ByVal strSecondaryCustomerFilter As String = "", Optional ByVal strSecondaryLeadFilter As String = "")
        InitializeComponent()
        intBuiltQueryId = builtQueryId
        blnStoredProspectList = bUserStoredProspectList
        intCampaignId = ProspectCampaignId
        strSecondaryCustomerQueryFilter = strSecondaryCustomerFilter
        strSecondaryLeadQueryFilter = strSecondaryLeadFilter

    End Sub
    ''' <summary>
    ''' Order matters here. BindData may fill dsBuiltQuery; GetBuiltQueryDataSet only fetches a
    ''' template if it is still Nothing; and CreateQueryConfigurationTable reads dsBuiltQuery, so it
    ''' has to run after both. Any exception is reported in a message box and the form stays open.
    ''' </summary>
    Private Sub frmProspectFilter_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Try
            ' The form closes from inside Load when the employee's function list lacks the row
            ' that IsValidUser looks for.
            If Not IsValidUser() Then
                MessageBox.Show("You don't have rights to access this screen.", cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            End If

            ' Decides the export button here, before BindData, so the BindData lock for stored
            ' prospect lists can still disable it afterwards.
            If frmUserRightsValidate.VerifyUserRight(1095, 2, cSession.LogedInEmployeeID, True) Then
                btnExportData.Enabled = True
            Else
                btnExportData.Enabled = False
            End If
            ' The create-campaign button is disabled before BindData runs, so a stored prospect
            ' list re-enables it there.
            If (CalritroOwner IsNot Nothing AndAlso TypeOf (CalritroOwner) Is frmProspectFilterQuerySearch) Then
                ' we only want to allow users to create campaigns from the new prospect Filter Designer
                btnCreateCampaign.Enabled = False
            End If
            BindData()

            GetBuiltQueryDataSet()
            CreateQueryConfigurationTable()
            ' Falls back to 100 when no system setting row 37 exists. The Value column is
            ' converted to Integer implicitly, so a non-numeric value throws and is reported by
            ' the Catch below.
            Dim intPreviewCount As Integer = 100
            If cSession.SystemSettings.Tables(strSystemSettingTable).Select("SystemSettingID=37").Length > 0 Then
                intPreviewCount = cSession.SystemSettings.Tables(strSystemSettingTable).Select("SystemSettingID=37")(0)("Value")
            End If
            txtRecordFilter.Text = intPreviewCount.ToString()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), cSession.ApplicationName, MessageBoxButtons.OK)
        End Try

    End Sub
   
    ''' <summary>
    ''' Requires a query name and at least one prospect type, then opens the builder dialog modally
    ''' on the configuration table. After the dialog closes, AppendFullQuery rebuilds from whatever
    ''' rows that table holds.
    ''' </summary>
    Private Sub btnAddFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFilter.Click
        Try
            If txtQueryName.Text.Trim = "" Then
                MessageBox.Show("Query name cannot be blank.", cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtQueryName.Focus()
                Exit Sub
            End If
            If SelectedBaseQueryType() = BaseQueryType.None Then
                MessageBox.Show("Please include at least one prospect type to add filters.", cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                chkIncludeLeads.Focus()
                Exit Sub
            End If

            Dim ObjDtCustomer As DataTable
            ObjDtCustomer = dsBuiltQuery.Tables(strBuiltQueryConfigurationTable)
            Dim f As New frmProspectFilterQueryBuilder(ObjDtCustomer)
            f.CalritroOwner = Me
            ' The enum is passed to the dialog as its underlying Integer value.
            f.intBaseQueryId = Me.SelectedBaseQueryType()
            f.StartPosition = FormStartPosition.CenterParent
            f.WindowState = FormWindowState.Normal
            f.ShowDialog()
            f.Dispose()

            AppendFullQuery()

            ' AppendFullQuery blanks txtQuery and fills it only when filter rows exist, so blank
            ' text here means the dialog left no filter rows.
            If txtQuery.Text.Trim = "" Then
                MessageBox.Show("Please create filter(s) to generate base query.", cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                btnAddFilter.Focus()
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), cSession.ApplicationName, MessageBoxButtons.OK)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the default bDisplaySatus True, so a successful save is confirmed with a message.
    ''' </summary>
    Private Sub btnSaveQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveQuery.Click
        SaveBuiltQuery()
    End Sub
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' In VB, Nothing compares equal to "", so a query that was never built also skips the
            ' count.
            If strFullQuery <> "" Then
                CountMatchingRecords()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), cSession.ApplicationName, MessageBoxButtons.OK)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Clears rows but keeps the tables and their schema for the next rebuild and save. With no
    ''' tblBuiltQuery row, the next save inserts a new query instead of updating the old one. The
    ''' rows are cleared before the checkboxes are unchecked: each CheckedChanged handler below then
    ''' finds no filter rows and no base rows, so it only blanks txtQuery and shows no rebuild
    ''' prompt.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If (dsBuiltQuery IsNot Nothing) AndAlso (dsBuiltQuery.Tables(strBuiltQueryTable) IsNot Nothing) Then
                dsBuiltQuery.Tables(strBuiltQueryTable).Rows.Clear()
            End If
            If (dsBuiltQuery IsNot Nothing) AndAlso (dsBuiltQuery.Tables(strBuiltQueryConfigurationTable) IsNot Nothing) Then
                dsBuiltQuery.Tables(strBuiltQueryConfigurationTable).Rows.Clear()
            End If
            If (dsBaseQuery IsNot Nothing) AndAlso (dsBaseQuery.Tables(strBaseQueryTable) IsNot Nothing) Then
                dsBaseQuery.Tables(strBaseQueryTable).Rows.Clear()
            End If
            ' An empty record filter makes the preview fall back to 100 rows, because the text is
            ' not numeric.
            txtRecordFilter.Text = ""
            lblRecordCount.Text = ""
            txtQueryName.Text = ""
            txtQuery.Text = ""
            ' Has to be cleared here, because AppendFullQuery leaves strFullQuery untouched when
            ' the configuration table is empty.
            strFullQuery = ""
            chkIncludeLeads.Checked = False
            chkIncludeCustomers.Checked = False
            chkIsInActiveCampaign.Checked = False
            chkInactiveCustomers.Checked = False
            chkPost.Checked = False
            chkFax.Checked = False
            chkPhone.Checked = False
            chkEmail.Checked = False
            chkText.Checked = False
            txtQueryName.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), cSession.ApplicationName, MessageBoxButtons.OK)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Needs a loaded or saved query, meaning a header row and filter rows. Only the header row is
    ''' removed, so the filter rows stay and the next save inserts them as a new query. For example,
    ''' "Q1" becomes "Copy Of Q1", with the translated prefix.
    ''' </summary>
    Private Sub btnNewCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewCopy.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If (dsBuiltQuery Is Nothing) OrElse (dsBuiltQuery.Tables(strBuiltQueryTable).Rows.Count = 0) Then
                MessageBox.Show("Please save the query before creating a copy.", cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If (dsBuiltQuery.Tables(strBuiltQueryConfigurationTable) Is Nothing = True) Or (dsBuiltQuery.Tables(strBuiltQueryConfigurationTable).Rows.Count = 0) Then
                MessageBox.Show("Please save the query before creating a copy.", cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            dsBuiltQuery.Tables(strBuiltQueryTable).Rows.Clear()
            txtQueryName.Text = TranslateText("Copy Of") & " " & txtQueryName.Text.Trim


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), cSession.ApplicationName, MessageBoxButtons.OK)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Checks in order: a built query, at least one match from the service, then the row limit. The
    ''' limit comes from the textbox when it is numeric and above 0, otherwise it is 100; for
    ''' example "250" gives 250, while "0", "abc" or "" give 100. The preview form opens modeless.
    ''' </summary>
    Private Sub btnPreviewData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreviewData.Click
        Try

            Me.Cursor = Cursors.WaitCursor
            If String.IsNullOrEmpty(strFullQuery) Then
                MessageBox.Show("Search query could not found.", cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If GetMatchingRecordsCount() < 1 Then
                MessageBox.Show("No matching records to be viewed.", cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim intPreviewCount As Integer = 100
            If IsNumeric(txtRecordFilter.Text) AndAlso CInt(txtRecordFilter.Text) > 0 Then
                intPreviewCount = txtRecordFilter.Text
            End If
            Dim ObjfrmProspectDataPreview As New frmProspectDataPreview(intPreviewCount, strFullQuery, intQueryTypeId)
            ObjfrmProspectDataPreview.CalritroOwner = Me
            ObjfrmProspectDataPreview.StartPosition = FormStartPosition.CenterScreen
            ObjfrmProspectDataPreview.WindowState = FormWindowState.Normal
            ObjfrmProspectDataPreview.Show()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), cSession.ApplicationName, MessageBoxButtons.OK)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Checks in order: a built query, at least one match, existing filter rows, then Validate for
    ''' the name, the types and the display text. Only then does it open the export form modeless
    ''' with the trimmed SQL and name.
    ''' </summary>
    Private Sub btnExportData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportData.Click
        Try
            If String.IsNullOrEmpty(strFullQuery) Then
                MessageBox.Show("No data found to be exported.", cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If GetMatchingRecordsCount() < 1 Then
                MessageBox.Show("No matching records to be exported.", cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If dsBuiltQuery.Tables(strBuiltQueryConfigurationTable) Is Nothing = True Or dsBuiltQuery.Tables(strBuiltQueryConfigurationTable).Rows.Count = 0 Then
                MessageBox.Show("You must create a query before exporting data.", cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Validate() Then
                Dim frm_Design_Grid As New frmProspectDataExport(0, strFullQuery.Trim(), intQueryTypeId, txtQueryName.Text.Trim())
                frm_Design_Grid.StartPosition = FormStartPosition.CenterParent
                frm_Design_Grid.CalritroOwner = Me
                frm_Design_Grid.StartPosition = FormStartPosition.CenterScreen
                frm_Design_Grid.WindowState = FormWindowState.Normal
                frm_Design_Grid.Show()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), cSession.ApplicationName, MessageBoxButtons.OK)

        End Try
    End Sub
    ''' <summary>
    ''' For a stored prospect list, strFullQuery becomes the body of a CTE named
    ''' CampaignProspectListTable. The outer SELECT returns distinct CampaignProspectListIDs of this
    ''' campaign whose OwnerId matches the CTE's CustomerID and whose ProspectTypeID matches too.
    ''' Otherwise strFullQuery is used unchanged and the query is saved first without a status
    ''' message.
    ''' </summary>
    Private Sub btnCreateCampaign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateCampaign.Click
        Dim strCustomersForProspectQuery As String = strFullQuery
        If blnStoredProspectList Then
            If Me.SelectedBaseQueryType() = BaseQueryType.Both Or Me.SelectedBaseQueryType() = BaseQueryType.Customer Then
                ' The format places " AND CP.ProspectTypeID=..." right after the ON clause, so it
                ' extends the join condition. For campaign 12 the text ends "...CP.OwnerId  AND
                ' CP.ProspectTypeID=CampaignProspectListTable.ProspectTypeID AND CampaignId=12".
                strCustomersForProspectQuery = String.Format("{0} AS ({1}) {2} AND CP.ProspectTypeID=CampaignProspectListTable.ProspectTypeID AND CampaignId={3}", "WITH CampaignProspectListTable", strFullQuery, " SELECT DISTINCT CP.CampaignProspectListID FROM CampaignProspectListTable JOIN tblCampaignProspectList CP ON CampaignProspectListTable.CustomerID=CP.OwnerId ", intCampaignId)
            ElseIf Me.SelectedBaseQueryType() = BaseQueryType.Lead Then
                ' Builds the same statement as the customer branch apart from one extra space, so
                ' the CTE result has to expose CustomerID and ProspectTypeID columns for leads as
                ' well.
                strCustomersForProspectQuery = String.Format("{0} AS ({1}) {2}  AND CP.ProspectTypeID=CampaignProspectListTable.ProspectTypeID AND CampaignId={3}", "WITH CampaignProspectListTable", strFullQuery, " SELECT DISTINCT CP.CampaignProspectListID FROM CampaignProspectListTable JOIN tblCampaignProspectList CP ON CampaignProspectListTable.CustomerID=CP.OwnerId ", intCampaignId)
            End If
        End If
        ' With a stored list and type None, neither branch above runs, so this checks the
        ' unchanged strFullQuery.
        If Not (String.IsNullOrEmpty(strCustomersForProspectQuery)) Then
            If Not blnStoredProspectList Then
                SaveBuiltQuery(False)
            End If
            dsCampaignProspectList = oWS.GetProspectQueryResult(strCustomersForProspectQuery, strCampaignProspectResultTable, cSession.DealerCode)
            Me.Close()
        Else
            MessageBox.Show("Query cannot be empty.", cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnAddFilter.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Each marketing-channel checkbox becomes a row in tblBuiltQueryConfiguration2 during the
    ''' rebuild, so any change has to rebuild the SQL.
    ''' </summary>
    Private Sub chkEmail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEmail.CheckedChanged
        AppendFullQuery()
    End Sub
    Private Sub chkFax_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFax.CheckedChanged
        AppendFullQuery()
    End Sub
    Private Sub chkPhone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPhone.CheckedChanged
        AppendFullQuery()
    End Sub

    Private Sub chkText_CheckedChanged(sender As Object, e As EventArgs) Handles chkText.CheckedChanged
        AppendFullQuery()
    End Sub
    Private Sub chkPost_CheckedChanged(sender As Object, e As EventArgs) Handles chkPost.CheckedChanged
        AppendFullQuery()
    End Sub

    ''' <summary>
    ''' When unchecked, BuiltQuery adds the LCD.CampaignStatusID exclusion, which in turn pulls the
    ''' LCD join into the SQL, so a toggle must rebuild.
    ''' </summary>
    Private Sub chkIsInActiveCampaign_CheckedChanged(sender As Object, e As EventArgs) Handles chkIsInActiveCampaign.CheckedChanged
        AppendFullQuery()
    End Sub
    Private Sub chkIncludeCustomers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeCustomers.CheckedChanged
        ' The inactive-customers option is shown only while customers are included. Hiding it does
        ' not uncheck it, so its last state is still saved.
        chkInactiveCustomers.Visible = chkIncludeCustomers.Checked
        CheckBaseQueryChange()

    End Sub

    Private Sub chkIncludeLeads_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeLeads.CheckedChanged

        ' Kept in step with the customer checkbox here too, because this handler also runs from
        ' BindData and btnNew_Click.
        chkInactiveCustomers.Visible = chkIncludeCustomers.Checked
        CheckBaseQueryChange()
    End Sub

    ''' <summary>
    ''' Unchecked means the customer WHERE gets an active-only clause, so the SQL is rebuilt.
    ''' </summary>
    Private Sub chkInactiveCustomers_CheckedChanged(sender As Object, e As EventArgs) Handles chkInactiveCustomers.CheckedChanged
        AppendFullQuery()
    End Sub
    ''' <summary>
    ''' Detects when the included types no longer match the base query fetched last. That is the
    ''' case when more than one base row (fetched for Both) exists but the selection is no longer
    ''' Both, or when a single base row's BaseQueryId differs from the selection. AndAlso binds
    ''' tighter than Or, so the two conditions are evaluated as separate groups. For example, a base
    ''' fetched for Customer followed by checking Leads gives Both, which differs from Customer, so
    ''' the user is prompted. Before the first rebuild dsBaseQuery is Nothing and nothing happens.
    ''' </summary>
    Private Sub CheckBaseQueryChange()
        If ((dsBaseQuery IsNot Nothing) AndAlso (dsBaseQuery.Tables(strBaseQueryTable).Rows.Count > 1)) AndAlso (Me.SelectedBaseQueryType <> BaseQueryType.Both) Or _
            ((dsBaseQuery IsNot Nothing) AndAlso (dsBaseQuery.Tables(strBaseQueryTable).Rows.Count = 1) AndAlso Me.SelectedBaseQueryType() <> CType(dsBaseQuery.Tables(strBaseQueryTable).Rows(0)("BaseQueryId"), BaseQueryType)) Then
            MessageBox.Show("Please rebuild your query again, to adopt this change.", cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' The builder is reopened only when filter rows exist; without them the user just sees
            ' the message and the query is not rebuilt here.
            If (dsBuiltQuery IsNot Nothing AndAlso dsBuiltQuery.Tables(strBuiltQueryConfigurationTable) IsNot Nothing) AndAlso (dsBuiltQuery.Tables(strBuiltQueryConfigurationTable).Rows.Count > 0) Then
                Dim ObjDtCustomer As DataTable = dsBuiltQuery.Tables(strBuiltQueryConfigurationTable)
               
                Dim f As New frmProspectFilterQueryBuilder(ObjDtCustomer)
                f.CalritroOwner = Me
                f.intBaseQueryId = Me.SelectedBaseQueryType
                f.StartPosition = FormStartPosition.CenterParent
                f.WindowState = FormWindowState.Normal
                f.ShowDialog()
                f.Dispose()
                AppendFullQuery()
            End If
        End If
    End Sub
#End Region
#Region "CLASS LEVEL METHOD"

    ''' <summary>
    ''' Sends the current full SQL to the service for a count. A result of 42 shows "42 matching
    ''' record(s) found.", with the suffix translated.
    ''' </summary>
    Private Sub CountMatchingRecords()
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim intCount As Integer = 0
            intCount = oWS.GetProspectQueryCount(strFullQuery, cSession.DealerCode)

            lblRecordCount.Text = intCount.ToString() & " " & TranslateText("matching record(s) found.")

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), cSession.ApplicationName, MessageBoxButtons.OK)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Runs Validate, then the name-uniqueness check, then inserts or updates the header row and
    ''' saves the whole data set through the service. The returned data set replaces dsBuiltQuery,
    ''' so it must contain the tables this form reads by name. Errors are shown with an error icon.
    ''' </summary>
    Private Sub SaveBuiltQuery(Optional ByVal bDisplaySatus As Boolean = True)
        Try
            Me.Cursor = Cursors.WaitCursor
            If Validate() Then
                ' And binds tighter than Or. A new query (no header row) is rejected when its name
                ' exists. A saved query is rejected only when its name changed and the new name
                ' exists. Because of Option Compare Text, renaming "abc" to "ABC" counts as
                ' unchanged in the second clause.
                If dsBuiltQuery.Tables(strBuiltQueryTable).Rows.Count = 0 And QueryNameExists() Or _
                    (dsBuiltQuery.Tables(strBuiltQueryTable).Rows.Count > 0 AndAlso dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("QueryName").ToString.Trim() <> txtQueryName.Text.Trim AndAlso QueryNameExists()) Then
                    MessageBox.Show("This query name already exists.", cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtQueryName.SelectAll()
                    txtQueryName.Focus()
                    Exit Sub
                End If
                Dim objDr As DataRow

                If dsBuiltQuery.Tables(strBuiltQueryTable).Rows.Count = 0 Then
                    ' The new row is created and added through Tables(0), while the checks use the
                    ' table name, so tblBuiltQuery has to be the first table of dsBuiltQuery.
                    objDr = dsBuiltQuery.Tables(0).NewRow()
                    objDr("InsertedEmployeeID") = cSession.LogedInEmployeeID
                    objDr("BaseQueryId") = CInt(Me.SelectedBaseQueryType())
                    objDr("QueryTypeID") = intQueryTypeId
                    objDr("QueryName") = txtQueryName.Text.Trim()
                    ' QueryText keeps the executable SQL and DisplayQueryText the readable text.
                    ' BindData restores strFullQuery from QueryText.
                    objDr("QueryText") = strFullQuery.Trim()
                    objDr("DisplayQueryText") = txtQuery.Text.Trim()

                    objDr("bIncludeLeads") = chkIncludeLeads.Checked
                    objDr("bIncludeCustomers") = chkIncludeCustomers.Checked
                    objDr("bIncludeActiveCampaigns") = chkIsInActiveCampaign.Checked
                    objDr("bIncludeInactiveCustomers") = chkInactiveCustomers.Checked
                    objDr("bPost") = chkPost.Checked
                    objDr("bFax") = chkFax.Checked
                    objDr("bPhone") = chkPhone.Checked
                    objDr("bEmail") = chkEmail.Checked
                    objDr("bText") = chkText.Checked

                    dsBuiltQuery.Tables(0).Rows.Add(objDr)
                Else
                    ' The update path records UpdatedEmployeeID and leaves InsertedEmployeeID as
                    ' it was.
                    dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("BaseQueryId") = CInt(Me.SelectedBaseQueryType())
                    dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("QueryTypeID") = intQueryTypeId
                    dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("QueryName") = txtQueryName.Text.Trim()
                    dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("QueryText") = strFullQuery.Trim()
                    dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("DisplayQueryText") = txtQuery.Text.Trim()
                    dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("bIncludeLeads") = chkIncludeLeads.Checked
                    dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("bIncludeCustomers") = chkIncludeCustomers.Checked
                    dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("bIncludeActiveCampaigns") = chkIsInActiveCampaign.Checked
                    dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("bIncludeInactiveCustomers") = chkInactiveCustomers.Checked
                    dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("bPost") = chkPost.Checked
                    dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("bFax") = chkFax.Checked
                    dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("bPhone") = chkPhone.Checked
                    dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("bEmail") = chkEmail.Checked
                    dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("bText") = chkText.Checked
                End If

                dsBuiltQuery = oWS.SaveBuiltQuery(dsBuiltQuery, cSession.DealerCode)
                If bDisplaySatus Then
                    MessageBox.Show("Query successfully saved.", cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Runs only for ids of 1 or more. Setting the checkboxes fires their CheckedChanged handlers
    ''' before strFullQuery is assigned from the saved QueryText. The AppendFullQuery call
    ''' afterwards replaces that saved text whenever filter rows exist, so the saved SQL survives
    ''' only for a query without filter rows.
    ''' </summary>
    Private Sub BindData()
        Try
            Me.Cursor = Cursors.WaitCursor
            If intBuiltQueryId < 1 Then
                Exit Sub
            End If
            dsBuiltQuery = oWS.BuiltQueryListById(intBuiltQueryId, cSession.DealerCode)
            ' Or evaluates both sides, so the right-hand side is also evaluated when dsBuiltQuery
            ' is Nothing.
            If (dsBuiltQuery Is Nothing) Or (dsBuiltQuery.Tables(strBuiltQueryTable).Rows.Count = 0) Then
                Exit Sub
            End If
            txtQueryName.Text = dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("QueryName")
            chkIncludeCustomers.Checked = dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("bIncludeCustomers")
            ' These two columns may be DBNull, which maps to unchecked; the other flag columns are
            ' assigned directly and must hold real values.
            chkIsInActiveCampaign.Checked = IIf(IsDBNull(dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("bIncludeActiveCampaigns")), False, dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("bIncludeActiveCampaigns"))
            chkInactiveCustomers.Checked = IIf(IsDBNull(dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("bIncludeInactiveCustomers")), False, dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("bIncludeInactiveCustomers"))
            chkIncludeLeads.Checked = dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("bIncludeLeads")

            chkEmail.Checked = dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("bEmail")
            chkPhone.Checked = dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("bPhone")
            chkFax.Checked = dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("bFax")
            chkPost.Checked = dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("bPost")
            chkText.Checked = dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("bText")
            strFullQuery = dsBuiltQuery.Tables(strBuiltQueryTable).Rows(0)("QueryText")
            AppendFullQuery()

            ' Locks editing for a stored prospect list. Because this runs after the checks in
            ' Load, it overrides the export-right result and re-enables Create Campaign even when
            ' the owner is the search form.
            If blnStoredProspectList Then
                txtQueryName.ReadOnly = True
                btnNew.Enabled = False
                btnNewCopy.Enabled = False
                btnSaveQuery.Enabled = False
                btnExportData.Enabled = False
                btnRefresh.Enabled = False
                btnCreateCampaign.Enabled = True
                chkIncludeCustomers.Enabled = False
                chkIncludeLeads.Enabled = False
                chkEmail.Enabled = False
                chkFax.Enabled = False
                chkPhone.Enabled = False
                chkPost.Enabled = False
                chkText.Enabled = False

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), cSession.ApplicationName, MessageBoxButtons.OK)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Requires a non-Nothing dsBuiltQuery. When the configuration table is missing, it merges the
    ''' service's list for id -1, which brings in the table's schema and any rows that list returns.
    ''' </summary>
    Private Sub CreateQueryConfigurationTable()    
        If dsBuiltQuery.Tables(strBuiltQueryConfigurationTable) Is Nothing Then
            dsBuiltQuery.Merge(oWS.BuiltQueryConfigurationList(-1, cSession.DealerCode))
        End If
    End Sub

    ''' <summary>
    ''' Fetches the template only when BindData loaded nothing. Checking customers by default runs
    ''' CheckBaseQueryChange, which does nothing yet because dsBaseQuery is still Nothing, and shows
    ''' the inactive-customers option.
    ''' </summary>
    Private Sub GetBuiltQueryDataSet()
        Try
            If dsBuiltQuery Is Nothing Then
                dsBuiltQuery = oWS.BuiltQueryList("-1", cSession.DealerCode)
                chkIncludeCustomers.Checked = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), cSession.ApplicationName, MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Upserts one Boolean row per marketing channel into tblBuiltQueryConfiguration2, using
    ''' negative ids -1 to -5 as keys so repeated rebuilds update rather than duplicate.
    ''' GetBuiltQueryCondition drops negative-id rows whose value is False, so only checked channels
    ''' reach the SQL. The display path filters on QueryFilterFieldID&gt;0 and so never shows them.
    ''' </summary>
    Private Sub AddMasterFilters(ByVal intBaseQuery As Integer)
        Try
            AddMasterFieldRow2(-5, intBaseQuery, 4, chkPost.Checked.ToString(), "bMarketingByPost")
            AddMasterFieldRow2(-2, intBaseQuery, 4, chkEmail.Checked.ToString(), "bMarketingByEmail")
            AddMasterFieldRow2(-3, intBaseQuery, 4, chkFax.Checked.ToString(), "bMarketingByFax")
            AddMasterFieldRow2(-1, intBaseQuery, 4, chkPhone.Checked.ToString(), "bMarketingByPhone")
            AddMasterFieldRow2(-4, intBaseQuery, 4, chkText.Checked.ToString(), "bMarketingByText")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), cSession.ApplicationName, MessageBoxButtons.OK)
        End Try
    End Sub
    ''' <summary>
    ''' Upserts a master Boolean row keyed by QueryFilterFieldID into the main configuration table,
    ''' filling every column the condition builder reads with fixed values.
    ''' </summary>
    Private Sub AddMasterFieldRow(ByVal intId As Integer, ByVal intBaseQuery As Integer, ByVal intDataTypeId As Integer, ByVal strVaue As String, ByVal strFieldName As String)
        Try
            Dim bRowEixts As Boolean = False
            Dim drMasterField As DataRow
            ' The first existing row with this id is reused and updated in place; otherwise a new
            ' row is built and added at the end.
            If dsBuiltQuery.Tables(strBuiltQueryConfigurationTable).Select("QueryFilterFieldID=" & intId.ToString()).Length > 0 Then
                drMasterField = dsBuiltQuery.Tables(strBuiltQueryConfigurationTable).Select("QueryFilterFieldID=" & intId.ToString())(0)
                bRowEixts = True
            Else
                drMasterField = dsBuiltQuery.Tables(strBuiltQueryConfigurationTable).NewRow()
                drMasterField("QueryFilterFieldID") = intId

            End If


            drMasterField("QueryOperatorId") = 1
            drMasterField("BuiltQueryId") = DBNull.Value
            drMasterField("InsertedEmployeeID") = cSession.LogedInEmployeeID
            drMasterField("FilterSectionId") = -1
            drMasterField("Operator") = "="
            drMasterField("BaseQueryId") = intBaseQuery
            drMasterField("TableAliasCustomer") = ""
            drMasterField("DataTypeId") = DataType.Bool
            drMasterField("bDateRange") = False
            ' The value is first stored as text, then replaced by a real Boolean for "True" or
            ' "False" (case ignored). Boolean.ToString always gives one of those, so rows from
            ' AddMasterFilters always hold Booleans.
            drMasterField("FilterValue") = strVaue
            If strVaue = "True" Then
                drMasterField("FilterValue") = True
            ElseIf strVaue = "False" Then
                drMasterField("FilterValue") = False
            End If

            drMasterField("DisplayName") = ""
            drMasterField("FilterValueForDisplay") = ""
            drMasterField("FieldName") = strFieldName
            If bRowEixts = False Then
                dsBuiltQuery.Tables(strBuiltQueryConfigurationTable).Rows.Add(drMasterField)
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), cSession.ApplicationName, MessageBoxButtons.OK)
        End Try
    End Sub
    ''' <summary>
    ''' Same upsert as AddMasterFieldRow, but into tblBuiltQueryConfiguration2. The first call
    ''' creates that table as a schema-only clone of the main configuration table. BuiltQuery's SQL
    ''' path reads this table by name, so a call with bIncludeMaster True has to come before it.
    ''' </summary>
    Private Sub AddMasterFieldRow2(ByVal intId As Integer, ByVal intBaseQuery As Integer, ByVal intDataTypeId As Integer, ByVal strVaue As String, ByVal strFieldName As String)
        Try
            If Not dsBuiltQuery.Tables.Contains(strBuiltQueryConfigurationTable2) Then
                Dim dtCustomer As DataTable
                dtCustomer = dsBuiltQuery.Tables(strBuiltQueryConfigurationTable).Clone()
                dtCustomer.TableName = strBuiltQueryConfigurationTable2
                dsBuiltQuery.Tables.Add(dtCustomer)
            End If
            Dim bRowEixts As Boolean = False
            Dim drMasterField As DataRow
            If dsBuiltQuery.Tables(strBuiltQueryConfigurationTable2).Select("QueryFilterFieldID=" & intId.ToString()).Length > 0 Then
                drMasterField = dsBuiltQuery.Tables(strBuiltQueryConfigurationTable2).Select("QueryFilterFieldID=" & intId.ToString())(0)
                bRowEixts = True
            Else
                drMasterField = dsBuiltQuery.Tables(strBuiltQueryConfigurationTable2).NewRow()
                drMasterField("QueryFilterFieldID") = intId

            End If
            drMasterField("QueryOperatorId") = 1
            drMasterField("BuiltQueryId") = DBNull.Value
            drMasterField("InsertedEmployeeID") = cSession.LogedInEmployeeID
            drMasterField("FilterSectionId") = -1
            drMasterField("Operator") = "="
            ' BaseQueryId is taken from the current checkbox selection, not from the intBaseQuery
            ' argument.
            drMasterField("BaseQueryId") = CInt(SelectedBaseQueryType())
            drMasterField("TableAliasCustomer") = ""
            drMasterField("DataTypeId") = DataType.Bool
            drMasterField("bDateRange") = False
            drMasterField("FilterValue") = strVaue
            If strVaue = "True" Then
                drMasterField("FilterValue") = True
            ElseIf strVaue = "False" Then
                drMasterField("FilterValue") = False
            End If

            drMasterField("DisplayName") = ""
            drMasterField("FilterValueForDisplay") = ""
            drMasterField("FieldName") = strFieldName
            If bRowEixts = False Then
                dsBuiltQuery.Tables(strBuiltQueryConfigurationTable2).Rows.Add(drMasterField)
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), cSession.ApplicationName, MessageBoxButtons.OK)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds strFullQuery when filter rows exist. It first scans the rows for flags, builds the
    ''' WHERE text per prospect type, and fetches the base SELECT text. It then adds the LEFT JOINs
    ''' that the WHERE text refers to by alias and joins the parts, finishing with the readable
    ''' text. With no filter rows, txtQuery is blanked and strFullQuery is left as it was.
    ''' </summary>
    Private Sub AppendFullQuery()

        Try
            Me.Cursor = Cursors.WaitCursor
            txtQuery.Text = ""

            Dim bIsCustomerMarketingDefinitionFilterExists As Boolean = False
            Dim bIsOpportunityFilterExists As Boolean = False
            Dim bIsOpportunityWithOutCustomerMarketingDefinitionFilterExists As Boolean = False
            Dim intRowCount As Integer = 0
            If dsBuiltQuery.Tables(strBuiltQueryConfigurationTable).Rows.Count > 0 Then
                Dim strCustomerFullQuery As String
                Dim strLeadFullQuery As String
                strFullQuery = ""

                ' Reads each row by position through intRowCount, which moves in step with the For
                ' Each.
                For Each dr As DataRow In dsBuiltQuery.Tables(strBuiltQueryConfigurationTable).Rows
                    If dsBuiltQuery.Tables(strBuiltQueryConfigurationTable).Rows(intRowCount)("TableAliasCustomer") = "CONDEF" Or dsBuiltQuery.Tables(strBuiltQueryConfigurationTable).Rows(intRowCount)("TableAliasCustomer") = "CON" Then
                        bIsCustomerMarketingDefinitionFilterExists = True
                    End If
                    If dsBuiltQuery.Tables(strBuiltQueryConfigurationTable).Rows(intRowCount)("bOpportunity").ToString() = "True" Then
                        bIsOpportunityFilterExists = True
                    End If
                    intRowCount += 1
                Next 'dr


                ' For example, a single filter row with bOpportunity True and no CON or CONDEF
                ' alias makes the base query be requested as Opportunity instead of the checkbox
                ' type.
                If bIsOpportunityFilterExists = True And bIsCustomerMarketingDefinitionFilterExists = False Then
                    bIsOpportunityWithOutCustomerMarketingDefinitionFilterExists = True
                End If


                ' Only the first BuiltQuery call per rebuild passes bIncludeMaster True, which
                ' refreshes the marketing rows; for Both the lead call reuses them. With None,
                ' both strings stay Nothing and both fragments below are skipped.
                Select Case SelectedBaseQueryType()
                    Case BaseQueryType.Customer
                        strCustomerFullQuery = BuiltQuery(BaseQueryType.Customer, True, False)
                    Case BaseQueryType.Lead
                        strLeadFullQuery = BuiltQuery(BaseQueryType.Lead, True, False)
                    Case BaseQueryType.Both
                        strCustomerFullQuery = BuiltQuery(BaseQueryType.Customer, True, False)
                        strLeadFullQuery = BuiltQuery(BaseQueryType.Lead, False, False)
                End Select
                If Not String.IsNullOrEmpty(strCustomerFullQuery) Then
                    ' For example, conditions " (X)" become " WHERE (ISNULL(CU.bDeleted,0)=0) AND
                    ' (X)". With a stored list and campaign 12, the text continues " AND
                    ' CU.CustomerID IN(SELECT OwnerId FROM tblCampaignProspectList WHERE
                    ' ProspectTypeID=1 AND CampaignId=12 )".
                    strCustomerFullQuery = String.Format(" WHERE (ISNULL(CU.bDeleted,0)=0) AND {0}", strCustomerFullQuery)
                    If blnStoredProspectList Then
                        strCustomerFullQuery = String.Format("{0}{1}", strCustomerFullQuery, String.Format(" AND CU.CustomerID IN(SELECT OwnerId FROM tblCampaignProspectList WHERE ProspectTypeID={0} AND CampaignId={1} )", 1, intCampaignId))
                    End If
                ElseIf (blnStoredProspectList) AndAlso (Me.SelectedBaseQueryType() = BaseQueryType.Customer Or Me.SelectedBaseQueryType() = BaseQueryType.Both) Then
                    ' With no customer conditions, a stored list still needs a WHERE that limits
                    ' the rows to the campaign's customers. String.Format turns the Nothing
                    ' fragment into an empty string.
                    strCustomerFullQuery = String.Format("{0}{1}", strCustomerFullQuery, String.Format(" WHERE CU.CustomerID IN(SELECT OwnerId FROM tblCampaignProspectList WHERE ProspectTypeID={0} AND CampaignId={1} )", 1, intCampaignId))
                End If
                If Not String.IsNullOrEmpty(strLeadFullQuery) Then
                    ' Same wrapping as for customers, but on L.bDeleted, with ProspectTypeID 2 and
                    ' L.LeadId.
                    strLeadFullQuery = String.Format(" WHERE  (ISNULL(L.bDeleted,0)=0) AND {0}", strLeadFullQuery)
                    If blnStoredProspectList Then
                        strLeadFullQuery = String.Format("{0}{1}", strLeadFullQuery, String.Format(" AND L.LeadId IN(SELECT OwnerId FROM tblCampaignProspectList WHERE ProspectTypeID={0} AND CampaignId={1} )", 2, intCampaignId))
                    End If
                ElseIf (blnStoredProspectList) AndAlso (Me.SelectedBaseQueryType() = BaseQueryType.Lead Or Me.SelectedBaseQueryType() = BaseQueryType.Both) Then
                    strLeadFullQuery = String.Format("{0}{1}", strLeadFullQuery, String.Format(" WHERE L.LeadId IN(SELECT OwnerId FROM tblCampaignProspectList WHERE ProspectTypeID={0} AND CampaignId={1} )", 2, intCampaignId))
                End If
                ' Unless inactive customers are included, only CU.bActive=1 customers pass. The
                ' clause is added only to a non-empty customer fragment.
                If Not chkInactiveCustomers.Checked Then
                    If Not String.IsNullOrEmpty(strCustomerFullQuery) Then
                        strCustomerFullQuery = String.Format("{0}{1}", strCustomerFullQuery, " AND (ISNULL(CU.bActive,0)=1) ")
                    End If
                End If
                ' The result is kept in dsBaseQuery, so CheckBaseQueryChange later sees which
                ' types this base was fetched for.
                dsBaseQuery = oWS.BaseQueryList(intQueryTypeId, CInt(SelectedBaseQueryType(bIsOpportunityWithOutCustomerMarketingDefinitionFilterExists, BaseQueryType.Opportunity)), cSession.DealerCode)

                Dim strReturnQuery As String = ""
                ' With no base rows, the SQL consists of the joins and the WHERE text only.
                If dsBaseQuery.Tables(strBaseQueryTable).Rows.Count > 0 Then
                    strReturnQuery = dsBaseQuery.Tables(strBaseQueryTable).Rows(0)("QueryText").ToString().Trim()
                End If
                ' Customer only. Each derived-table join is added only when the WHERE text
                ' mentions its alias, tested case-insensitively on "spd.", "lcd." and "ccc.". The
                ' join texts refer to CU and CO, so the base query text has to define those
                ' aliases.
                If Me.SelectedBaseQueryType() = BaseQueryType.Customer Then
                    If strCustomerFullQuery.ToLower.Contains("SPD.".ToLower) Then
                        strReturnQuery = strReturnQuery & "" & " " & _
                                        " LEFT OUTER JOIN (" & _
                                        " SELECT    SO.SaleOrderID , " & _
                                        "  SO.SaleDate , " & _
                                        " SO.CustomerID , " & _
                                        " SOD.ProductID , " & _
                                        " PC.ProductCategoryID , " & _
                                        " PC.Name AS ProductCategoryName " & _
                                        " FROM   tblSaleOrder SO WITH ( NOLOCK ) " & _
                                        " INNER JOIN tblSaleOrderDetail SOD WITH ( NOLOCK )" & _
                                        " ON SOD.SaleOrderID = SO.SaleOrderID " & _
                                        " INNER JOIN tblProduct SP WITH ( NOLOCK )" & _
                                        " ON SOD.ProductID = SP.ProductID " & _
                                        " INNER JOIN tblProductCategory PC WITH ( NOLOCK )" & _
                                        " ON SP.ProductCategoryID = PC.ProductCategoryID " & _
                                        " WHERE     SO.CustomerID IS NOT NULL " & _
                                        " AND SO.SaleOrderStatusID = 7 " & _
                                        " AND SO.SaleOrderTypeID = 1 " & _
                                        " ) SPD" & _
                                        " ON CU.CustomerID = SPD.CustomerID" & _
                                        " "
                    End If
                    ' When the active-campaign box is unchecked, BuiltQuery always writes
                    ' LCD.CampaignStatusID into the conditions, so this join is added even without
                    ' any user filter on LCD.
                    If strCustomerFullQuery.ToLower().Contains("LCD.".ToLower) Then
                        strReturnQuery = strReturnQuery & "" & "  " & _
                                        " LEFT OUTER JOIN (" & _
                                        " SELECT    CU.CustomerID , " & _
                                        "   C.CampaignChannelID , " & _
                                        " CA.CallDate AS ContactedDate, C.CampaignStatusID  " & _
                                        " FROM   tblCustomer CU WITH ( NOLOCK ) " & _
                                        " INNER JOIN tblCampaignProspectList CPL  " & _
                                        " WITH ( NOLOCK ) ON CU.CustomerID = CPL.OwnerID   " & _
                                        " AND CPL.ProspectTypeID = 1 " & _
                                        " AND CPL.CampaignProspectStatusID NOT IN (  1, 3, 8 )   " & _
                                        " INNER JOIN tblCampaign C WITH ( NOLOCK ) ON CPL.CampaignID = C.CampaignID " & _
                                        " AND C.CampaignChannelID = 1 " & _
                                        " INNER JOIN tblCall CA WITH ( NOLOCK ) ON CPL.CampaignProspectListID = CA.CampaignProspectListID " & _
                                        " UNION ALL   " & _
                                        " SELECT    CU.CustomerID , " & _
                                        " C.CampaignChannelID , " & _
                                        " CPL.UpdatedDate AS ContactedDate,C.CampaignStatusID  " & _
                                        " FROM      tblCustomer CU WITH ( NOLOCK )  " & _
                                        " INNER JOIN tblCampaignProspectList CPL " & _
                                        " WITH ( NOLOCK ) ON CU.CustomerID = CPL.OwnerID " & _
                                        " AND CPL.ProspectTypeID = 1 " & _
                                        " AND CPL.CampaignProspectStatusID = 1 " & _
                                        " AND CPL.bProcessed = 1 " & _
                                        " INNER JOIN tblCampaign C WITH ( NOLOCK ) ON CPL.CampaignID = C.CampaignID  " & _
                                        " AND C.CampaignChannelID <> 1  " & _
                                        " ) LCD ON CU.CustomerID = LCD.CustomerID " & _
                                        " "

                    End If

                    ' Joins on CO.ContactID, so the base text must define a CO alias.
                    If strCustomerFullQuery.ToLower().Contains("CCC.".ToLower) Then
                        strReturnQuery = strReturnQuery & "" & _
                                        "  " & _
                                        " LEFT OUTER JOIN tblContactCommunication CCC WITH ( NOLOCK ) ON CCC.ContactID = CO.ContactID " & _
                                        " "
                    End If
                    ' For example: "<base text> <joins>  WHERE ... <secondary customer filter>".
                    strFullQuery = strReturnQuery & " " & strCustomerFullQuery & " " & strSecondaryCustomerQueryFilter

                ElseIf Me.SelectedBaseQueryType() = BaseQueryType.Lead Then
                    ' Lead only. Unlike the customer version, this LCD join also selects
                    ' CallResultID and CampaignProspectStatusID.
                    If strLeadFullQuery.ToLower.Contains("LCD.".ToLower) Then
                        strReturnQuery = strReturnQuery & "" & "  " & _
                                        " LEFT OUTER JOIN (" & _
                                        " SELECT    L.LeadID , " & _
                                        "  C.CampaignChannelID , " & _
                                        " CA.CallDate AS ContactedDate , " & _
                                        " C.CampaignStatusID " & _
                                        " /*SSP1012 – 18 Marketing Rowan Start*/ , " & _
                                        "  CPL.CallResultID , " & _
                                        " CPL.CampaignProspectStatusID " & _
                                        " /*SSP1012 – 18 Marketing Rowan End*/  " & _
                                        " FROM      tblLead L WITH ( NOLOCK ) " & _
                                        " INNER JOIN tblCampaignProspectList CPL   " & _
                                        " WITH ( NOLOCK ) ON L.LeadID = CPL.OwnerID   " & _
                                        " AND CPL.ProspectTypeID = 2   " & _
                                        " AND CPL.CampaignProspectStatusID NOT IN (  " & _
                                        " 1, 3, 8 )   " & _
                                        " INNER JOIN tblCampaign C WITH ( NOLOCK ) ON CPL.CampaignID = C.CampaignID  " & _
                                        " AND C.CampaignChannelID = 1  " & _
                                        " INNER JOIN tblCall CA WITH ( NOLOCK ) ON CPL.CampaignProspectListID = CA.CampaignProspectListID   " & _
                                        " UNION ALL   " & _
                                        " SELECT    L.LeadID , " & _
                                        "  C.CampaignChannelID , " & _
                                        " CPL.UpdatedDate AS ContactedDate , " & _
                                        "  C.CampaignStatusID " & _
                                        " /*SSP1012 – 18 Marketing Rowan Start*/ , " & _
                                        " CPL.CallResultID , " & _
                                        " CPL.CampaignProspectStatusID  " & _
                                        " /*SSP1012 – 18 Marketing Rowan End*/ " & _
                                        " FROM      tblLead L WITH ( NOLOCK )  " & _
                                        " INNER JOIN tblCampaignProspectList CPL " & _
                                        " WITH ( NOLOCK ) ON L.LeadID = CPL.OwnerID  " & _
                                        " AND CPL.ProspectTypeID = 2 " & _
                                        " AND CPL.CampaignProspectStatusID = 1 " & _
                                        " AND CPL.bProcessed = 1  " & _
                                        " INNER JOIN tblCampaign C WITH ( NOLOCK ) ON CPL.CampaignID = C.CampaignID " & _
                                        " AND C.CampaignChannelID <> 1 " & _
                                        " ) LCD ON L.LeadID = LCD.LeadID " & _
                                        " "

                    End If
                    ' Joins through the LC alias, which the lead base text must define.
                    If strLeadFullQuery.ToLower().Contains("LCC.".ToLower) Then
                        strReturnQuery = strReturnQuery & "" & _
                        "  " & _
                        " LEFT OUTER JOIN dbo.tblLeadContactCommunication LCC WITH ( NOLOCK ) ON LC.LeadContactID = LCC.LeadContactID " & _
                        " "
                    End If
                    strFullQuery = strReturnQuery & " " & strLeadFullQuery & " " & strSecondaryLeadQueryFilter
                ElseIf Me.SelectedBaseQueryType() = BaseQueryType.Both Then

                    ' Both needs two base rows: row 0 starts the customer half and row 1 the lead
                    ' half. With fewer rows nothing is assigned, so strFullQuery stays empty and
                    ' count, preview and export refuse to run.
                    If dsBaseQuery.Tables(strBaseQueryTable).Rows.Count > 1 Then
                        If strCustomerFullQuery.ToLower.Contains("SPD.".ToLower) Then
                            strReturnQuery = strReturnQuery & "" & " " & _
                                            " LEFT OUTER JOIN (" & _
                                            " SELECT    SO.SaleOrderID , " & _
                                            "  SO.SaleDate , " & _
                                            " SO.CustomerID , " & _
                                            " SOD.ProductID , " & _
                                            " PC.ProductCategoryID , " & _
                                            " PC.Name AS ProductCategoryName " & _
                                            " FROM   tblSaleOrder SO WITH ( NOLOCK ) " & _
                                            " INNER JOIN tblSaleOrderDetail SOD WITH ( NOLOCK )" & _
                                            " ON SOD.SaleOrderID = SO.SaleOrderID " & _
                                            " INNER JOIN tblProduct SP WITH ( NOLOCK )" & _
                                            " ON SOD.ProductID = SP.ProductID " & _
                                            " INNER JOIN tblProductCategory PC WITH ( NOLOCK )" & _
                                            " ON SP.ProductCategoryID = PC.ProductCategoryID " & _
                                            " WHERE     SO.CustomerID IS NOT NULL " & _
                                            " AND SO.SaleOrderStatusID = 7 " & _
                                            " AND SO.SaleOrderTypeID = 1 " & _
                                            " ) SPD" & _
                                            " ON CU.CustomerID = SPD.CustomerID" & _
                                            " "
                        End If

                        If strCustomerFullQuery.ToLower().Contains("LCD.".ToLower) Then
                            strReturnQuery = strReturnQuery & "" & "  " & _
                                            " LEFT OUTER JOIN (" & _
                                            " SELECT    CU.CustomerID , " & _
                                            "   C.CampaignChannelID , " & _
                                            " CA.CallDate AS ContactedDate, C.CampaignStatusID  " & _
                                            " FROM   tblCustomer CU WITH ( NOLOCK ) " & _
                                            " INNER JOIN tblCampaignProspectList CPL  " & _
                                            " WITH ( NOLOCK ) ON CU.CustomerID = CPL.OwnerID   " & _
                                            " AND CPL.ProspectTypeID = 1 " & _
                                            " AND CPL.CampaignProspectStatusID NOT IN (  1, 3, 8 )   " & _
                                            " INNER JOIN tblCampaign C WITH ( NOLOCK ) ON CPL.CampaignID = C.CampaignID " & _
                                            " AND C.CampaignChannelID = 1 " & _
                                            " INNER JOIN tblCall CA WITH ( NOLOCK ) ON CPL.CampaignProspectListID = CA.CampaignProspectListID " & _
                                            " UNION ALL   " & _
                                            " SELECT    CU.CustomerID , " & _
                                            " C.CampaignChannelID , " & _
                                            " CPL.UpdatedDate AS ContactedDate,C.CampaignStatusID  " & _
                                            " FROM      tblCustomer CU WITH ( NOLOCK )  " & _
                                            " INNER JOIN tblCampaignProspectList CPL " & _
                                            " WITH ( NOLOCK ) ON CU.CustomerID = CPL.OwnerID " & _
                                            " AND CPL.ProspectTypeID = 1 " & _
                                            " AND CPL.CampaignProspectStatusID = 1 " & _
                                            " AND CPL.bProcessed = 1 " & _
                                            " INNER JOIN tblCampaign C WITH ( NOLOCK ) ON CPL.CampaignID = C.CampaignID  " & _
                                            " AND C.CampaignChannelID <> 1  " & _
                                            " ) LCD ON CU.CustomerID = LCD.CustomerID " & _
                                            " "

                        End If

                        ' This CEX join is added only in the Both case.
                        If strCustomerFullQuery.ToLower().Contains("CEX.".ToLower) Then
                            strReturnQuery = strReturnQuery & "" & _
                                            "  " & _
                                            " LEFT OUTER JOIN tblCustomerExternalConnection CEX WITH ( NOLOCK ) ON CU.CustomerID = CEX.CustomerID " & _
                                            " "

                        End If

                        If strCustomerFullQuery.ToLower().Contains("CCC.".ToLower) Then
                            strReturnQuery = strReturnQuery & "" & _
                                            "  " & _
                                            " LEFT OUTER JOIN tblContactCommunication CCC WITH ( NOLOCK ) ON CCC.ContactID = CO.ContactID " & _
                                            " "
                        End If

                        ' The lead joins are collected apart from the customer joins because they
                        ' must follow row 1's base text inside the UNION.
                        Dim strTempLeadCampaign As String = " "
                        If strLeadFullQuery.ToLower.Contains("LCD.".ToLower) Then
                            strTempLeadCampaign = " " & " LEFT OUTER JOIN (" & _
                                " SELECT    L.LeadID , " & _
                                "  C.CampaignChannelID , " & _
                                " CA.CallDate AS ContactedDate , " & _
                                " C.CampaignStatusID " & _
                                " /*SSP1012 – 18 Marketing Rowan Start*/ , " & _
                                "  CPL.CallResultID , " & _
                                " CPL.CampaignProspectStatusID " & _
                                " /*SSP1012 – 18 Marketing Rowan End*/  " & _
                                " FROM      tblLead L WITH ( NOLOCK ) " & _
                                " INNER JOIN tblCampaignProspectList CPL   " & _
                                " WITH ( NOLOCK ) ON L.LeadID = CPL.OwnerID   " & _
                                " AND CPL.ProspectTypeID = 2   " & _
                                " AND CPL.CampaignProspectStatusID NOT IN (  " & _
                                " 1, 3, 8 )   " & _
                                " INNER JOIN tblCampaign C WITH ( NOLOCK ) ON CPL.CampaignID = C.CampaignID  " & _
                                " AND C.CampaignChannelID = 1  " & _
                                " INNER JOIN tblCall CA WITH ( NOLOCK ) ON CPL.CampaignProspectListID = CA.CampaignProspectListID   " & _
                                " UNION ALL   " & _
                                " SELECT    L.LeadID , " & _
                                "  C.CampaignChannelID , " & _
                                " CPL.UpdatedDate AS ContactedDate , " & _
                                "  C.CampaignStatusID " & _
                                " /*SSP1012 – 18 Marketing Rowan Start*/ , " & _
                                " CPL.CallResultID , " & _
                                " CPL.CampaignProspectStatusID  " & _
                                " /*SSP1012 – 18 Marketing Rowan End*/ " & _
                                " FROM      tblLead L WITH ( NOLOCK )  " & _
                                " INNER JOIN tblCampaignProspectList CPL " & _
                                " WITH ( NOLOCK ) ON L.LeadID = CPL.OwnerID  " & _
                                " AND CPL.ProspectTypeID = 2 " & _
                                " AND CPL.CampaignProspectStatusID = 1 " & _
                                " AND CPL.bProcessed = 1  " & _
                                " INNER JOIN tblCampaign C WITH ( NOLOCK ) ON CPL.CampaignID = C.CampaignID " & _
                                " AND C.CampaignChannelID <> 1 " & _
                                " ) LCD ON L.LeadID = LCD.LeadID " & _
                                " "

                        End If
                        If strLeadFullQuery.ToLower().Contains("LCC.".ToLower) Then
                            strTempLeadCampaign = strTempLeadCampaign & "" & _
                                                  "  " & _
                                                  " LEFT OUTER JOIN dbo.tblLeadContactCommunication LCC WITH ( NOLOCK ) ON LC.LeadContactID = LCC.LeadContactID " & _
                                                  " "
                        End If

                        ' Result: "<row 0 text><customer joins> <customer WHERE> <secondary
                        ' customer> UNION ALL(<row 1 text> <lead joins> <lead WHERE> <secondary
                        ' lead> )". Both halves must return the same column layout for UNION ALL.
                        strFullQuery = strReturnQuery & " " & strCustomerFullQuery & " " & strSecondaryCustomerQueryFilter & " UNION ALL(" & dsBaseQuery.Tables(strBaseQueryTable).Rows(1)("QueryText").ToString().Trim() & " " & strTempLeadCampaign & " " & strLeadFullQuery & " " & strSecondaryLeadQueryFilter & " )"

                    End If
                End If
                DisplayBuiltQuery()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), cSession.ApplicationName, MessageBoxButtons.OK)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Builds the readable text from the main filter rows with positive ids, using DisplayName
    ''' instead of SQL names. For Both, passing blnCombine True for the lead part puts " AND " on
    ''' its own line ahead of the lead conditions whenever customer text exists. The two parts are
    ''' separated by a newline.
    ''' </summary>
    Private Sub DisplayBuiltQuery()
        Try
            Dim strCustomerFullQuery As String
            Dim strLeadFullQuery As String
            Select Case SelectedBaseQueryType()
                Case BaseQueryType.Customer
                    ' bIncludeMaster True also refreshes the marketing rows, even though the
                    ' display path never shows them.
                    strCustomerFullQuery = BuiltQuery(BaseQueryType.Customer, True, False, True)
                Case BaseQueryType.Lead
                    strLeadFullQuery = BuiltQuery(BaseQueryType.Lead, True, False, True)
                Case BaseQueryType.Both
                    strCustomerFullQuery = BuiltQuery(BaseQueryType.Customer, False, False, True)
                    strLeadFullQuery = BuiltQuery(BaseQueryType.Lead, False, (strCustomerFullQuery.Trim.Length > 0), True)
            End Select

            txtQuery.Text = strCustomerFullQuery & Environment.NewLine & strLeadFullQuery
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), cSession.ApplicationName, MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' True only when exactly one row with FunctionID=230 is found in the first table of the
    ''' employee's function list; zero or duplicate rows give False.
    ''' </summary>
    Private Function IsValidUser()
        Try
            Dim blistResult As Boolean = False
            Dim drRetrives() As DataRow
            Dim ds As DataSet = cSession.EmployeeFunction
            drRetrives = ds.Tables(0).Select("FunctionID=230")
            blistResult = IIf(drRetrives.Length = 1, True, False)
            Return blistResult

        Catch ex As Exception
            MessageBox.Show(ex.Message, cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Checks the name, then at least one prospect type, then non-blank display text, stopping at
    ''' the first failure with a message and focus on the control concerned.
    ''' </summary>
    Private Function Validate() As Boolean
        Try
            If txtQueryName.Text.Trim() = "" Then
                MessageBox.Show("Query Name cannot be blank.", cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtQueryName.Focus()
                Return False
            End If

            If chkIncludeCustomers.Checked = False And chkIncludeLeads.Checked = False Then
                MessageBox.Show("Please select base query type(s).", cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                chkIncludeLeads.Focus()
                Return False
            End If
            If txtQuery.Text.Trim() = "" Then
                MessageBox.Show("Query cannot be blank.", cSession.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                chkIncludeLeads.Focus()
                Return False
            End If
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), cSession.ApplicationName, MessageBoxButtons.OK)
        End Try

    End Function

    ''' <summary>
    ''' Asks the service whether the trimmed name is already taken; on an exception it shows the
    ''' message and returns False, the default Boolean.
    ''' </summary>
    Private Function QueryNameExists() As Boolean
        Try
            Return oWS.CheckQueryNameExistency(txtQueryName.Text.Trim, cSession.DealerCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), cSession.ApplicationName, MessageBoxButtons.OK)
        End Try

    End Function
    ''' <summary>
    ''' Has two modes. The display mode joins the positive-id rows of the given base with " AND "
    ''' lines. The SQL mode wraps each non-empty condition of the given base in parentheses and
    ''' joins them with AND. It then adds every non-empty marketing row, whatever its base, as one
    ''' OR group, and ends with the active-campaign exclusion. blnCombine puts a leading AND before
    ''' the first condition.
    ''' </summary>
    Public Function BuiltQuery(ByVal intBaseQuery As Integer, ByVal bIncludeMaster As Boolean, ByVal blnCombine As Boolean, Optional ByVal isDisplayOnly As Boolean = False) As String
        Dim strBuilder As StringBuilder
        Try
            strBuilder = New StringBuilder()
            Dim intLoopIndex As Integer = 0
            If bIncludeMaster Then
                AddMasterFilters(SelectedBaseQueryType())
            End If
            If isDisplayOnly Then
                ' Select with a filter expression returns matching rows only, which keeps the
                ' negative-id master rows out of the readable text.
                Dim drAll As DataRow() = dsBuiltQuery.Tables(strBuiltQueryConfigurationTable).Select("QueryFilterFieldID>0")
                For i As Integer = 0 To drAll.Length - 1
                    Dim dr As DataRow = drAll(i)
                    If CInt(dr("BaseQueryId")) = intBaseQuery Then
                        ' For example, two display conditions A and B give " A\n AND \n B"; with
                        ' blnCombine True the text starts " AND \n" before A.
                        If intLoopIndex > 0 Or blnCombine Then
                            If intLoopIndex > 0 Then
                                strBuilder.AppendLine()
                            End If
                            strBuilder.Append(" AND ")
                            strBuilder.AppendLine()
                        End If

                        strBuilder.Append(GetBuiltQueryCondition(dr, isDisplayOnly))
                        intLoopIndex += 1
                    End If
                Next
            Else
                For Each dr As DataRow In dsBuiltQuery.Tables(strBuiltQueryConfigurationTable).Rows
                    If CInt(dr("BaseQueryId")) = intBaseQuery Then
                        Dim strFilter As String = GetBuiltQueryCondition(dr, isDisplayOnly)
                        If Not String.IsNullOrEmpty(strFilter) Then
                            If intLoopIndex > 0 Or blnCombine Then
                                If Not blnCombine Then

                                    strBuilder.AppendLine()
                                End If
                                strBuilder.Append(" AND ")
                                strBuilder.AppendLine()

                            End If
                            strBuilder.Append("(" & strFilter & ")")
                            intLoopIndex += 1
                        End If
                    End If
                Next
                intLoopIndex = 0
                Dim bFlag As Boolean = False
                ' Rows of this table are not filtered by BaseQueryId. For example, filters A and B
                ' with Email and Phone checked give "( A)\n AND \n( B) AND ( \n(email)\n OR
                ' \n(phone) ) \n". Unchecked channels return "" and are skipped, so with none
                ' checked no group is opened.
                For Each dr As DataRow In dsBuiltQuery.Tables(strBuiltQueryConfigurationTable2).Rows
                    Dim strFilter As String = GetBuiltQueryCondition(dr, isDisplayOnly)
                    If Not String.IsNullOrEmpty(strFilter) Then
                        bFlag = True
                        If intLoopIndex = 0 Then
                            If String.IsNullOrEmpty(strBuilder.ToString()) Then
                                strBuilder.Append(" ( ")
                                strBuilder.AppendLine()
                            Else
                                strBuilder.Append(" AND ( ")
                                strBuilder.AppendLine()
                            End If
                        End If
                        If intLoopIndex > 0 Or blnCombine Then
                            If Not blnCombine Then
                                strBuilder.AppendLine()
                            End If
                            strBuilder.Append(" OR ")
                            strBuilder.AppendLine()
                        End If
                        strBuilder.Append("(" & strFilter & ")")
                        intLoopIndex += 1
                    End If
                Next
                ' bFlag closes the group only when one was opened, keeping the parentheses
                ' balanced.
                If bFlag Then
                    strBuilder.Append(" ) ")
                    strBuilder.AppendLine()
                End If               

                ' Unless active-campaign prospects are included, rows with LCD.CampaignStatusID 2
                ' are excluded. NULL counts as 0, so prospects without any campaign row still
                ' pass.
                If Not (chkIsInActiveCampaign.Checked) Then
                    If String.IsNullOrEmpty(strBuilder.ToString()) Then
                        strBuilder.Append(" ( ISNULL(LCD.CampaignStatusID,0) <> 2 ) ")
                        strBuilder.AppendLine()
                    Else
                        strBuilder.Append(" AND ( ISNULL(LCD.CampaignStatusID,0) <> 2 ) ")
                        strBuilder.AppendLine()
                    End If
                End If

            End If
            Return strBuilder.ToString()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), cSession.ApplicationName, MessageBoxButtons.OK)
        End Try

    End Function

    ''' <summary>
    ''' Builds " &lt;field&gt; &lt;operator&gt; &lt;value&gt;" for one row. In display mode it uses
    ''' DisplayName, the raw operator (or Next and Last for date ranges) and FilterValueForDisplay.
    ''' In SQL mode it uses alias.field, turns START WITH into LIKE, and quotes values with any
    ''' single quotes doubled. For example, alias CU, field City, START WITH and value A'B give "
    ''' CU.City LIKE'A''B%'".
    ''' </summary>
    Public Function GetBuiltQueryCondition(ByVal dr As DataRow, Optional ByVal isDisplay As Boolean = False) As String
        Try
            Dim strBuilder As StringBuilder = New StringBuilder()
            Dim tableAlias As String = dr("TableAliasCustomer").ToString()
            Dim fieldName As String = dr("FieldName").ToString()
            If (isDisplay) = True Then
                fieldName = dr("DisplayName").ToString()
            End If

            strBuilder.Append(" ")
            ' Negative ids mark marketing rows; in SQL mode one whose value is False yields "" so
            ' that BuiltQuery skips it.
            If Not isDisplay AndAlso (dr("QueryFilterFieldID") < 0) AndAlso Not CBool(dr("FilterValue")) Then
                Return ""
            End If
            ' Type 4 fields are wrapped as ISNULL(alias.field,0), or as ISNULL(field,0) when the
            ' alias is blank, so NULL compares as 0.
            If CInt(dr("DataTypeID")) = 4 Then
                If isDisplay Then
                    strBuilder.Append(fieldName & " ")
                Else
                    If (tableAlias.Trim.Length > 0) Then
                        strBuilder.Append(String.Format("ISNULL({0}.{1},{2})", tableAlias, fieldName, 0))
                    Else
                        strBuilder.Append(String.Format("ISNULL({0}{1},{2})", tableAlias, fieldName, 0))
                    End If
                End If

            ElseIf CInt(dr("DataTypeID")) = 7 Then
                If isDisplay Then
                    strBuilder.Append(fieldName & " ")
                Else
                    ' Single dates are cut to midnight with the FLOOR cast; date ranges add no
                    ' field text here because the BETWEEN expression below contains the field.
                    If Not CBool(dr("bDateRange")) Then
                        strBuilder.Append(String.Format(" CAST(FLOOR(CAST({0}.{1} AS FLOAT))AS DATETIME) ", tableAlias, fieldName))
                    End If

                End If
            Else
                If Not isDisplay Then
                    strBuilder.Append(tableAlias & ".")
                End If
                strBuilder.Append(fieldName & " ")
            End If

            ' START WITH becomes LIKE in SQL; other operators are written as stored unless the row
            ' is a date range.
            If dr("Operator").ToString().Trim().ToUpper() = "START WITH" Then
                If (isDisplay) Then
                    strBuilder.Append(dr("Operator").ToString())
                Else
                    strBuilder.Append("LIKE")
                End If
            ElseIf CBool(dr("bDateRange")) = False Then
                strBuilder.Append(dr("Operator").ToString())
            ElseIf isDisplay Then

                If dr("Operator").ToString().Trim() = "+" Then
                    strBuilder.Append(" Next ")
                ElseIf dr("Operator").ToString().Trim() = "-" Then
                    strBuilder.Append(" Last ")
                End If
            End If

            If dr("Operator").ToString().Trim().ToUpper() = "START WITH" Then
                If (isDisplay) Then
                    strBuilder.Append(" " & dr("FilterValueForDisplay").ToString().Trim())
                Else
                    ' Trailing % gives a prefix match: value "Ab" gives 'Ab%', while LIKE below
                    ' gives '%Ab%'.
                    strBuilder.Append("'" & dr("FilterValue").ToString().Trim().Replace("'", "''") & "%'")
                End If
            ElseIf dr("Operator").ToString().Trim().ToUpper() = "LIKE" Then
                If (isDisplay) Then
                    strBuilder.Append(" " & dr("FilterValueForDisplay").ToString().Trim())
                Else
                    strBuilder.Append("'%" & dr("FilterValue").ToString().Trim().Replace("'", "''") & "%'")
                End If
            Else
                Dim strFilterValue As String = dr("FilterValue").ToString().Trim()

                If CInt(dr("DataTypeID")) = 7 Then
                    If CBool(dr("bDateRange")) Then
                        If (dr("Operator").ToString().Trim() = "+") Then
                            ' For example, alias X, field D, operator "+" and value 7 give " X.D
                            ' BETWEEN CAST(FLOOR(CAST(GETDATE() AS FLOAT))AS DATETIME) AND
                            ' DATEADD(D,7,GETDATE()) ". With "-" the range runs from
                            ' DATEADD(D,-7,GETDATE()) up to today's midnight.
                            strFilterValue = String.Format(" {0}.{1} BETWEEN CAST(FLOOR(CAST(GETDATE() AS FLOAT))AS DATETIME) AND {2} ", tableAlias, fieldName, String.Format("DATEADD(D,{0},GETDATE())", strFilterValue))
                        ElseIf (dr("Operator").ToString().Trim() = "-") Then
                            strFilterValue = String.Format(" {0}.{1} BETWEEN {2} AND CAST(FLOOR(CAST(GETDATE() AS FLOAT))AS DATETIME) ", tableAlias, fieldName, String.Format("DATEADD(D,-{0},GETDATE())", strFilterValue))
                        End If
                    Else
                        ' FilterValue is parsed even in display mode, so a date value that cannot
                        ' be parsed throws and is reported by the Catch below.
                        Dim dtFilterValue As DateTime = DateTime.Parse(strFilterValue)
                        If (isDisplay = False) Then
                            strFilterValue = dtFilterValue.ToString("MM/dd/yyyy")
                        Else
                            strFilterValue = dtFilterValue.ToString("dd-MMM-yyyy")
                        End If
                    End If
                End If
                ' In display mode, whatever was computed above is replaced by the stored display
                ' text.
                If (isDisplay) Then
                    strFilterValue = dr("FilterValueForDisplay").ToString().Trim()
                End If

                Select Case CInt(dr("DataTypeID"))
                    Case DataType.Text, DataType.LongText, DataType.DateTime
                        ' Date ranges are left unquoted because their value is already a complete
                        ' BETWEEN expression.
                        If CBool(dr("bDateRange")) = False Then
                            If (isDisplay = False) Then
                                strFilterValue = "'" & strFilterValue.Replace("'", "''") & "'"
                            Else
                                If CInt(dr("DataTypeID")) = 7 Then
                                    Dim dtFilterValue As DateTime = DateTime.Parse(strFilterValue)
                                    strFilterValue = dtFilterValue.ToString("dd-MMM-yyyy")
                                End If

                            End If
                        End If

                    Case DataType.Bool
                        ' A Boolean FilterValue converts to "True", so a checked master row
                        ' becomes "1" in SQL and "Yes" in display mode; any other value gives "0"
                        ' or "No".
                        If strFilterValue = "True" Or strFilterValue = "Yes" Then
                            If (isDisplay) Then
                                strFilterValue = "Yes"
                            Else
                                strFilterValue = "1"
                            End If
                        Else
                            If (isDisplay) Then
                                strFilterValue = "No"
                            Else
                                strFilterValue = "0"
                            End If
                        End If
                End Select
                If (isDisplay) Then
                    strBuilder.Append(" " & strFilterValue)
                Else
                    strBuilder.Append(strFilterValue)
                End If
            End If


            Return strBuilder.ToString()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), cSession.ApplicationName, MessageBoxButtons.OK)
        End Try

    End Function
   
    ''' <summary>
    ''' Used as a gate before preview and export. If the service call throws, the message is shown
    ''' and the function ends with Integer's default 0, so callers treat it as no matches.
    ''' </summary>
    Private Function GetMatchingRecordsCount() As Integer
        Try
            Dim objst As Object = strFullQuery
            Dim intMatchingRecords As Integer = 0
            intMatchingRecords = oWS.GetProspectQueryCount(strFullQuery, cSession.DealerCode)
            Return intMatchingRecords

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), cSession.ApplicationName, MessageBoxButtons.OK)
        End Try


    End Function
#End Region
End Class
