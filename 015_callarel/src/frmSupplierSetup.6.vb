' Backs the supplier setup form's loading and validation steps. Company settings are read into
' flags that turn the bank and post-code automation on or off. Supplier fields are checked locally
' and then the reference is checked for duplicates through the web service. Product-supplier
' links, volume bonus groups and site codes are fetched into grids: product data is cached in
' dsProductSupplier, while site codes are merged into dsSupplier. SetSupplierSite then stamps the
' edited site rows in dsSupplier with supplier and employee IDs. With Option Compare Text, string
' comparisons such as the empty-text checks are case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmSupplierSetup
    Inherits frmBase

#Region "Variable Declarations"

    ''' <summary>
    ''' Values start at 1, so a Mode holding 0 matches neither member.
    ''' </summary>
    Enum Mode As Short
        AddNew = 1
        Edit = 2
    End Enum
#End Region

#Region "Get Company Info"

    Private Sub GetCompanyInfo()
        Try
            ' A missing company table or an empty one turns both automation flags off and returns
            ' early, leaving the post-code strings with whatever they held before.
            If cSession.CompanyData.Tables("tblCompany") Is Nothing Then
                mbUseBankInfoAutomation = False
                mbUsePostCodeAutomation = False
                Exit Sub
            End If
            If cSession.CompanyData.Tables("tblCompany").Rows.Count = 0 Then
                mbUseBankInfoAutomation = False
                mbUsePostCodeAutomation = False
                Exit Sub
            End If
            With cSession.CompanyData.Tables("tblCompany").Rows(0)
                ' A DBNull flag is read as 0, so CBool gives False; any non-zero stored value
                ' gives True.
                mbUseBankInfoAutomation = CBool(IIf(IsDBNull(.Item("UseBankInfoAutomation")), 0, .Item("UseBankInfoAutomation")))
                mbUsePostCodeAutomation = CBool(IIf(IsDBNull(.Item("UsePostCodeAutomation")), 0, .Item("UsePostCodeAutomation")))
                ' Concatenating with "" turns a DBNull column into an empty string instead of
                ' throwing.
                msPostCodeServiceAddress = .Item("PostCodeServiceAddress") & ""
                msPostCodeSystemIdentifier = .Item("PostCodeSystemIdentifier") & ""
                msPostCodeAccountCode = .Item("PostCodeAccountCode") & ""
                msPostCodeLicenceNumber = .Item("PostCodeLicenceNumber") & ""
            End With
        Catch ex As Exception
            ' On any error the flags keep the values they had before the failing line.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

#Region "Check for duplicate Supplier Reference Number"
    ''' <summary>
    ''' Checks run in a fixed order, and the first one that fails shows its message and returns
    ''' False. The server call comes last, so a form with a simple local error never reaches the web
    ''' service.
    ''' </summary>
    Private Function ValidateSupplier() As Boolean
        Try
            If Me.txtSupplierReference.Text.Trim = "" Then
                MessageBox.Show("Please enter supplier reference.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            If Me.txtName.Text.Trim = "" Then
                MessageBox.Show("Please enter supplier name.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            ' If checklist item 4 is unchecked, any courier link text is cleared without a
            ' message; this never fails the validation.
            If Me.chkSupplierType.GetItemChecked(4) = False And Not Me.txtCourierLink.Text = "" Then
                Me.txtCourierLink.Text = ""
            End If
            ' When direct access is ticked, an employee selection of 0 blocks the save.
            If Me.chkAllowDirectAccess.Checked = True And cmbEmployee.SelectedValue = 0 Then
                MessageBox.Show("Please select the Employee. ", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            ' The warranty link is optional; if text is present, it must parse as an absolute URI.
            If Not String.IsNullOrEmpty(Me.txtWarrantyDetailLink.Text.Trim) And Not Uri.IsWellFormedUriString(Me.txtWarrantyDetailLink.Text.Trim, UriKind.Absolute) Then
                MessageBox.Show("Please enter valid Warranty Detail Link.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            ' The current supplier's ID and the dealer code go with the trimmed reference, and a
            ' True result means the reference is taken.
            If Common.oWS.CheckDuplicateSupplierReference(Me.iSupplierID, Me.txtSupplierReference.Text.Trim, cSession.DealerCode) = True Then
                MessageBox.Show("Supplier Reference is already used for other supplier.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            Return True
        Catch ex As Exception
            ' Any exception, including a failed service call, makes validation fail.
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#End Region

#Region "Product Supplier Setup"

    ''' <summary>
    ''' Passing True always refetches from the service, for example after a save. Passing False
    ''' reuses dsProductSupplier when it already holds data and fetches only the first time.
    ''' </summary>
    Private Sub LoadProductSupplier(ByVal bSaved As Boolean)
        Try
            If bSaved = True Then
                dsProductSupplier = Common.oWS.ProductSupplierSearch(0, Me.iSupplierID, 0, 0, False, "", cSession.DealerCode)
                BindProductSupplier()
            Else
                If dsProductSupplier IsNot Nothing Then
                    BindProductSupplier()
                Else
                    dsProductSupplier = Common.oWS.ProductSupplierSearch(0, Me.iSupplierID, 0, 0, False, "", cSession.DealerCode)
                    BindProductSupplier()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BindProductSupplier()
        Try
            ' The filter is set on the table's shared DefaultView, so it stays on that view until
            ' the next bind changes it.
            Dim dt As DataView = dsProductSupplier.Tables("tblProductSupplier").DefaultView
            If Me.chkDisplayOnlyActiveProductSupplier.Checked = True Then
                ' Keeps only rows whose bActive column equals 1; an empty filter shows every row.
                dt.RowFilter = "bActive=1"
            Else
                dt.RowFilter = ""
            End If
            dgvProduct.DataSource = dt
            ' Columns are rebuilt on every bind, after the data source is set. With
            ' AutoGenerateColumns off, only the five columns listed are shown.
            CreateGridColumnStyleProductSupplier()
            mCommon.GridStylingSetEditableColor(Me.dgvProduct)

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub CreateGridColumnStyleProductSupplier()
        Try
            Me.dgvProduct.AllowUserToAddRows = False
            Me.dgvProduct.AllowUserToDeleteRows = False
            Me.dgvProduct.AutoGenerateColumns = False
            Me.dgvProduct.EnableHeadersVisualStyles = False
            Me.dgvProduct.ScrollBars = ScrollBars.Both
            Me.dgvProduct.RowHeadersVisible = True
            Me.dgvProduct.RowHeadersWidth = 22
            Me.dgvProduct.MultiSelect = False
            Me.dgvProduct.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            mCommon.GridStyling(Me.dgvProduct)
            With dgvProduct.Columns
                ' Clearing first stops repeated binds from stacking duplicate columns.
                .Clear()
                .Add(AddDataGridViewColumn("Product Name", "ProductName", 200, , True))
                .Add(AddDataGridViewColumn("Supplier Product Code", "SupplierProductCode", 145, , True))
                ' The format puts the session currency symbol before a number with two decimals
                ' and no thousands separator. For example, with "£" and 1234.5 it shows
                ' "£1234.50".
                .Add(AddDataGridViewColumn("Purchase Price", "SupplierPrice", 80, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.00"))
                .Add(AddDataGridViewColumn("Default Supplier", "DefaultSupplier", 130, , True))
                ' Unlike the four columns above, Active is added with False as the fifth argument.
                .Add(AddDataGridViewColumn("Active", "bActive", 50, , False, GridColumnType.BoolColumn))
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#Region "Load Volume Bonus Group"

    '//====================================================================================
    '//Date: 29/06/2011
    '//Desc: Bind Volume Bonus group to grid
    '//TFS ID:40
    '//====================================================================================
    Public Sub LoadVolumeBonusGroup()
        Try

            ' No caching here: every call fetches the groups again for the current supplier and
            ' dealer.
            mdsVolumeBonusGroup = Common.oWS.VolumeBonusGroupList(0, Me.iSupplierID, cSession.DealerCode)
            Me.dgvVolumeBonus.DataSource = mdsVolumeBonusGroup.Tables("tblVolumeBonusGroup").DefaultView
            ' As with products, columns are defined after the data source is assigned.
            CreateGridColumnVolumeBonusGroup()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CreateGridColumnVolumeBonusGroup()
        Try
            Me.dgvVolumeBonus.AllowUserToAddRows = False
            Me.dgvVolumeBonus.AllowUserToDeleteRows = False
            Me.dgvVolumeBonus.AutoGenerateColumns = False
            Me.dgvVolumeBonus.EnableHeadersVisualStyles = False
            Me.dgvVolumeBonus.ScrollBars = ScrollBars.Both
            Me.dgvVolumeBonus.RowHeadersVisible = True
            Me.dgvVolumeBonus.RowHeadersWidth = 22
            Me.dgvVolumeBonus.MultiSelect = False
            Me.dgvVolumeBonus.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            mCommon.GridStyling(Me.dgvVolumeBonus)
            With dgvVolumeBonus.Columns
                .Clear()
                .Add(AddDataGridViewColumn("Name", "Name", 200, , True))
                ' Unlike the product grid's Active column, this one is added with True as the
                ' fifth argument.
                .Add(AddDataGridViewColumn("Active", "bActive", 50, , True, GridColumnType.BoolColumn))
                .Add(AddDataGridViewColumn("Network", "Network", 145, , True))
                .Add(AddDataGridViewColumn("Description", "Description", 250, , True))
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

#Region "Load Supplier Site Codes"
    Private Sub CreateGridColumnStyleSupplierSite()
        Try
            ' The grid permits adding and deleting rows, but the DataView bound below has AllowNew
            ' and AllowDelete off, which restricts the bound grid to edits.
            Me.dgvSite.AllowUserToAddRows = True
            Me.dgvSite.AllowUserToDeleteRows = True
            Me.dgvSite.AutoGenerateColumns = False
            Me.dgvSite.EnableHeadersVisualStyles = False
            Me.dgvSite.ScrollBars = ScrollBars.Both
            Me.dgvSite.RowHeadersVisible = True
            Me.dgvSite.RowHeadersWidth = 22
            ' A taller header row gives room for wrapped header text.
            Me.dgvSite.ColumnHeadersHeight = 44
            Me.dgvSite.MultiSelect = False
            Me.dgvSite.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            Me.dgvSite.AllowUserToResizeColumns = True
            With dgvSite.Columns
                .Clear()
                .Add(AddDataGridViewColumn("Site ID", "SiteID", 120, , True))
                .Add(AddDataGridViewColumn("Site Name", "Name", 300, , True))
                ' Site Code is the only column added with False, matching the editable view below.
                .Add(AddDataGridViewColumn("Site Code", "SupplierSiteCode", 250, , False))

            End With
            mCommon.GridStyling(Me.dgvSite)

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LoadSupplierSiteCodes()
        Dim dv As DataView
        Try

            ' Here the columns are defined before binding, the reverse of the product and bonus
            ' grids.
            CreateGridColumnStyleSupplierSite()

            ' Site codes are fetched only when dsSupplier lacks the table. Once merged, later
            ' loads reuse the same rows with any edits still in them.
            If dsSupplier.Tables("tblSupplierSiteList") Is Nothing Then
                Dim dsSiteCode As DataSet = Common.oWS.SupplierSiteList(Me.iSupplierID, cSession.DealerCode)
                dsSupplier.Merge(dsSiteCode.Tables("tblSupplierSiteList"))
            End If
            dv = dsSupplier.Tables("tblSupplierSiteList").DefaultView
            With dv
                .AllowNew = False
                .AllowEdit = True
                .AllowDelete = False
            End With
            ' Clearing the source first forces the grid to rebind even when the same view is
            ' assigned again.
            Me.dgvSite.DataSource = Nothing
            Me.dgvSite.DataSource = dv
            mCommon.GridStylingSetEditableColor(Me.dgvSite)

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when site codes were never loaded, because the table does not exist then.
    ''' </summary>
    Private Sub SetSupplierSite()
        If dsSupplier.Tables("tblSupplierSiteList") IsNot Nothing Then
            For Each dr As DataRow In dsSupplier.Tables("tblSupplierSiteList").Rows
                ' Only rows whose site code was edited are touched. Unchanged rows keep their
                ' original values, and Added rows never occur because the view blocks new rows.
                If dr.RowState = DataRowState.Modified Then
                    If IsDBNull(dr("SupplierSiteID")) Then
                        ' A site with no existing supplier-site record gets -1 in place of the
                        ' null ID.
                        dr("SupplierSiteID") = -1
                    End If
                    dr("SupplierID") = iSupplierID
                    ' Both the created and updated employee fields are set to the logged-in
                    ' employee, whether or not the row already existed.
                    dr("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    dr("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                End If
            Next
        End If
    End Sub

#End Region
End Class
