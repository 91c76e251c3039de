' Edits one volume bonus group: its name, description, active flag, network and bonus band, a grid
' of connection-volume/bonus tiers, the connection and business types it covers, and the product
' categories it applies to. Each part is fetched through oWS into its own DataSet and shown on the
' controls. On OK the input is validated, copied back into those DataSets by the Set methods, and
' sent as one merged change set to VolumeBonusGroupSave. The product category grid shows a search
' result driven by network, bonus band and the type checkboxes, while the chosen categories live
' in a separate link DataSet that is reconciled with that result on every refresh. FormLoading
' holds back those refreshes while controls are filled in code, and a group ID of -1 marks a new
' group until the first save returns its real ID.
Option Compare Text

Imports Calritro.View.Common

Public Class frmVolumeBonusGroup
    Inherits frmBase

    ''' <summary>
    ''' Built fresh on each Save from the GetChanges of the five group DataSets, and sent to the
    ''' service as one unit.
    ''' </summary>
    Private dsChanges As DataSet
    ''' <summary>
    ''' Header row of the group; a new group gets its row added here by SetVolumeBonusGroup, and an
    ''' existing one is read from row 0.
    ''' </summary>
    Private dsVolumeBonusGroup As DataSet
    ''' <summary>
    ''' Tier rows bound to dgvBonus; the user adds rows through the grid's new-row line.
    ''' </summary>
    Private dsVolumeBonusGroupDetail As DataSet
    ''' <summary>
    ''' Link rows for the ticked connection types; Contract and Prepay share ConnectionTypeID 1 and
    ''' differ only by bPrepay.
    ''' </summary>
    Private dsVolumeBonusGroupConnectionType As DataSet
    Private dsVolumeBonusGroupBusinessType As DataSet
    ''' <summary>
    ''' Link rows for the chosen product categories, kept separate from the search result the grid
    ''' shows, so ticks become row inserts and deletes for the save.
    ''' </summary>
    Private dsVolumeBonusGroupProductCategory As DataSet
    Private iVolumeBonusGroupID As Integer
    Private iSupplierID As Integer
    ''' <summary>
    ''' While True, the checkbox and combo handlers skip the category search, so filling controls in
    ''' code does not hit the service once per control.
    ''' </summary>
    Dim FormLoading As Boolean = False
    ''' <summary>
    ''' Current search result bound to dgvProductCategory; its Selected column mirrors whether a
    ''' link row exists in dsVolumeBonusGroupProductCategory.
    ''' </summary>
    Private dsVolumeBonusGroupProductCategorySearch As DataSet
    Dim CurrentCritiriaChanged As Boolean = False
    ''' <summary>
    ''' Set by the caller before the form loads; it filters the network list and the category
    ''' search, and is written onto the saved group row.
    ''' </summary>
    Public Property SupplierID() As Integer
        Get
            Return iSupplierID
        End Get
        Set(ByVal Value As Integer)
            iSupplierID = Value
        End Set
    End Property

    ''' <summary>
    ''' Set by the caller before the form loads; -1 means a new group, and Save replaces it with the
    ''' ID the service returns.
    ''' </summary>
    Public Property VolumeBonusGroup() As Integer
        Get
            Return iVolumeBonusGroupID
        End Get
        Set(ByVal Value As Integer)
            iVolumeBonusGroupID = Value
        End Set
    End Property

    Private Sub frmVolumeBonusGroup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Display methods set checkboxes and combos that would otherwise each trigger a
            ' category search, so the guard stays up until they are done.
            FormLoading = True
            MyBase.Text = Calritro.View.Common.mCommon.TranslateText("volume bonus group", "")
            LoadList()
            CreateGridColumnBonus()
            CreateGridColumnVolumeBonusGroupProductCategory()
            DisplayVolumeBonusGroup()
            DisplayVolumeBonusGroupDetail()
            DisplayVolumeBonusGroupConnectionType()
            DisplayVolumeBonusGroupBusinessType()
            ' The search must run after the type checkboxes and combos hold their final values,
            ' and before DisplayVolumeBonusGroupProductCategory, which walks the search table.
            FormLoading = False
            VolumeBonusGroupProductCategorySearch()
            DisplayVolumeBonusGroupProductCategory()
            ' FormLoading is already False here, so ticking the two "all" boxes for a new group
            ' fires their handlers and refreshes the category search through the last box each one
            ' changes.
            If iVolumeBonusGroupID = -1 Then
                chkAllConnectionType.Checked = True 'default to all connection type
                chkAllBusinessType.Checked = True 'default to all business type
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            If ValidateBonusGroup() Then
                Save()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvBonus_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvBonus.DataError
        ' Handling the event at all stops the DataGridView from showing its default error dialog
        ' when a typed value cannot be converted to the column's type.
        Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shared by all seven type checkboxes: any change of connection or business type reruns the
    ''' category search and reconciles the selection against the new result.
    ''' </summary>
    Private Sub chkConsumer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkConsumer.CheckedChanged, chkSmallBusiness.CheckedChanged, chkCorporate.CheckedChanged, chkContract.CheckedChanged, chkUpgrade.CheckedChanged, chkPrepay.CheckedChanged, chkMigrate.CheckedChanged
        Try
            If Not FormLoading Then
                VolumeBonusGroupProductCategorySearch()
                DisplayVolumeBonusGroupProductCategory()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Network and bonus band both feed the category search, so a change in either reruns it.
    ''' </summary>
    Private Sub cmbNetwork_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNetwork.SelectedValueChanged, cmbBonusBand.SelectedValueChanged
        Try
            If Not FormLoading Then
                VolumeBonusGroupProductCategorySearch()
                DisplayVolumeBonusGroupProductCategory()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkAllConnectionType_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAllConnectionType.CheckedChanged
        Try
            If chkAllConnectionType.CheckState = CheckState.Checked Then
                ' The guard is lowered just before the last box, so only a change of chkMigrate
                ' can run the search, giving one refresh instead of four.
                FormLoading = True
                chkContract.Checked = True
                chkPrepay.Checked = True
                chkUpgrade.Checked = True
                FormLoading = False
                chkMigrate.Checked = True
            Else
                FormLoading = True
                chkContract.Checked = False
                chkPrepay.Checked = False
                chkUpgrade.Checked = False
                FormLoading = False
                chkMigrate.Checked = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkAllBusinessType_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAllBusinessType.CheckedChanged
        Try
            If chkAllBusinessType.CheckState = CheckState.Checked Then
                ' Same pattern as the connection types: only the change of chkCorporate runs the
                ' search, once all three boxes are set.
                FormLoading = True
                chkConsumer.Checked = True
                chkSmallBusiness.Checked = True
                FormLoading = False
                chkCorporate.Checked = True
            Else
                FormLoading = True
                chkConsumer.Checked = False
                chkSmallBusiness.Checked = False
                FormLoading = False
                chkCorporate.Checked = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvProductCategory_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvProductCategory.CellEndEdit
        Try

            Select Case e.ColumnIndex
                ' Column 0 is the Select checkbox; with full-row selection the CurrencyManager's
                ' current row is the edited row, which supplies its ProductCategoryID.
                Case 0 'selected
                    Dim CurrencyManager As System.Windows.Forms.CurrencyManager = Me.BindingContext(dgvProductCategory.DataSource)
                    Dim row() As DataRow = dsVolumeBonusGroupProductCategory.Tables("tblVolumeBonusGroupProductCategory").Select("ProductCategoryID=" & CType(CurrencyManager.Current, DataRowView)("ProductCategoryID"))
                    Dim iSelected As Integer
                    ' An unticked new cell can hold DBNull, which counts as not selected;
                    ' otherwise only the value 1 counts as selected.
                    If dgvProductCategory(e.ColumnIndex, e.RowIndex).Value Is DBNull.Value Then
                        iSelected = 0
                    Else
                        iSelected = IIf(dgvProductCategory(e.ColumnIndex, e.RowIndex).Value = 1, 1, 0)
                    End If
                    ' Reconciles the tick with the link table: ticking category 7 with no link row
                    ' adds one (group ID, 7); unticking it deletes the existing row; a tick
                    ' matching the current state does nothing.
                    If row.Length > 0 Then
                        If iSelected = 1 Then

                        Else
                            row(0).Delete()
                        End If
                    Else
                        If iSelected = 1 Then
                            Dim rowNew As DataRow = dsVolumeBonusGroupProductCategory.Tables("tblVolumeBonusGroupProductCategory").NewRow
                            ' For a new group the row carries -1 as its group ID; the save call
                            ' also receives iVolumeBonusGroupID.
                            dsVolumeBonusGroupProductCategory.Tables("tblVolumeBonusGroupProductCategory").Rows.Add(rowNew)
                            rowNew("VolumeBonusGroupID") = iVolumeBonusGroupID
                            rowNew("ProductCategoryID") = CType(CurrencyManager.Current, DataRowView)("ProductCategoryID")
                        Else

                        End If
                    End If

            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkSelectAll.Click
        Try
            If dsVolumeBonusGroupProductCategorySearch Is Nothing Then Exit Sub

            ' Ticks every category in the current search result and adds a link row only where
            ' none exists, so repeated clicks never duplicate links.
            For Each rowSearch As DataRow In dsVolumeBonusGroupProductCategorySearch.Tables("tblVolumeBonusGroupProductCategorySearch").Rows
                rowSearch("Selected") = 1
                ' DataTable.Select skips deleted rows, so a category unticked earlier in this
                ' session gets a new link row here.
                If dsVolumeBonusGroupProductCategory.Tables("tblVolumeBonusGroupProductCategory").Select("ProductCategoryID=" & rowSearch("ProductCategoryID")).Length > 0 Then
                Else
                    Dim rowNew As DataRow = dsVolumeBonusGroupProductCategory.Tables("tblVolumeBonusGroupProductCategory").NewRow
                    dsVolumeBonusGroupProductCategory.Tables("tblVolumeBonusGroupProductCategory").Rows.Add(rowNew)
                    rowNew("VolumeBonusGroupID") = iVolumeBonusGroupID
                    rowNew("ProductCategoryID") = rowSearch("ProductCategoryID")
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkSelectNone.Click
        Try
            If dsVolumeBonusGroupProductCategorySearch Is Nothing Then Exit Sub

            For Each rowSearch As DataRow In dsVolumeBonusGroupProductCategorySearch.Tables("tblVolumeBonusGroupProductCategorySearch").Rows
                rowSearch("Selected") = 0
                ' Deleting marks the link row for removal on save; Select then no longer returns
                ' it, so a second click finds nothing more to delete.
                If dsVolumeBonusGroupProductCategory.Tables("tblVolumeBonusGroupProductCategory").Select("ProductCategoryID=" & rowSearch("ProductCategoryID")).Length > 0 Then
                    Dim rowNew As DataRow = dsVolumeBonusGroupProductCategory.Tables("tblVolumeBonusGroupProductCategory").Select("ProductCategoryID=" & rowSearch("ProductCategoryID"))(0)
                    rowNew.Delete()
                Else

                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the combos that feed the category search; the connection and business type lists are
    ''' fixed checkboxes, so their populate methods have no body.
    ''' </summary>
    Private Sub LoadList()
        Try
            PopulateNetwork()
            PopulateConnectionType()
            PopulateBusinessType()
            PopulateBonusBand()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PopulateNetwork()
        Try
            ' A leading "<<Not Set>>" entry with NetworkID 0 is inserted at position 0, so a new
            ' group starts with no network, and ValidateBonusGroup rejects 0 until the user picks
            ' a real one.
            Dim ds As DataSet = oWS.NetworkSelect(0, iSupplierID, cSession.DealerCode)
            Dim row As DataRow = ds.Tables("tblNetwork").NewRow
            row("NetworkID") = 0
            row("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            ds.Tables("tblNetwork").Rows.InsertAt(row, 0)
            With cmbNetwork
                .DataSource = ds.Tables("tblNetwork").DefaultView
                .ValueMember = "NetworkID"
                .DisplayMember = "Name"
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PopulateConnectionType()
    End Sub

    Private Sub PopulateBusinessType()
    End Sub

    Private Sub PopulateBonusBand()
        Try
            ' A leading "All" entry with BonusBandID 0 is added; SetVolumeBonusGroup stores 0 as
            ' DBNull, and DisplayVolumeBonusGroup maps DBNull back to 0, so "All" round-trips as
            ' no band.
            Dim ds As DataSet = oWS.BonusBandListNew(0, cSession.DealerCode)
            Dim row As DataRow = ds.Tables("tblBonusBand").NewRow
            row("Name") = "All"
            row("BonusBandID") = 0
            ds.Tables("tblBonusBand").Rows.InsertAt(row, 0)
            With cmbBonusBand
                .DataSource = ds.Tables("tblBonusBand").DefaultView
                .DisplayMember = "Name"
                .ValueMember = "BonusBandID"
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CreateGridColumnBonus()
        Try
            ' Users add tiers through the grid's new-row line but cannot delete rows from the
            ' grid.
            dgvBonus.AllowUserToAddRows = True
            dgvBonus.AllowUserToDeleteRows = False
            dgvBonus.AutoGenerateColumns = False
            dgvBonus.EnableHeadersVisualStyles = False
            dgvBonus.ScrollBars = ScrollBars.Both
            dgvBonus.RowHeadersVisible = True
            dgvBonus.RowHeadersWidth = 22
            dgvBonus.MultiSelect = False
            dgvBonus.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            mCommon.GridStyling(dgvBonus)
            With dgvBonus.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Connection volume", "Connectionvolume", 130))
                ' The bonus column shows the session currency symbol in front of a two-decimal
                ' amount, so 5 appears as the symbol followed by 5.00.
                .Add(mCommon.AddDataGridViewColumn("Bonus", "Bonus", 80, DataGridViewContentAlignment.MiddleRight, False, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0))
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CreateGridColumnVolumeBonusGroupProductCategory()
        Try
            ' Rows come only from the search result, so adding and deleting are both off; the user
            ' changes only the Select checkbox.
            dgvProductCategory.AllowUserToAddRows = False
            dgvProductCategory.AllowUserToDeleteRows = False
            dgvProductCategory.AutoGenerateColumns = False
            dgvProductCategory.EnableHeadersVisualStyles = False
            dgvProductCategory.ScrollBars = ScrollBars.Both
            dgvProductCategory.RowHeadersVisible = True
            dgvProductCategory.RowHeadersWidth = 22
            dgvProductCategory.MultiSelect = False
            dgvProductCategory.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            mCommon.GridStyling(dgvProductCategory)
            With dgvProductCategory.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Select", "Selected", 55, , , mCommon.GridColumnType.BoolColumn))
                ' The product category column is passed True in the fifth argument, which differs
                ' from the editable Select column.
                .Add(mCommon.AddDataGridViewColumn("Product Category", "ProductCategory", 430, , True))
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DisplayVolumeBonusGroup()
        Try
            ' Fetched only when the field is empty; after Save the field holds the service's
            ' returned tables, so later calls reuse them.
            If dsVolumeBonusGroup Is Nothing Then dsVolumeBonusGroup = oWS.VolumeBonusGroupList(iVolumeBonusGroupID, 0, cSession.DealerCode)
            If iVolumeBonusGroupID = -1 Then
                ' A new group defaults to active; the same check is then overwritten from row 0 if
                ' the fetch returned a row.
                chkActive.Checked = True
            End If
            If dsVolumeBonusGroup.Tables("tblVolumeBonusGroup").Rows.Count > 0 Then
                Dim row As DataRow = dsVolumeBonusGroup.Tables("tblVolumeBonusGroup").Rows(0)
                txtName.Text = "" & row("Name")
                txtDescription.Text = "" & row("Description")
                ' DBNull bActive shows as unchecked and DBNull BonusBandID selects the "All"
                ' entry; the combo changes here run while FormLoading is True, so no search fires.
                chkActive.Checked = IIf(IsDBNull(row("bActive")), False, row("bActive"))
                cmbNetwork.SelectedValue = row("NetworkID")
                cmbBonusBand.SelectedValue = IIf(IsDBNull(row("BonusBandID")), 0, row("BonusBandID"))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DisplayVolumeBonusGroupDetail()
        Try
            If dsVolumeBonusGroupDetail Is Nothing Then dsVolumeBonusGroupDetail = oWS.VolumeBonusGroupDetailList(iVolumeBonusGroupID, cSession.DealerCode)
            ' Binds the DefaultView, so tiers typed into the grid land directly in the detail
            ' table that Save and ValidateBonusGroup read.
            dgvBonus.DataSource = dsVolumeBonusGroupDetail.Tables("tblVolumeBonusGroupDetail").DefaultView
            mCommon.GridStylingSetEditableColor(dgvBonus)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DisplayVolumeBonusGroupConnectionType()
        Try
            If dsVolumeBonusGroupConnectionType Is Nothing Then dsVolumeBonusGroupConnectionType = oWS.VolumeBonusGroupConnectionTypeList(iVolumeBonusGroupID, cSession.DealerCode)
            ' All four boxes are cleared first so that only types present in the link rows end up
            ' ticked.
            chkContract.Checked = False
            chkPrepay.Checked = False
            chkUpgrade.Checked = False
            chkMigrate.Checked = False
            For Each row As DataRow In dsVolumeBonusGroupConnectionType.Tables("tblVolumeBonusGroupConnectionType").Rows
                ' ConnectionTypeID 1 with bPrepay False or DBNull means Contract and with bPrepay
                ' True means Prepay; 2 is Upgrade and 3 is Migrate, matching what
                ' SetVolumeBonusGroupConnectionType writes.
                If row("ConnectionTypeID") = 1 And IIf(IsDBNull(row("bPrepay")), False, row("bPrepay")) = False Then
                    chkContract.Checked = True
                ElseIf row("ConnectionTypeID") = 1 And IIf(IsDBNull(row("bPrepay")), False, row("bPrepay")) = True Then
                    chkPrepay.Checked = True
                ElseIf row("ConnectionTypeID") = 2 Then
                    chkUpgrade.Checked = True
                ElseIf row("ConnectionTypeID") = 3 Then
                    chkMigrate.Checked = True
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DisplayVolumeBonusGroupBusinessType()
        Try
            chkConsumer.Checked = False
            chkSmallBusiness.Checked = False
            chkCorporate.Checked = False
            ' BusinessTypeID 1 is Consumer, 2 Small Business and 3 Corporate, the same codes
            ' SetVolumeBonusGroupBusinessType writes.
            If dsVolumeBonusGroupBusinessType Is Nothing Then dsVolumeBonusGroupBusinessType = oWS.VolumeBonusGroupBusinessTypeList(iVolumeBonusGroupID, cSession.DealerCode)
            For Each row As DataRow In dsVolumeBonusGroupBusinessType.Tables("tblVolumeBonusGroupBusinessType").Rows
                If row("BusinessTypeID") = 1 Then
                    chkConsumer.Checked = True
                ElseIf row("BusinessTypeID") = 2 Then
                    chkSmallBusiness.Checked = True
                ElseIf row("BusinessTypeID") = 3 Then
                    chkCorporate.Checked = True
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DisplayVolumeBonusGroupProductCategory()
        Try
            ' Refetched on every call rather than cached, so ticks made since the last save are
            ' replaced by the stored links whenever the search criteria change.
            dsVolumeBonusGroupProductCategory = oWS.VolumeBonusGroupProductCategoryList(iVolumeBonusGroupID, cSession.DealerCode)
            ' Needs the search set to be filled first; each search row is ticked only if a link
            ' row for its category exists.
            For Each rowSearch As DataRow In dsVolumeBonusGroupProductCategorySearch.Tables("tblVolumeBonusGroupProductCategorySearch").Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                If dsVolumeBonusGroupProductCategory.Tables("tblVolumeBonusGroupProductCategory").Select("ProductCategoryID=" & rowSearch("ProductCategoryID")).Length > 0 Then
                    rowSearch("Selected") = 1
                Else
                    rowSearch("Selected") = 0
                End If
            Next

            If Not dsVolumeBonusGroupProductCategory Is Nothing Then
                ' Link rows for categories that the new criteria no longer return are deleted, so
                ' narrowing the network or types drops those categories on the next save.
                For Each row As DataRow In dsVolumeBonusGroupProductCategory.Tables("tblVolumeBonusGroupProductCategory").Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                    If dsVolumeBonusGroupProductCategorySearch.Tables("tblVolumeBonusGroupProductCategorySearch").Select("ProductCategoryID=" & row("ProductCategoryID")).Length > 0 Then

                    Else
                        row.Delete()
                    End If
                Next

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub VolumeBonusGroupProductCategorySearch()
        Try
            Dim sConnectionType As String = ""
            Dim sBusinessType As String = ""
            Dim bNew As Boolean = False
            ' bNew tells the search service whether the group exists yet, derived from the -1 ID
            ' marker.
            If iVolumeBonusGroupID = -1 Then
                bNew = True
            Else
                bNew = False
            End If
            For Each ctrl As Control In pnlConnectionType.Controls
                If TypeOf (ctrl) Is CheckBox Then
                    If CType(ctrl, CheckBox).Checked Then
                        ' With late binding, a missing Tag equals the empty string, so checkboxes
                        ' with no Tag are skipped; the business-type loop has no such check.
                        If CType(ctrl, CheckBox).Tag <> "" Then
                            sConnectionType += "," & CType(ctrl, CheckBox).Tag
                        End If
                    End If
                End If
            Next

            For Each ctrl As Control In pnlBusinessType.Controls
                If TypeOf (ctrl) Is CheckBox Then
                    If CType(ctrl, CheckBox).Checked Then
                        sBusinessType += "," & CType(ctrl, CheckBox).Tag
                    End If
                End If
            Next
            ' The loops build lists like ",1,2"; removing the leading comma gives "1,2" for the
            ' service.
            If sConnectionType.StartsWith(",") Then
                sConnectionType = sConnectionType.Remove(0, 1)
            End If
            If sConnectionType.EndsWith(",") Then
                sConnectionType = sConnectionType.Remove(sConnectionType.Length - 1, 1)
            End If
            If sBusinessType.StartsWith(",") Then
                sBusinessType = sBusinessType.Remove(0, 1)
            End If
            ' An empty connection list is sent as "-1" and an empty business list as two single
            ' quotes, so the service always gets a non-empty value.
            If sConnectionType.Length = 0 Then
                sConnectionType = "-1"
            End If
            If sBusinessType.Length = 0 Then
                sBusinessType = "''"
            End If
            ' The prepay argument is 1 when Prepay is ticked and -1 otherwise; the combo
            ' SelectedValue entries pass 0 for "<<Not Set>>" or "All".
            dsVolumeBonusGroupProductCategorySearch = oWS.VolumeBonusGroupProductCategorySearch(cmbNetwork.SelectedValue, sConnectionType, cmbBonusBand.SelectedValue, iSupplierID, IIf(chkPrepay.Checked = False, -1, 1), sBusinessType, bNew, iVolumeBonusGroupID, cSession.DealerCode)
            If Not dsVolumeBonusGroupProductCategorySearch Is Nothing Then
                ' The grid is rebound only when the service returns a DataSet, so otherwise it
                ' keeps showing the previous result.
                dgvProductCategory.DataSource = dsVolumeBonusGroupProductCategorySearch.Tables("tblVolumeBonusGroupProductCategorySearch").DefaultView
            End If
            mCommon.GridStylingSetEditableColor(dgvProductCategory)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SetVolumeBonusGroup()
        Try
            Dim row As DataRow
            ' A new group adds a row to the table fetched for ID -1; an existing group edits its
            ' first row in place, which GetChanges later reports as modified.
            If iVolumeBonusGroupID = -1 Then
                row = dsVolumeBonusGroup.Tables("tblVolumeBonusGroup").NewRow
                dsVolumeBonusGroup.Tables("tblVolumeBonusGroup").Rows.Add(row)
            Else
                row = dsVolumeBonusGroup.Tables("tblVolumeBonusGroup").Rows(0)
            End If
            ' set text
            row("Name") = txtName.Text.Trim
            row("Description") = txtDescription.Text.Trim
            row("NetworkID") = cmbNetwork.SelectedValue
            row("SupplierID") = iSupplierID
            ' The "All" band (value 0) is stored as DBNull.
            row("BonusBandID") = IIf(cmbBonusBand.SelectedValue = 0, DBNull.Value, cmbBonusBand.SelectedValue)
            'set checkbox
            row("bActive") = chkActive.Checked
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SetVolumeBonusGroupDetail()
        Try
            Dim row As DataRow
            If Not dsVolumeBonusGroupDetail.GetChanges Is Nothing Then
                For Each row In dsVolumeBonusGroupDetail.Tables("tblVolumeBonusGroupDetail").GetChanges.Rows
                    row("VolumeBonusGroupID") = iVolumeBonusGroupID
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SetVolumeBonusGroupConnectionType()
        Try
            ' The links are replaced rather than diffed: every existing row is marked deleted and
            ' one new row is added per ticked box, so the change set carries deletions of the old
            ' links plus inserts of the current ones.
            For Each row As DataRow In dsVolumeBonusGroupConnectionType.Tables("tblVolumeBonusGroupConnectionType").Rows
                row.Delete()
            Next
            If chkContract.Checked Then
                Dim row As DataRow = dsVolumeBonusGroupConnectionType.Tables("tblVolumeBonusGroupConnectionType").NewRow
                row("ConnectionTypeID") = 1
                dsVolumeBonusGroupConnectionType.Tables("tblVolumeBonusGroupConnectionType").Rows.Add(row)
            End If
            ' Prepay is written as ConnectionTypeID 1 with bPrepay True; the Contract row leaves
            ' bPrepay unset, which DisplayVolumeBonusGroupConnectionType reads as False.
            If chkPrepay.Checked Then
                Dim row As DataRow = dsVolumeBonusGroupConnectionType.Tables("tblVolumeBonusGroupConnectionType").NewRow
                row("ConnectionTypeID") = 1
                row("bPrepay") = True
                dsVolumeBonusGroupConnectionType.Tables("tblVolumeBonusGroupConnectionType").Rows.Add(row)
            End If
            If chkUpgrade.Checked Then
                Dim row As DataRow = dsVolumeBonusGroupConnectionType.Tables("tblVolumeBonusGroupConnectionType").NewRow
                row("ConnectionTypeID") = 2
                dsVolumeBonusGroupConnectionType.Tables("tblVolumeBonusGroupConnectionType").Rows.Add(row)
            End If
            If chkMigrate.Checked Then
                Dim row As DataRow = dsVolumeBonusGroupConnectionType.Tables("tblVolumeBonusGroupConnectionType").NewRow
                row("ConnectionTypeID") = 3
                dsVolumeBonusGroupConnectionType.Tables("tblVolumeBonusGroupConnectionType").Rows.Add(row)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SetVolumeBonusGroupBusinessType()
        Try
            ' Same replace-all approach as the connection types, with each new row stamped with
            ' the current group ID.
            For Each row As DataRow In dsVolumeBonusGroupBusinessType.Tables("tblVolumeBonusGroupBusinessType").Rows
                row.Delete()
            Next
            If chkConsumer.Checked Then
                Dim row As DataRow = dsVolumeBonusGroupBusinessType.Tables("tblVolumeBonusGroupBusinessType").NewRow
                row("VolumeBonusGroupID") = iVolumeBonusGroupID
                row("BusinessTypeID") = 1
                dsVolumeBonusGroupBusinessType.Tables("tblVolumeBonusGroupBusinessType").Rows.Add(row)
            End If
            If chkSmallBusiness.Checked Then
                Dim row As DataRow = dsVolumeBonusGroupBusinessType.Tables("tblVolumeBonusGroupBusinessType").NewRow
                row("VolumeBonusGroupID") = iVolumeBonusGroupID
                row("BusinessTypeID") = 2
                dsVolumeBonusGroupBusinessType.Tables("tblVolumeBonusGroupBusinessType").Rows.Add(row)
            End If
            If chkCorporate.Checked Then
                Dim row As DataRow = dsVolumeBonusGroupBusinessType.Tables("tblVolumeBonusGroupBusinessType").NewRow
                row("VolumeBonusGroupID") = iVolumeBonusGroupID
                row("BusinessTypeID") = 3
                dsVolumeBonusGroupBusinessType.Tables("tblVolumeBonusGroupBusinessType").Rows.Add(row)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Save()
        Try
            Dim ds As New DataSet
            dsChanges = New DataSet
            ' The Set methods must run before the GetChanges calls so the form's current values
            ' are part of the change set.
            SetVolumeBonusGroup()
            SetVolumeBonusGroupDetail()
            SetVolumeBonusGroupConnectionType()
            SetVolumeBonusGroupBusinessType()
            ' Only DataSets with pending inserts, edits or deletes are merged; an empty change set
            ' still goes to the service with the group ID.
            If Not dsVolumeBonusGroup.GetChanges Is Nothing Then dsChanges.Merge(dsVolumeBonusGroup.GetChanges)
            If Not dsVolumeBonusGroupDetail.GetChanges Is Nothing Then dsChanges.Merge(dsVolumeBonusGroupDetail.GetChanges)
            If Not dsVolumeBonusGroupConnectionType.GetChanges Is Nothing Then dsChanges.Merge(dsVolumeBonusGroupConnectionType.GetChanges)
            If Not dsVolumeBonusGroupBusinessType.GetChanges Is Nothing Then dsChanges.Merge(dsVolumeBonusGroupBusinessType.GetChanges)
            If Not dsVolumeBonusGroupProductCategory.GetChanges Is Nothing Then dsChanges.Merge(dsVolumeBonusGroupProductCategory.GetChanges)
            Me.Cursor = cSession.BusyMousePointer
            ' The service returns all five tables in their saved state.
            ds = oWS.VolumeBonusGroupSave(dsChanges, iVolumeBonusGroupID, cSession.DealerCode)

            ' Each DataSet is replaced by a fresh one holding only the returned table, so the
            ' pending changes just sent are not sent again by a later save.
            dsVolumeBonusGroup = New DataSet
            dsVolumeBonusGroupDetail = New DataSet
            dsVolumeBonusGroupConnectionType = New DataSet
            dsVolumeBonusGroupBusinessType = New DataSet
            dsVolumeBonusGroupProductCategory = New DataSet

            dsVolumeBonusGroup.Merge(ds.Tables("tblVolumeBonusGroup"))
            dsVolumeBonusGroupDetail.Merge(ds.Tables("tblVolumeBonusGroupDetail"))
            dsVolumeBonusGroupConnectionType.Merge(ds.Tables("tblVolumeBonusGroupConnectionType"))
            dsVolumeBonusGroupBusinessType.Merge(ds.Tables("tblVolumeBonusGroupBusinessType"))
            dsVolumeBonusGroupProductCategory.Merge(ds.Tables("tblVolumeBonusGroupProductCategory"))

            ' Reads the saved group's ID from its first row, so a new group stops being -1 and a
            ' second OK updates it instead of inserting another.
            iVolumeBonusGroupID = dsVolumeBonusGroup.Tables("tblVolumeBonusGroup").Rows(0)("VolumeBonusGroupID")
            DisplayVolumeBonusGroupDetail()
            ' When opened from the supplier setup form, that form's volume bonus group list is
            ' reloaded to show the save.
            If TypeOf (CalritroOwner) Is frmSupplierSetup Then
                CType(CalritroOwner, frmSupplierSetup).LoadVolumeBonusGroup()
            End If
            MessageBox.Show("Successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' The busy cursor set before the service call is restored on both the success and the
            ' error path.
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure with a message; if an exception is caught
    ''' the function returns the Boolean default False, so Save is not called.
    ''' </summary>
    Private Function ValidateBonusGroup() As Boolean
        Try
            If txtName.Text = "" Then
                MessageBox.Show("Please enter the name.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            ' 0 is the "<<Not Set>>" entry inserted by PopulateNetwork.
            If cmbNetwork.SelectedValue = 0 Then
                MessageBox.Show("Please select the network.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            ' A tier needs both parts: a volume without a bonus, or a bonus without a volume,
            ' fails.
            If dsVolumeBonusGroupDetail.Tables("tblVolumeBonusGroupDetail").Select(" Connectionvolume not is null and Bonus is null ").Length > 0 Then
                MessageBox.Show("Connection Bonus can not be empty.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            If dsVolumeBonusGroupDetail.Tables("tblVolumeBonusGroupDetail").Select(" Connectionvolume is null and  Bonus is not  null ").Length > 0 Then
                MessageBox.Show("Connection volume can not be empty.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            ' Counts rows with the same volume as each row: tiers 10, 20 and 10 give two matches
            ' for 10 and fail; a null volume maps to 0, and a filter on 0 does not match null
            ' rows.
            For Each row As DataRow In dsVolumeBonusGroupDetail.Tables("tblVolumeBonusGroupDetail").Rows
                Dim iConnectionvolume As Integer = IIf(IsDBNull(row("Connectionvolume")), 0, row("Connectionvolume"))
                Dim decBonus As Decimal = IIf(IsDBNull(row("Bonus")), 0, row("Bonus"))

                If dsVolumeBonusGroupDetail.Tables("tblVolumeBonusGroupDetail").Select("Connectionvolume =" & iConnectionvolume).Length > 1 Then
                    MessageBox.Show("Connection volume can not be duplicated in same group.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

            Next

            If Not chkContract.Checked AndAlso Not chkUpgrade.Checked AndAlso Not chkMigrate.Checked AndAlso Not chkPrepay.Checked Then
                MessageBox.Show("Please select at least one connection type.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            If Not chkCorporate.Checked AndAlso Not chkSmallBusiness.Checked AndAlso Not chkConsumer.Checked Then
                MessageBox.Show("Please select at least one business type.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            If Not dgvProductCategory.DataSource Is Nothing Then
                ' Checks the Selected column of the grid's bound search table, which the checkbox
                ' and select links keep in step with the link rows.
                If CType(dgvProductCategory.DataSource, DataView).Table.Select("Selected=1").Length = 0 Then
                    MessageBox.Show("Please select at least one product category.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            Else
                MessageBox.Show("Please select at least one product category.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            ' Rejects a group whose tier grid holds no row with a connection volume, even when the
            ' checks above pass.
            If dsVolumeBonusGroupDetail.Tables("tblVolumeBonusGroupDetail").Select("Connectionvolume is not null").Length = 0 Then
                MessageBox.Show("Please add valid connection volume/bonus combinations.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
