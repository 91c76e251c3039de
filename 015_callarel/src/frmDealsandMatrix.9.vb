' Validates deals against the current sale channel, resolves connection definitions and tooltip
' text for handset/tariff pairs, and builds and regenerates the handset-by-tariff price matrix.
' CreateMatrix turns the flat price rows from the service into a grid: one row per handset, one
' column per tariff, with per-cell figures kept in each tariff column's ExtendedProperties.
' GetCellToolTip and GetConnectionDefinitionID then read back the form-level tables dtMatrix,
' dtProduct and dtConnectionDefinitionComponentProductClass. Option Compare Text makes the "=" and
' "<>" string tests below case-insensitive, so tariff names that differ only in case are treated
' as the same column.
Option Compare Text

Imports callarel.mCommon
Imports callarel.MasterPricingForm
Imports Calritro.View.Common

Partial Public Class frmDealsandMatrix
    Inherits frmBase

    'Network and Deals

    Private Function IsValidDeal(ByVal DealID As Integer, ByRef DSDeals As DataSet) As Boolean
        Try
            ' DSDeals is ByRef, so the caller gets whatever the service returned even when
            ' validation fails and False is returned.
            DSDeals = Calritro.View.Common.Common.oWS.DealList(cSession.DealerCode, DealID)
            If Not DSDeals Is Nothing AndAlso DSDeals.Tables("tblDeal").Rows.Count > 0 Then

                ' A deal is valid only if it has a tblDealChannel row for the form's current sale
                ' channel (miSaleChannel).
                Dim DealChannelRows() As DataRow = DSDeals.Tables("tblDealChannel").Select("DealID =" & DealID & " and ChannelID=" & miSaleChannel)


                If Not DealChannelRows Is Nothing AndAlso DealChannelRows.Length > 0 Then
                    ' On the Distribution channel, a deal that contains any connection item
                    ' (bConnectionItem = 1) is refused with the same channel error as a missing
                    ' channel row.
                    If miSaleChannel = SaleOrderChannel.Distribution Then
                        Dim DealConnectionItemRows() As DataRow = DSDeals.Tables("tblDealItem").Select("DealID =" & DealID & " and bConnectionItem=" & "1")
                        If Not DealConnectionItemRows Is Nothing And DealConnectionItemRows.Length > 0 Then
                            mCommon.MsgBox(String.Format(GetResourceString("Deal_Channel_Error_Msg"), msChannel.ToLower), MsgBoxStyle.Information, "salestar connect")
                            Return False
                        End If
                        Return True
                    End If
                    Return True
                Else
                    mCommon.MsgBox(String.Format(GetResourceString("Deal_Channel_Error_Msg"), msChannel.ToLower), MsgBoxStyle.Information, "salestar connect")
                    Return False
                End If
            Else
                ' A null dataset or an empty tblDeal is reported as a non-existent deal.
                mCommon.MsgBox(GetResourceString("Not_Exist_Msg") & " " & GetResourceString("Deal_Msg"), MsgBoxStyle.Information, "salestar connect")
                Return False
            End If
        Catch ex As Exception
            ' Any failure, such as a missing table in the returned dataset, is shown to the user
            ' and treated as an invalid deal.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return False
        End Try
    End Function

    Private Function GetConnectionDefinitionID(ByVal NetworkID As Integer, ByVal ServiceProviderID As Integer) As Integer
        Try
            ' The product classes come from the form-level iTariffID and iHandsetID, not from
            ' parameters, so those fields must be set before this is called.
            Dim iTariffProductClassID As Integer = dtProduct.Select("ProductID=" & iTariffID)(0)("ProductClassID")
            Dim iHandsetProductClassID As Integer = dtProduct.Select("ProductID=" & iHandsetID)(0)("ProductClassID")

            Dim dr() As DataRow = dtConnectionDefinitionComponentProductClass.Select("NetworkID=" & NetworkID & " and ServiceProviderID=" & ServiceProviderID & " and ProductClassID=" & iHandsetProductClassID)
            Dim dr_Tariff() As DataRow = dtConnectionDefinitionComponentProductClass.Select("NetworkID=" & NetworkID & " and ServiceProviderID=" & ServiceProviderID & " and ProductClassID=" & iTariffProductClassID)
            ' Returns the first ConnectionDefinitionID that appears for both the tariff's and the
            ' handset's product class under this network and provider. Example: handset-class rows
            ' carry definitions {1, 4} and tariff-class rows {4, 2}, so the first tariff row (4)
            ' matches and 4 is returned. With no shared definition the loops end and the function
            ' yields the Integer default, 0.
            For Each drT As DataRow In dr_Tariff
                For Each drH As DataRow In dr
                    If drT("ConnectionDefinitionID") = drH("ConnectionDefinitionID") Then
                        Return drT("ConnectionDefinitionID")
                    End If
                Next drH
            Next drT

        Catch ex As Exception
            ' Also returns 0 when either product is missing from dtProduct, because indexing an
            ' empty Select result throws.
            Return 0
        End Try
    End Function

    Private Function GetCellToolTip(ByVal iColumn As Integer, ByVal iRow As Integer, ByRef sToolTipTitle As String) As String
        Try
            Dim bm As CurrencyManager = CType(Me.BindingContext.Item(dtMatrix.DefaultView), CurrencyManager)

            ' Each tariff column stores its product in the ProductID extended property set by
            ' CreateMatrix, while the handset comes from the row's ProductID in the DefaultView,
            ' so iRow must be a view index (after sorting or filtering), not a dtMatrix.Rows
            ' index.
            Dim iTariffID As Integer = dtMatrix.Columns(iColumn).ExtendedProperties("ProductID")
            Dim iHandsetID As Integer = CType(dtMatrix.DefaultView.Item(iRow).Item("ProductID"), Integer)

            Dim drProduct As DataRow = dtProduct.Select("ProductID=" & iTariffID)(0)
            ' The title is appended to rather than replaced, giving "caller text + TariffName /
            ' HandsetName". If a later lookup throws, the title may already hold the tariff part.
            sToolTipTitle = sToolTipTitle & drProduct("Name") & " / "
            Dim sTariffToolTip As String = "Tariff: " & drProduct("Name")
            sTariffToolTip = sTariffToolTip & IIf(IsDBNull(drProduct("Description")) = True, "", vbCrLf & drProduct("Description"))
            drProduct = dtProduct.Select("ProductID=" & iHandsetID)(0)
            sToolTipTitle = sToolTipTitle & drProduct("Name")
            Dim sHandsetToolTip As String = "Handset: " & drProduct("Name")
            sHandsetToolTip = sHandsetToolTip & IIf(IsDBNull(drProduct("Description")) = True, "", vbCrLf & drProduct("Description"))

            ' Result layout: "Tariff: name", an optional description line, a blank line, then
            ' "Handset: name" with its optional description; a DBNull description adds nothing.
            GetCellToolTip = sTariffToolTip & vbCrLf & vbCrLf & sHandsetToolTip

        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Function IsNetworkServiceProviderExist(ByVal NetworkID As Integer, ByVal ServiceProviderID As Integer) As Boolean
        Try
            ' A network entry matches only when both its ID (network) and ExtraID (service
            ' provider) match; the first hit returns True.
            For Each lstItem As cListItems In lstNetwork.Items
                If (lstItem.ID = NetworkID And lstItem.ExtraID = ServiceProviderID) Then
                    Return True
                End If
            Next
            Return False
        Catch oErr As Exception
            Return False
        End Try
    End Function

    Private Function CreateMatrix(ByVal ds As DataSet, ByVal bDisplayGP As Boolean, ByVal sCurrencySymbol As String)
        Dim dtExecution As New DataTable
        ' A null dataset or an empty first table yields an empty DataTable with no columns.
        If Not ds Is Nothing Then
            If Not ds.Tables(0) Is Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then

                ' The first pass adds the eleven fixed handset columns once, then one string
                ' column per distinct TName, carrying that tariff's product and commission figures
                ' in ExtendedProperties.
                Dim dtPrice As DataTable = ds.Tables(0).Copy
                For Each drPrice As DataRow In dtPrice.Rows
                    If dtExecution.Columns.Count = 0 Then
                        dtExecution.Columns.Add(New DataColumn("ProductID", Type.GetType("System.Int32")))
                        dtExecution.Columns.Add(New DataColumn("ProductClassID", Type.GetType("System.Int32")))
                        dtExecution.Columns.Add(New DataColumn("QtyInStock", Type.GetType("System.Int32")))
                        dtExecution.Columns.Add(New DataColumn("CategoryCommission", Type.GetType("System.Decimal")))
                        dtExecution.Columns.Add(New DataColumn("CountryCommission", Type.GetType("System.Decimal")))
                        dtExecution.Columns.Add(New DataColumn("HandsetVAT", Type.GetType("System.Decimal")))

                        dtExecution.Columns.Add(New DataColumn("Handset/Tariff", Type.GetType("System.String")))

                        dtExecution.Columns.Add(New DataColumn("CategorynonStaffCommission", Type.GetType("System.Decimal")))
                        dtExecution.Columns.Add(New DataColumn("CountryNonStaffCommission", Type.GetType("System.Decimal")))
                        dtExecution.Columns.Add(New DataColumn("CommissionForGP", Type.GetType("System.Int32")))
                        dtExecution.Columns.Add(New DataColumn("NonSaleStaffCommissionForGP", Type.GetType("System.Decimal")))
                    End If
                    Dim dc As New DataColumn(drPrice("TName").ToString, Type.GetType("System.String"))
                    dc.ExtendedProperties.Add("ProductID", drPrice("TProductID"))
                    dc.ExtendedProperties.Add("ProductClassID", drPrice("ProductClassID"))
                    dc.ExtendedProperties.Add("PriceSite", drPrice("PriceSite"))
                    dc.ExtendedProperties.Add("CashBack", drPrice("CashBack"))
                    dc.ExtendedProperties.Add("CategoryCommission", drPrice("CategoryCommission"))
                    dc.ExtendedProperties.Add("CountryCommission", drPrice("CountryCommission"))

                    dc.ExtendedProperties.Add("CategorynonStaffCommission", drPrice("CategorynonStaffCommission"))
                    dc.ExtendedProperties.Add("CountryNonStaffCommission", drPrice("CountryNonStaffCommission"))
                    dc.ExtendedProperties.Add("AverageCost", drPrice("AverageCost"))

                    dc.ExtendedProperties.Add("CommissionForGP", drPrice("CommissionForGP"))
                    dc.ExtendedProperties.Add("NonSaleStaffCommissionForGP", drPrice("NonSaleStaffCommissionForGP"))

                    ' DataColumnCollection.Contains ignores case, so for a repeated tariff name
                    ' only the first row's column and properties are kept; the later DataColumn is
                    ' discarded.
                    If Not dtExecution.Columns.Contains(drPrice("TName").ToString) Then
                        dtExecution.Columns.Add(dc)
                    End If
                Next

                Dim index As Integer = 0
                For Each drHandset As DataRow In dtPrice.Rows
                    ' The second pass fills cells: the first price row for a handset creates its
                    ' matrix row, and later rows for the same handset write further tariff cells.
                    Dim selectRow As DataRow() = dtExecution.Select("ProductID=" & drHandset("ProductID"))
                    If selectRow.Length = 0 Then
                        Dim drMatrix As DataRow
                        drMatrix = dtExecution.NewRow()

                        drMatrix("ProductID") = Integer.Parse(drHandset("ProductID"))
                        drMatrix("ProductClassID") = Integer.Parse(drHandset("ProductClassID"))
                        drMatrix("CategoryCommission") = Decimal.Parse(drHandset("CategoryCommission"))
                        drMatrix("CountryCommission") = Decimal.Parse(drHandset("CountryCommission"))
                        drMatrix("CategorynonStaffCommission") = Decimal.Parse(drHandset("CategorynonStaffCommission"))
                        drMatrix("CountryNonStaffCommission") = Decimal.Parse(drHandset("CountryNonStaffCommission"))
                        drMatrix("CommissionForGP") = Decimal.Parse(drHandset("CommissionForGP"))
                        drMatrix("NonSaleStaffCommissionForGP") = Decimal.Parse(drHandset("NonSaleStaffCommissionForGP"))
                        drMatrix("QtyInStock") = Integer.Parse(drHandset("QtyInStock"))
                        drMatrix("HandsetVAT") = Decimal.Parse(drHandset("HandsetVAT"))
                        drMatrix("Handset/Tariff") = drHandset("Name").ToString & vbCr & vbLf & " (" & drHandset("QtyInStock") & " Available)"
                        ' Only the column whose name equals this row's TName is filled. That
                        ' column always exists after the first pass, so the new row is added to
                        ' the table inside this loop.
                        For Each col As DataColumn In dtExecution.Columns
                            If col.ColumnName <> "Handset/Tariff" And col.ColumnName <> "ProductID" And col.ColumnName <> "QtyInStock" And col.ColumnName <> "CategoryCommission" And col.ColumnName <> "CountryCommission" And col.ColumnName <> "ProductClassID" And col.ColumnName <> "CategorynonStaffCommission" And col.ColumnName <> "CountryNonStaffCommission" And col.ColumnName <> "CommissionForGP" And col.ColumnName <> "NonSaleStaffCommissionForGP" And col.ColumnName <> "HandsetVAT" And col.ColumnName = drHandset("TName").ToString Then
                                ' Per-handset figures are stored on the tariff column under keys
                                ' such as "Price:" plus the handset ProductID. Add is used here
                                ' because each handset reaches this branch only once.
                                col.ExtendedProperties.Add("Commission:" & drHandset("ProductID").ToString, drHandset("HandsetTariffCommission").ToString)
                                col.ExtendedProperties.Add("NonStaffCommission:" & drHandset("ProductID").ToString, drHandset("dMatrixCommission").ToString)
                                col.ExtendedProperties.Add("CashBack:" & drHandset("ProductID").ToString, drHandset("dMatrixCashBack").ToString)
                                col.ExtendedProperties.Add("Price:" & drHandset("ProductID").ToString, drHandset("dMatrixPrice").ToString)

                                ' A zero price is written as the currency symbol followed by a
                                ' literal "0". Other prices are rounded to 2 places and GP to 0
                                ' places, with a line break before the GP part.
                                If Decimal.Parse(drHandset("dMatrixPrice")) = 0 Then

                                    If bDisplayGP = True Then
                                        drMatrix(col) = sCurrencySymbol & "0" & vbLf & vbCr & "GP: " & Math.Round(Decimal.Parse(drHandset("dGP")), 0).ToString
                                    Else
                                        drMatrix(col) = sCurrencySymbol & "0"
                                    End If

                                    dtExecution.Rows.Add(drMatrix)
                                    ' index remembers the row just added; the update branch below
                                    ' writes into that row.
                                    index = dtExecution.Rows.Count - 1
                                    Exit For
                                Else

                                    If bDisplayGP = True Then
                                        ' Example: with "$", dMatrixPrice 12.346 and dGP 45.6, the
                                        ' cell reads "$12.35" then "GP: 46"; with bDisplayGP False
                                        ' it reads "$12.35".
                                        drMatrix(col) = sCurrencySymbol & Math.Round(Decimal.Parse(drHandset("dMatrixPrice")), 2).ToString & vbLf & vbCr & "GP: " & Math.Round(Decimal.Parse(drHandset("dGP")), 0).ToString
                                    Else
                                        drMatrix(col) = sCurrencySymbol & Math.Round(Decimal.Parse(drHandset("dMatrixPrice")), 2).ToString
                                    End If

                                    dtExecution.Rows.Add(drMatrix)
                                    index = dtExecution.Rows.Count - 1
                                    Exit For
                                End If
                            End If
                        Next
                    Else
                        ' Cells are written to the most recently added row (index), not to
                        ' selectRow, so the price data is expected to list each handset's tariffs
                        ' consecutively. i counts columns but is not used to choose the cell.
                        Dim i As Integer = -1
                        For Each col As DataColumn In dtExecution.Columns
                            i += 1
                            If col.ColumnName <> "Handset/Tariff" And col.ColumnName <> "ProductID" And col.ColumnName <> "QtyInStock" And col.ColumnName <> "CategoryCommission" And col.ColumnName <> "CountryCommission" And col.ColumnName <> "ProductClassID" And col.ColumnName <> "CategorynonStaffCommission" And col.ColumnName <> "CountryNonStaffCommission" And col.ColumnName <> "CommissionForGP" And col.ColumnName <> "NonSaleStaffCommissionForGP" And col.ColumnName <> "HandsetVAT" Then
                                If col.ColumnName = drHandset("TName") Then
                                    ' The indexer sets or creates the keyed property, so a
                                    ' repeated handset/tariff pair overwrites its earlier values
                                    ' instead of throwing.
                                    col.ExtendedProperties("Commission:" & drHandset("ProductID").ToString) = drHandset("HandsetTariffCommission").ToString
                                    col.ExtendedProperties("NonStaffCommission:" & drHandset("ProductID").ToString) = drHandset("dMatrixCommission").ToString
                                    col.ExtendedProperties("CashBack:" & drHandset("ProductID").ToString) = drHandset("dMatrixCashBack").ToString
                                    col.ExtendedProperties("Price:" & drHandset("ProductID").ToString) = drHandset("dMatrixPrice").ToString
                                    If Decimal.Parse(drHandset("dMatrixPrice")) = 0 Then

                                        If bDisplayGP = True Then
                                            dtExecution.Rows(index)(col.ColumnName) = sCurrencySymbol & "0" & vbLf & vbCr & "GP: " & Math.Round(Decimal.Parse(drHandset("dGP")), 0).ToString
                                        Else
                                            dtExecution.Rows(index)(col.ColumnName) = sCurrencySymbol & "0"
                                        End If

                                        Exit For
                                    Else

                                        If bDisplayGP = True Then
                                            dtExecution.Rows(index)(col.ColumnName) = sCurrencySymbol & Math.Round(Decimal.Parse(drHandset("dMatrixPrice")), 2).ToString & vbLf & vbCr & "GP: " & Math.Round(Decimal.Parse(drHandset("dGP")), 0).ToString
                                        Else
                                            dtExecution.Rows(index)(col.ColumnName) = sCurrencySymbol & Math.Round(Decimal.Parse(drHandset("dMatrixPrice")), 2).ToString
                                        End If

                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    End If
                Next
            End If
        End If
        Return dtExecution
    End Function

    Private Sub btnRegeneratecombinations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegeneratecombinations.Click
        Try
            Dim iConnectionDefinitionID As Integer
            ' Maps the combo position to a connection definition ID in a non-sequential order:
            ' 0→0, 1→1, 2→4, 3→2, 4→3. Any other index, including -1 for no selection, leaves the
            ' ID at 0.
            Select Case cboConnectionType.SelectedIndex
                Case 0
                    iConnectionDefinitionID = 0
                Case 1
                    iConnectionDefinitionID = 1
                Case 2
                    iConnectionDefinitionID = 4
                Case 3
                    iConnectionDefinitionID = 2
                Case 4
                    iConnectionDefinitionID = 3
            End Select
            ' The business type and manufacturer combos must hold numeric SelectedValues;
            ' Integer.Parse throws otherwise, and the Catch shows the exception text.
            Dim res As Boolean = Calritro.View.Common.Common.oWS.Regeneratecombinations(cSession.LogedInCountryID, cSession.LogedInSiteID, iNetworkID, iServiceProviderID, iConnectionDefinitionID, Integer.Parse(cboBusinessType.SelectedValue), Integer.Parse(cboManufacture.SelectedValue), cSession.DealerCode)
            If res = True Then
                MessageBox.Show("Successfully Generated")
            Else
                MessageBox.Show("Updation failed")
            End If
            ' The matrix is reloaded whether or not regeneration succeeded, but not when an
            ' exception was thrown.
            HandsetTariffMatrixList()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

End Class
