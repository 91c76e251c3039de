' Lets the dealer configure fulfilment sale rules: which orders go to which supplier, by channel.
' FillRuleList loads the rule and detail tables from the web service into dsRules. It shows the
' rules as checked items in lstRules, grouped Internet and Call Centre, with supplier link labels
' for rules 1–3 and editable grids over the detail rows of rules 2 and 4. Checking a rule unchecks
' the others in its group, and the supplier dialogs set the intSupplierID fields. SaveChanges then
' copies suppliers and active flags into dsRules, sends only the changed rows, and reloads. Option
' Compare Text makes string comparisons here case-insensitive, including the item and group name
' checks in lstRules_ItemCheck.
Option Compare Text

Imports Calritro.View.Common

Public Class frmFulfilmentSaleRule
    Inherits frmBase


    ''' <summary>
    ''' Table names inside the DataSet returned by FulfilmentSaleRuleList; every Select and DataView
    ''' in the form filters these tables on FulfilmentSaleRuleID.
    ''' </summary>
    Private Const TBL_FULFILMENT_SALE_RULE As String = "tblFulfilmentSaleRule"
    Private Const TBL_FULFILMENT_SALE_RULE_DETAIL As String = "tblFulfilmentSaleRuleDetail"
    ''' <summary>
    ''' Working copy of the rules for the whole form: filled by FillRuleList, bound to both grids
    ''' through DataViews, edited by ItemCheck, CellEndEdit and SaveChanges. GetChanges in
    ''' SaveChanges depends on row states accumulated since the last load.
    ''' </summary>
    Private dsRules As DataSet
    ''' <summary>
    ''' Suppliers for rules 1, 2 and 3; a value below 1 means none is chosen. Set by FillRuleList
    ''' and the link-click handlers, read by SaveChanges and dgvRule2_CellEndEdit. FillRuleList does
    ''' not reset them, so on reload a field keeps its earlier value when no detail row supplies a
    ''' new one.
    ''' </summary>
    Dim intSupplierID1 As Integer = 0
    Dim intSupplierID2 As Integer = 0
    Dim intSupplierID3 As Integer = 0

    ''' <summary>
    ''' iSelectIndexID is a 1-based rule position: item iSelectIndexID - 1 is selected and its
    ''' detail layout shown. Item positions 0–3 correspond to rules 1–4 only because rows are added
    ''' in the order the service returns them.
    ''' </summary>
    Private Sub FillRuleList(Optional ByVal iSelectIndexID As Integer = 0)
        Try

            ' Base label texts are restored first so supplier names appended below do not pile up
            ' across reloads.
            Me.lnkSupplier1.Text = "All Internet orders need to be sent to "
            Me.lnkSupplier2.Text = "All Internet orders which do not adhere with rules bellow need to be sent to "
            Me.lnkSupplier3.Text = "All Call Centre orders need to be sent to "

            ' Replaces dsRules entirely, so any unsaved edits from the grids or check boxes are
            ' discarded.
            dsRules = Common.oWS.FulfilmentSaleRuleList(0, cSession.DealerCode)
            Me.lstRules.Items.Clear()
            Me.lstRules.ShowItemToolTips = True
            ' With no DataSet or no rule rows, nothing else runs: labels keep only their base
            ' text, with no supplier link, and the grids keep whatever they were bound to before.
            If Not dsRules Is Nothing AndAlso dsRules.Tables(TBL_FULFILMENT_SALE_RULE).Rows.Count > 0 Then
                Dim lvItem As ListViewItem
                For Each drRule As DataRow In dsRules.Tables(TBL_FULFILMENT_SALE_RULE).Rows
                    lvItem = New ListViewItem
                    ' The rule ID as text in Name is what ItemCheck and SaveChanges splice into
                    ' their Select filters to find the matching rule row.
                    lvItem.Name = drRule.Item("FulfilmentSaleRuleID").ToString
                    lvItem.Text = drRule.Item("Name").ToString
                    lvItem.ToolTipText = drRule.Item("Name").ToString
                    lvItem.ImageKey = drRule.Item("FulfilmentSaleRuleID")
                    ' bActive is converted to Boolean implicitly; a DBNull value would throw and
                    ' end the fill in the Catch below.
                    lvItem.Checked = drRule.Item("bActive")

                    'populating supplier id for labels
                    If drRule.Item("FulfilmentSaleRuleID") = 1 OrElse drRule.Item("FulfilmentSaleRuleID") = 2 OrElse drRule.Item("FulfilmentSaleRuleID") = 3 Then
                        ' Only the first detail row of the rule is used; its SupplierID is looked
                        ' up again through SupplierList to get the display name and confirm the
                        ' ID.
                        If dsRules.Tables(TBL_FULFILMENT_SALE_RULE_DETAIL).Select("FulfilmentSaleRuleID=" & drRule.Item("FulfilmentSaleRuleID").ToString).Length > 0 Then
                            Dim dr As DataRow = dsRules.Tables(TBL_FULFILMENT_SALE_RULE_DETAIL).Select("FulfilmentSaleRuleID=" & drRule.Item("FulfilmentSaleRuleID").ToString)(0)
                            If Not dr Is Nothing Then
                                If Not IsDBNull(dr.Item("SupplierID")) Then
                                    Dim dsSupplier As DataSet = Common.oWS.SupplierList(dr.Item("SupplierID"), cSession.DealerCode)
                                    If Not dsSupplier Is Nothing AndAlso dsSupplier.Tables("tblSupplier").Rows.Count > 0 Then
                                        Dim strSupplierName As String = dsSupplier.Tables("tblSupplier").Rows(0).Item("Name").ToString
                                        Dim iSupplierID As Integer = CInt(dsSupplier.Tables("tblSupplier").Rows(0).Item("SupplierID").ToString)
                                        ' A supplier ID below 1 leaves the label to the "Supplier
                                        ' List" placeholder added after the loop.
                                        Select Case drRule.Item("FulfilmentSaleRuleID")
                                            Case 1
                                                If iSupplierID > 0 Then
                                                    ' The link starts at the current text length, which
                                                    ' is where the space before the name will be. With
                                                    ' the 39-character base text and a 6-letter name,
                                                    ' the area is (39, 106), covering the space and the
                                                    ' name but not the sentence.
                                                    Me.lnkSupplier1.LinkArea = New LinkArea(lnkSupplier1.Text.Length, strSupplierName.Length + 100)
                                                    Me.lnkSupplier1.Text = lnkSupplier1.Text & " " & strSupplierName
                                                End If
                                                ' Stored even when it is 0, so the placeholder check
                                                ' after the loop sees that no supplier is set.
                                                intSupplierID1 = iSupplierID
                                            Case 2
                                                If iSupplierID > 0 Then
                                                    Me.lnkSupplier2.LinkArea = New LinkArea(lnkSupplier2.Text.Length, strSupplierName.Length + 100)
                                                    Me.lnkSupplier2.Text = lnkSupplier2.Text & " " & strSupplierName
                                                End If
                                                intSupplierID2 = iSupplierID
                                            Case 3
                                                If iSupplierID > 0 Then
                                                    Me.lnkSupplier3.LinkArea = New LinkArea(lnkSupplier3.Text.Length, strSupplierName.Length + 100)
                                                    Me.lnkSupplier3.Text = lnkSupplier3.Text & " " & strSupplierName
                                                End If
                                                intSupplierID3 = iSupplierID
                                        End Select
                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' Rules 1 and 2 go in the Internet group and 3 and 4 in Call Centre;
                    ' lstRules_ItemCheck relies on this grouping to allow one checked rule per
                    ' group. An ID outside 1–4 gets no group.
                    Select Case drRule.Item("FulfilmentSaleRuleID")
                        Case 1
                            lvItem.Group = lstRules.Groups("lvgInternet")
                            If Not Me.lstRules.Groups("lvgInternet").Items.Contains(lvItem) Then Me.lstRules.Groups("lvgInternet").Items.Add(lvItem)
                        Case 2
                            lvItem.Group = lstRules.Groups("lvgInternet")
                            If Not Me.lstRules.Groups("lvgInternet").Items.Contains(lvItem) Then Me.lstRules.Groups("lvgInternet").Items.Add(lvItem)
                        Case 3
                            lvItem.Group = lstRules.Groups("lvgCallCentre")
                            If Not Me.lstRules.Groups("lvgCallCentre").Items.Contains(lvItem) Then Me.lstRules.Groups("lvgCallCentre").Items.Add(lvItem)
                        Case 4
                            lvItem.Group = lstRules.Groups("lvgCallCentre")
                            If Not Me.lstRules.Groups("lvgCallCentre").Items.Contains(lvItem) Then Me.lstRules.Groups("lvgCallCentre").Items.Add(lvItem)
                    End Select
                    Me.lstRules.Items.Add(lvItem)
                Next


                ' When a rule has no supplier, the link shows the translated "Supplier List" text
                ' instead, so the label can still open the supplier search.
                If intSupplierID1 < 1 Then
                    Me.lnkSupplier1.LinkArea = New LinkArea(lnkSupplier1.Text.Length, Calritro.View.Common.mCommon.TranslateText("Supplier List").Length + 100)
                    Me.lnkSupplier1.Text = lnkSupplier1.Text & " " & Calritro.View.Common.mCommon.TranslateText("Supplier List")
                End If
                If intSupplierID2 < 1 Then
                    Me.lnkSupplier2.LinkArea = New LinkArea(lnkSupplier2.Text.Length, Calritro.View.Common.mCommon.TranslateText("Supplier List").Length + 100)
                    Me.lnkSupplier2.Text = lnkSupplier2.Text & " " & Calritro.View.Common.mCommon.TranslateText("Supplier List")
                End If
                If intSupplierID3 < 1 Then
                    Me.lnkSupplier3.LinkArea = New LinkArea(lnkSupplier3.Text.Length, Calritro.View.Common.mCommon.TranslateText("Supplier List").Length + 100)
                    Me.lnkSupplier3.Text = lnkSupplier3.Text & " " & Calritro.View.Common.mCommon.TranslateText("Supplier List")
                End If

                ' Clearing the sources first makes each grid drop the view over the previous
                ' DataSet before the new one is bound.
                dgvRule2.DataSource = Nothing
                dgvRule4.DataSource = Nothing
                ' Shows only current rule-2 detail rows, so rows deleted in the grid disappear
                ' from view but stay in the table as deletions for GetChanges. AllowNew lets the
                ' grid's blank row add rows to the table; dgvRule2_CellEndEdit stamps them with
                ' rule ID 2.
                Dim dv2 As DataView = New DataView(dsRules.Tables(TBL_FULFILMENT_SALE_RULE_DETAIL), "FulfilmentSaleRuleID=" + 2.ToString, "", DataViewRowState.CurrentRows)
                dv2.AllowEdit = True
                dv2.AllowNew = True
                Me.dgvRule2.DataSource = dv2

                Dim dv4 As DataView = New DataView(dsRules.Tables(TBL_FULFILMENT_SALE_RULE_DETAIL), "FulfilmentSaleRuleID=" + 4.ToString, "", DataViewRowState.CurrentRows)
                dv4.AllowEdit = True
                dv4.AllowNew = True
                Me.dgvRule4.DataSource = dv4

                ' Selecting the item also raises ItemSelectionChanged, which calls
                ' SetRuleDetailVisibility; the Select Case below applies the same layout here as
                ' well.
                lstRules.Items(iSelectIndexID - 1).Selected = True
                ' Position 0 or 2 shows a tall supplier panel with only that rule's link. Position
                ' 1 shows the rule-2 grid plus a 42-pixel strip holding the fallback supplier
                ' link. Position 3 hides the supplier panel and shows the rule-4 grid in its
                ' place.
                Select Case iSelectIndexID - 1
                    Case 0
                        Me.pnlSupplierLink.Visible = True
                        pnlSupplierLink.Height = 170
                        Me.pnlRule2.Visible = False
                        Me.pnlRule4.Visible = False
                        Me.lnkSupplier2.Visible = False
                        Me.lnkSupplier3.Visible = False
                        Me.lnkSupplier1.Visible = True
                    Case 2
                        Me.pnlSupplierLink.Visible = True
                        pnlSupplierLink.Height = 170
                        Me.pnlRule2.Visible = False
                        Me.pnlRule4.Visible = False
                        Me.lnkSupplier2.Visible = False
                        Me.lnkSupplier3.Visible = True
                        Me.lnkSupplier1.Visible = False
                    Case 1
                        Me.pnlRule2.Visible = True
                        Me.pnlRule4.Visible = False
                        Me.pnlSupplierLink.Visible = True
                        pnlSupplierLink.Height = 42
                        Me.lnkSupplier2.Visible = True
                        Me.lnkSupplier3.Visible = False
                        Me.lnkSupplier1.Visible = False
                    Case 3
                        Me.pnlRule2.Visible = False
                        Me.pnlRule4.Visible = True
                        Me.pnlSupplierLink.Visible = False

                        Me.dgvRule4.Top = pnlSupplierLink.Top
                        Me.dgvRule4.Height = 170

                End Select

            End If

        Catch ex As Exception
            ' Errors only produce a message; whatever was loaded before the failure stays on
            ' screen.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Defines the grid columns by hand, since AutoGenerateColumns is off. Each is a combo column
    ''' whose choices come from the web service. Rule 2 gets Manufacturer and Site; rule 4 gets Site
    ''' and Supplier; other IDs only get the common styling. The load handler calls it before
    ''' FillRuleList binds data, so the columns exist when rows arrive.
    ''' </summary>
    Private Sub FormatGridView(ByVal intRuleID As Integer, ByVal dgv As DataGridView)
        Try
            mCommon.GridStyling(dgv)

            Select Case intRuleID
                Case 2, 4
                    With dgv
                        .AllowUserToAddRows = True
                        .AllowUserToDeleteRows = True
                        .AutoGenerateColumns = False
                        .MultiSelect = False
                        .AllowUserToResizeColumns = True
                        .DefaultCellStyle.WrapMode = DataGridViewTriState.True

                        Dim ColumnCollection As DataGridViewColumnCollection = .Columns
                        ' Clearing first means a second call rebuilds the columns instead of
                        ' duplicating them.
                        ColumnCollection.Clear()


                        ' Fetched once and used by the Site column in both cases.
                        Dim dsSites As DataSet = Common.oWS.ActiveSiteList(0, cSession.DealerCode)

                        Select Case intRuleID
                            Case 2
                                Dim dsmanufacturers As DataSet = Common.oWS.ManufacturerList(0, cSession.DealerCode)
                                ' Combo column bound to ManufacturerID that lists tblManufacturer
                                ' rows by Name; the site column uses SiteID against tblSite the
                                ' same way.
                                ColumnCollection.Add(mCommon.AddDataGridViewColumn("Manufacturer", "ManufacturerID", 180, DataGridViewContentAlignment.NotSet, False, mCommon.GridColumnType.ComboColumn, "", Nothing, dsmanufacturers.Tables("tblManufacturer").DefaultView, "Name", "ManufacturerID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                                ColumnCollection.Add(mCommon.AddDataGridViewColumn("Site", "SiteID", 176, DataGridViewContentAlignment.NotSet, False, mCommon.GridColumnType.ComboColumn, "", Nothing, dsSites.Tables("tblSite").DefaultView, "Name", "SiteID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                            Case 4
                                ColumnCollection.Add(mCommon.AddDataGridViewColumn("Site", "SiteID", 176, DataGridViewContentAlignment.NotSet, False, mCommon.GridColumnType.ComboColumn, "", Nothing, dsSites.Tables("tblSite").DefaultView, "Name", "SiteID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                                ' The supplier choices come from a SupplierSearch call with fixed
                                ' arguments; the column reads tblSupplierSearch, showing Name and
                                ' storing SupplierID.
                                Dim dsSuppliers As DataSet = Common.oWS.SupplierSearch("", "", "", -1, 9, 0, 0, "", "", "", "", 0, 0, cSession.DealerCode)
                                ColumnCollection.Add(mCommon.AddDataGridViewColumn("Supplier", "SupplierID", 180, DataGridViewContentAlignment.NotSet, False, mCommon.GridColumnType.ComboColumn, "", Nothing, dsSuppliers.Tables("tblSupplierSearch").DefaultView, "Name", "SupplierID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                        End Select
                        ' Only the local reference is released; the columns stay on the grid.
                        ColumnCollection = Nothing
                    End With
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Takes a zero-based list position: 0–3 select the layouts for rules 1–4, and any other value
    ''' changes nothing.
    ''' </summary>
    Private Sub SetRuleDetailVisibility(ByVal SelectedIndex As Integer)
        Try
            Select Case SelectedIndex
                Case 1
                    Me.pnlRule2.Visible = True
                    Me.pnlRule4.Visible = False
                    Me.pnlSupplierLink.Visible = True
                    pnlSupplierLink.Height = 42
                    Me.lnkSupplier2.Visible = True
                    Me.lnkSupplier3.Visible = False
                    Me.lnkSupplier1.Visible = False
                Case 3
                    Me.pnlRule2.Visible = False
                    Me.pnlRule4.Visible = True
                    Me.pnlSupplierLink.Visible = False
                    ' Rule 4 has no supplier link, so its panel is moved up into the space the
                    ' hidden supplier panel occupied.
                    pnlRule4.Top = pnlSupplierLink.Top
                    pnlRule4.Height = 170
                Case 2
                    Me.pnlRule2.Visible = False
                    Me.pnlRule4.Visible = False
                    Me.pnlSupplierLink.Visible = True
                    pnlSupplierLink.Height = 170
                    Me.lnkSupplier2.Visible = False
                    Me.lnkSupplier3.Visible = True
                    Me.lnkSupplier1.Visible = False
                Case 0
                    Me.pnlRule2.Visible = False
                    Me.pnlRule4.Visible = False
                    Me.pnlSupplierLink.Visible = True
                    pnlSupplierLink.Height = 170
                    Me.lnkSupplier2.Visible = False
                    Me.lnkSupplier3.Visible = False
                    Me.lnkSupplier1.Visible = True
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Runs in a fixed order: required suppliers for active rules 1–3, duplicate manufacturers in
    ''' rule 2, and duplicate sites in rule 4. Then it writes the supplier for rules 1 and 3 and the
    ''' active flags into dsRules, sends the changed rows and reloads. Any failed check shows a
    ''' message and exits early; Finally restores the cursor in every case.
    ''' </summary>
    Private Function SaveChanges() As Boolean
        Try
            Me.Cursor = Cursors.WaitCursor

            ' Positions 0–2 are taken to be rules 1–3; only the first failing rule is reported.
            If lstRules.Items(0).Checked AndAlso intSupplierID1 < 1 Then
                MessageBox.Show("Please select a supplier for rule 1.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Function
            ElseIf lstRules.Items(1).Checked AndAlso intSupplierID2 < 1 Then
                MessageBox.Show("Please select a supplier for rule 2.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Function
            ElseIf lstRules.Items(2).Checked AndAlso intSupplierID3 < 1 Then
                MessageBox.Show("Please select a supplier for rule 3.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Function
            End If

            'validate for same manufacturer
            For Each drR2 As DataRow In dsRules.Tables(TBL_FULFILMENT_SALE_RULE_DETAIL).Select("FulfilmentSaleRuleID=2")
                ' Every rule-2 detail row takes the rule's fallback supplier. Because this happens
                ' inside the validation loop, rows already visited keep the new value even if a
                ' later check exits.
                drR2("SupplierID") = intSupplierID2
                ' A row clashes when the Select finds more than one rule-2 row with its
                ' ManufacturerID. With manufacturers 5, 7, 5, the first row's Select returns 2
                ' rows and the save stops. Rows with no manufacturer are skipped.
                If Not IsDBNull(drR2("ManufacturerID")) AndAlso dsRules.Tables(TBL_FULFILMENT_SALE_RULE_DETAIL).Select("FulfilmentSaleRuleID=2 AND ManufacturerID=" & drR2("ManufacturerID").ToString).Length > 1 Then
                    MessageBox.Show("Same manufacturer cannot be selected twice.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Function
                End If
            Next

            'validate for same sites

            For Each drR4 As DataRow In dsRules.Tables(TBL_FULFILMENT_SALE_RULE_DETAIL).Select("FulfilmentSaleRuleID=4")
                ' Same count test for sites among rule-4 rows; rows with a null SiteID are
                ' skipped.
                If Not IsDBNull(drR4("SiteID")) AndAlso dsRules.Tables(TBL_FULFILMENT_SALE_RULE_DETAIL).Select("FulfilmentSaleRuleID=4 AND SiteID=" & drR4("SiteID").ToString).Length > 1 Then
                    MessageBox.Show("Same site cannot be selected twice.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Function
                End If
            Next

            ' Rules 1 and 3, at positions 0 and 2, keep their supplier in one detail row. The
            ' first existing row is updated, or a new one is added, so the service always receives
            ' the chosen supplier.
            For Each lvItem As ListViewItem In lstRules.Items
                If lvItem.Index = 0 OrElse lvItem.Index = 2 Then
                    If dsRules.Tables(TBL_FULFILMENT_SALE_RULE_DETAIL).Select("FulfilmentSaleRuleID=" + lvItem.Name).Length > 0 Then
                        If lvItem.Index = 0 Then
                            dsRules.Tables(TBL_FULFILMENT_SALE_RULE_DETAIL).Select("FulfilmentSaleRuleID=" + lvItem.Name)(0).Item("SupplierID") = intSupplierID1
                        Else
                            dsRules.Tables(TBL_FULFILMENT_SALE_RULE_DETAIL).Select("FulfilmentSaleRuleID=" + lvItem.Name)(0).Item("SupplierID") = intSupplierID3
                        End If
                    Else
                        Dim drNew As DataRow = dsRules.Tables(TBL_FULFILMENT_SALE_RULE_DETAIL).NewRow
                        ' Position + 1 gives the rule ID, relying on the list being in rule ID
                        ' order.
                        drNew.Item("FulfilmentSaleRuleID") = lvItem.Index + 1
                        If lvItem.Index = 0 Then
                            drNew.Item("SupplierID") = intSupplierID1
                        Else
                            drNew.Item("SupplierID") = intSupplierID3
                        End If
                        dsRules.Tables(TBL_FULFILMENT_SALE_RULE_DETAIL).Rows.Add(drNew)
                    End If
                End If
            Next

            ' Copies every check box into bActive. ItemCheck writes only when a rule is checked,
            ' so a rule that was simply unchecked is recorded here.
            For Each lvItem As ListViewItem In lstRules.Items
                Select Case lvItem.Index
                    Case 0
                        dsRules.Tables(TBL_FULFILMENT_SALE_RULE).Select("FulfilmentSaleRuleID=1")(0).Item("bActive") = lvItem.Checked
                    Case 1
                        dsRules.Tables(TBL_FULFILMENT_SALE_RULE).Select("FulfilmentSaleRuleID=2")(0).Item("bActive") = lvItem.Checked
                    Case 2
                        dsRules.Tables(TBL_FULFILMENT_SALE_RULE).Select("FulfilmentSaleRuleID=3")(0).Item("bActive") = lvItem.Checked
                    Case 3
                        dsRules.Tables(TBL_FULFILMENT_SALE_RULE).Select("FulfilmentSaleRuleID=4")(0).Item("bActive") = lvItem.Checked
                End Select
            Next

            ' GetChanges holds only added, modified and deleted rows, so the service receives just
            ' the differences since the last load.
            Dim dsSave As DataSet = dsRules.GetChanges
            If dsSave.Tables(TBL_FULFILMENT_SALE_RULE).Rows.Count Or dsSave.Tables(TBL_FULFILMENT_SALE_RULE_DETAIL).Rows.Count > 0 Then
                Common.oWS.FulfilmentSaleRuleDatailInsert(dsSave, cSession.DealerCode)
                MessageBox.Show("Successfully saved.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                MessageBox.Show("Please re-login to the application to affect the changes.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Reloading replaces dsRules with fresh data from the service, so later saves
                ' start with no pending changes, and it selects the first rule.
                FillRuleList(1)
            Else
                MessageBox.Show("No Changes to be saved.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Order matters: the grid columns must exist before FillRuleList binds the detail views.
    ''' </summary>
    Private Sub frmFulfilmentSaleRule_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            FormatGridView(2, dgvRule2)
            FormatGridView(4, dgvRule4)
            FillRuleList(1)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Raised before the check state changes, so e.NewValue is the state being set. Checking a rule
    ''' marks it active and unchecks, and deactivates, every other rule in its group. Each forced
    ''' uncheck re-enters this handler with NewValue Unchecked, which only switches the layout.
    ''' Example: checking rule 2 while rule 1 is on sets rule 2 active and rule 1 inactive, and the
    ''' final SetRuleDetailVisibility call leaves rule 2's layout showing.
    ''' </summary>
    Private Sub lstRules_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstRules.ItemCheck
        Try
            Dim lvItem As ListViewItem = lstRules.Items(e.Index)
            If e.NewValue = CheckState.Checked Then
                dsRules.Tables(TBL_FULFILMENT_SALE_RULE).Select("FulfilmentSaleRuleID=" + lvItem.Name)(0).Item("bActive") = True
                For Each lvItm As ListViewItem In lstRules.Items
                    If lvItm.Name <> lvItem.Name Then
                        If lvItm.Group.Name = lvItem.Group.Name Then
                            lvItm.Checked = False
                            dsRules.Tables(TBL_FULFILMENT_SALE_RULE).Select("FulfilmentSaleRuleID=" + lvItm.Name)(0).Item("bActive") = False
                        End If
                    End If
                Next
            End If
            SetRuleDetailVisibility(lvItem.Index)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the ID of the supplier type named 'fulfillment supplier' and fixes the search dialog
    ''' to it by disabling the type combo. If the type is missing, 0 is passed.
    ''' </summary>
    Private Sub lnkSupplier1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSupplier1.LinkClicked
        Try
            Dim fSearch As New frmSupplierSearchNew
            fSearch.SalestarOwner = Me
            Dim dsSupplierType As DataSet = Common.oWS.SupplierTypeList(-1, cSession.DealerCode)
            Dim iSupplierTypeID As Integer = 0
            If Not dsSupplierType Is Nothing AndAlso dsSupplierType.Tables("tblSupplierType").Select("Name='fulfillment supplier'").Length > 0 Then
                iSupplierTypeID = dsSupplierType.Tables("tblSupplierType").Select("Name='fulfillment supplier'")(0).Item("SupplierTypeID")
            End If
            fSearch.iSupplierTypeID = iSupplierTypeID
            fSearch.cmbSupplierType.Enabled = False

            fSearch.StartPosition = FormStartPosition.CenterParent
            ' Modal: the code below runs after the dialog closes and reads the selected supplier's
            ' ID and name from it.
            fSearch.ShowDialog()
            ' The ID is replaced only when a supplier is picked, so the label and the stored ID
            ' stay in step.
            If fSearch.miSupplierId > 0 Then
                intSupplierID1 = fSearch.miSupplierId
                ' The base text is restored before appending, so a new choice replaces the old
                ' name rather than adding to it.
                Me.lnkSupplier1.Text = "All Internet orders need to be sent to "
                Me.lnkSupplier1.LinkArea = New LinkArea(lnkSupplier1.Text.Length, fSearch.strSupplierName.Length + 100)
                Me.lnkSupplier1.Text = lnkSupplier1.Text & " " & fSearch.strSupplierName
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            fSearch.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as rule 1, for the fallback supplier of rule 2. The chosen ID also reaches rule-2
    ''' grid rows through dgvRule2_CellEndEdit and SaveChanges.
    ''' </summary>
    Private Sub lnkSupplier2_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSupplier2.LinkClicked
        Try
            Dim fSearch As New frmSupplierSearchNew
            fSearch.SalestarOwner = Me
            Dim iSupplierTypeID As Integer = 0
            Dim dsSupplierType As DataSet = Common.oWS.SupplierTypeList(-1, cSession.DealerCode)
            If Not dsSupplierType Is Nothing AndAlso dsSupplierType.Tables("tblSupplierType").Select("Name='fulfillment supplier'").Length > 0 Then
                iSupplierTypeID = dsSupplierType.Tables("tblSupplierType").Select("Name='fulfillment supplier'")(0).Item("SupplierTypeID")
            End If
            fSearch.iSupplierTypeID = iSupplierTypeID
            fSearch.cmbSupplierType.Enabled = False
            fSearch.StartPosition = FormStartPosition.CenterParent
            fSearch.ShowDialog()
            If fSearch.miSupplierId > 0 Then
                intSupplierID2 = fSearch.miSupplierId
                Me.lnkSupplier2.Text = "All Internet orders which do not adhere with rules bellow need to be sent to "
                Me.lnkSupplier2.LinkArea = New LinkArea(lnkSupplier2.Text.Length, fSearch.strSupplierName.Length + 100)
                Me.lnkSupplier2.Text = lnkSupplier2.Text & fSearch.strSupplierName
            End If
            fSearch.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as rule 1, for the Call Centre supplier of rule 3.
    ''' </summary>
    Private Sub lnkSupplier3_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSupplier3.LinkClicked
        Try
            Dim fSearch As New frmSupplierSearchNew
            fSearch.SalestarOwner = Me
            Dim iSupplierTypeID As Integer = 0
            Dim dsSupplierType As DataSet = Common.oWS.SupplierTypeList(-1, cSession.DealerCode)
            If Not dsSupplierType Is Nothing AndAlso dsSupplierType.Tables("tblSupplierType").Select("Name='fulfillment supplier'").Length > 0 Then
                iSupplierTypeID = dsSupplierType.Tables("tblSupplierType").Select("Name='fulfillment supplier'")(0).Item("SupplierTypeID")
            End If
            fSearch.iSupplierTypeID = iSupplierTypeID
            fSearch.cmbSupplierType.Enabled = False
            fSearch.StartPosition = FormStartPosition.CenterParent
            fSearch.ShowDialog()
            If fSearch.miSupplierId > 0 Then
                intSupplierID3 = fSearch.miSupplierId
                Me.lnkSupplier3.Text = "All Call Centre orders need to be sent to "
                Me.lnkSupplier3.LinkArea = New LinkArea(lnkSupplier3.Text.Length, fSearch.strSupplierName.Length + 100)
                Me.lnkSupplier3.Text = lnkSupplier3.Text & fSearch.strSupplierName
            End If
            fSearch.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Closes without saving or asking; pending edits in dsRules are lost with the form.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' The Boolean result of SaveChanges is not used; it shows its own messages.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            SaveChanges()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Raised for items being deselected as well as selected; e.IsSelected is not checked, so both
    ''' cases switch the layout to that item's position.
    ''' </summary>
    Private Sub lstRules_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lstRules.ItemSelectionChanged
        Try
            SetRuleDetailVisibility(e.ItemIndex)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' CurrencyManager.Current is the grid's current row, because the form's BindingContext keyed
    ''' on the same DataView gives the manager the grid uses. Stamping rule ID 4 on every edit keeps
    ''' new rows inside the rule-4 filter. It also fills the channel and employee columns the saved
    ''' row carries.
    ''' </summary>
    Private Sub dgvRule4_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvRule4.CellEndEdit
        Try
            Dim cm As CurrencyManager = Me.BindingContext(CType(dgvRule4.DataSource, DataView))
            CType(cm.Current, DataRowView).Item("FulfilmentSaleRuleID") = 4
            CType(cm.Current, DataRowView).Item("ChannelID") = 2
            CType(cm.Current, DataRowView).Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            CType(cm.Current, DataRowView).Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Same stamping for rule 2, which also copies the rule's fallback supplier into the row as it
    ''' is edited.
    ''' </summary>
    Private Sub dgvRule2_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvRule2.CellEndEdit
        Try
            Dim cm As CurrencyManager = Me.BindingContext(CType(dgvRule2.DataSource, DataView))
            CType(cm.Current, DataRowView).Item("FulfilmentSaleRuleID") = 2
            CType(cm.Current, DataRowView).Item("ChannelID") = 6
            CType(cm.Current, DataRowView).Item("SupplierID") = intSupplierID2
            CType(cm.Current, DataRowView).Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            CType(cm.Current, DataRowView).Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Handles both grids. The grid's blank new row is removed without a prompt; other rows need a
    ''' Yes, and the default button is No. Deleted rows become Deleted in dsRules and are sent by
    ''' the next save.
    ''' </summary>
    Private Sub dgvRule4_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvRule2.UserDeletingRow, dgvRule4.UserDeletingRow
        If Not e.Row.IsNewRow Then
            Dim iRes As DialogResult = MessageBox.Show("Do you want to delete this record ?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If iRes = Windows.Forms.DialogResult.No Then e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Handles both grids. With a handler attached, the grid's own error dialog is not shown; a
    ''' short notice replaces it, for instance when a cell value is not in a combo column's list.
    ''' </summary>
    Private Sub dgvRule_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvRule2.DataError, dgvRule4.DataError
        Try
            MessageBox.Show("Data error.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception

        End Try
    End Sub

End Class
