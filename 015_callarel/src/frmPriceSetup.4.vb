' Price setup form logic that fills the tariff commission panel and checks price and commission
' input before an update. BindHandSetTariffCommissionData reads the tables of
' mdsHandSetTariffCommission, picks one source table, shows its elements in grpTariff, and sums
' the used commissions into iHandSetTariffCommission. ProductCommisssionValidation calls
' CheckNewEffectiveDateForCommission. That function fetches the category commission elements for
' the chosen date, replaces tblProductCommissionCountry in mdsProductCommission, and reports
' whether the element structure still matches. The caller then rebinds and unlocks the tariff
' textboxes. CheckDefaultSupplier clears the default flag on the product's other suppliers. Option
' Compare Text makes the string comparisons in this class case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Imports Salestar.Reports.Stock
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Calritro.View.Utility
Imports Calritro.View.Customer
Imports System.ServiceProcess
Imports System.Management

Partial Public Class frmPriceSetup
    Inherits callarel.frmBase

#Region "Declarations"

#End Region

#Region "Functions"

    ''' <summary>
    ''' Declared without a return type, so it returns Nothing. Every error is caught and shown in a
    ''' message box.
    ''' </summary>
    Private Function BindHandSetTariffCommissionData()
        Try
            'bind the tariff commission area data
            Dim dtblCategoryCommission As DataTable
            Dim dtblCategoryCommissionElement As DataTable
            Dim dtblHandsetTariffCommissionCountry As DataTable
            Dim dtblProductCommissionCountry As DataTable

            Dim i As Integer
            Dim iCommission As Decimal
            Dim lblCommissionEle As Label
            Dim txtCommissionEle As TextBox
            Dim lblExTax As Label
            Dim strElementName As String

            dtblCategoryCommission = mdsHandSetTariffCommission.Tables("tblProductCategoryCommission")
            dtblCategoryCommissionElement = mdsHandSetTariffCommission.Tables("tblProductCategoryCommissionElement")
            dtblHandsetTariffCommissionCountry = mdsHandSetTariffCommission.Tables("tblHandsetTariffCommissionCountry")
            dtblProductCommissionCountry = mdsHandSetTariffCommission.Tables("tblProductCommissionCountry")

            ' Or is not short-circuit, so both counts are read. The panel stays visible if either
            ' the category table or the handset tariff table has rows. The branches below then
            ' choose a source in a fixed order: existing handset tariff rows first, then product
            ' commission rows, then category elements.
            If dtblCategoryCommission.Rows.Count <> 0 Or dtblHandsetTariffCommissionCountry.Rows.Count <> 0 Then

                Dim drToAdd As DataRow
                ' i has not been assigned yet and is 0, so each branch takes the tariff date from
                ' the first row of its source table.
                If dtblHandsetTariffCommissionCountry.Rows.Count <> 0 Then
                    'bind the existing data to Product tariff commission area this is to handle the old commisison structure records
                    dtpTariffDate.Value = Format(dtblHandsetTariffCommissionCountry.Rows(i).Item("EffectiveDate"), "dd-MMM-yyyy")
                    For i = 0 To dtblHandsetTariffCommissionCountry.Rows.Count - 1

                        ' Row i maps to the controls with suffix i+1, so row 0 fills
                        ' lblTariffCommissionEle1. Find searches nested containers, and (0) takes
                        ' the first match. A row with no matching control throws, and the Catch
                        ' below reports it.
                        lblCommissionEle = grpTariff.Controls.Find("lblTariffCommissionEle" & (i + 1), True)(0)
                        txtCommissionEle = grpTariff.Controls.Find("txtTariffCommissionEle" & (i + 1), True)(0)
                        lblExTax = grpTariff.Controls.Find("lblTariffExTax" & (i + 1), True)(0)
                        If dtblHandsetTariffCommissionCountry.Rows(i).Item("bUsed") Then
                            lblCommissionEle.Visible = True
                            ' A null or empty ElementName falls back to Name. For example,
                            ' ElementName "" and Name "Bonus" give the label "Bonus (Tariff) :".
                            strElementName = IIf(IsDBNull(dtblHandsetTariffCommissionCountry.Rows(i).Item("ElementName")) = True, "", dtblHandsetTariffCommissionCountry.Rows(i).Item("ElementName"))
                            lblCommissionEle.Text = IIf(strElementName = "", IIf(IsDBNull(dtblHandsetTariffCommissionCountry.Rows(i).Item("Name")) = True, "", dtblHandsetTariffCommissionCountry.Rows(i).Item("Name")), strElementName) & " (Tariff) :"
                            txtCommissionEle.Visible = True
                            ' A null commission shows 0. Otherwise the format always shows two
                            ' decimals, so 12.5 becomes "12.50".
                            txtCommissionEle.Text = IIf(dtblHandsetTariffCommissionCountry.Rows(i).Item("Commission") Is DBNull.Value, 0, Format(dtblHandsetTariffCommissionCountry.Rows(i).Item("Commission"), "#####0.#0"))

                            lblExTax.Visible = True
                            If dtblHandsetTariffCommissionCountry.Rows(i).Item("Commission") IsNot DBNull.Value Then
                                ' Only used, non-null, non-zero amounts are added. For example,
                                ' used elements of 10 and 2.5 plus an unused element of 4 give a
                                ' total of 12.5.
                                If dtblHandsetTariffCommissionCountry.Rows(i).Item("Commission") <> 0 Then
                                    iCommission = iCommission + dtblHandsetTariffCommissionCountry.Rows(i).Item("Commission")
                                End If
                            End If
                        Else
                            ' Unused elements are hidden and made read-only.
                            ' ProductCommisssionValidation unlocks only visible textboxes, so
                            ' these stay locked.
                            txtCommissionEle.ReadOnly = True
                            lblCommissionEle.Text = ""
                            txtCommissionEle.Visible = False
                            lblExTax.Visible = False
                        End If
                    Next
                ElseIf dtblProductCommissionCountry.Rows.Count <> 0 Then
                    dtpTariffDate.Value = Format(dtblProductCommissionCountry.Rows(i).Item("EffectiveDate"), "dd-MMM-yyyy")
                    For i = 0 To dtblProductCommissionCountry.Rows.Count - 1
                        lblCommissionEle = grpTariff.Controls.Find("lblTariffCommissionEle" & (i + 1), True)(0)
                        txtCommissionEle = grpTariff.Controls.Find("txtTariffCommissionEle" & (i + 1), True)(0)
                        lblExTax = grpTariff.Controls.Find("lblTariffExTax" & (i + 1), True)(0)
                        If dtblProductCommissionCountry.Rows(i).Item("bUsed") Then
                            lblCommissionEle.Visible = True
                            txtCommissionEle.Visible = True
                            lblCommissionEle.Text = IIf(IsDBNull(dtblProductCommissionCountry.Rows(i).Item("ElementName")) = True, "", dtblProductCommissionCountry.Rows(i).Item("ElementName")) & " (Tariff) :"
                            txtCommissionEle.Text = IIf(dtblProductCommissionCountry.Rows(i).Item("Amount") Is DBNull.Value, 0, Format(dtblProductCommissionCountry.Rows(i).Item("Amount"), "#####0.#0"))
                            lblExTax.Visible = True

                            If dtblProductCommissionCountry.Rows(i).Item("Amount") IsNot DBNull.Value Then
                                If dtblProductCommissionCountry.Rows(i).Item("Amount") <> 0 Then
                                    iCommission = iCommission + dtblProductCommissionCountry.Rows(i).Item("Amount")
                                End If
                            End If
                        Else
                            txtCommissionEle.ReadOnly = True
                            lblCommissionEle.Visible = False
                            txtCommissionEle.Visible = False
                            lblExTax.Visible = False
                        End If
                        ' A handset tariff row is added for each product commission row. Its bUsed
                        ' flag and element ID are taken from the category element at the same
                        ' index. The category element table must therefore have at least as many
                        ' rows as the product table, or Rows(i) throws.
                        drToAdd = dtblHandsetTariffCommissionCountry.NewRow
                        With drToAdd
                            .Item("HandSetID") = iHandsetID
                            .Item("TariffID") = iTariffID
                            .Item("ElementName") = dtblProductCommissionCountry.Rows(i).Item("ElementName")
                            .Item("CountryID") = cSession.LogedInCountryID

                            .Item("bUsed") = dtblCategoryCommissionElement.Rows(i).Item("bUsed")
                            .Item("ProductCategoryCommissionElementID") = dtblCategoryCommissionElement.Rows(i).Item("ProductCategoryCommissionElementID")
                        End With
                        dtblHandsetTariffCommissionCountry.Rows.Add(drToAdd)
                    Next
                Else
                    ' With no handset tariff or product commission rows, the category elements
                    ' fill the panel. Each element also gets a new handset tariff row carrying the
                    ' handset, tariff and country IDs.
                    dtpTariffDate.Value = Format(dtblCategoryCommission.Rows(i).Item("EffectiveDate"), "dd-MMM-yyyy")
                    'bind the category commission element to tariff commission area
                    For i = 0 To dtblCategoryCommissionElement.Rows.Count - 1
                        lblCommissionEle = grpTariff.Controls.Find("lblTariffCommissionEle" & (i + 1), True)(0)
                        txtCommissionEle = grpTariff.Controls.Find("txtTariffCommissionEle" & (i + 1), True)(0)
                        lblExTax = grpTariff.Controls.Find("lblTariffExTax" & (i + 1), True)(0)
                        If dtblCategoryCommissionElement.Rows(i).Item("bUsed") Then
                            txtCommissionEle.Visible = True
                            lblCommissionEle.Visible = True
                            lblCommissionEle.Text = IIf(IsDBNull(dtblCategoryCommissionElement.Rows(i).Item("Name")) = True, "", dtblCategoryCommissionElement.Rows(i).Item("Name")) & " (Tariff) :"
                            txtCommissionEle.Text = IIf(dtblCategoryCommissionElement.Rows(i).Item("Commission") Is DBNull.Value, 0, Format(dtblCategoryCommissionElement.Rows(i).Item("Commission"), "#####0.#0"))
                            lblExTax.Visible = True

                            If dtblCategoryCommissionElement.Rows(i).Item("Commission") IsNot DBNull.Value Then

                                If dtblCategoryCommissionElement.Rows(i).Item("Commission") <> 0 Then
                                    iCommission = iCommission + dtblCategoryCommissionElement.Rows(i).Item("Commission")
                                End If
                            End If
                        Else
                            txtCommissionEle.ReadOnly = True
                            lblCommissionEle.Visible = False
                            txtCommissionEle.Visible = False
                            lblExTax.Visible = False
                        End If

                        drToAdd = dtblHandsetTariffCommissionCountry.NewRow
                        With drToAdd
                            .Item("HandSetID") = iHandsetID
                            .Item("TariffID") = iTariffID
                            .Item("CountryID") = cSession.LogedInCountryID

                            .Item("bUsed") = dtblCategoryCommissionElement.Rows(i).Item("bUsed")
                            .Item("ElementName") = dtblCategoryCommissionElement.Rows(i).Item("Name")
                            .Item("ProductCategoryCommissionElementID") = dtblCategoryCommissionElement.Rows(i).Item("ProductCategoryCommissionElementID")
                        End With
                        dtblHandsetTariffCommissionCountry.Rows.Add(drToAdd)
                    Next
                End If

                ' The total is stored only when the panel is shown. When the panel is hidden,
                ' iHandSetTariffCommission keeps its previous value.
                iHandSetTariffCommission = iCommission
            Else
                pnlTariff.Visible = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Empty text passes, and so does any numeric text. Only non-empty text that is not numeric
    ''' fails: "12a" fails, while "" and "12.5" pass. WithDateError is set to True only on failure
    ''' and is never reset to False.
    ''' </summary>
    Private Function SellingPriceValidation(ByRef WithDateError As Boolean) As Boolean
        If txtSellingPriceExVat.Text.Trim() <> "" And IsNumeric(txtSellingPriceExVat.Text) = False Then
            MessageBox.Show("Please enter numaric value to selling price.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            WithDateError = True
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns True when the effective date is unchanged, or when every stored element still has a
    ''' match for the new date. Returns False when the structure differs or no category commission
    ''' exists, and NoCategoryCommission tells those two cases apart. On an exception the function
    ''' falls through and returns False, with NoCategoryCommission set to True.
    ''' </summary>
    Private Function CheckNewEffectiveDateForCommission(ByVal iSelectedProductID As Integer, ByRef NoCategoryCommission As Boolean) As Boolean
        Try
            Dim dsProductCommission As DataSet
            Dim dtblCategoryCommissionElement As DataTable
            Dim dtCurrent As DateTime
            Dim dtblProductCommissionCountry As DataTable
            Dim AddCommission As Boolean
            Dim ds As DataSet
            Dim dtblCommission As DataTable
            Dim i As Integer
            Dim dtblToMerge As DataTable

            dtblProductCommissionCountry = mdsProductCommission.Tables("tblProductCommissionCountry")

            NoCategoryCommission = False

            ' A missing dataset or an empty element table both count as having no category
            ' commission, and stop the check before anything is changed.
            dsProductCommission = oWS.ProductCategoryCommissionListByProduct(cSession.LogedInCountryID, iSupplierID, 0, dtpHandsetDate.Value, iSelectedProductID, False, cSession.DealerCode)
            If dsProductCommission Is Nothing Then
                NoCategoryCommission = True
                Return False
            ElseIf dsProductCommission.Tables("tblProductCategoryCommissionElement").Rows.Count = 0 Then
                NoCategoryCommission = True
                Return False
            End If
            dtblCategoryCommissionElement = dsProductCommission.Tables("tblProductCategoryCommissionElement")
            ' The date being checked comes from dHandSetEffectiveDate when bFromHandsetTarrif is
            ' set, and from the handset date picker otherwise.
            If bFromHandsetTarrif = True Then
                dtCurrent = dHandSetEffectiveDate
            Else
                dtCurrent = dtpHandsetDate.Value
            End If
            ' Compared against the first stored row only. If tblProductCommissionCountry is empty,
            ' Rows(0) throws and the Catch reports it as no category commission.
            If dtCurrent <> dtblProductCommissionCountry.Rows(0).Item("EffectiveDate") Then
                ds = New DataSet
                ds.Merge(oWS.ProductCommissionCountryList(iSelectedProductID, cSession.LogedInCountryID, 0, iSupplierID, dtCurrent, 1, cSession.DealerCode))
                dtblCommission = ds.Tables("tblProductCommissionCountry")

                ' No product commission exists for the new date, so a row is built for each
                ' category element. Because the table is empty here, the Select never finds a
                ' match and each element is added. A null commission becomes an Amount of 0.
                If dtblCommission.Rows.Count = 0 Then
                    Dim drFileldsToNew As DataRow
                    Dim iID As Integer
                    Dim drCommission As DataRow()
                    For Each drCatCommissionElement As DataRow In dtblCategoryCommissionElement.Rows
                        iID = drCatCommissionElement.Item("ProductCategoryCommissionElementID")
                        drCommission = dtblCommission.Select("ProductCategoryCommissionElementID=" & iID)
                        If drCommission.Length = 0 Then
                            drFileldsToNew = dtblCommission.NewRow
                            drFileldsToNew.Item("Amount") = IIf(IsDBNull(drCatCommissionElement.Item("Commission")) = True, 0, drCatCommissionElement.Item("Commission"))
                            drFileldsToNew.Item("ProductCategoryCommissionElementID") = drCatCommissionElement.Item("ProductCategoryCommissionElementID")
                            drFileldsToNew.Item("bUsed") = drCatCommissionElement.Item("bUsed")
                            drFileldsToNew.Item("CountryID") = cSession.LogedInCountryID
                            drFileldsToNew.Item("ProductID") = iSelectedProductID
                            drFileldsToNew.Item("EffectiveDate") = dtpHandsetDate.Value
                            drFileldsToNew.Item("ElementName") = drCatCommissionElement.Item("Name")
                            drFileldsToNew.Item("Name") = drCatCommissionElement.Item("Name")
                            dtblCommission.Rows.Add(drFileldsToNew)
                        End If
                    Next
                Else

                End If


                ' Each stored row must have a fetched row with the same element ID and the same
                ' bUsed flag. For example, stored elements {5, 6} against fetched {5, 7} match on
                ' 5 and fail on 6, so the result is False. Fetched elements absent from the stored
                ' table do not change the result. An empty stored table leaves the result True.
                AddCommission = True
                For Each drCountry As DataRow In mdsProductCommission.Tables("tblProductCommissionCountry").Rows
                    If AddCommission = False Then
                        Exit For
                    End If

                    For Each dr As DataRow In dtblCommission.Rows
                        If dr.Item("ProductCategoryCommissionElementID") = drCountry.Item("ProductCategoryCommissionElementID") And _
                            dr.Item("bUsed") = drCountry.Item("bUsed") Then
                            AddCommission = True
                            Exit For
                        Else
                            AddCommission = False
                        End If
                    Next
                Next
                ' The stored table is replaced by the rows for the new date whether or not the
                ' structures matched. The BindProductCommissionData call that follows then
                ' displays the new rows.
                mdsProductCommission.Tables.Remove("tblProductCommissionCountry")
                dtblToMerge = dtblCommission.Copy
                mdsProductCommission.Merge(dtblToMerge)

                i = 0
                Return AddCommission
            Else
                ' Same date: mdsProductCommission is left as it is.
                Return True
            End If


        Catch ex As Exception
            NoCategoryCommission = True
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' The return value is isNotValid itself. When the date check passes, the caller's incoming
    ''' value is returned unchanged.
    ''' </summary>
    Private Function ProductCommisssionValidation(ByRef isNotValid As Boolean) As Boolean
        Dim NoCategoryCommission As Boolean
        Dim iCount As Integer
        Dim txtCommissionEle As TextBox
        If CheckNewEffectiveDateForCommission(iProductID, NoCategoryCommission) = False Then
            ' Rebinds before either message, so the panel already reflects the replaced commission
            ' table.
            BindProductCommissionData()
            If NoCategoryCommission = True Then
                MessageBox.Show("Product category commission structure is not available for the selected effective date. Updation failed.", _
            "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                isNotValid = True
            Else
                ' Covers the tariff textboxes with suffixes 1 to 5. There is no Try here, so a
                ' missing control throws to the caller.
                For iCount = 0 To 4
                    txtCommissionEle = grpTariff.Controls.Find("txtTariffCommissionEle" & (iCount + 1), True)(0)
                    If txtCommissionEle.Visible = True Then
                        txtCommissionEle.ReadOnly = False
                    End If

                Next
                MessageBox.Show("Commission structure is changed for the selected effective date. Please enter the commission values for the new structure.", _
            "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' A structure change is not treated as invalid. The user is asked to enter values
                ' in the unlocked boxes instead.
                isNotValid = False
            End If
        End If


        Return isNotValid
    End Function

    ''' <summary>
    ''' Declared without a return type. The table is changed in place, and nothing happens unless
    ''' chkDefault is checked.
    ''' </summary>
    Private Function CheckDefaultSupplier(ByRef dtProductSupplier As DataTable, ByVal iSelectedProductID As Integer, ByVal iSelectedSupplierID As Integer)
        Try
            Dim drProduct As DataRow()
            Dim i As Integer
            If Not chkDefault.Checked Then Exit Function
            ' Finds rows for this product that mark a different supplier as default. For example,
            ' with product 12 and supplier 3 selected, a row (12, 5, default 1) is cleared to 0.
            ' This leaves the selected supplier as the only default candidate for the product.
            drProduct = dtProductSupplier.Select("ProductID =" & iSelectedProductID & " AND SupplierID <> " & iSelectedSupplierID & " AND bDefaultSupplier = 1")
            If drProduct.Length <> 0 Then
                For i = 0 To drProduct.Length - 1
                    drProduct(i).Item("bDefaultSupplier") = 0
                Next
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


#End Region

End Class
