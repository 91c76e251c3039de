' Fills and arranges the pickers of the product search form. BindLookUps binds the supplier,
' network, category, service provider, department, manufacturer and business type combos from the
' shared mdsLookUps dataset. Where it builds a list, it puts a translated "<< All >>" row with ID
' 0 on top. LoadLookUpsAdvance fetches the compressed handset and tariff lists only when
' mdsLookUps lacks them, and BindLookUpsAdavance binds them only into empty combos, so the load
' has to run before the bind. SetPannels sets the visible panels, title and default button from
' miProductTypeID, the display-only flag and the owner form.
Option Compare Text
Option Explicit On
Imports Calritro.View.Common.wsReference
Imports Calritro.View.Common
Partial Public Class frmProductSearchForChannels
    Inherits frmBase

    Private Sub BindLookUps()
        Try

            ' A dealer return binds nothing here, so every combo keeps its earlier data and
            ' dgvDetails gets no empty view.
            If mbIsDealerReturn = True Then Exit Sub

            With Me.cboSupplier
                .DisplayMember = "Name"
                .ValueMember = "SupplierID"
                .DataSource = mdsLookUps.Tables("tblSupplier") 

                ' Index 0 throws on an empty table, and the Catch then shows the message and skips
                ' every binding after this one.
                .SelectedIndex = 0
            End With

            With Me.cmoNetwork
                .DisplayMember = "Name"
                .ValueMember = "NetworkID"
                .DataSource = mdsLookUps.Tables("tblNetwork")
                .SelectedIndex = 0
                ' A detached copy of the networks is kept so the tariff branch below can read
                ' DefaultServiceProviderID by NetworkID.
                dtNetwork = mdsLookUps.Tables("tblNetwork").Copy()
            End With

            ' Clearing the old category rows before the merge makes a repeat call replace the list
            ' rather than mix old and new rows.
            If mdsLookUps.Tables("tblProductCategory") Is Nothing = False Then mdsLookUps.Tables("tblProductCategory").Clear()

            ' tanegible return
            Dim dsTemp As DataSet

            ' Picks the category source. Tangible return with no product type uses the tangible
            ' list. Network 0 with no type reuses dtProductCategories if it is set, else the full
            ' list. Anything else asks per network and type, e.g. network 5 with type 2 calls
            ' ProductCategoryListForSupplier_Network(0, 1, 5, 2, dealer).
            If (mbReturnAndTangibleItem = True) And miProductTypeID = 0 Then
                dsTemp = Common.oWS.ProductCategoryTangibleList(0, cSession.CountryID, 0, cSession.DealerCode)
            ElseIf cmoNetwork.SelectedValue = 0 And miProductTypeID = 0 Then
                If dtProductCategories Is Nothing = False Then
                    dsTemp = New DataSet
                    ' A copy is added so the "<< All >>" row inserted below never lands in the
                    ' cached dtProductCategories.
                    dsTemp.Tables.Add(dtProductCategories.Copy())
                Else
                    dsTemp = Common.oWS.ProductCategoryList(-1, cSession.DealerCode)
                End If
            Else
                'enhancement to filter products by supplier product category 
                dsTemp = Common.oWS.ProductCategoryListForSupplier_Network(0, 1, cmoNetwork.SelectedValue, miProductTypeID, cSession.DealerCode)
            End If

            ' The ID 0 row at position 0 is what SelectedIndex 0 picks further down, meaning no
            ' category filter.
            Dim oRow = dsTemp.Tables("tblProductCategory").NewRow()
            oRow("ProductCategoryID") = 0
            oRow("Name") = mCommon.TranslateText("<< All >>")
            dsTemp.Tables("tblProductCategory").Rows.InsertAt(oRow, 0)
            mdsLookUps.Merge(dsTemp)

            dsTemp = Nothing
            oRow = Nothing


            With Me.cboProductCategory
                .DisplayMember = "Name"
                .ValueMember = "ProductCategoryID"
                .DataSource = mdsLookUps.Tables("tblProductCategory")
                .SelectedIndex = 0
            End With

            ' Both category combos use the same table under the form's BindingContext, so they
            ' share one current position.
            With Me.cboHTProductCategory
                .DisplayMember = "Name"
                .ValueMember = "ProductCategoryID"
                .DataSource = mdsLookUps.Tables("tblProductCategory")
                .SelectedIndex = 0
            End With

            With Me.cboServiceProvider
                .DisplayMember = "Name"
                .ValueMember = "SupplierID"
                .DataSource = mdsLookUps.Tables("tblSupplier")

                ' In tariff mode the selected network's default provider is preselected, with
                ' DBNull read as 0. A network whose default is 7 selects supplier 7 and locks the
                ' combo. A network with no matching row in dtNetwork throws into the Catch.
                If miProductTypeID = 2 Then
                    'Handle Default Service Providers
                    Dim iDefaultServiceProviderID As Integer
                    iDefaultServiceProviderID = 0
                    iDefaultServiceProviderID = IIf(IsDBNull(dtNetwork.Select("NetworkID =" & Me.cmoNetwork.SelectedValue)(0).Item("DefaultServiceProviderID")), _
                            0, dtNetwork.Select("NetworkID =" & Me.cmoNetwork.SelectedValue)(0).Item("DefaultServiceProviderID"))
                    .SelectedValue = iDefaultServiceProviderID
                    If iDefaultServiceProviderID > 0 Then .Enabled = False
                Else
                    .SelectedIndex = 0
                End If
            End With

            With Me.cboDepartment
                .DisplayMember = "Name"
                .ValueMember = "DepartmentID"
                .DataSource = mdsLookUps.Tables("tblDepartment")
                .SelectedIndex = 0
            End With

            dsTemp = Nothing
            oRow = Nothing

            ' The session list is copied so the "<< All >>" row stays out of the shared session
            ' data. With no list in the session, cboManufacturer stays unbound.
            If cSession.ManufacturerList Is Nothing = False Then
                dsTemp = cSession.ManufacturerList.Copy
                oRow = dsTemp.Tables("tblManufacturer").NewRow()
                oRow.Item("Name") = mCommon.TranslateText("<< All >>")
                oRow.Item("ManufacturerID") = 0
                dsTemp.Tables("tblManufacturer").Rows.InsertAt(oRow, 0)

                With Me.cboManufacturer
                    .DisplayMember = "Name"
                    .ValueMember = "ManufacturerID"
                    .DataSource = dsTemp.Tables("tblManufacturer")
                    .SelectedIndex = 0

                End With

            End If

            ' Business types are bound only when btArrayMain exists, and no row is preselected.
            If btArrayMain IsNot Nothing Then
                cboBusinessType.DataSource = btArrayMain
                cboBusinessType.DisplayMember = "Name"
                cboBusinessType.ValueMember = "ID"
            End If

            ' An empty read-only view clears the result grid until a search fills it.
            Dim dv As DataView = New DataView()
            With dv
                .AllowDelete = False
                .AllowEdit = False
                .AllowNew = False
            End With
            Me.dgvDetails.DataSource = dv

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub LoadLookUpsAdvance()

        Dim bytes As Byte()
        Dim oRow As DataRow
        Dim dsTemp As DataSet
        Dim iUnCompressedLength As Integer

        Try

            ' Handsets are fetched only once per mdsLookUps. Product type 1 comes back as a
            ' compressed dataset that is unpacked before use.
            If IsNothing(mdsLookUps.Tables("tblProductHandset")) = True Then

                bytes = Common.oWS.ProductByTypeByteList(1, cSession.DealerCode)
                dsTemp = mCommon.DecompressDataSet(bytes, iUnCompressedLength)

                ' As with categories, a ProductID 0 row on top gives the handset combo an "All"
                ' choice.
                oRow = dsTemp.Tables("tblProductHandset").NewRow()
                oRow("ProductID") = 0
                oRow("Name") = mCommon.TranslateText("<< All >>")
                dsTemp.Tables("tblProductHandset").Rows.InsertAt(oRow, 0)

                mdsLookUps.Merge(dsTemp)

                oRow = Nothing
                dsTemp = Nothing

            End If

            ' Tariffs use product type 2. If the handset fetch above throws, the Catch skips this
            ' load too.
            If IsNothing(mdsLookUps.Tables("tblProductTariff")) = True Then
                bytes = Common.oWS.ProductByTypeByteList(2, cSession.DealerCode)
                dsTemp = mCommon.DecompressDataSet(bytes, iUnCompressedLength)

                oRow = dsTemp.Tables("tblProductTariff").NewRow()
                oRow("ProductID") = 0
                oRow("Name") = mCommon.TranslateText("<< All >>")
                dsTemp.Tables("tblProductTariff").Rows.InsertAt(oRow, 0)

                mdsLookUps.Merge(dsTemp)

                oRow = Nothing
                dsTemp = Nothing
            End If


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub BindLookUpsAdavance()
        Try
            ' Binding only an empty combo keeps the user's handset and tariff picks when this runs
            ' again. Without an earlier LoadLookUpsAdvance the table is missing, and SelectedIndex
            ' 0 throws into the Catch.
            If Me.cboHandset.Items.Count = 0 Then
                With Me.cboHandset
                    .DisplayMember = "Name"
                    .ValueMember = "ProductID"
                    .DataSource = mdsLookUps.Tables("tblProductHandset")
                    .SelectedIndex = 0
                End With
            End If

            If Me.cboTariff.Items.Count = 0 Then
                With Me.cboTariff
                    .DisplayMember = "Name"
                    .ValueMember = "ProductID"
                    .DataSource = mdsLookUps.Tables("tblProductTariff")
                    .SelectedIndex = 0
                End With
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub


    Private Sub SetPannels()

        ' Trackable details start hidden. Only handset mode shows them again, when bForConnect is
        ' set and the owner is not the manual registration form.
        pnlTrackableDetails.Visible = False

        ' Display-only mode hides both search panels, whatever the product type.
        If mbForDisplayingOnly = True Then
            pnlSearchCriteria.Visible = False
            pnlHandsetTariff.Visible = False

        ElseIf miProductTypeID = 0 Then
            pnlSearchCriteria.Visible = True
            pnlHandsetTariff.Visible = False


            Me.Text = mCommon.TranslateText(mCommon.GetResourceString("frmProductSearch_Text"))
            lnkAdvance.Text = mCommon.TranslateText(SHOWADVANCE)
            lnkAdvance.Tag = SHOWADVANCE

            Me.AcceptButton = btnSearch

            If TypeOf SalestarOwner Is frmSaleDistribution Then
                ' A sale distribution owner gets a fixed advanced panel height of 83.
                pnlAdvance.Height = 83
            End If

        ElseIf miProductTypeID = 1 Then
            pnlSearchCriteria.Visible = False
            pnlHandsetTariff.Visible = True
            ' Handset layout: manufacturer shown, duration hidden, and Enter triggers the phone
            ' browse button.
            pnlHandsetTariff.Height = HANDSETHEIGHT
            lblDuration.Visible = False
            txtDuration.Visible = False

            lblMnufacturer.Visible = True
            cboManufacturer.Visible = True

            Me.Text = mCommon.TranslateText(mCommon.GetResourceString("frmHandset_Text"))
            Me.AcceptButton = btnPhoneBrowse

            If bForConnect = True And TypeOf SalestarOwner Is frmDealerConnectionRegistrationManually = False Then
                pnlTrackableDetails.Visible = True
            End If

        ElseIf miProductTypeID = 2 Then
            pnlSearchCriteria.Visible = False
            pnlHandsetTariff.Visible = True
            ' Tariff layout swaps manufacturer for duration and uses the tariff height.
            pnlHandsetTariff.Height = TARIFFHEIGHT
            lblDuration.Visible = True
            txtDuration.Visible = True
            lblMnufacturer.Visible = False
            cboManufacturer.Visible = False
            Me.Text = mCommon.TranslateText(mCommon.GetResourceString("frmTariff_Text"))

            Me.AcceptButton = btnPhoneBrowse

        ElseIf miProductTypeID = -1 Then
            ' Type -1 uses the tariff layout. Only a product map owner gets the general title and
            ' the second include-inactive box.
            pnlSearchCriteria.Visible = False
            pnlHandsetTariff.Visible = True
            pnlHandsetTariff.Height = TARIFFHEIGHT
            lblDuration.Visible = True
            txtDuration.Visible = True
            lblMnufacturer.Visible = False
            cboManufacturer.Visible = False

            If TypeOf Me.SalestarOwner Is frmProductMap Then
                Me.Text = mCommon.TranslateText(mCommon.GetResourceString("frmProductSearch_Text"))
                chkIncludeinactive1.Visible = True
            Else
                Me.Text = mCommon.TranslateText(mCommon.GetResourceString("frmTariff_Text"))
            End If
            Me.AcceptButton = btnPhoneBrowse

        Else
            ' Any type not matched above gets the same general search layout as type 0.
            pnlSearchCriteria.Visible = True
            pnlHandsetTariff.Visible = False

            Me.Text = mCommon.TranslateText(mCommon.GetResourceString("frmProductSearch_Text"))
            lnkAdvance.Text = mCommon.TranslateText(SHOWADVANCE)
            lnkAdvance.Tag = SHOWADVANCE

            Me.AcceptButton = btnSearch

            If TypeOf SalestarOwner Is frmSaleDistribution Then
                pnlAdvance.Height = 83
            End If
        End If
        ' Include inactive starts checked in every mode, and the advanced panel always starts
        ' hidden; lnkAdvance's Tag tracks its show/hide state.
        Me.chkIncludeinactive.Checked = True

        pnlAdvance.Visible = False

    End Sub

End Class
