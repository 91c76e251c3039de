' Handles the product setup form's control events. Picking a product class sets the handset
' options and the bSingleSupplier flag. Clicking a tab loads the supplier or bin/bulk data into
' grid views only when it is needed. The picture buttons load or clear the basic and web images,
' and the supplier combo adds suppliers while bSuppliersLoading blocks adds during binding. Save
' validates the product, asks before a category or stock-level change, and then calls Save. Option
' Compare Text makes every string comparison here case-insensitive, including the category check
' and the "FALSE" setting test.
Option Compare Text

Imports [Shared] = Calritro.View.Common.Common
Imports sc = Calritro.View.Common.cSession
Imports CDS = Calritro.View.Common.cDataSession
Partial Public Class frmProductSetup
    Inherits frmBase

#Region " Variable Declaration "

    'additional code for supplier tab

    'For Adding Supplier

#End Region

#Region " Control Event "

    ''' <summary>
    ''' Reads the chosen product class row from sc.dsCache, or from the web service when the cache
    ''' has no tblProductClass table. Each matching row sets the handset panel, and the values from
    ''' the last matching row decide bSingleSupplier. If no row matches, producttype stays 0, so
    ''' bSingleSupplier ends False.
    ''' </summary>
    Private Sub cmbProductClass_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProductClass.SelectedIndexChanged
        Try
            ' A SelectedIndex of -1 means nothing is selected, so SelectedValue cannot be
            ' converted to an ID. This also happens while the combo is being rebound.
            If cmbProductClass.SelectedIndex = -1 Then Exit Sub

            Dim drProductClasss() As DataRow
            Dim dsProdcutClasss As DataSet
            Dim aStartRowIndex, aEndRowIndex As Integer

            ViewTariffControls()
            ViewPeriodValid()

            ' The cache is used only when it already holds the class table; otherwise a fresh list
            ' is fetched for the current dealer.
            If sc.dsCache.Tables("tblProductClass") Is Nothing Then
                dsProdcutClasss = [Shared].oWS.ProductClassList(0, False, 0, sc.DealerCode)
            Else
                dsProdcutClasss = sc.dsCache
            End If
            Dim producttype As Int32
            Dim producttypecheck As Int32
            Dim id As Int32 = CInt(cmbProductClass.SelectedValue)
            drProductClasss = dsProdcutClasss.Tables("tblProductClass").Select("ProductClassID=" + id.ToString())

            For aStartRowIndex = 0 To drProductClasss.GetUpperBound(0)
                producttype = CInt(drProductClasss(aStartRowIndex).Item(9))

                ' A null in column 18 becomes 0, so the single-supplier test below cannot pass for
                ' that row.
                If IsDBNull(drProductClasss(aStartRowIndex).Item(18)) Then
                    producttypecheck = 0
                Else
                    producttypecheck = CInt(drProductClasss(aStartRowIndex).Item(18))
                End If
                ' Product types 2 and 3 show the handset panel and preselect its first option. Any
                ' other type clears the selection before hiding the panel, so a hidden choice is
                ' not left behind.
                If drProductClasss(aStartRowIndex)("ProductTypeID") = 2 OrElse drProductClasss(aStartRowIndex)("ProductTypeID") = 3 Then
                    pnlHandsetOption.Visible = True
                    cmbHandsetOption.SelectedIndex = 0
                Else
                    cmbHandsetOption.SelectedIndex = -1
                    pnlHandsetOption.Visible = False
                End If


            Next aStartRowIndex
            ' Uses the values left by the last loop pass. For example, column 9 = 21 and column 18
            ' = 10 gives True, while 21 with a null column 18 (read as 0) gives False.
            If producttype = 21 And producttypecheck = 10 Then
                bSingleSupplier = True
            Else
                bSingleSupplier = False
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

    Private Sub rbtnBasicPicture_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnBasicPicture.CheckedChanged
        Try
            imgProductImageWeb.Visible = False
            imgProductImageBasic.Visible = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub rbtnWebPicture_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnWebPicture.CheckedChanged
        Try
            imgProductImageWeb.Visible = True
            imgProductImageBasic.Visible = False
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Handling DataError stops the DataGridView from showing its default error dialog when a cell
    ''' value cannot be formatted or parsed.
    ''' </summary>
    Private Sub dgvProductSupplier_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvProductSupplier.DataError
        Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reacts to clicks on the tab control. Tab 2 fills the supplier grid, tab 1 fills the bin/bulk
    ''' grid, and tab 0 does nothing.
    ''' </summary>
    Private Sub tcProduct_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcProduct.Click
        Try
            If tcProduct.SelectedIndex = 2 Then
                Cursor = sc.BusyMousePointer

                ' Suppliers are fetched only when tblProductSupplier is missing or empty. A
                ' product with no suppliers therefore re-queries the web service on every click of
                ' this tab.
                If dsProduct.Tables("tblProductSupplier") Is Nothing OrElse dsProduct.Tables("tblProductSupplier").Rows.Count = 0 Then
                    dsProduct.Merge([Shared].oWS.ProductSupplierList(Me.ProductID, sc.DealerCode).Tables("tblProductSupplier"))
                End If

                ' Checking the box first raises CheckedChanged. That handler returns early when no
                ' view exists yet, and the filter is set explicitly just after either way.
                chkDisplayOnlyActiveSupplier.Checked = True

                dvProductSupplier = dsProduct.Tables("tblProductSupplier").DefaultView
                dvProductSupplier.RowFilter = "bActive=1"

                dgvProductSupplier.DataSource = dvProductSupplier

            ElseIf tcProduct.SelectedIndex = 0 Then

            ElseIf tcProduct.SelectedIndex = 1 Then
                ' Visibility is worked out before binding, so the bin/bulk grid may be bound while
                ' hidden.
                HideBinAndBulk()

                dvBinBulk = dsProduct.Tables("tblProductSiteContainerList").DefaultView
                dgvBinBulk.DataSource = dvBinBulk
            End If

            ' Runs after every tab click, whichever tab was chosen, so the supplier grid keeps its
            ' editable styling.
            mCommon.GridStylingSetEditableColor(dgvProductSupplier)              'Allow Column Editaion

            Cursor = sc.NormalMousePointer
        Catch ex As Exception
            Cursor = sc.NormalMousePointer
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads system setting 44. A value of "FALSE", ignoring spaces and case, hides the bin/bulk
    ''' grid, its label and its group box. Any other value shows them unless the product is
    ''' intangible. When the setting row is absent, visibility is left as it is, and any error is
    ''' ignored with the controls unchanged.
    ''' </summary>
    Private Sub HideBinAndBulk()
        Try
            If sc.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44").Length > 0 Then
                Dim tblSystemSetting As DataRow() = sc.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")
                If tblSystemSetting.Length > 0 Then
                    If CStr(tblSystemSetting(0)("Value")).Trim.ToUpper = "FALSE" Then
                        dgvBinBulk.Visible = False
                        Label35.Visible = False
                        GroupBox8.Visible = False
                    Else
                        If mIsIntangible = False Then
                            dgvBinBulk.Visible = True
                            Label35.Visible = True
                            GroupBox8.Visible = True
                        Else
                            dgvBinBulk.Visible = False
                            Label35.Visible = False
                            GroupBox8.Visible = False
                        End If

                    End If
                Else
                    If mIsIntangible = False Then
                        dgvBinBulk.Visible = True
                        Label35.Visible = True
                        GroupBox8.Visible = True
                    Else
                        dgvBinBulk.Visible = False
                        Label35.Visible = False
                        GroupBox8.Visible = False
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The guard covers toggles made before the supplier tab has created the view. An empty
    ''' RowFilter shows inactive suppliers too.
    ''' </summary>
    Private Sub chkDisplayOnlyActiveSupplier_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDisplayOnlyActiveSupplier.CheckedChanged
        Try
            If dvProductSupplier Is Nothing Then Exit Sub

            If chkDisplayOnlyActiveSupplier.CheckState = CheckState.Checked Then
                dvProductSupplier.RowFilter = "bActive=1"
                dgvProductSupplier.DataSource = dvProductSupplier
            Else
                dvProductSupplier.RowFilter = ""
                dgvProductSupplier.DataSource = dvProductSupplier
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a GIF or JPG into whichever picture box the radio buttons select. A file over 100000
    ''' bytes is rejected and also clears the current image. For example, a 150000-byte file empties
    ''' the box, while a 100000-byte file is accepted.
    ''' </summary>
    Private Sub btnFileSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFileSearch.Click
        Try
            With New OpenFileDialog
                .Title = "Select image"
                .Filter = "Image Files(*.gif,*.jpg)|*.gif;*.jpg"
                If .ShowDialog = DialogResult.OK Then
                    If rbtnBasicPicture.Checked = True Then
                        Dim ImgFile As IO.FileInfo = My.Computer.FileSystem.GetFileInfo(.FileName)
                        If ImgFile.Length > 100000 Then
                            ' The old image is captured, detached and then disposed, so the
                            ' picture box never points at a disposed image.
                            Dim oldBasicImage As Image = imgProductImageBasic.Image
                            imgProductImageBasic.Image = Nothing
                            If oldBasicImage IsNot Nothing Then oldBasicImage.Dispose()
                            MessageBox.Show("Sorry your image exceed 0.1 MB.Try again with a smaller image.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            Dim oldBasicImage As Image = imgProductImageBasic.Image
                            ' Image.FromFile keeps the file locked until the image is disposed, so
                            ' disposing the previous image also releases its file.
                            imgProductImageBasic.Image = Image.FromFile(.FileName)
                            If oldBasicImage IsNot Nothing Then oldBasicImage.Dispose()
                        End If

                    ElseIf rbtnWebPicture.Checked = True Then
                        Dim ImgFile As IO.FileInfo = My.Computer.FileSystem.GetFileInfo(.FileName)
                        If ImgFile.Length > 100000 Then
                            Dim oldWebImage As Image = imgProductImageWeb.Image
                            imgProductImageWeb.Image = Nothing
                            If oldWebImage IsNot Nothing Then oldWebImage.Dispose()
                            MessageBox.Show("Sorry your image exceed 0.1 MB.Try again with a smaller image.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            Dim oldWebImage As Image = imgProductImageWeb.Image
                            imgProductImageWeb.Image = Image.FromFile(.FileName)
                            If oldWebImage IsNot Nothing Then oldWebImage.Dispose()
                        End If
                    End If
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears only the picture that the radio buttons currently select, disposing it after
    ''' detaching it from the box.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            If rbtnBasicPicture.Checked = True Then
                Dim oldBasicImage As Image = imgProductImageBasic.Image
                imgProductImageBasic.Image = Nothing
                If oldBasicImage IsNot Nothing Then oldBasicImage.Dispose()
            ElseIf rbtnWebPicture.Checked = True Then
                Dim oldWebImage As Image = imgProductImageWeb.Image
                imgProductImageWeb.Image = Nothing
                If oldWebImage IsNot Nothing Then oldWebImage.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkMoreBarCode_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMoreBarCode.LinkClicked
        Try
            ' Syncs the barcode data first, so the dialog opens on the current values of
            ' tblProductBarcode for this product.
            SetProductBarcode()

            With New frmProductBarcode(dsProduct.Tables("tblProductBarcode"), iProductID)
                .CalritroOwner = Me
                .StartPosition = FormStartPosition.CenterParent
                .ShowDialog()
                ' The dialog is shown modally, so it is disposed as soon as it closes.
                .Dispose()
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Enter adds the highlighted supplier, which lets a keyboard user confirm the selection the
    ''' combo already shows.
    ''' </summary>
    Private Sub cmbSupplier_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbSupplier.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    ' The loading flag blocks adds while chkAddSupplier is binding the list.
                    ' SelectedIndex >= 0 ignores the empty selection that the reset below
                    ' produces.
                    If Not bSuppliersLoading AndAlso cmbSupplier.SelectedIndex >= 0 Then
                        AddProductSupplier(cmbSupplier.SelectedValue)
                        ' Resetting to -1 clears the combo so the same supplier can be picked
                        ' again. The index change it causes re-enters SelectedIndexChanged, but
                        ' the index guard stops a second add.
                        cmbSupplier.SelectedValue = -1
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a supplier as soon as one is picked. This shares its guard and reset with the Enter
    ''' handler, so one pick adds the supplier only once.
    ''' </summary>
    Private Sub cmbSupplier_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSupplier.SelectedIndexChanged
        Try
            If Not bSuppliersLoading AndAlso cmbSupplier.SelectedIndex >= 0 Then
                AddProductSupplier(cmbSupplier.SelectedValue)
                cmbSupplier.SelectedValue = -1
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkAddSupplier_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAddSupplier.CheckedChanged
        Try
            If chkAddSupplier.CheckState = CheckState.Checked Then
                ' Binding a DataSource can raise SelectedIndexChanged, so the flag is raised first
                ' to stop an accidental add during binding.
                bSuppliersLoading = True
                cmbSupplier.Enabled = True

                ' The active supplier list is fetched only once, the first time the box is
                ' checked. Later toggles rebind the same cached table.
                If dsSupplier.Tables("tblSupplier") Is Nothing Then
                    Cursor = sc.BusyMousePointer
                    dsSupplier = [Shared].oWS.ActiveSupplierList(sc.DealerCode)
                End If

                cmbSupplier.DataSource = dsSupplier.Tables("tblSupplier").DefaultView
                cmbSupplier.DisplayMember = "Name"
                cmbSupplier.ValueMember = "SupplierID"
                cmbSupplier.SelectedValue = -1

                bSuppliersLoading = False
            Else

                cmbSupplier.Enabled = False
                bSuppliersLoading = False
            End If

            Cursor = sc.NormalMousePointer
        Catch ex As Exception
            Cursor = sc.NormalMousePointer
            ' Clearing the flag on error keeps the combo from being left in a state where picks
            ' are ignored.
            bSuppliersLoading = False
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Saves only after ProductValidate passes. A category change needs the user's consent, and
    ''' existing products may also update stock levels for every site.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If ProductValidate() = True Then
                ChangedProductCategory = cmbProductCategory.SelectedValue.ToString

                ' An empty original category means nothing was loaded before, as with a new
                ' product, so no warning is shown.
                If OriginalProductCategory <> "" AndAlso OriginalProductCategory <> ChangedProductCategory Then
                    ' res is True when the user answers No. The original category is then restored
                    ' and the save is abandoned.
                    Dim res As Boolean = MessageBox.Show("Product category is changed. Changing the product category would result in the loss of commission setup information of this product." + vbCrLf + "Do you want to continue?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No

                    If res = True Then
                        cmbProductCategory.SelectedValue = OriginalProductCategory
                        Exit Sub
                    End If
                End If

                Dim bUpdateStockLevel As Boolean = False
                ' Only an existing product with a loaded row has stored quantities to compare
                ' against.
                If iProductID > 0 AndAlso dsProduct.Tables("tblProduct").Rows.Count > 0 Then
                    ' check for staus
                    Dim drProducts As System.Data.DataRow
                    drProducts = dsProduct.Tables("tblProduct").Rows(0)

                    ' The quantity comparisons apply only when bIntangible is null or False. Values
                    ' are compared as text, so a stored 5 against a typed "05" counts as a change.
                    If (IsDBNull(drProducts("bIntangible")) OrElse Not CBool(drProducts("bIntangible"))) AndAlso _
                       (Not IsDBNull(drProducts("MinimumQuantity")) AndAlso drProducts("MinimumQuantity").ToString <> txtMinimumQuantity.Text.Trim OrElse _
                       Not IsDBNull(drProducts("MaximumQuantity")) AndAlso drProducts("MaximumQuantity").ToString <> txtMaximumQuantity.Text.Trim OrElse _
                       Not IsDBNull(drProducts("ReorderQuantity")) AndAlso drProducts("ReorderQuantity").ToString <> txtReorderQuantity.Text.Trim) Then
                        ' A Yes answer sets the flag that Save receives. A No answer still saves,
                        ' but without the stock-level update.
                        Dim Mesg As Boolean = MessageBox.Show("Do you want to update the stock level for all the site?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes
                        If Mesg = True Then
                            bUpdateStockLevel = True
                        End If

                    End If

                End If

                Save(bUpdateStockLevel)

                ' The title is rebuilt from the row's Name after Save, so it shows the saved name.
                Me.Text = Calritro.View.Common.mCommon.TranslateText("product", "") + " - " + dsProduct.Tables("tblProduct").Rows(0)("Name").ToString

                ' Enables the two new-product buttons, which the new-blank and new-copy handlers
                ' disable until the next successful save.
                btnNewCopy.Enabled = True
                btnNewBlank.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Unchecking makes the price fields read-only and disables their effective date.
    ''' </summary>
    Private Sub chkProductPrice_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProductPrice.CheckedChanged
        Try
            If chkProductPrice.CheckState = CheckState.Checked Then
                dtpConsumerPriceEffectiveDate.Enabled = True
                txtConsumerPrice.ReadOnly = False
                txtDealerPrice.ReadOnly = False
                txtDealerSpecialPrice.ReadOnly = False
            Else
                dtpConsumerPriceEffectiveDate.Enabled = False
                txtConsumerPrice.ReadOnly = True
                txtDealerPrice.ReadOnly = True
                txtDealerSpecialPrice.ReadOnly = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The average cost field can be edited only while its check box is ticked.
    ''' </summary>
    Private Sub chkAvarageCost_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAvarageCost.CheckedChanged
        Try
            If chkAvarageCost.CheckState = CheckState.Checked Then
                txtAvarageCost.ReadOnly = False
            Else
                txtAvarageCost.ReadOnly = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The cash back amount and its effective date can be edited only while the box is ticked.
    ''' </summary>
    Private Sub chkCashBack_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCashBack.CheckedChanged
        Try
            If chkCashBack.CheckState = CheckState.Checked Then
                txtCashBack.ReadOnly = False
                dtpCashBackEffectiveDate.Enabled = True
            Else
                txtCashBack.ReadOnly = True
                dtpCashBackEffectiveDate.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the form to an empty product and returns to the first tab. Price history and the new
    ''' buttons stay disabled until the product is saved.
    ''' </summary>
    Private Sub btnNewBlank_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewBlank.Click
        Try
            ClearScreen()

            ProductID = -1

            DisplayProduct(ProductID)

            tcProduct.SelectedIndex = 0


            lnkProductPrice.Enabled = False
            btnNewBlank.Enabled = False
            btnNewCopy.Enabled = False
            CheckManufacturer()

            ' The view's Table is dsProduct's tblProductSupplier. Emptying it makes the next click
            ' on the supplier tab fetch suppliers for the new ProductID.
            If dvProductSupplier IsNot Nothing Then dvProductSupplier.Table.Rows.Clear()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current product into a new one, and the title then uses the copied name from the
    ''' text box.
    ''' </summary>
    Private Sub btnNewCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewCopy.Click
        Try
            AddNewCopyOfProduct()

            Me.Text = Calritro.View.Common.mCommon.TranslateText("product", "") + " - " + txtProductName.Text

            tcProduct.SelectedIndex = 0


            ' Disables price history and the new buttons again until the copy is saved.
            lnkProductPrice.Enabled = False
            btnNewBlank.Enabled = False
            btnNewCopy.Enabled = False
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens price history only for a saved product, passing its default supplier, category,
    ''' department and name.
    ''' </summary>
    Private Sub lnkProductPrice_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkProductPrice.LinkClicked
        Try
            If iProductID > 0 Then
                Cursor = sc.BusyMousePointer

                Dim drProductSupplier() As DataRow
                Dim dsProductSupplier As DataSet
                Dim productHistory As frmProductPrice

                productHistory = New frmProductPrice
                dsProductSupplier = New DataSet

                productHistory.CalritroOwner = Me
                productHistory.StartPosition = FormStartPosition.CenterScreen

                productHistory.ProductID = iProductID

                If Not dgvProductSupplier.DataSource Is Nothing Then
                    ' The merge copies the whole table behind the grid's view, not just the rows
                    ' the active filter shows, so an inactive default supplier can still be found.
                    dsProductSupplier.Merge(CType(dgvProductSupplier.DataSource, DataView).Table)

                    If dsProductSupplier.Tables("tblProductSupplier").Select("bDefaultSupplier=1 and bActive=1").Length > 0 Then
                        ' Takes the first row that is both default and active. With no such row,
                        ' the supplier ID passed is 0.
                        productHistory.ProductSupplierID = CInt(dsProductSupplier.Tables("tblProductSupplier").Select("bDefaultSupplier=1 and bActive=1")(0)("SupplierID"))
                    Else
                        productHistory.ProductSupplierID = 0
                    End If

                Else
                    productHistory.ProductSupplierID = 0
                End If

                'modified for non-serialized
                productHistory.ProductCategoryID = CInt(cmbProductCategory.SelectedValue)
                ' Looks up the department from the first category row that matches the selected
                ' category. If no row matches, the index throws, and the handler shows the error
                ' instead of opening the form.
                productHistory.ProductDepartmentID = CInt(dsProductCategoy.Tables("tblProductCategory").Select("ProductCategoryID=" & cmbProductCategory.SelectedValue)(0)("DepartmentID"))

                productHistory.ProductName = txtProductName.Text.Trim

                Cursor = sc.NormalMousePointer

                productHistory.caputerObjId(productSearchObjId)

                productHistory.ShowDialog()

                ' The dialog is modal, so it is disposed once it closes.
                productHistory.Dispose()
            End If
        Catch ex As Exception
            Cursor = sc.NormalMousePointer
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
