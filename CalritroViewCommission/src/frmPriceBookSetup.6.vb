' Keeps the price book setup form's commission-structure grid in step with one in-memory DataSet
' table. The CommissionStructureElementList setter unbinds and clears the grid, rebuilds its
' columns, builds the table from the supplied elements through CreateDataSet, binds it, and then
' FormatGridViewDisplay applies images, read-only flags, header fonts, colours and row visibility.
' Each product category becomes a header row followed by its element rows, sorted by
' ProductCategoryID, header first, then SerialNumber. AddRow and DeleteRow edit that same mDS
' table and grid, and rely on that sort so that row index plus one is the row that follows. The
' properties pass filter values, lookup lists and messages between the form and the presenter
' through the view interface.
Imports System.Deployment.Application
Imports Calritro.View.Presenter.PriceBook
Imports Calritro.View.Common.wsPriceBookAPI
Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.View.Common.wsPayPlanAPI
Imports Calritro.View.Common.wsPriceStructureAPI
Imports Calritro.View.Common

Partial Public Class frmPriceBookSetUp
    Inherits Common.frmBase
    Implements PriceBook.IPriceBookSetUpView

#Region "Event Handlers"


#Region "AddRows"
    ''' <summary>
    ''' Add Rows
    ''' </summary>
    Private Sub AddRow(ByVal rowIndex As Integer)
        ' Inserts a blank element row after the clicked row. It copies the clicked row's category
        ' and department so the new row sorts into the same category group, and picks a
        ' SerialNumber that places it directly after the clicked row.
        Try
            ' mDS holds no table when CreateDataSet was given a null list, so nothing is added in
            ' that case.
            If Not mDS Is Nothing AndAlso Not mDS.Tables("ProductCategoryCommissionStructure") Is Nothing Then
                Dim newDR As DataRow = mDS.Tables("ProductCategoryCommissionStructure").NewRow()
                newDR.Item("ObjectID") = 0
                newDR.Item("ProductCategoryID") = dgvDetails.Rows(rowIndex).Cells("ProductCategoryID").Value
                newDR.Item("ProductDepartmentID") = dgvDetails.Rows(rowIndex).Cells("ProductDepartmentID").Value
                newDR.Item("ProductCategoryName") = String.Empty
                newDR.Item("NetworkProductCategoryCommissionElementID") = 0
                newDR.Item("NetworkProductCategoryCommissionElementName") = String.Empty
                ' Element type 1 and retention rule 2 are the same defaults that CreateDataSet
                ' gives header rows.
                newDR.Item("CommissionElementTypeID") = 1
                newDR.Item("CommissionRetentionRuleID") = 2
                newDR.Item("bHeader") = False
                newDR.Item("bVisible") = True
                newDR.Item("bDeleted") = False
                newDR.Item("bSearchHidden") = False
                newDR.Item("IsClawbackWhenDisconnected") = True
                newDR.Item("IsIncludedToGP") = True
                ' Only rows added here set bSaved. Rows loaded by CreateDataSet leave it unset.
                newDR.Item("bSaved") = True
                newDR.Item("IsPayBeforeNetworkCommissionReceived") = True
                ' Clicking a header inserts before the category's first element. Clicking an
                ' element inserts after that element.
                If CBool(dgvDetails.Rows(rowIndex).Cells("bHeader").Value) = True Then
                    If rowIndex = dgvDetails.Rows.Count - 1 OrElse CBool(dgvDetails.Rows(rowIndex + 1).Cells("bHeader").Value) Then
                        ' The header is last in the grid or is followed by another header, so the
                        ' category has no elements yet. The first element gets 10, the same
                        ' starting value CreateDataSet uses when it renumbers.
                        newDR.Item("SerialNumber") = 10
                    Else
                        ' The new row goes ahead of the category's first element. If that element
                        ' has 10, the new row gets 5 and sorts between the header and that
                        ' element; the header's own number does not matter because bHeader desc
                        ' sorts it first.
                        newDR.Item("SerialNumber") = (dgvDetails.Rows(rowIndex + 1).Cells("SerialNumber").Value / 2)
                    End If
                Else
                    If rowIndex = dgvDetails.Rows.Count - 1 OrElse CBool(dgvDetails.Rows(rowIndex + 1).Cells("bHeader").Value) Then
                        ' The clicked row is the last element of its category, so the new row gets
                        ' its value plus 10. For example, 30 gives 40.
                        newDR.Item("SerialNumber") = dgvDetails.Rows(rowIndex).Cells("SerialNumber").Value + 10
                    Else
                        ' Between two elements the midpoint is used, for example 20 and 30 give
                        ' 25. The column is Decimal, so repeated inserts keep splitting the gap,
                        ' such as 22.5 next.
                        newDR.Item("SerialNumber") = (dgvDetails.Rows(rowIndex).Cells("SerialNumber").Value + dgvDetails.Rows(rowIndex + 1).Cells("SerialNumber").Value) / 2
                    End If
                End If
                ' The grid is bound to the table, which shows through its DefaultView. The sort
                ' set in CreateDataSet puts the new row in its category position at once.
                mDS.Tables("ProductCategoryCommissionStructure").Rows.Add(newDR)
                ' False keeps header expand images and their tags as they are, so the open or
                ' closed state of each category survives the refresh.
                SetGridDetails(False)
                GridColor()
                ' When the row was added under a header, ToggleCategory is given that header's
                ' index and True before focus moves.
                If CBool(dgvDetails.Rows(rowIndex).Cells("bHeader").Value) Then
                    ToggleCategory(rowIndex, True)
                End If
                ' Focus goes to the element column of rowIndex + 1. By the serial numbers chosen
                ' above, that is where the new row sorts.
                dgvDetails.CurrentCell = Me.dgvDetails(Me.dgvDetails.Columns("NetworkProductCategoryCommissionElementID").Index, rowIndex + 1)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Delete Row
    ''' </summary>
    Private Sub DeleteRow(ByVal rowIndex As Integer)
        ' Deletes after confirmation, either every element of a category (when a header is
        ' clicked) or a single element. Rows with ObjectID 0 are removed outright. Stored rows
        ' stay in the table flagged bDeleted and invisible, so the flags stay in the data.
        Try
            If Not mDS Is Nothing AndAlso Not mDS.Tables("ProductCategoryCommissionStructure") Is Nothing Then
                If CBool(dgvDetails.Rows(rowIndex).Cells("bHeader").Value) Then
                    If Confirm(mCommon.TranslateText("Do you wish to delete all the elements belong to the selected product category?", "")) Then
                        ' The grid's DataSource is the table that CreateDataSet returned.
                        Dim dt As DataTable = DirectCast(dgvDetails.DataSource, DataTable)
                        If Not dt Is Nothing Then
                            ' The filter is built by concatenating the category ID. It matches
                            ' every row of the category, including the header.
                            Dim drs As DataRow() = dt.Select("ProductCategoryID =" & dgvDetails.Rows(rowIndex).Cells("ProductCategoryID").Value)
                            If Not drs Is Nothing AndAlso drs.Length > 0 Then
                                For Each dr As DataRow In drs
                                    ' The header row is skipped, so the category heading remains
                                    ' even when all its elements are gone.
                                    If Not dr.Item("bHeader") Then
                                        ' These rows were added after AcceptChanges, so Delete
                                        ' detaches them from the table instead of marking them
                                        ' Deleted.
                                        If dr.Item("objectid") = 0 Then
                                            dr.Delete()
                                        Else
                                            dr.Item("bDeleted") = True
                                            dr.Item("bVisible") = False
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    End If
                Else
                    If Confirm(mCommon.TranslateText("Do you wish to delete the selected element?", "")) Then
                        ' Removing a row from a bound grid also removes it from the bound table.
                        ' Stored rows are flagged through their cells instead.
                        If dgvDetails.Rows(rowIndex).Cells("objectid").Value = 0 Then
                            dgvDetails.Rows.RemoveAt(rowIndex)
                        Else
                            dgvDetails.Rows(rowIndex).Cells("bDeleted").Value = True
                            dgvDetails.Rows(rowIndex).Cells("bVisible").Value = False
                        End If
                    End If
                End If
                ' Runs after either branch, whether or not the user confirmed.
                ShowHideRows()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#End Region

#Region "Methods"

#Region "Create new Dataset"
    ''' <summary>
    ''' Create New DataSet
    ''' </summary>
    Private Function CreateDataSet(ByVal NetworkCommissionElementList As List(Of PriceBookCommissionStructure)) As DataTable
        ' Builds the single table bound to the grid: one header row per distinct category, then
        ' one row per element. It returns Nothing when the list is null or has no categories.
        Try
            ' The flag is never changed here, so AcceptChanges always runs when rows were built.
            Dim blnSaveState As Boolean = True
            ' mDS is replaced on every call, so edits held in the previous table are dropped. With
            ' a null list the new DataSet stays without a table, which AddRow and DeleteRow test
            ' for.
            mDS = New DataSet
            If Not NetworkCommissionElementList Is Nothing Then

                mDS.Tables.Add("ProductCategoryCommissionStructure")
                mDS.Tables("ProductCategoryCommissionStructure").Columns.Add("ObjectID", GetType(Integer))
                mDS.Tables("ProductCategoryCommissionStructure").Columns.Add("ProductCategoryID", GetType(Integer))
                mDS.Tables("ProductCategoryCommissionStructure").Columns.Add("ProductDepartmentID", GetType(Integer))
                mDS.Tables("ProductCategoryCommissionStructure").Columns.Add("ProductCategoryName", GetType(String))
                mDS.Tables("ProductCategoryCommissionStructure").Columns.Add("NetworkProductCategoryCommissionElementID", GetType(Integer))
                mDS.Tables("ProductCategoryCommissionStructure").Columns.Add("NetworkProductCategoryCommissionElementName", GetType(String))
                mDS.Tables("ProductCategoryCommissionStructure").Columns.Add("CommissionElementTypeID", GetType(Integer))
                mDS.Tables("ProductCategoryCommissionStructure").Columns.Add("CommissionRetentionRuleID", GetType(Integer))
                mDS.Tables("ProductCategoryCommissionStructure").Columns.Add("CommissionMargin", GetType(Decimal))
                mDS.Tables("ProductCategoryCommissionStructure").Columns.Add("AdvanceDuration", GetType(Integer))
                mDS.Tables("ProductCategoryCommissionStructure").Columns.Add("PaymentDueAfter", GetType(Integer))
                mDS.Tables("ProductCategoryCommissionStructure").Columns.Add("IsPayBeforeNetworkCommissionReceived", GetType(Boolean))
                mDS.Tables("ProductCategoryCommissionStructure").Columns.Add("IsPayRegardlessOfCommissionReceived", GetType(Boolean))
                mDS.Tables("ProductCategoryCommissionStructure").Columns.Add("IsClawbackWhenDisconnected", GetType(Boolean))
                mDS.Tables("ProductCategoryCommissionStructure").Columns.Add("IsIncludedToGP", GetType(Boolean))
                mDS.Tables("ProductCategoryCommissionStructure").Columns.Add("SerialNumber", GetType(Decimal))
                mDS.Tables("ProductCategoryCommissionStructure").Columns.Add("bHeader", GetType(Boolean))
                mDS.Tables("ProductCategoryCommissionStructure").Columns.Add("bVisible", GetType(Boolean))
                mDS.Tables("ProductCategoryCommissionStructure").Columns.Add("bDeleted", GetType(Boolean))
                mDS.Tables("ProductCategoryCommissionStructure").Columns.Add("bSearchHidden", GetType(Boolean))
                mDS.Tables("ProductCategoryCommissionStructure").Columns.Add("bSaved", GetType(Boolean))
                ' Clears any filter so the default view exposes every row.
                mDS.Tables(0).DefaultView.RowFilter = Nothing

                ' Distinct category IDs, in the order they first appear in the list.
                Dim lstProductCategoryIDs As List(Of Integer) = (From wsm In NetworkCommissionElementList Select wsm.ProductCategoryID).Distinct.ToList()

                lstProductCategoryIDs.ForEach(Sub(ProductCategoryID As Integer)
                                                  Dim row As DataRow = mDS.Tables("ProductCategoryCommissionStructure").NewRow
                                                  row.Item("objectid") = 0
                                                  row.Item("ProductCategoryID") = ProductCategoryID
                                                  ' Department and name come from the first element
                                                  ' found for the category.
                                                  row.Item("ProductDepartmentID") = NetworkCommissionElementList.Find(Function(wsm) wsm.ProductCategoryID = ProductCategoryID).ProductDepartmentID
                                                  row.Item("ProductCategoryName") = NetworkCommissionElementList.Find(Function(wsm) wsm.ProductCategoryID = ProductCategoryID).ProductCategoryName
                                                  row.Item("NetworkProductCategoryCommissionElementID") = 0
                                                  row.Item("NetworkProductCategoryCommissionElementName") = String.Empty
                                                  row.Item("CommissionElementTypeID") = 1
                                                  row.Item("CommissionRetentionRuleID") = 2
                                                  row.Item("IsPayBeforeNetworkCommissionReceived") = True
                                                  row.Item("IsPayRegardlessOfCommissionReceived") = True
                                                  row.Item("IsClawbackWhenDisconnected") = True
                                                  row.Item("IsIncludedToGP") = True
                                                  ' Header rows also get 10, but their place comes
                                                  ' from the bHeader part of the sort, not from this
                                                  ' number.
                                                  row.Item("SerialNumber") = 10
                                                  row.Item("bHeader") = True
                                                  row.Item("bVisible") = True
                                                  row.Item("bDeleted") = False
                                                  row.Item("bSearchHidden") = False
                                                  mDS.Tables("ProductCategoryCommissionStructure").Rows.Add(row)
                                              End Sub)

                ' Keeps every element whose CommissionElementTypeID is above Integer.MinValue. An
                ' element holding exactly that value gets no row, although its category still gets
                ' a header.
                NetworkCommissionElementList.FindAll(Function(wsm) wsm.CommissionElementTypeID > Integer.MinValue).ForEach(Sub(wsm)
                                                                                                                               Dim row As DataRow = mDS.Tables("ProductCategoryCommissionStructure").NewRow
                                                                                                                               row.Item("objectid") = wsm.ObjectID
                                                                                                                               row.Item("ProductCategoryID") = wsm.ProductCategoryID
                                                                                                                               row.Item("ProductDepartmentID") = wsm.ProductDepartmentID
                                                                                                                               row.Item("ProductCategoryName") = wsm.ProductCategoryName
                                                                                                                               row.Item("NetworkProductCategoryCommissionElementID") = wsm.NetworkProductCategoryCommissionElementID
                                                                                                                               row.Item("NetworkProductCategoryCommissionElementName") = wsm.NetworkProductCategoryCommissionElementName
                                                                                                                               row.Item("CommissionElementTypeID") = wsm.CommissionElementTypeID
                                                                                                                               row.Item("CommissionRetentionRuleID") = wsm.CommissionRetentionRuleID
                                                                                                                               row.Item("IsPayBeforeNetworkCommissionReceived") = wsm.IsPayBeforeNetworGPCommissionReceived
                                                                                                                               row.Item("IsPayRegardlessOfCommissionReceived") = wsm.IsPayRegardlessOfCommissionReceived
                                                                                                                               row.Item("CommissionMargin") = wsm.CommissionMargin
                                                                                                                               row.Item("AdvanceDuration") = wsm.AdvanceDuration
                                                                                                                               row.Item("PaymentDueAfter") = wsm.PaymentDueAfter
                                                                                                                               row.Item("IsClawbackWhenDisconnected") = wsm.IsClawbackWhenDisconnected
                                                                                                                               row.Item("IsIncludedToGP") = wsm.IsIncludedToGP
                                                                                                                               row.Item("SerialNumber") = wsm.SerialNumber
                                                                                                                               row.Item("bHeader") = False
                                                                                                                               row.Item("bVisible") = True
                                                                                                                               row.Item("bDeleted") = False
                                                                                                                               row.Item("bSearchHidden") = False
                                                                                                                               mDS.Tables("ProductCategoryCommissionStructure").Rows.Add(row)

                                                                                                                           End Sub)
                ' True sorts after False, so bHeader desc puts each category's header ahead of its
                ' elements. The grid, bound to the table, shows rows in this order.
                mDS.Tables(0).DefaultView.Sort = "ProductCategoryID, bHeader desc, SerialNumber"

                ' For a price book with no record or ObjectID 0, element serial numbers are
                ' renumbered in sorted order. Stored price books keep the numbers they came with.
                If Me.PriceBook Is Nothing OrElse Me.PriceBook.ObjectID = 0 Then
                    Dim i As Integer = 1
                    Dim dv As New DataView(mDS.Tables(0))
                    dv.Sort = "ProductCategoryID, bHeader desc, SerialNumber"
                    For Each drv As DataRowView In dv
                        Dim drRow As DataRow = drv.Row
                        ' The counter restarts at each header, which sorts ahead of its elements.
                        ' Elements numbered 3 and 7 in one category become 10 and 20, and the next
                        ' category starts again at 10.
                        If Not drRow("bHeader") Then
                            drRow("SerialNumber") = i * 10
                            i = i + 1
                        Else
                            i = 1
                        End If
                    Next
                End If
                ' An empty list builds an empty table but returns Nothing, so the grid gets no
                ' rows.
                If lstProductCategoryIDs Is Nothing OrElse lstProductCategoryIDs.Count = 0 Then
                    Return Nothing
                End If
                If blnSaveState Then
                    ' All loaded rows become Unchanged. Later edits can then be told apart from
                    ' the loaded data, and rows added afterwards are in the Added state that
                    ' DeleteRow relies on.
                    mDS.AcceptChanges()
                End If
                Return mDS.Tables(0)
            End If
            Return Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' One bold font object shared by all header rows.
    ''' </summary>
    Private mHeaderFont As New Font("Tahoma", 8, FontStyle.Bold)

    ''' <summary>
    ''' Bold Header Rows Font
    ''' </summary>
    Private Sub BoldHeaderRowsFont()
        ' Only header rows are given a font. Element rows keep the grid's default style.
        Try
            If Not dgvDetails Is Nothing AndAlso dgvDetails.Rows.Count > 0 Then
                For Each gr As DataGridViewRow In dgvDetails.Rows
                    If CBool(gr.Cells("bHeader").Value) Then ' Header
                        gr.DefaultCellStyle.Font = mHeaderFont
                    End If
                Next
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Set GridDetails
    ''' </summary>
    Private Sub SetGridDetails(Optional ByVal SetExpandHeaderImage As Boolean = True)
        ' Sets per-row command images and read-only flags. It must run before GridColor, which
        ' colours cells by those flags.
        Try
            For Each gr As DataGridViewRow In dgvDetails.Rows
                Dim cmdOpenMapping As DataGridViewImageCell = CType(gr.Cells("Collaps"), DataGridViewImageCell)
                Dim cmdDelete As DataGridViewImageCell = CType(gr.Cells("btnRemove"), DataGridViewImageCell)
                Dim cmdAdd As DataGridViewImageCell = CType(gr.Cells("btnAdd"), DataGridViewImageCell)
                Dim cCell As DataGridViewComboBoxCell = Nothing
                cCell = CType(gr.Cells("CommissionRetentionRuleID"), DataGridViewComboBoxCell)
                ' DisplayStyle Nothing draws each combo cell as plain text, with no drop-down
                ' button until it is edited.
                cCell.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                cCell = CType(gr.Cells("NetworkProductCategoryCommissionElementID"), DataGridViewComboBoxCell)
                cCell.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                cCell = CType(gr.Cells("CommissionElementTypeID"), DataGridViewComboBoxCell)
                cCell.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                ' Set Command Cells Image
                cmdDelete.Value = mDELETE
                ' Every row, header or element, shows both the delete and the add image.
                cmdAdd.Value = mADD
                If CBool(gr.Cells("bHeader").Value) = True Then ' Is Header Row
                    ' When False, a header's existing expand image and its "PLUS" tag are left
                    ' alone. AddRow uses this to keep open categories open.
                    If SetExpandHeaderImage Then
                        cmdOpenMapping.Value = mPLUS
                        cmdOpenMapping.Tag = "PLUS"
                    End If
                    ' On headers, the element, type and name cells are locked.
                    gr.Cells("NetworkProductCategoryCommissionElementID").ReadOnly = True
                    gr.Cells("CommissionElementTypeID").ReadOnly = True
                    gr.Cells("ProductCategoryName").ReadOnly = True
                Else
                    cmdOpenMapping.Value = mBLANK
                    ' Once an element is chosen (ID above 0), its element and type are locked.
                    ' Rows from AddRow start at 0, so they stay editable until then.
                    If gr.Cells("NetworkProductCategoryCommissionElementID").Value > 0 Then
                        gr.Cells("NetworkProductCategoryCommissionElementID").ReadOnly = True
                        gr.Cells("CommissionElementTypeID").ReadOnly = True
                    End If
                    ' Element rows keep the name cell editable. Header rows have it locked above.
                    gr.Cells("ProductCategoryName").ReadOnly = False
                End If
            Next


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Fromat Grid View Display
    ''' </summary>
    Private Sub FormatGridViewDisplay(ByVal IsGroupCollapsed As Boolean)
        ' Order matters: images and read-only flags first, then fonts, then colours that depend on
        ' the read-only flags, and visibility last.
        Try
            SetGridDetails()
            BoldHeaderRowsFont()
            GridColor()
            ShowHideRows()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Grid Colour
    ''' </summary>
    Private Sub GridColor()
        ' Colours element-row cells by whether they are editable. Header rows keep their own
        ' styling.
        Try
            For Each gr As DataGridViewRow In dgvDetails.Rows
                If Not gr.Cells("bHeader").Value Then
                    For Each dc As DataGridViewCell In gr.Cells
                        ' Cloning the style and then using ApplyStyle changes only the back colour
                        ' and keeps the cell's other style settings.
                        Dim newStyle As DataGridViewCellStyle = dc.Style.Clone
                        If Not dc.ReadOnly Then
                            newStyle.BackColor = mCommon.EditableGridColumnColour
                        Else
                            newStyle.BackColor = System.Windows.Forms.Control.DefaultBackColor
                        End If
                        dc.Style.ApplyStyle(newStyle)
                    Next
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region "Initialize Controls"
    ''' <summary>
    ''' Initialize Controls
    ''' </summary>
    Private Sub InitializeControls(ByVal bActive As Boolean)
        ' Turns the filter and price book detail controls on or off together.
        Try
            cboNetwork.Enabled = bActive
            cboPriceBookCategory.Enabled = bActive
            cboConnectionType.Enabled = bActive
            cboProductDepartment.Enabled = bActive
            cboProductCategory.Enabled = bActive
            dtpEffectiveDate.Enabled = bActive
            chkActive.Enabled = bActive
            chkNew.Enabled = bActive
            chkPrepay.Enabled = bActive
            chkMigrate.Enabled = bActive
            chkUpgrade.Enabled = bActive
            txtPriceBookName.Enabled = bActive

            btnWithinResult.Enabled = bActive
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region "ResetValues"
    ''' <summary>
    ''' Reset Values
    ''' </summary>
    Public Sub ResetValues()
        ' The presenter resets first. The form then collapses the filter panel, restores the
        ' translated link text, clears the status and sets the effective date.
        Try
            Presenter.OnReset()
            pnlFilter.Visible = False
            llAdvance.Text = mCommon.TranslateText("More>>", "")
            lblStatus.Text = String.Empty
            ' Sets the first day of the next month. A date in mid-March gives 1 April, and a
            ' December date gives 1 January of the next year through AddMonths.
            dtpEffectiveDate.Value = New Date(Date.Today.Year, Date.Today.Month, 1).AddMonths(1)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' ensures that at least one connection type is checked
    ''' </summary>
    Private Sub ValidateCheckClick(ByRef obj As Object)
        ' Keeps at least one connection type checkbox checked. If the clicked box was just cleared
        ' and the other three are also clear, it is checked again.
        Try
            Dim chk As CheckBox = CType(obj, CheckBox)
            ' A box that became checked always leaves at least one checked, so there is nothing to
            ' test.
            If chk.Checked Then Exit Sub
            If Not chkMigrate.Checked AndAlso Not chkNew.Checked AndAlso Not chkPrepay.Checked AndAlso Not chkUpgrade.Checked Then
                chk.Checked = True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Init ElementType List
    ''' </summary>
    Private Sub InitElementTypeList()
        ' Binds the three combo columns to their lookup lists, showing Name and storing ID.
        ' DataPropertyName ties each column to the table column of the same name, so the table's
        ' IDs should appear in these lists for a name to show.
        Try
            Dim CommissionElementTypeIDColumn As DataGridViewComboBoxColumn = CType(dgvDetails.Columns("CommissionElementTypeID"), DataGridViewComboBoxColumn)
            With CommissionElementTypeIDColumn
                .DataSource = mElementTypeList
                .DisplayMember = "Name"
                .ValueMember = "ID"
                .DataPropertyName = "CommissionElementTypeID"
            End With
            Dim CommissionRetentionRuleIDColumn As DataGridViewComboBoxColumn = CType(dgvDetails.Columns("CommissionRetentionRuleID"), DataGridViewComboBoxColumn)
            With CommissionRetentionRuleIDColumn
                .DataSource = mCommissionRuleList
                .DisplayMember = "Name"
                .ValueMember = "ID"
                .DataPropertyName = "CommissionRetentionRuleID"
            End With
            Dim NetworkProductCategoryCommissionElementID As DataGridViewComboBoxColumn = CType(dgvDetails.Columns("NetworkProductCategoryCommissionElementID"), DataGridViewComboBoxColumn)
            With NetworkProductCategoryCommissionElementID
                .DataSource = mMappingNetworkCommissionElementList
                .DisplayMember = "Name"
                .ValueMember = "ID"
                .DataPropertyName = "NetworkProductCategoryCommissionElementID"
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Properties"
    ''' <summary>
    ''' Forming Properties
    ''' </summary>
    Public Property PriceBookIDs As List(Of Integer) Implements PriceBook.IPriceBookSetUpView.PriceBookIDs
        Set(value As List(Of Integer))
            ' Stores the list reference as given, with no copy.
            mSelectedPriceBookIDList = value
        End Set
        Get
            Return mSelectedPriceBookIDList
        End Get
    End Property
    ''' <summary>
    ''' Selected PriceBook IDs
    ''' </summary>
    Public Property SelectedPriceBookIDs As List(Of Integer) Implements PriceBook.IPriceBookSetUpView.SelectedPriceBookIDs
        Set(value As List(Of Integer))
            ' Kept in its own field, apart from PriceBookIDs.
            mSlectedPricesBookIDs = value
        End Set
        Get
            Return mSlectedPricesBookIDs
        End Get
    End Property


    ''' <summary>
    ''' Set ErrorMessage
    ''' </summary>
    Public WriteOnly Property ErrorMessage() As String Implements PriceBook.IPriceBookSetUpView.ErrorMessage
        Set(ByVal value As String)
            ' Shows the text at once in a modal error box. Nothing is stored.
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Set
    End Property

    ''' <summary>
    ''' Set Show Message
    ''' </summary>
    Public WriteOnly Property ShowMessage() As String Implements PriceBook.IPriceBookSetUpView.ShowMessage
        Set(ByVal value As String)
            ' Same as ErrorMessage but with the information icon.
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Set
    End Property

    ''' <summary>
    ''' Set Validation Message
    ''' </summary>
    Public WriteOnly Property ValidationMessage() As String Implements PriceBook.IPriceBookSetUpView.ValidationMessage
        Set(ByVal value As String)
            ' Same as ErrorMessage but with the warning icon.
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Set
    End Property

    ''' <summary>
    ''' Forming ConnectionTypeViewList
    ''' </summary>
    Public Property ConnectionTypeViewList As List(Of ReferenceData) Implements PriceBook.IPriceBookSetUpView.ConnectionTypeViewList
        Set(value As List(Of ReferenceData))
            ' DataSource is assigned before ValueMember and DisplayMember. The getter returns
            ' whatever list was last assigned.
            cboConnectionType.DataSource() = value
            cboConnectionType.ValueMember = "ID"
            cboConnectionType.DisplayMember = "Name"
        End Set
        Get
            Return DirectCast(cboConnectionType.DataSource, List(Of ReferenceData))
        End Get
    End Property

    ''' <summary>
    ''' Forming Network list Property
    ''' </summary>
    Public Property NetworkList As List(Of ReferenceData) Implements PriceBook.IPriceBookSetUpView.NetworkList
        Set(value As List(Of ReferenceData))
            ' Same binding pattern as ConnectionTypeViewList.
            cboNetwork.DataSource() = value
            cboNetwork.ValueMember = "ID"
            cboNetwork.DisplayMember = "Name"
        End Set
        Get
            Return DirectCast(cboNetwork.DataSource, List(Of ReferenceData))
        End Get
    End Property

    ''' <summary>
    ''' Forming PriceBook Property
    ''' </summary>
    Public Property PriceBook() As Calritro.View.Common.wsPriceBookAPI.PriceBook Implements PriceBook.IPriceBookSetUpView.PriceBook
        Set(ByVal value As Calritro.View.Common.wsPriceBookAPI.PriceBook)
            ' The stored price book decides in CreateDataSet whether serial numbers are renumbered
            ' (none or ObjectID 0) or kept.
            mPriceBook = value
        End Set
        Get
            Return mPriceBook
        End Get
    End Property


    ''' <summary>
    ''' Forming PriceBook List Property
    ''' </summary>
    Public Property PriceBookCategoryList() As List(Of ReferenceData) Implements PriceBook.IPriceBookSetUpView.PriceBookCategoryList
        Get
            ' Returns the list last bound to the combo.
            Return DirectCast(cboPriceBookCategory.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As List(Of ReferenceData))
            cboPriceBookCategory.DataSource = value
            cboPriceBookCategory.ValueMember = "ID"
            cboPriceBookCategory.DisplayMember = "Name"
        End Set
    End Property

    ''' <summary>
    ''' Forming ProductDepartmentList Property
    ''' </summary>
    Public Property ProductDepartmentViewList() As List(Of ReferenceData) Implements PriceBook.IPriceBookSetUpView.ProductDepartmentViewList
        Get
            Return DirectCast(cboProductDepartment.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As List(Of ReferenceData))
            ' Same binding pattern as the other combos.
            cboProductDepartment.DataSource = value
            cboProductDepartment.ValueMember = "ID"
            cboProductDepartment.DisplayMember = "Name"
        End Set
    End Property

    ''' <summary>
    ''' Forming EffectiveDate List Property
    ''' </summary>
    Public Property EffectiveDate() As Date Implements PriceBook.IPriceBookSetUpView.EffectiveDate
        Get
            ' Reads and writes the date picker directly, including the date that ResetValues sets.
            Return dtpEffectiveDate.Value
        End Get
        Set(ByVal value As Date)
            dtpEffectiveDate.Value = value
        End Set
    End Property

    ''' <summary>
    ''' Is MigrationConnectionType Selected Property
    ''' </summary>
    Public Property IsMigrationConnectionTypeSelected() As Boolean Implements PriceBook.IPriceBookSetUpView.IsMigrationConnectionTypeSelected
        Get
            ' Each connection type flag reads or writes its checkbox directly.
            Return chkMigrate.Checked
        End Get
        Set(ByVal value As Boolean)
            chkMigrate.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Is New ConnectionType Selected Property
    ''' </summary>
    Public Property IsNewConnectionTypeSelected() As Boolean Implements PriceBook.IPriceBookSetUpView.IsNewConnectionTypeSelected
        Get
            Return chkNew.Checked
        End Get
        Set(ByVal value As Boolean)
            chkNew.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Is PrepayConnectionType Selected Property
    ''' </summary>
    Public Property IsPrepayConnectionTypeSelected() As Boolean Implements PriceBook.IPriceBookSetUpView.IsPrepayConnectionTypeSelected
        Get
            Return chkPrepay.Checked
        End Get
        Set(ByVal value As Boolean)
            chkPrepay.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Is UpgradeConnectionType Selected Property
    ''' </summary>
    Public Property IsUpgradeConnectionTypeSelected() As Boolean Implements PriceBook.IPriceBookSetUpView.IsUpgradeConnectionTypeSelected
        Get
            Return chkUpgrade.Checked
        End Get
        Set(ByVal value As Boolean)
            chkUpgrade.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Forming PriceBookCommissionStructure ElementList Property
    ''' </summary>
    Public Property CommissionStructureElementList() As List(Of PriceBookCommissionStructure) Implements PriceBook.IPriceBookSetUpView.CommissionStructureElementList
        Get
            ' Builds the element list from the grid data through PriceBookCommissionStructureList
            ' with False.
            Return PriceBookCommissionStructureList(False)
        End Get
        Set(ByVal value As List(Of PriceBookCommissionStructure))
            ' The grid is unbound before Rows.Clear, because a bound grid does not allow its rows
            ' to be cleared. The columns are then rebuilt before the new table is bound and
            ' formatted.
            dgvDetails.DataSource = Nothing
            dgvDetails.Rows.Clear()
            CreateGridColumns()
            dgvDetails.DataSource = CreateDataSet(value)
            FormatGridViewDisplay(True)
        End Set
    End Property

    ''' <summary>
    ''' Forming PriceBookCommissionStructure NetworkID Property
    ''' </summary>
    Public Property NetworkID() As Integer Implements PriceBook.IPriceBookSetUpView.NetworkID
        Get
            ' CInt turns an empty selection (Nothing) into 0.
            Return CInt(cboNetwork.SelectedValue)
        End Get
        Set(ByVal value As Integer)
            ' Selects the item whose ID matches the value.
            cboNetwork.SelectedValue = value
        End Set
    End Property

    ''' <summary>
    ''' Forming PriceBookCommissionStructure ProductCategoryList Property
    ''' </summary>
    Public Property ProductCategoryList As List(Of ReferenceData) Implements PriceBook.IPriceBookSetUpView.ProductCategoryList
        Set(value As List(Of ReferenceData))
            ' Stored only. The combo columns are not updated here.
            mProductCategoryList = value
        End Set
        Get
            Return mProductCategoryList
        End Get
    End Property

    ''' <summary>
    ''' Forming PriceBookCommissionStructure ProductDepartmentLookUpList Property
    ''' </summary>
    Public Property ProductDepartmentLookUpList As List(Of ReferenceData) Implements PriceBook.IPriceBookSetUpView.ProductDepartmentLookUpList
        Set(value As List(Of ReferenceData))
            ' Stored only, like ProductCategoryList.
            mProductDepartmentLookUpList = value
        End Set
        Get
            Return mProductDepartmentLookUpList
        End Get
    End Property

    ''' <summary>
    ''' Forming PriceBookCommissionStructure ElementTypeList Property
    ''' </summary>
    Public Property ElementTypeList As List(Of ReferenceData) Implements PriceBook.IPriceBookSetUpView.ElementTypeList
        Set(value As List(Of ReferenceData))
            ' InitElementTypeList uses this list as the data source of the element type column, so
            ' it must be set before that runs.
            mElementTypeList = value
        End Set
        Get
            Return mElementTypeList
        End Get
    End Property

    ''' <summary>
    ''' Forming PriceBookCategoryID Property
    ''' </summary>
    Public Property PriceBookCategoryID() As Integer Implements PriceBook.IPriceBookSetUpView.PriceBookCategoryID
        Get
            ' SelectedValue is converted to Integer implicitly.
            Return cboPriceBookCategory.SelectedValue
        End Get
        Set(ByVal value As Integer)
            cboPriceBookCategory.SelectedValue = value
        End Set
    End Property
#End Region

End Class
