' Lets the user pick a network, lists that network's tariff product classes, and, for a clicked
' class, shows its handset categories with a bActive check column that can be set row by row or
' all at once. Every data call goes through oWS with the dealer code from cSession. Category
' DataSets are fetched once per class and kept in a dictionary keyed by ProductClassID, so edits
' survive switching between classes. Save merges every cached table into one DataSet, stamps
' LastUpdatedBy and sends it back. Changing the network empties that cache, so the working order
' is network, then classes and edits, then save.
Imports Calritro.View.Common.Common
Imports Calritro.View.Common
Public Class frmHansetTariffRestriction
    ''' <summary>
    ''' Table returned for the selected network and bound to the tariff class grid.
    ''' </summary>
    Private dtTariffClass As DataTable
    ''' <summary>
    ''' Set on each network change and passed again when fetching a class's categories, so they
    ''' match the network shown.
    ''' </summary>
    Private iNetworkID As Integer
    ''' <summary>
    ''' Cache of category DataSets keyed by ProductClassID, rebuilt on every network change and read
    ''' in full by the save.
    ''' </summary>
    Private listDictionaryProductCategory As Dictionary(Of Integer, DataSet)
    Private dtProductCategory As DataTable
    ''' <summary>
    ''' DataSet currently shown in the handset grid; the select-all and deselect-all handlers act on
    ''' it.
    ''' </summary>
    Private dsProductCategory As DataSet
    ''' <summary>
    ''' Rebuilt from the cache on every save.
    ''' </summary>
    Private dsAllProductCategory As New DataSet

    ''' <summary>
    ''' Styles both grids before binding the network combo, so the grids have their columns before
    ''' any selection fills them.
    ''' </summary>
    Private Sub frmHansetTariffRestriction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = mCommon.TranslateText("handset/tariff restriction", "")

            'creating datagridview colum style
            CreateTariffClassGridViewColumnStyle()
            CreateHandsetCategoryGridViewColumnStyle()

            '' bind the look ups
            BindLookUps()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub cmbNetwork_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNetwork.SelectedIndexChanged
        Try
            ' Leaves when the selected value is not an Integer, such as a DataRowView seen while
            ' the combo's data source is set before its ValueMember.
            If TypeOf (cmbNetwork.SelectedValue) Is DataRowView Or Not TypeOf (cmbNetwork.SelectedValue) Is Integer Then Exit Sub

            'Set the datagridview datasources to nothing
            dgvTariffClass.DataSource = Nothing

            'Initializing dictionary to store handset categories
            listDictionaryProductCategory = New Dictionary(Of Integer, DataSet)

            'Assinging the selected Network Id
            iNetworkID = cmbNetwork.SelectedValue

            'Getting the tariff classes based on the network 
            Dim ds As DataSet = New DataSet
            ' NetworkID 0 is the "<< Not Set >>" row added by PopulateNetworks, so no service call
            ' is made and the tariff grid stays empty.
            If iNetworkID <> 0 Then
                ds = oWS.ProductClassProductCategoryListByNetworkID(iNetworkID, cSession.DealerCode)

                'Setting the datasources to datagridviews
                If ds IsNot Nothing AndAlso ds.Tables.Count > 0 Then
                    ' Binds only when the named table exists and has rows; otherwise the grid
                    ' stays cleared.
                    If ds.Tables("tblProductClassProductCategory") IsNot Nothing AndAlso ds.Tables("tblProductClassProductCategory").Rows.Count > 0 Then
                        dtTariffClass = ds.Tables("tblProductClassProductCategory")
                        dgvTariffClass.DataSource = dtTariffClass
                    End If
                End If
            End If


            'Set the datagridview datasources to nothing
            dgvHandsetCategory.DataSource = Nothing

            'Creating datsgridview selection style
            CreateTariffClassGridViewColumnStyle()
            CreateHandsetCategoryGridViewColumnStyle()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub dgvTariffClass_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTariffClass.CellClick
        Try
            ' Header clicks report an index of -1 and are ignored.
            If (e.RowIndex >= 0 And e.ColumnIndex >= 0) Then
                ' Read from the hidden ProductClassID column; the string from CStr is converted to
                ' Integer on assignment.
                Dim iProductClassID As Integer = CStr(dgvTariffClass.Rows(e.RowIndex).Cells("ProductClassID").Value)
                ' The first click on a class fetches and caches its DataSet, and later clicks
                ' reuse the cached one with its edits; for example, clicking class 5, then 7, then
                ' 5 again makes two service calls.
                If Not listDictionaryProductCategory.ContainsKey(iProductClassID) Then
                    dsProductCategory = oWS.GetProductClassProductCategoryListByProductClassID(iProductClassID, iNetworkID, cSession.DealerCode)
                    listDictionaryProductCategory.Add(iProductClassID, dsProductCategory)
                Else
                    listDictionaryProductCategory.TryGetValue(iProductClassID, dsProductCategory)
                End If
                ' If the DataSet is Nothing, the handset grid keeps its current source.
                If dsProductCategory IsNot Nothing Then
                    dtProductCategory = dsProductCategory.Tables("tblProductClassProductCategory")
                    dgvHandsetCategory.DataSource = dtProductCategory
                    CreateHandsetCategoryGridViewColumnStyle()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Nothing is sent and no message shows when no network has been chosen or no class has
            ' been clicked since the last network change.
            If Not listDictionaryProductCategory Is Nothing Then
                If listDictionaryProductCategory.Count > 0 Then
                    dsAllProductCategory = New DataSet
                    For Each entry As KeyValuePair(Of Integer, DataSet) In listDictionaryProductCategory
                        Dim dsProductCategory1 As New DataSet
                        dsProductCategory1 = entry.Value
                        If Not dsProductCategory1 Is Nothing Then
                            If dsProductCategory1.Tables("tblProductClassProductCategory") IsNot Nothing Then
                                If dsProductCategory1.Tables("tblProductClassProductCategory").Rows.Count > 0 Then
                                    ' Tables with the same name merge into one; for example, 3
                                    ' rows from one class and 4 from another give one table of 7
                                    ' rows when no keys match.
                                    dsAllProductCategory.Merge(dsProductCategory1.Tables("tblProductClassProductCategory"))
                                End If
                            End If
                        End If
                    Next


                    If dsAllProductCategory.Tables("tblProductClassProductCategory") IsNot Nothing Then
                        For Each dr As DataRow In dsAllProductCategory.Tables("tblProductClassProductCategory").Rows
                            ' Every merged row gets the logged-in employee's ID, whether or not it
                            ' was edited.
                            dr("LastUpdatedBy") = cSession.LogedInEmployeeID
                        Next
                    End If
                    dsAllProductCategory.GetChanges()
                    ' The whole merged DataSet goes to the service with the dealer code.
                    oWS.ProductClassProductCategorySave(dsAllProductCategory, cSession.DealerCode)
                    MsgBox("Saved Successfully", MsgBoxStyle.Information, "calritro connect")
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        Try
            ' Only checking the box acts; unchecking leaves the values as they are.
            If chkSelectAll.Checked = True Then
                For Each dgvRow As DataGridViewRow In dgvHandsetCategory.Rows
                    dgvRow.Cells("bActive").Value = chkSelectAll.Checked
                Next
                ' Commits the new values in the shown DataSet as its current original values.
                If dsProductCategory IsNot Nothing Then dsProductCategory.AcceptChanges()
                'code to prevent recurssive call
                chkDeselectAll.Checked = False

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub chkDeselectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDeselectAll.CheckedChanged
        Try
            ' Mirrors the select-all handler, setting each row's bActive to False.
            If chkDeselectAll.Checked = True Then
                For Each dgvRow As DataGridViewRow In dgvHandsetCategory.Rows
                    dgvRow.Cells("bActive").Value = False

                Next
                If dsProductCategory IsNot Nothing Then dsProductCategory.AcceptChanges()
                'code to prevent recurssive call
                chkSelectAll.Checked = False
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' The only lookup bound at present is the network list.
    ''' </summary>
    Private Sub BindLookUps()
        Try
            'populate network dropdown
            PopulateNetworks()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub PopulateNetworks()
        Try
            'Get all networks
            Dim ds As New DataSet
            ' The DataSet was just created with no tables, so the service is always called.
            If ds.Tables.Count = 0 Then ds = oWS.NetworkSelect(0, cSession.DealerCode)

            Dim dr As DataRow
            ' Adds a NetworkID 0 row at the top, which the network change handler treats as no
            ' network.
            dr = ds.Tables(0).NewRow
            dr("NetworkID") = 0
            dr("Name") = mCommon.TranslateText("<< Not Set >>", "")
            ds.Tables(0).Rows.InsertAt(dr, 0)

            'Bind to network combo
            cmbNetwork.DataSource = ds.Tables(0).DefaultView
            cmbNetwork.DisplayMember = "Name"
            cmbNetwork.ValueMember = "NetworkID"
            ' Starts on the placeholder row, so no tariff classes load until the user picks a
            ' network.
            cmbNetwork.SelectedValue = 0

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the tariff grid's columns as a single-select, cell-selection grid with fixed column
    ''' widths.
    ''' </summary>
    Private Sub CreateTariffClassGridViewColumnStyle()
        Try
            mCommon.GridStyling(dgvTariffClass)
            dgvTariffClass.AllowUserToAddRows = False
            dgvTariffClass.AllowUserToResizeColumns = False
            dgvTariffClass.MultiSelect = False
            dgvTariffClass.SelectionMode = DataGridViewSelectionMode.CellSelect
            With dgvTariffClass.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("TariffClassID", "ProductClassID"))
                .Add(mCommon.AddDataGridViewColumn("Tariff-Product Class", "ProductClassName", 297))

            End With
            ' Hidden but kept, because the cell click handler reads ProductClassID from this
            ' column.
            dgvTariffClass.Columns("ProductClassID").Visible = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the handset grid's columns, with bActive as a check column as the only value the
    ''' user edits.
    ''' </summary>
    Private Sub CreateHandsetCategoryGridViewColumnStyle()
        Try
            mCommon.GridStyling(dgvHandsetCategory)
            dgvHandsetCategory.AllowUserToAddRows = False
            dgvHandsetCategory.AllowUserToResizeColumns = False
            dgvHandsetCategory.MultiSelect = False
            dgvHandsetCategory.SelectionMode = DataGridViewSelectionMode.CellSelect
            With dgvHandsetCategory.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("ProductClassProductCategoryID", "ProductClassProductCategoryID"))
                .Add(mCommon.AddDataGridViewColumn("HandsetCategoryID", "ProductCategoryID"))
                .Add(mCommon.AddDataGridViewColumn("", "bActive", 20, , False, Common.mCommon.GridColumnType.gCheck))
                .Add(mCommon.AddDataGridViewColumn("Handset Category", "ProductCategoryName", 305))

            End With
            ' Both ID columns are added and then hidden, so only the check box and the category
            ' name show.
            dgvHandsetCategory.Columns("ProductCategoryID").Visible = False
            dgvHandsetCategory.Columns("ProductClassProductCategoryID").Visible = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
