' Helpers for the MVNO connection wizard form that adjust panel docking, enable or disable the
' bolt-on and service lists, add the phone tab, read defaults from the session cache, price the
' current deal and keep the proof grid's ticked rows in step with the iSelectedProofIDs array.
' GetSelectedProofIDs copies ticked proofs from dgvProof into iSelectedProofIDs, and
' SetSelectedProofIDs writes that array back onto the grid, so calling Get before the grid is
' rebound and Set afterwards keeps the user's choices. Several helpers read the Product objects
' held in the Tag of cmbTariffSearch, cmbPhoneSearch and txtSelectedSIM. Option Compare Text makes
' string comparisons here case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase

#Region "Declarations"
#End Region

#Region "Functions"

#Region "Set width for services and bolt-ons"

    ''' <summary>
    ''' Set width for services and bolt-ons
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetBoltOnsWidth()

        ' Panels that are hidden keep their current Dock value.
        Try
            If (pnlTariffOptions.Visible) Then

                ' A lone visible panel fills the area; when both are visible neither docks, so
                ' they share the space.
                If Not pnlServices.Visible Then
                    pnlTariffOptions.Dock = DockStyle.Fill
                Else
                    pnlTariffOptions.Dock = DockStyle.None
                End If

            End If

            If (pnlServices.Visible) Then

                If Not pnlTariffOptions.Visible Then
                    pnlServices.Dock = DockStyle.Fill
                Else
                    pnlServices.Dock = DockStyle.None
                End If

            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

#Region "Disable/Enable TariffOptiona tab"

    ''' <summary>
    ''' Disable/Enable TariffOptiona tab
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DisableEnableTariffOptionsTab(ByVal bStatus As Boolean)

        ' In a manual sale the list's Enabled state is left unchanged, whatever bStatus is.
        If Not bIsManualSale Then
            Me.chkTariffOptions.Enabled = bStatus
        End If

    End Sub

#End Region

#Region "Disable/Enable Services Tab"
    ''' <summary>
    ''' Disable/Enable Services Tab
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DisableEnableServicesTab(ByVal bStatus As Boolean)

        ' As with the tariff options, a manual sale ignores bStatus here.
        If Not bIsManualSale Then
            Me.chkServices.Enabled = bStatus
        End If

    End Sub
#End Region

#Region "Add Phone tabpage"
    ''' <summary>
    ''' Add Phone tabpage
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AddPhoneTabpage()

        ' The tab is inserted only once, so repeated calls do not duplicate it or reset the
        ' controls.
        If Not tcFotter.TabPages.Contains(tpgConDetails) Then

            tcFotter.TabPages.Insert(0, tpgConDetails)

            ' Every control in flpConDtls is hidden so the tab starts from a bare layout.
            For Each ctl As Control In flpConDtls.Controls
                ctl.Visible = False
            Next

            ' Runs after the loop, so pnlPhoneNumber ends visible even if it is one of the
            ' controls just hidden.
            pnlPhoneNumber.Visible = True

            ' Index 0 is the tab inserted above, so it becomes the selected page.
            tcFotter.SelectedIndex = 0

        End If

    End Sub

#End Region

#Region "Get Default SupplierID"
    ''' <summary>
    ''' Get Default SupplierID
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetDefaultSupplierID() As Integer
        Try
            ' Returns 0 when no cached row matches or the matching row's SupplierID is DBNull.
            GetDefaultSupplierID = 0

            Dim drConDef As DataRow()
            ' Filters the cached connection definition components by the current
            ' iConnectionDefinitionID and ProductTypeID 1; only the first match is used.
            drConDef = cSession.dsCache.Tables("tblConnectionDefinitionComponent").Select("ConnectionDefinitionID =" & iConnectionDefinitionID & " AND ProductTypeID = 1")

            If (drConDef.Length > 0) Then
                GetDefaultSupplierID = IIf(IsDBNull(drConDef(0)("SupplierID")), 0, drConDef(0)("SupplierID"))
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "Is handset Tariff Overriden Connection"
    ''' <summary>
    ''' Is Handset Tariff Overriden Connection
    ''' </summary>
    ''' <remarks></remarks>
    Private Function IsHandSetTariffOverridenConnection() As Boolean

        IsHandSetTariffOverridenConnection = False

        Try

            ' With no connection rows the result stays False and the checkbox is not touched.
            If Not (dtConnection Is Nothing OrElse dtConnection.Rows.Count <= 0) Then

                ' Any single row whose product type is not Handset makes the result True.
                Dim oNonHandsetTariff = From drCurProd In dtConnection Where CInt(drCurProd!iProductTypeID) <> mCommon.ProductType.Handset Select drCurProd
                IsHandSetTariffOverridenConnection = oNonHandsetTariff.Count > 0
                ' Side effect: the override checkbox is ticked or cleared to match the result.
                chkOverrideHTRestrictions.Checked = IsHandSetTariffOverridenConnection

            End If

        Catch ex As Exception
            ' Any error is reported as False instead of being rethrown.
            IsHandSetTariffOverridenConnection = False
        End Try

    End Function
#End Region

#Region "Calculate Deal Value"
    ''' <summary>
    ''' Calculate Deal Value 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CalculateDealValue()

        Try

            Dim decDealValue As Decimal = Decimal.Zero

            ' A new frmRetailNew owned by this form supplies the NewSale and MarkAsVatExempt
            ' values used below.
            Dim objRetailNew As New frmRetailNew
            objRetailNew.CalritroOwner = Me

            Dim bNewSale As Boolean = objRetailNew.NewSale
            Dim bIsVatExempt As Boolean = False

            ' For a saved order that is not a new sale the exemption comes from frmRetailNew;
            ' otherwise it is read from drSaleCustomer, with DBNull taken as not exempt.
            If (iSaleOrderID > 0 AndAlso bNewSale = False) Then
                bIsVatExempt = objRetailNew.MarkAsVatExempt
            Else
                bIsVatExempt = IIf(IsDBNull(drSaleCustomer("bMarkAsVatExempt")), 0, drSaleCustomer("bMarkAsVatExempt"))
            End If

            Dim objTariff As Product
            Dim objPhone As Product

            Dim objSim As Product
            Dim objInsur As Product

            ' Exempt deals add the bare pPrice of each selected item; otherwise tax is added per
            ' item.
            If (bIsVatExempt) Then

                If (cmbTariffSearch.Tag IsNot Nothing) Then
                    objTariff = CType(cmbTariffSearch.Tag, Product)
                    decDealValue += objTariff.pPrice
                End If

                If (cmbPhoneSearch.Tag IsNot Nothing) Then
                    objPhone = CType(cmbPhoneSearch.Tag, Product)
                    decDealValue += objPhone.pPrice
                End If

                If (txtSelectedSIM.Tag IsNot Nothing) Then
                    objSim = CType(txtSelectedSIM.Tag, Product)
                    decDealValue += objSim.pPrice
                End If

                If (cmbInsurance.SelectedItem IsNot Nothing) Then
                    objInsur = CType(CType(cmbInsurance.SelectedItem, cListItems).ItemData, Product)
                    decDealValue += objInsur.pPrice
                End If

                ' Every ticked tariff option adds its price, so the total grows with each bolt-on.
                For Each oTariffBoltOn As Object In chkTariffOptions.SelectedItems
                    objTariff = CType(CType(oTariffBoltOn, cListItems).ItemData, Product)
                    decDealValue += objTariff.pPrice
                Next

                For Each oServices As Object In chkServices.SelectedItems
                    objTariff = CType(CType(oServices, cListItems).ItemData, Product)
                    decDealValue += objTariff.pPrice
                Next

            Else

                If (cmbTariffSearch.Tag IsNot Nothing) Then
                    objTariff = CType(cmbTariffSearch.Tag, Product)
                    ' Price plus tax at pTaxRate percent: a price of 10 with pTaxRate 20 adds 10 +
                    ' 10 * 20 / 100 = 12.
                    decDealValue += (objTariff.pPrice + ((objTariff.pPrice * objTariff.pTaxRate) / 100))
                End If

                If (cmbPhoneSearch.Tag IsNot Nothing) Then
                    objPhone = CType(cmbPhoneSearch.Tag, Product)
                    decDealValue += (objPhone.pPrice + ((objPhone.pPrice * objPhone.pTaxRate) / 100))
                End If

                If (txtSelectedSIM.Tag IsNot Nothing) Then
                    objSim = CType(txtSelectedSIM.Tag, Product)
                    decDealValue += (objSim.pPrice + ((objSim.pPrice * objSim.pTaxRate) / 100))
                End If

                If (cmbInsurance.SelectedItem IsNot Nothing) Then
                    objInsur = CType(CType(cmbInsurance.SelectedItem, cListItems).ItemData, Product)
                    decDealValue += (objInsur.pPrice + ((objInsur.pPrice * objInsur.pTaxRate) / 100))
                End If

                For Each oTariffBoltOn As Object In chkTariffOptions.SelectedItems
                    objTariff = CType(CType(oTariffBoltOn, cListItems).ItemData, Product)
                    decDealValue += (objTariff.pPrice + ((objTariff.pPrice * objTariff.pTaxRate) / 100))
                Next

                For Each oServices As Object In chkServices.SelectedItems
                    objTariff = CType(CType(oServices, cListItems).ItemData, Product)
                    decDealValue += (objTariff.pPrice + ((objTariff.pPrice * objTariff.pTaxRate) / 100))
                Next

            End If

            ' The total is shown with two decimals after the session currency symbol, e.g. 12
            ' becomes 12.00.
            lblDealValue.Text = mCommon.sDealValue & cSession.CurrencySymbol & (decDealValue).ToString("#0.00")

        Catch ex As Exception
            Throw ex
        End Try

    End Sub
#End Region

#Region "Get Selected ProofIDs"
    ''' <summary>
    ''' Get Selected ProofIDs
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetSelectedProofIDs()
        Try

            ' Without a bound grid the existing iSelectedProofIDs is left as it was.
            If Not (dgvProof.DataSource Is Nothing) Then

                Dim iSelectedCount As Integer
                ' The current filter is saved and cleared so hidden proof rows are also read, then
                ' restored after the loop.
                Dim sRowFilter As String = DirectCast(dgvProof.DataSource, DataView).RowFilter
                DirectCast(dgvProof.DataSource, DataView).RowFilter = ""
                ' Counts ticked rows in the underlying table, treating a null Select as 0, to
                ' presize the array; zero gives an empty array.
                iSelectedCount = DirectCast(dgvProof.DataSource, DataView).Table.Select("ISNULL(Select,0)=1").Length

                ReDim iSelectedProofIDs(iSelectedCount - 1)

                Dim iInternalCounter As Integer = 0

                ' The filter is cleared above, so this loop walks every proof row.
                For Each drProof As DataGridViewRow In dgvProof.Rows

                    If (If(Common.IsNullOrEmpty(drProof.Cells("Select").Value), False, Boolean.Parse(drProof.Cells("Select").Value.ToString))) = True Then
                        ' Grows the array by one when the grid shows more ticked rows than the
                        ' table count predicted.
                        If iInternalCounter > iSelectedProofIDs.Length - 1 Then
                            ReDim Preserve iSelectedProofIDs(iInternalCounter)
                        End If
                        ' ProofID values are stored in grid row order.
                        iSelectedProofIDs.SetValue(drProof.Cells("ProofID").Value, iInternalCounter)
                        iInternalCounter += 1
                    End If

                Next
                DirectCast(dgvProof.DataSource, DataView).RowFilter = sRowFilter
                ' Trims unused slots when fewer rows were ticked than the presized length.
                If iInternalCounter < iSelectedProofIDs.Length Then
                    ReDim Preserve iSelectedProofIDs(iInternalCounter - 1)
                End If

                ' A positive iProofID not already ticked is appended at the end, so the array is
                ' never missing the current proof.
                If (iProofID > 0 AndAlso iSelectedProofIDs.Contains(iProofID) = False) Then
                    ReDim Preserve iSelectedProofIDs(iInternalCounter)
                    iSelectedProofIDs.SetValue(iProofID, iInternalCounter)
                End If

            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Set Selected ProofIDs"
    ''' <summary>
    ''' Set Selected ProofIDs
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetSelectedProofIDs()
        Try

            ' Does nothing when no IDs are stored, leaving the grid's ticks unchanged.
            If ((Not iSelectedProofIDs Is Nothing) AndAlso iSelectedProofIDs.Length > 0) Then

                Dim sRowFilter As String

                ' The filter is saved and cleared so rows hidden by it are reset and ticked too.
                sRowFilter = DirectCast(dgvProof.DataSource, DataView).RowFilter
                DirectCast(dgvProof.DataSource, DataView).RowFilter = ""

                ' All ticks are cleared first, so only rows listed in iSelectedProofIDs end up
                ' selected.
                For Each drProof As DataGridViewRow In dgvProof.Rows
                    drProof.Cells("Select").Value = False
                Next

                For Each iCurProofID As Integer In iSelectedProofIDs

                    ' Only the first row whose ProofID matches is ticked, then the search moves to
                    ' the next stored ID.
                    For Each drProof As DataGridViewRow In dgvProof.Rows

                        If (iCurProofID = IIf(Common.IsNullOrEmpty(drProof.Cells("ProofID")), 0, drProof.Cells("ProofID").Value)) Then
                            drProof.Cells("Select").Value = True
                            Exit For
                        End If

                    Next

                Next

                ' Restores the filter the user had before the ticks were rewritten.
                DirectCast(dgvProof.DataSource, DataView).RowFilter = sRowFilter

            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Enable Disable Handset Tariff Override"
    ''' <summary>
    ''' Enable Disable Handset Tariff Override
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub EnableDisableHandsetTariffRestriction()

        Dim bEnableOverrideHTRestiction As Boolean = True

        Try

            ' Both a tariff and a phone must be chosen, each a Product with pProductID above 0,
            ' for the override checkbox to be disabled; otherwise it stays enabled.
            If (cmbTariffSearch.Tag IsNot Nothing AndAlso CType(cmbTariffSearch.Tag, Product).pProductID > 0) AndAlso (cmbPhoneSearch.Tag IsNot Nothing AndAlso CType(cmbPhoneSearch.Tag, Product).pProductID > 0) Then
                bEnableOverrideHTRestiction = False
            End If

            chkOverrideHTRestrictions.Enabled = bEnableOverrideHTRestiction

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

#End Region

End Class
