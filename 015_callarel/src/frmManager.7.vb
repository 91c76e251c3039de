' Drives a manager dashboard form that lists, by company department, each function the logged-in
' employee can act on, together with a pending-work detail. On load, system settings, employee
' rights and registry values set flags that enable or hide buttons and filter which functions
' DisplayState shows. ListState fetches the summary table into the shared dt field. The first
' time, it uses a combined lookup call whose result array is kept in outFormLoadObeject and reused
' for the site list. DisplayState rebuilds the list view from dt, and DisplayOnlyCurrentState
' refreshes only the current item's detail; with Option Compare Text, string equality tests here
' ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports Calritro.Reports
Imports Calritro.View.Common
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Net.Mail
Imports callarel.frmCustomer_Refund
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing

Partial Public Class frmManager : Inherits ReportPageBase

    ''' <summary>
    ''' Forces a garbage collection when the form closes; any exception is swallowed so closing
    ''' raises no error from here.
    ''' </summary>
    Private Sub frmManager_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            Call CallGarbageCollector()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub frmManager_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        mbPendingDespatchLoaded = False

        ' Settings are fetched from the web service only when the session has not yet cached the
        ' setting table; every later read uses that cached copy.
        If cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing Then
            cSession.SystemSettings = Common.oWS.SystemSettingList(0, cSession.DealerCode)
        End If

        ' Setting 76 turns credit control on; when it is off, DisplayState leaves out the
        ' credit-control-pending function. If the row is absent the flag keeps its prior value.
        If (cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=76").Length > 0) Then

            mbSystemSettingCreditControl = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=76")(0)("Value")

        End If


        ' Setting 43, when true, hides the stock-allocation-pending function in DisplayState; a
        ' missing row means back-order sales are allowed.
        If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=43").Length > 0 Then
            mbDisallowBackOrderSales = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=43")(0)("Value")
        Else
            mbDisallowBackOrderSales = False
        End If


        ' Setting 94 shows or hides the three site-allocate buttons together; without the row they
        ' stay hidden.
        If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=94").Length > 0 Then
            btnSiteAllocateDespatch.Visible = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=94")(0)("Value")
            btnSiteAllocatePick.Visible = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=94")(0)("Value")
            btnSiteAllocateBackOrder.Visible = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=94")(0)("Value")
        Else
            btnSiteAllocateDespatch.Visible = False
            btnSiteAllocatePick.Visible = False
            btnSiteAllocateBackOrder.Visible = False
        End If


        Dim ds As New DataSet
        ds = cSession.EmployeeFunction

        Dim dr() As DataRow
        ' Function 1086 grants updating customer delivery status only when exactly one matching
        ' row exists; zero or duplicate rows both leave it off.
        dr = ds.Tables(0).Select("FunctionID=1086")

        bAllowToUpdateCustomerDeliveryStatus = IIf(dr.Length = 1, True, False)

        If cSession.EBusinessProcessList IsNot Nothing AndAlso cSession.EBusinessProcessList.Tables("tblEbusinessProcess") IsNot Nothing AndAlso cSession.EBusinessProcessList.Tables("tblEbusinessProcess").Rows.Count > 0 Then

            ' E-business process 3 gives the fulfilment supplier; a DB null supplier is treated as
            ' 0, which skips the integrated supplier setup below.
            Dim dr64() As DataRow = cSession.EBusinessProcessList.Tables("tblEbusinessProcess").Select("EbusinessProcessID =" & 3)
            If dr64.Length > 0 Then
                iEbusinessProcessFulfillmentSupplierID = IIf(IsDBNull(dr64(0)("SupplierID")), 0, dr64(0)("SupplierID"))
            End If

            If iEbusinessProcessFulfillmentSupplierID > 0 Then
                Call SetIntegratedSupplierDetails()
            End If

        End If

        Dim bIsFound As Boolean
        bIsFound = False
        ' Right 1029 decides whether purchase-order authorisation is allowed.
        blPOAuthorisationAllowed = CheckUserRight(1029, bIsFound, False)

        Call CheckPickListRequired()

        ' DisplayState runs before the site list is read because its first ListState call fills
        ' outFormLoadObeject, whose sixth element holds the compressed site list reused below.
        Call DisplayState()
        Call LoadLookups()

        pnlOrderValidate.Visible = False

        ' The registry interval is in minutes, and the default "00" turns auto refresh off; for
        ' example 5 gives 5 × 60000 = 300000 ms between Timer1 ticks, and the menu item then
        ' offers to stop it.
        If CInt(GetSetting("Calritro", "Retail", "ManagerRefreshInterval", "00")) = 0 Then
            Timer1.Enabled = False
        Else
            Timer1.Interval = CInt(GetSetting("Calritro", "Retail", "ManagerRefreshInterval", "00")) * 60000
            Timer1.Enabled = True
            ToolStripMenuItem1.Text = "Stop auto refresh"
            ToolStripMenuItem1.Image = WinResourceFile.ss_sub_cancel
        End If

        Dim dsSiteList As DataSet

        Dim bytes() As Byte
        Dim iTotalBytes As Integer
        ' Reuse the site list from the load-time call result when it is present; otherwise ask the
        ' web service for the logged-in site.
        If outFormLoadObeject IsNot Nothing AndAlso outFormLoadObeject.Length > 1 Then
            bytes = CType(outFormLoadObeject(5), Byte())
            dsSiteList = mCommon.DecompressDataSet(bytes, iTotalBytes)
        Else
            dsSiteList = Common.oWS.SiteList(cSession.LogedInSiteID, cSession.DealerCode)
        End If

        ' When the first site row is a virtual warehouse, pick-list printing, despatch and the
        ' undo actions are disabled; a DB null counts as not virtual.
        If IIf(IsDBNull(dsSiteList.Tables(0).Rows(0).Item("bVirtualWareHouse")), False, dsSiteList.Tables(0).Rows(0).Item("bVirtualWareHouse")) Then

            btnWarehouse_PickListPending_PrintPickLists.Enabled = False
            btnWarehouse_PickListPending_UndoAllocate.Enabled = False
            btnWarehouse_PickListPending_UndoAllocatePickList.Enabled = False

            btnWarehouse_DespatchPending_Despatch.Enabled = False
            btnWarehouse_DespatchPending_ReprintPickLists.Enabled = False
            btnWarehouse_DespatchPending_UndoAllocatePickLists.Enabled = False
            btnWarehouse_DespatchPending_UndoPickLists.Enabled = False

        End If

        If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=104").Length > 0 Then
            ' Setting 104 sets mbAllocateStock; without the row the field is left unchanged.
            mbAllocateStock = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=104")(0)("Value")
        End If

        cmbSupplier.DataSource = cSession.SupplierList.Tables("tblSupplier")
        cmbSupplier.DisplayMember = "Name"
        cmbSupplier.ValueMember = "SupplierID"
        ' SelectedIndex -1 leaves both combos empty after binding instead of showing the first
        ' supplier or location.
        cmbSupplier.SelectedIndex = -1

        cmbInternal.DataSource = cSession.LocationList.Tables("tblLocation")
        cmbInternal.DisplayMember = "Name"
        cmbInternal.ValueMember = "LocationID"
        cmbInternal.SelectedIndex = -1

        Call IsDistributorSystem()

    End Sub
    ''' <summary>
    ''' Loads the manager summary into dt. The first call after load uses one combined call that
    ''' also returns lookup lists, keeps the whole result array for later use and clears bFormLoad;
    ''' later calls fetch only the manager list. On failure or no data, dt keeps its previous table
    ''' and any error is shown in a message box.
    ''' </summary>
    Public Sub ListState()
        Try
            Dim dsManagerList As DataSet
            If bFormLoad Then
                Dim LookUpList As String()
                ReDim LookUpList(2)
                ' Each spec joins a field list, a table name, an empty part and an optional filter
                ' with ¥; only the employee lookup has a filter, limiting it to active employees.
                LookUpList(0) = "DeliverymethodID,Name¥tblDeliveryMethod¥¥"
                LookUpList(1) = "EmployeeID,FirstName,UserName¥tblEmployee¥¥isActive=1"
                LookUpList(2) = "SupplierID,Name,bIsActive¥tblSupplier¥¥"

                Dim oRtnObject As Object() = Common.oWS.ManagerListManagerLookUpListLoadLookupListSite(cSession.LogedInEmployeeID, cSession.LogedInSiteID, LookUpList, cSession.DealerCode)
                outFormLoadObeject = oRtnObject

                Dim bytes() As Byte
                Dim iTotalBytes As Integer
                If outFormLoadObeject IsNot Nothing AndAlso outFormLoadObeject.Length > 1 Then
                    ' Element 0 of the result holds the compressed manager list dataset.
                    bytes = CType(outFormLoadObeject(0), Byte())
                    dsManagerList = mCommon.DecompressDataSet(bytes, iTotalBytes)
                End If

                bFormLoad = False
            Else
                dsManagerList = Common.oWS.ManagerList(cSession.LogedInEmployeeID, cSession.LogedInSiteID, cSession.DealerCode)
            End If

            If Not dsManagerList Is Nothing Then
                dt = dsManagerList.Tables("tblManagerSummary")
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds lvwState from dt, reloading dt first only when both flags are true. Items are
    ''' grouped by department and titled with the translated display name, or with the name when
    ''' there is none. Each gets a detail column, and the flags set at load decide which rows
    ''' appear.
    ''' </summary>
    Public Sub DisplayState(Optional ByVal bLoadFromDB As Boolean = True, Optional ByVal bLoadManagerList As Boolean = True)

        If bLoadFromDB Then
            If bLoadManagerList = True Then
                Call ListState()
            End If
        End If

        Dim vElement As ListViewItem
        ' Items are removed through a copied list because removing from the live collection while
        ' enumerating it would throw. Groups are not cleared, so groups from earlier calls are
        ' reused.
        For Each vElement In Me.lvwState.Items.Cast(Of ListViewItem).ToList()
            lvwState.Items.Remove(vElement)
        Next

        Dim lvg As ListViewGroup
        Dim strCompanyDepartmentName As String = ""

        Try
            Dim dr As DataRow
            For Each dr In dt.Rows


                lvg = New ListViewGroup(dr("CompanyDepartmentName").ToString(), TranslateText(dr("CompanyDepartmentName").ToString()))

                ' A group is added once per department name; only groups created in this call are
                ' joined with " \ " into the title prefix, e.g. "Sales \ Warehouse".
                If (lvwState.Groups.Item(dr("CompanyDepartmentName")) Is Nothing) Then
                    lvwState.Groups.Add(lvg)

                    If strCompanyDepartmentName = "" Then
                        strCompanyDepartmentName = dr("CompanyDepartmentName")
                    Else
                        strCompanyDepartmentName = strCompanyDepartmentName & " \ " & dr("CompanyDepartmentName")
                    End If
                Else
                    lvg = lvwState.Groups(lvg.Name)
                End If
                Dim lvi As ListViewItem

                If IIf(IsDBNull(dr("DisplayName")), "", dr("DisplayName")) = "" Then
                    ' The image key joins function ID and department ID as text, e.g. 12 and 3
                    ' give "123".
                    lvi = New ListViewItem(TranslateText(dr("Name").ToString()), CStr(dr("CompanyDepartmentFunctionID") & dr("CompanyDepartmentID")), lvg)
                Else
                    lvi = New ListViewItem(TranslateText(dr("DisplayName").ToString()), CStr(dr("CompanyDepartmentFunctionID") & dr("CompanyDepartmentID")), lvg)
                End If

                lvi.Tag = CType(dr("CompanyDepartmentFunctionID"), CompanyDepartmentFunction)

                Dim lvs As ListViewItem.ListViewSubItem

                ' A detail starting with "0" shows as a blank white cell.
                If Mid(dr("Detail").ToString(), 1, 1) = "0" Then

                    lvs = New ListViewItem.ListViewSubItem(lvi, "", Color.White, Nothing, Nothing)

                Else
                    Dim words As String()
                    Dim rest As String
                    If dr("Detail").ToString().Trim.Contains(" ") Then
                        words = dr("Detail").ToString().Trim.Split(New Char() {" "c})
                        ' When the detail begins with a number, only the text after it is
                        ' translated. For example, "5 orders pending" keeps "5" and translates "
                        ' orders pending", the rest keeping its leading space; a detail without
                        ' any space shows blank.
                        If Char.IsDigit(words(0), 0) Then
                            rest = dr("Detail").ToString().Trim.Substring(dr("Detail").ToString().Trim.IndexOf(" "))
                            lvs = New ListViewItem.ListViewSubItem(lvi, words(0) + " " + TranslateText(rest), Color.Blue, Nothing, Nothing)
                        Else
                            lvs = New ListViewItem.ListViewSubItem(lvi, dr("Detail").ToString(), Color.Blue, Nothing, Nothing)
                        End If
                    Else
                        lvs = New ListViewItem.ListViewSubItem(lvi, "", Color.White, Nothing, Nothing)
                    End If
                End If

                ' Credit-control-pending rows are dropped entirely when setting 76 is off, and
                ' stock-allocation-pending rows are dropped when back-order sales are disallowed.
                If lvi.Tag = CompanyDepartmentFunction.Sale_CreditControlPending AndAlso Not mbSystemSettingCreditControl Then

                Else
                    lvi.SubItems.Add(lvs)
                    If mbDisallowBackOrderSales Then
                        If Not lvi.Tag = CompanyDepartmentFunction.Warehouse_StockAllocationPending Then
                            lvwState.Items.Add(lvi)
                        End If
                    Else
                        lvwState.Items.Add(lvi)
                    End If

                End If

            Next

            ' The title becomes the lowercased department names followed by the translated current
            ' title.
            Me.Text = strCompanyDepartmentName.Trim().ToLower() + " " + TranslateText(Me.Text.Trim())

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Updates only the detail cell of the item whose text matches lviCurrentItem, optionally
    ''' reloading dt first. The detail is written raw, without the number and translation split or
    ''' the colour rules that DisplayState applies.
    ''' </summary>
    Public Sub DisplayOnlyCurrentState(Optional ByVal bLoadManagerList As Boolean = True)
        If bLoadManagerList = True Then
            Call ListState()
        End If

        ' Searches item text only, from the first item, for a whole-text match rather than a
        ' prefix.
        Dim lvi As ListViewItem = Me.lvwState.FindItemWithText(lviCurrentItem.Text, False, 0, False)
        Dim iFunctionID As Integer = lvi.Tag
        Try


            If dt.Select("CompanyDepartmentFunctionID= " & iFunctionID).Length > 0 Then
                ' Only items that already have a detail subitem are updated.
                If lvi.SubItems.Count > 1 Then
                    Dim dr As DataRow
                    dr = dt.Select("CompanyDepartmentFunctionID= " & iFunctionID)(0)
                    lvi.SubItems(1).Text = dr("Detail").ToString()

                    Me.lvwState.Refresh()
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub


End Class
