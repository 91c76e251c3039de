' Searches suppliers through the web service and shows the matches in a grid, with an advanced
' panel whose department, product category and supplier type filters are loaded once, the first
' time the panel is opened. A search binds the result table's view to the grid, and the select and
' double-click handlers read the chosen row back through the form's binding context. On select,
' the dialog either hands the supplier ID and name back to the form that opened it and closes, or
' opens the setup form in edit mode. Callers can set iSupplierTypeID before showing the form and
' read miSupplierId and strSupplierName after it closes. Option Compare Text makes string
' comparisons case-insensitive, including the Select Case on the owner's name.
Option Compare Text
Imports Calritro.View.UserControls
Imports Calritro.View.Common
Imports System.Convert
Public Class frmSupplierSearchNew

#Region "Constants"
    Private Const NormalDisplay As String = "<<Normal"
    Private Const AdvanceDisplay As String = "Advanced>>"
#End Region

#Region "Private variables"
    ''' <summary>
    ''' Holds the last search result; it is replaced with a new DataSet on every search, so a row
    ''' filter from an earlier search never carries over.
    ''' </summary>
    Private mdsSearchResults As DataSet
    ''' <summary>
    ''' Set only after all three lookups bind successfully, and reset on failure, so the next switch
    ''' to advanced mode tries the load again.
    ''' </summary>
    Private mbLookupsLoaded As Boolean = False
    ''' <summary>
    ''' Output for the callers listed in btnSelect_Click; it is left unchanged when the dialog
    ''' closes any other way.
    ''' </summary>
    Public miSupplierId As Integer
    ''' <summary>
    ''' Caller-supplied supplier type: above zero, it preselects that type in the combo and, if the
    ''' combo is disabled, overrides it in Search.
    ''' </summary>
    Public iSupplierTypeID As Integer = 0
    Public strSupplierName As String = ""
    Public bVATNotApplicable As Boolean = False

#End Region

#Region "Form Leval Event"
    Private Sub frmSupplierSearchNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = Calritro.View.Common.mCommon.TranslateText("supplier search")
            lblSearchResults.Text = ""
            pnlAdvance.Visible = False
            ' The Tag keeps the untranslated constant, so the mode test in
            ' lnkDisplayMode_LinkClicked does not depend on the translated link text.
            lnkDisplayMode.Text = Calritro.View.Common.mCommon.TranslateText(AdvanceDisplay)
            lnkDisplayMode.Tag = AdvanceDisplay
            ' Columns are defined before styling so the styling applies to the final column set.
            CreateGridColumnStyle()
            mCommon.GridStyling(dgvResults)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Control Events"
    ''' <summary>
    ''' Toggles the advanced panel, with the link's Tag tracking the current mode; the lookups are
    ''' fetched only on the first switch to advanced mode.
    ''' </summary>
    Private Sub lnkDisplayMode_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDisplayMode.LinkClicked
        Try
            If lnkDisplayMode.Tag = AdvanceDisplay Then
                'Load lookups.
                If mbLookupsLoaded = False Then
                    Me.Cursor = cSession.BusyMousePointer
                    LoadLookUps()
                    Me.Cursor = cSession.NormalMousePointer
                End If
                pnlAdvance.Visible = True
                lnkDisplayMode.Text = Calritro.View.Common.mCommon.TranslateText(NormalDisplay)
                lnkDisplayMode.Tag = NormalDisplay
            Else
                pnlAdvance.Visible = False
                lnkDisplayMode.Text = Calritro.View.Common.mCommon.TranslateText(AdvanceDisplay)
                lnkDisplayMode.Tag = AdvanceDisplay
            End If
        Catch ex As Exception
            ' Restores the pointer so a failure while loading cannot leave the busy cursor
            ' showing.
            Me.Cursor = cSession.NormalMousePointer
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

    ''' <summary>
    ''' The cursor is reset on both the success and failure paths.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            Search()
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            ' Nothing is bound before the first search, and an empty result has no current row to
            ' read.
            If dgvResults.DataSource Is Nothing Then
                Return
            End If
            If DirectCast(dgvResults.DataSource, System.Data.DataView).Count = 0 Then
                Return
            End If

            Dim frmSupplierSetup As frmSupplierSetup
            ' The currency manager for the same DataView that the grid is bound to gives the row
            ' currently selected in the grid.
            Dim cm As System.Windows.Forms.CurrencyManager = _
            DirectCast(BindingContext(DirectCast(dgvResults.DataSource, DataView)), System.Windows.Forms.CurrencyManager)
            Dim intSupplierId As Integer = CInt(DirectCast(cm.Current, System.Data.DataRowView)("SupplierID"))
            Dim strSupplierName As String = CStr(DirectCast(cm.Current, System.Data.DataRowView)("Name"))

            ' Owners matched by form name get the ID and name through public fields, e.g. a
            ' frmPurchaseOrder owner choosing supplier 42 finds miSupplierId = 42 after this
            ' dialog closes.
            Select Case CalritroOwner.Name
                Case "frmPurchaseOrder", "frmFulfilmentSaleRule", "frmBatchPOExport", "frmImportFulfilmentDespatchOrder"
                    miSupplierId = intSupplierId
                    ' Me is needed because the local variable of the same name hides the field.
                    Me.strSupplierName = strSupplierName
                    Me.Close()
                    Return
            End Select
            ' This owner receives the choice through its own properties instead of this form's
            ' fields.
            If TypeOf Me.CalritroOwner Is frmGlobalPurchaseOrder Then
                CType(CalritroOwner, frmGlobalPurchaseOrder).SelectedSupplierID = intSupplierId
                CType(CalritroOwner, frmGlobalPurchaseOrder).SelectedSupplierName = strSupplierName
                Me.Close()
                Return
            End If
            ' Any other owner gets the supplier opened for editing in a modal setup form, owned by
            ' this dialog, which stays open afterwards.
            Dim selectedSupplierName As String = CStr(DirectCast(cm.Current, System.Data.DataRowView)("Name"))
            frmSupplierSetup = New frmSupplierSetup
            frmSupplierSetup.CalritroOwner = Me
            frmSupplierSetup.StartPosition = FormStartPosition.CenterScreen
            frmSupplierSetup.SupplierID = intSupplierId
            frmSupplierSetup.SupplierName = selectedSupplierName
            frmSupplierSetup.SetMode = frmSupplierSetup.Mode.Edit
            frmSupplierSetup.ShowDialog()
            frmSupplierSetup.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            ' Opens the setup form modally in add mode; it is disposed once ShowDialog returns.
            Dim frmSupplierSetup As New frmSupplierSetup
            frmSupplierSetup.CalritroOwner = Me
            frmSupplierSetup.StartPosition = FormStartPosition.CenterScreen
            frmSupplierSetup.SetMode = frmSupplierSetup.Mode.AddNew
            frmSupplierSetup.ShowDialog()
            frmSupplierSetup.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtSearchString_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchString.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    ' Enter runs the same path as the Search button; the handler does not use
                    ' sender or e, so Nothing is passed.
                    btnSearch_Click(Nothing, Nothing)
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvResults_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellDoubleClick
        Try
            ' A RowIndex of -1 is the column header row, which holds no supplier.
            If e.RowIndex <> -1 Then
                If dgvResults.DataSource Is Nothing Then
                    Return
                End If
                ' The row is read through the binding's current position, which follows the grid's
                ' current row, rather than through e.RowIndex.
                Dim cm As System.Windows.Forms.CurrencyManager = _
                DirectCast(BindingContext(DirectCast(dgvResults.DataSource, DataView)), System.Windows.Forms.CurrencyManager)
                Dim intSupplierId As Integer = CInt(DirectCast(cm.Current, System.Data.DataRowView)("SupplierID"))
                Dim selectedSupplierName As String = CStr(DirectCast(cm.Current, System.Data.DataRowView)("Name"))
                Dim frmSupplierSetup As frmSupplierSetup
                frmSupplierSetup = New frmSupplierSetup
                frmSupplierSetup.CalritroOwner = Me
                frmSupplierSetup.StartPosition = FormStartPosition.CenterScreen
                frmSupplierSetup.SupplierID = intSupplierId
                frmSupplierSetup.SupplierName = selectedSupplierName
                frmSupplierSetup.SetMode = frmSupplierSetup.Mode.Edit
                frmSupplierSetup.ShowDialog()
                frmSupplierSetup.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Private Methods"

    'Format display grid.
    Private Sub CreateGridColumnStyle()
        Try
            'General setting
            dgvResults.AllowUserToAddRows = False
            ' With auto-generation off, only the six columns below appear, and each second
            ' argument must match a column name in the search result table.
            dgvResults.AutoGenerateColumns = False
            ' Off so that header styling set elsewhere is not overridden by the system theme.
            dgvResults.EnableHeadersVisualStyles = False
            dgvResults.ScrollBars = ScrollBars.Both
            dgvResults.RowHeadersVisible = True
            dgvResults.RowHeadersWidth = 22
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            ''Add columns
            With dgvResults.Columns
                ' Clearing first keeps a repeat call from adding duplicate columns.
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Supplier Reference", "SupplierRef", 115, , True))
                .Add(mCommon.AddDataGridViewColumn("Name", "Name", 200, , True))
                .Add(mCommon.AddDataGridViewColumn("P/O Address", "DefaultPOAddress", 195, , True))
                .Add(mCommon.AddDataGridViewColumn("Phone", "Phone", 100, , True))
                .Add(mCommon.AddDataGridViewColumn("Fax", "Fax", 100, , True))
                ' Shown as a boolean column, so the active flag displays as a check box rather
                ' than text.
                .Add(mCommon.AddDataGridViewColumn("Active", "bIsActive", 50, , True, mCommon.GridColumnType.BoolColumn))
            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    'Load look up.
    Private Sub LoadLookUps()
        ' Each lookup gets an extra row with ID 0 and a translated "<< All >>" label, inserted at
        ' index 0 and selected, so an untouched filter passes 0 to the search.
        Try
            'Product department 
            Dim dsProductDepartment As DataSet
            Dim drNew As DataRow
            dsProductDepartment = Calritro.View.Common.Common.oWS.DepartmentList(cSession.DealerCode)
            drNew = dsProductDepartment.Tables("tblDepartment").NewRow()
            drNew("DepartmentID") = 0
            drNew("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>")
            dsProductDepartment.Tables("tblDepartment").Rows.InsertAt(drNew, 0)
            ' A bound DataTable is displayed through its DefaultView, so this sort orders the
            ' department list by name, inserted row included.
            dsProductDepartment.Tables("tblDepartment").DefaultView.Sort = "Name"
            With cmbDepartment
                .DisplayMember = "Name"
                .ValueMember = "DepartmentID"
                .DataSource = dsProductDepartment.Tables("tblDepartment")
                .SelectedIndex = 0
            End With
            drNew = Nothing
            dsProductDepartment = Nothing

            'Product category
            Dim dsProductCategory As DataSet
            dsProductCategory = Calritro.View.Common.Common.oWS.ProductCategoryList(0, cSession.DealerCode)
            drNew = dsProductCategory.Tables("tblProductCategory").NewRow()
            drNew("ProductCategoryID") = 0
            drNew("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>")
            dsProductCategory.Tables("tblProductCategory").Rows.InsertAt(drNew, 0)
            With cmbProductCategory
                .DisplayMember = "Name"
                .ValueMember = "ProductCategoryID"
                .DataSource = dsProductCategory.Tables("tblProductCategory")
                .SelectedIndex = 0
            End With
            drNew = Nothing
            dsProductCategory = Nothing

            'Supplier Type
            Dim dsSupplierType As DataSet
            dsSupplierType = Calritro.View.Common.Common.oWS.SupplierTypeList(-1, cSession.DealerCode)
            drNew = dsSupplierType.Tables("tblSupplierType").NewRow()
            drNew("SupplierTypeID") = 0
            drNew("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>")
            dsSupplierType.Tables("tblSupplierType").Rows.InsertAt(drNew, 0)
            With cmbSupplierType
                .DisplayMember = "Name"
                .ValueMember = "SupplierTypeID"
                .DataSource = dsSupplierType.Tables("tblSupplierType")
                .SelectedIndex = 0
                ' Preselects the caller's supplier type; with zero, the All row stays selected.
                If iSupplierTypeID > 0 Then .SelectedValue = iSupplierTypeID
            End With
            drNew = Nothing
            dsSupplierType = Nothing

            mbLookupsLoaded = True
        Catch ex As Exception
            ' Leaving the flag false means the lookups are requested again on the next switch to
            ' advanced mode.
            mbLookupsLoaded = False
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    'Perform Search.
    Private Sub Search()
        Try
            Dim dv As New DataView
            mdsSearchResults = New DataSet()
            ' The local variable hides the field of the same name; the field is reached through
            ' Me.
            Dim iSupplierTypeID As Integer = 0
            ' The caller's type is used only when the combo is disabled; otherwise the combo's
            ' value is sent, which is 0 for All.
            If Me.iSupplierTypeID > 0 AndAlso Not cmbSupplierType.Enabled Then
                iSupplierTypeID = Me.iSupplierTypeID
            Else
                ' If the lookups were never loaded, SelectedValue is Nothing and CInt gives 0, the
                ' same value as the All row.
                iSupplierTypeID = CInt(cmbSupplierType.SelectedValue)
            End If

            ' CInt of a Boolean in VB gives -1 for True and 0 for False, so the include-inactive
            ' argument is -1 or 0; the two combo values likewise fall back to 0 when unloaded.
            mdsSearchResults = Calritro.View.Common.Common.oWS.SupplierSearchForSetup(txtSearchString.Text, _
                                                                   CInt(chkIncludeinactive.Checked), _
                                                                   iSupplierTypeID, _
                                                                   CInt(cmbProductCategory.SelectedValue), _
                                                                   CInt(cmbDepartment.SelectedValue), _
                                                                   cSession.DealerCode)

            'If the owner is frmGlobalPurchaseOrder
            If TypeOf Me.CalritroOwner Is frmGlobalPurchaseOrder Then
                dv = mdsSearchResults.Tables("tblSupplierSearch").DefaultView
                ' Keeps only rows whose IsPOIntegratedSupplier is 0.
                dv.RowFilter = "IsPOIntegratedSupplier = 0"

                dgvResults.DataSource = dv
                If Not (dgvResults Is Nothing) Then
                    ' The count is taken from the grid, so it reflects the filtered rows; since
                    ' the grid cannot add rows, there is no new-row placeholder to inflate it.
                    lblSearchResults.Text = CStr(dgvResults.Rows.Count) & " " & Calritro.View.Common.mCommon.TranslateText("supplier(s) found")
                End If
                Return
            End If

            dv = mdsSearchResults.Tables("tblSupplierSearch").DefaultView

            dgvResults.DataSource = dv
            ' With no filter applied, the table's row count equals the number of rows shown.
            lblSearchResults.Text = CStr(mdsSearchResults.Tables("tblSupplierSearch").Rows.Count) & " " & Calritro.View.Common.mCommon.TranslateText("supplier(s) found")

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

End Class
