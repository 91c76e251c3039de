' Fills the price-setup form's price, cash-back, commission and average-cost controls from
' form-level DataSets, then sizes the form to fit its visible panels. When a table already holds a
' row, its values are formatted into the text boxes and the header labels. When the table is
' empty, a new row keyed by the current handset, tariff, product and session country is added, and
' the controls show zero or fallback values fetched through oWS. Commission elements are shown in
' numbered label and text box controls found by name, so the form needs one control set for each
' row. ChangeScreenSize reads the panel visibility that the binding methods set, so its result
' depends on running after them; each method catches its own exceptions and shows them in a
' message box.
Option Compare Text
Imports System.Windows.Forms
Imports Calritro.View.Common
#Region " General Notes "
Partial Public Class frmPriceSetup
    Inherits frmBase

#Region " Methods "
    ''' <summary>
    ''' Binds the handset/tariff selling price and the cash-back figures. No Return is reached, so
    ''' callers get Nothing. Any conversion or lookup error stops the remaining binding and is
    ''' reported by the Catch.
    ''' </summary>
    Private Function BindHandsetTariffData()
        Try
            Dim dsWarnrates As New DataSet
            Dim rowHandsetTariffPriceCountry As DataRow
            If mdsHandSetTariffPrice.Tables("tblHandsetTariffPriceCountry").Rows.Count <> 0 Then
                rowHandsetTariffPriceCountry = mdsHandSetTariffPrice.Tables("tblHandsetTariffPriceCountry").Rows(0)
                ' "#####0.#0" always shows two decimals, so a stored 12.5 appears as "12.50".
                txtSellingPriceExVat.Text = Format(rowHandsetTariffPriceCountry("Price"), "#####0.#0")

                lblPriceHeader.Text = cSession.CurrencySymbol & Format(rowHandsetTariffPriceCountry("Price"), "#####0.#0")

                txtSellingPriceIncVat.Text = Format(rowHandsetTariffPriceCountry("SellingPriceIncludingVat"), "#####0.#0")
                ' The formatted string is converted back to a Date on assignment, so any
                ' time-of-day part of EffectiveDate is dropped.
                dtpPriceDate.Value = Format(rowHandsetTariffPriceCountry("EffectiveDate"), "dd-MMM-yyyy")
                rowHandsetTariffPriceCountry = Nothing
            Else
                Dim rowNewHandsetTariffPriceCountry As DataRow
                rowNewHandsetTariffPriceCountry = mdsHandSetTariffPrice.Tables("tblHandsetTariffPriceCountry").NewRow
                Dim dRate As Decimal
                ' The tax rate is looked up per tariff, country and dealer. If no tblTaxGroup row
                ' comes back, dRate stays 0 and the new row's Rate is 0.
                dsWarnrates.Merge(oWS.TaxGroupListByProduct(iTariffID, cSession.LogedInCountryID, cSession.DealerCode))
                If dsWarnrates.Tables("tblTaxGroup").Rows.Count > 0 Then
                    dRate = dsWarnrates.Tables("tblTaxGroup").Rows(0).Item("Rate")
                End If
                With rowNewHandsetTariffPriceCountry
                    .Item("HandSetID") = iHandsetID
                    .Item("TariffID") = iTariffID
                    .Item("CountryID") = cSession.LogedInCountryID
                    .Item("Rate") = dRate
                    .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                End With

                txtSellingPriceExVat.Text = "0.00"
                lblPriceHeader.Text = cSession.CurrencySymbol & "0.00"
                txtSellingPriceIncVat.Text = "0.00"
                ' For future pricing the picker starts at today; otherwise it uses the form's
                ' dDate.
                If bFuture = True Then
                    dtpPriceDate.Value = Format(Now.Date, "dd-MMM-yyyy")
                Else
                    dtpPriceDate.Value = dDate
                End If


                ' The row is added only after its key columns are set; price columns are left
                ' unset here.
                mdsHandSetTariffPrice.Tables("tblHandsetTariffPriceCountry").Rows.Add(rowNewHandsetTariffPriceCountry)
            End If

            If mdsHandSetTariffCashBack.Tables("tblHandsetTariffCashBackCountry").Rows.Count <> 0 Then
                Dim rowhandsetTariffCashBackCountry As DataRow
                rowhandsetTariffCashBackCountry = mdsHandSetTariffCashBack.Tables("tblHandsetTariffCashBackCountry").Rows(0)
                txtCashBack.Text = Format(rowhandsetTariffCashBackCountry("Price"), "#####0.#0")
                dtpCashBack.Value = Format(rowhandsetTariffCashBackCountry("EffectiveDate"), "dd-MMM-yyyy")
                Dim dcashback As Decimal
                ' The header total starts from the tariff cash-back and adds the handset cash-back
                ' when that box has text, e.g. 20 + 5 = 25 gives the currency symbol followed by
                ' "25.00".
                dcashback = rowhandsetTariffCashBackCountry("Price")
                If txtCashBackHandset.Text.Length <> 0 Then
                    ' Unlike the empty-table branch, there is no IsNumeric check here, so
                    ' non-numeric text raises a conversion error that the Catch reports.
                    dcashback = txtCashBackHandset.Text
                    dcashback = dcashback + rowhandsetTariffCashBackCountry("Price")
                End If
                Dim sCashBack As String
                sCashBack = Format(dcashback, "###0.#0")
                sCashBack = sCashBack.Insert(0, cSession.CurrencySymbol)
                lblCashBackHeader.Text = sCashBack
                rowhandsetTariffCashBackCountry = Nothing
            Else
                Dim rowNewHandsetTariffCashBackCountry As DataRow
                rowNewHandsetTariffCashBackCountry = mdsHandSetTariffCashBack.Tables("tblHandsetTariffCashBackCountry").NewRow
                With rowNewHandsetTariffCashBackCountry
                    .Item("HandSetID") = iHandsetID
                    .Item("TariffID") = iTariffID
                    .Item("CountryID") = cSession.LogedInCountryID
                    .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    ' New cash-back rows are created with PriceTypeID 1.
                    .Item("PriceTypeID") = 1
                End With
                Dim dsProductCashBack As New DataSet
                ' Falls back to the product-level cash-back for the tariff when no handset/tariff
                ' row exists. Both a Nothing result and an empty tblProductCashBack table show
                ' 0.00 with the same date rule as the price.
                dsProductCashBack = oWS.ProductCashBackSetUpList(iTariffID, dDate, bFuture, 0, cSession.DealerCode)
                If dsProductCashBack Is Nothing Then
                    txtCashBack.Text = "0.00"
                    If bFuture = True Then
                        dtpCashBack.Value = Format(Now.Date, "dd-MMM-yyyy")
                    Else
                        dtpCashBack.Value = Format(dDate, "dd-MMM-yyyy")

                    End If

                Else
                    If dsProductCashBack.Tables("tblProductCashBack").Rows.Count = 0 Then
                        txtCashBack.Text = "0.00"
                        If bFuture = True Then
                            dtpCashBack.Value = Format(Now.Date, "dd-MMM-yyyy")
                        Else
                            dtpCashBack.Value = Format(dDate, "dd-MMM-yyyy")
                        End If
                    Else
                        ' A DBNull Price shows as "0.00", and a DBNull EffectiveDate falls back to
                        ' the current date.
                        txtCashBack.Text = Format(IIf(IsDBNull(dsProductCashBack.Tables("tblProductCashBack").Rows(0)("Price")) = True, 0, dsProductCashBack.Tables("tblProductCashBack").Rows(0)("Price")), "#####0.#0")
                        dtpCashBack.Value = Format(IIf(IsDBNull(dsProductCashBack.Tables("tblProductCashBack").Rows(0)("EffectiveDate")) = True, DateTime.Now, dsProductCashBack.Tables("tblProductCashBack").Rows(0)("EffectiveDate")), "dd-MMM-yyyy")
                    End If
                End If
                Dim decCashBacj As Decimal = 0
                Dim decCashBackTariff As Decimal = 0
                ' Non-numeric or empty text in either box counts as 0 here instead of raising an
                ' error.
                If txtCashBackHandset.Text.Length <> 0 Then
                    If IsNumeric(txtCashBackHandset.Text) = True Then
                        decCashBacj = txtCashBackHandset.Text
                    End If
                End If
                If txtCashBack.Text.Length <> 0 Then
                    If IsNumeric(txtCashBack.Text) = True Then
                        decCashBackTariff = txtCashBack.Text
                    End If
                End If
                ' "+" binds tighter than "&", so the two amounts are summed first. The sum is then
                ' appended as the Decimal's default text, without the two-decimal format used
                ' elsewhere.
                lblCashBackHeader.Text = cSession.CurrencySymbol & decCashBackTariff + decCashBacj
                mdsHandSetTariffCashBack.Tables("tblHandsetTariffCashBackCountry").Rows.Add(rowNewHandsetTariffCashBackCountry)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Shows the handset commission elements and their total. Runs only when a supplier is set;
    ''' otherwise the handset panel is hidden.
    ''' </summary>
    Private Function BindProductCommissionData()
        Try
            If iSupplierID <> 0 Then
                Dim dtCommissionElement As DataTable = mdsProductCommission.Tables("tblProductCategoryCommissionElement")
                Dim dtProductCommission As DataTable = mdsProductCommission.Tables("tblProductCommissionCountry")
                Dim dtProductCommissions As DataTable = mdsProductCommission.Tables("tblProductCategoryCommission")
                Dim iLoop As Integer = 0
                Dim iTotalCommission As Decimal = 0
                ' dDate is only a default and is replaced by the stored or category EffectiveDate
                ' below.
                dtpHandsetDate.Value = Format(dDate, "dd-MMM-yyyy")
                'bind the controls with the data we have from database
                If dtProductCommission.Rows.Count <> 0 Then
                    dtpHandsetDate.Value = Format(dtProductCommission.Rows(0)("EffectiveDate"), "dd-MMM-yyyy")
                    Dim iRowCount As Integer = 0
                    ' Row N is shown in the controls suffixed N+1. Find(...)(0) throws when a
                    ' numbered control is missing, so the table cannot have more rows than the
                    ' form has control sets.
                    For iRowCount = 0 To dtProductCommission.Rows.Count - 1
                        Dim lblElement As Label = Me.grpHandset.Controls.Find("lblHandsetCommissionEle" & iRowCount + 1, True)(0)
                        Dim txtbox As TextBox = Me.grpHandset.Controls.Find("txtHandsetCommissionEle" & iRowCount + 1, True)(0)
                        If dtProductCommission.Rows(iRowCount)("bUsed") Then
                            lblElement.Enabled = True
                            lblElement.Text = dtProductCommission.Rows(iRowCount)("Name")
                            If bFromHandsetTarrif = True Then
                                ' When opened from the handset-tariff path, the element name is
                                ' followed by the translated "(Handset)" marker and a colon.
                                lblElement.Text = lblElement.Text & " " & TranslateText("(Handset)", "") & " :"
                            End If
                            txtbox.Text = IIf(dtProductCommission.Rows(iRowCount)("Amount") Is System.DBNull.Value, 0, Format(dtProductCommission.Rows(iRowCount)("Amount"), "#####0.#0"))
                            ' The amount goes through the two-decimal format and is converted back
                            ' for the sum, so each element is rounded to two places before being
                            ' added.
                            iTotalCommission = iTotalCommission + IIf(dtProductCommission.Rows(iRowCount)("Amount") Is System.DBNull.Value, 0, Format(dtProductCommission.Rows(iRowCount)("Amount"), "#####0.#0"))
                            ' Uses the same control name as txtbox, so this is the same text box.
                            Dim txtExTax As TextBox = Me.grpHandset.Controls.Find("txtHandsetCommissionEle" & iRowCount + 1, True)(0)
                            txtExTax.Visible = True
                            Dim lblHandsetTaxExMoney As Label = Me.grpHandset.Controls.Find("lblHandsetExTax" & iRowCount + 1, True)(0)
                            lblHandsetTaxExMoney.Visible = True
                            lblHandsetTaxExMoney.Enabled = False
                            ' This method only ever sets bShownControls to True. A True left from
                            ' an earlier call therefore carries over.
                            bShownControls = True
                        Else

                            ' Unused elements are hidden and made read-only rather than removed,
                            ' so row positions still match the control suffixes.
                            txtbox.ReadOnly = True
                            lblElement.Text = ""
                            Dim txtExTax As TextBox = Me.grpHandset.Controls.Find("txtHandsetCommissionEle" & iRowCount + 1, True)(0)
                            txtExTax.Visible = False
                            Dim lblHandsetTaxExMoney As Label = Me.grpHandset.Controls.Find("lblHandsetExTax" & iRowCount + 1, True)(0)
                            lblHandsetTaxExMoney.Visible = False
                            lblElement.Visible = False
                        End If
                    Next

                Else
                    Dim rows() As DataRow
                    ' With no product-specific rows, the category's element definitions are used;
                    ' the panel is hidden when none are marked used.
                    rows = dtCommissionElement.Select("bUsed = 1")
                    If rows.Length > 0 Then
                        ' Takes the date from the first category commission row and throws into
                        ' the Catch if that table is empty.
                        dtpHandsetDate.Value = Format(dtProductCommissions.Rows(0)("EffectiveDate"), "dd-MMM-yyyy")
                        ' Loops over every element, used or not, and adds a product row for each
                        ' one not already present, with the category Commission copied into Amount
                        ' and today's EffectiveDate.
                        For Each rowCommissionElement As DataRow In dtCommissionElement.Rows
                            Dim iCommissionElementID As Integer = rowCommissionElement("ProductCategoryCommissionElementID")
                            Dim rowProductCommission() As DataRow
                            rowProductCommission = dtProductCommission.Select(" ProductCategoryCommissionElementID=" & iCommissionElementID)
                            If rowProductCommission.Length = 0 Then
                                Dim rownew As DataRow
                                rownew = dtProductCommission.NewRow
                                rownew("Amount") = rowCommissionElement("Commission")
                                rownew("ProductCategoryCommissionElementID") = rowCommissionElement("ProductCategoryCommissionElementID")
                                rownew("bUsed") = rowCommissionElement("bUsed")
                                rownew("ElementName") = rowCommissionElement("Name")
                                rownew("CountryID") = cSession.LogedInCountryID
                                rownew("ProductID") = iProductID
                                rownew("EffectiveDate") = Now.Date
                                If rowCommissionElement("Commission") Is System.DBNull.Value = False Then
                                    ' Only non-null, non-zero commissions of used elements count
                                    ' toward the total, e.g. used 10 and 5 plus unused 3 give 15.
                                    If rowCommissionElement("Commission") <> 0 And rowCommissionElement("bUsed") Then
                                        iTotalCommission = iTotalCommission + IIf(rowCommissionElement("Commission") Is System.DBNull.Value, 0, Format(rowCommissionElement("Commission"), "#####0.#0"))
                                    End If
                                End If

                                dtProductCommission.Rows.Add(rownew)
                            End If
                        Next
                        For iLoop = 0 To dtProductCommission.Rows.Count - 1
                            Dim lblElement As Label = Me.grpHandset.Controls.Find("lblHandsetCommissionEle" & iLoop + 1, True)(0)
                            Dim txtbox As TextBox = Me.grpHandset.Controls.Find("txtHandsetCommissionEle" & iLoop + 1, True)(0)
                            If dtProductCommission.Rows(iLoop)("bUsed") Then
                                lblElement.Enabled = True
                                lblElement.Text = dtProductCommission.Rows(iLoop)("ElementName")
                                If bFromHandsetTarrif = True Then
                                    lblElement.Text = lblElement.Text & " " & TranslateText("(Handset)", "") & " :"
                                End If
                                txtbox.Text = IIf(dtProductCommission.Rows(iLoop)("Amount") Is System.DBNull.Value, 0, Format(dtProductCommission.Rows(iLoop)("Amount"), "#####0.#0"))
                                Dim txtExTax As TextBox = Me.grpHandset.Controls.Find("txtHandsetCommissionEle" & iLoop + 1, True)(0)
                                txtExTax.Visible = True
                                Dim lblHandsetTaxExMoney As Label = Me.grpHandset.Controls.Find("lblHandsetExTax" & iLoop + 1, True)(0)
                                lblHandsetTaxExMoney.Visible = True
                                lblHandsetTaxExMoney.Enabled = False
                                bShownControls = True
                            Else
                                txtbox.ReadOnly = True
                                lblElement.Text = ""
                                Dim txtExTax As TextBox = Me.grpHandset.Controls.Find("txtHandsetCommissionEle" & iLoop + 1, True)(0)
                                txtExTax.Visible = False
                                Dim lblHandsetTaxExMoney As Label = Me.grpHandset.Controls.Find("lblHandsetExTax" & iLoop + 1, True)(0)
                                lblHandsetTaxExMoney.Visible = False
                                lblElement.Visible = False
                            End If
                        Next
                        ' Panel visibility is decided only in this branch; the branch that reads
                        ' existing rows leaves pnlHandset as it was.
                        If bShownControls = True Then
                            pnlHandset.Visible = True
                        Else
                            pnlHandset.Visible = False
                        End If
                    Else
                        pnlHandset.Visible = False
                    End If
                    ' The assignments after this If run for both branches and replace these
                    ' values, so the tariff label also ends up with the currency symbol.
                    lblCommissionHeaderTariff.Text = Format(iTotalCommission, "#####0.#0")

                    lblCommissionHeaderSandSet.Text = cSession.CurrencySymbol & Format(iTotalCommission, "#####0.#0")

                    iProductCommission = iTotalCommission
                End If
                lblCommissionHeaderSandSet.Text = cSession.CurrencySymbol & Format(iTotalCommission, "#####0.#0")
                lblCommissionHeaderTariff.Text = cSession.CurrencySymbol & Format(iTotalCommission, "#####0.#0")
                ' The total is kept in iProductCommission as well as in the two header labels.
                iProductCommission = iTotalCommission
            Else
                pnlHandset.Visible = False
            End If
        Catch exp As Exception
            MessageBox.Show(exp.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Binds the average cost. When none is stored, it adds a country row for the handset and shows
    ''' 0.00.
    ''' </summary>
    Private Function BindAvgCost()
        Try
            Dim dtProductCountryAverageCost As DataTable = mdsProductAverageCost.Tables("tblProductCountryAverageCost")
            If dtProductCountryAverageCost.Rows.Count <> 0 Then
                txtAvgCost.Text = Format(dtProductCountryAverageCost.Rows(0)("AverageCost"), "####0.#0")
                lblavgCostHeader.Text = cSession.CurrencySymbol & Format(dtProductCountryAverageCost.Rows(0)("AverageCost"), "####0.#0")

            Else
                Dim rowAverageCost As DataRow
                rowAverageCost = dtProductCountryAverageCost.NewRow
                With rowAverageCost
                    ' The new row's ProductID is taken from iHandsetID.
                    .Item("ProductID") = iHandsetID
                    .Item("CountryID") = cSession.LogedInCountryID
                End With
                dtProductCountryAverageCost.Rows.Add(rowAverageCost)
                txtAvgCost.Text = "0.00"
                lblavgCostHeader.Text = cSession.CurrencySymbol & "0.00"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Shrinks the parent panel by the height of each hidden Label in the flow panel; hidden text
    ''' boxes are not counted. The change is never undone, so each call subtracts again from the
    ''' current height.
    ''' </summary>
    Private Function ChangePanelHeight(ByVal flowPanel As FlowLayoutPanel, ByVal parent As Panel)
        Try
            For Each obj As Object In flowPanel.Controls
                If TypeOf (obj) Is Label Then
                    If DirectCast(obj, Label).Visible = False Then
                        parent.Height = parent.Height - DirectCast(obj, Label).Height
                    End If

                End If
            Next
        Catch exp As Exception
            MessageBox.Show(exp.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Fits the form height to its panels, e.g. visible panels of 120 and 80 give 50 + 200 = 250.
    ''' </summary>
    Private Function ChangeScreenSize()
        Try
            ' The inner panels are shrunk first so that their reduced heights are what gets summed
            ' below.
            ChangePanelHeight(FlowLayoutPanel1, pnlTariff)
            ChangePanelHeight(FlowLayoutPanel3, pnlHandset)
            Dim iheight As Integer = 50
            ' Only panels placed directly on the form are counted, not nested ones. Visible reads
            ' False while the form itself is hidden, so calling this before the form is shown
            ' leaves only the 50-pixel base.
            For Each obj As Object In Me.Controls
                If TypeOf (obj) Is Panel Then
                    If DirectCast(obj, Panel).Visible = True Then
                        iheight = iheight + DirectCast(obj, Panel).Height
                    End If

                End If
            Next
            Me.Height = iheight
        Catch exp As Exception
            MessageBox.Show(exp.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

End Class
#End Region
