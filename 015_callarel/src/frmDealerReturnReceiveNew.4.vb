' Handles three buttons on the dealer return receive screen that change the tblDealerReturnDetail
' rows in dsDealerReturnReceive, the table the grid is bound to. The delivery button opens a
' picker modally and then reads the picked rows from the shared drDeliveryCost field. It turns
' each picked row into a charge row, merges those rows in, lowers the received value label and
' shows the total charge. The two quantity buttons edit the grid's current row through its
' CurrencyManager: trackable rows stay between 0 and 1, and other rows stay at or under
' GRAQuantity. When they finish without an exception, the quantity buttons and a delivery press
' that adds charge rows all call SetReceivedProductQty. Option Compare Text makes string
' comparisons in this file case-insensitive.
Option Compare Text

Imports callarel.frmDealerReturn
Imports System.Data.SqlClient
Imports Calritro.View.Common

Partial Public Class frmDealerReturnReceiveNew
    Inherits callarel.frmBase

#Region "Global Variables"
#End Region

    ''' <summary>
    ''' Adds delivery charge rows to the open return. It does nothing when the grid is empty, and a
    ''' despatch method value of 0 blocks it with a warning.
    ''' </summary>
    Private Sub btnProductdelivery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductdelivery.Click
        Try
            If dgvDealerReturnReceive.RowCount < 1 Then Exit Sub
            If cmbDespatchMethod.SelectedValue = 0 Then mCommon.MsgBox("The dispatch method selected does not allow  set delivery cost.", MsgBoxStyle.Exclamation) : Exit Sub

            Dim TableName As String = "tblDealerReturnDetail"
            Dim drDRD As DataRow
            Dim drDRDTemp As DataRow

            If Not dsDealerReturnReceive Is Nothing Then
                ' Deleted rows are skipped because reading their current values throws. Any live
                ' row already flagged isDeliveryCost stops the handler, so a return gets only one
                ' set of charges.
                For Each drDRD In dsDealerReturnReceive.Tables(TableName).Rows
                    If drDRD.RowState <> DataRowState.Deleted Then
                        If drDRD("isDeliveryCost") = 1 Then mCommon.MsgBox("Delivery charge has already been specified.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect") : Exit Sub
                    End If
                Next

                If dsDealerReturnReceive.Tables(TableName).Rows.Count > 0 Then

                    ' The picker is shown modally with this form as CalritroOwner, and the picked
                    ' rows are read from drDeliveryCost once it closes.
                    Dim frmDeliveryProduct As New frmDelivaryProduct()
                    frmDeliveryProduct.CalritroOwner = Me
                    frmDeliveryProduct.StartPosition = FormStartPosition.CenterScreen

                    If grCurrency.Visible AndAlso rdoCurrecyCustomer.Checked Then

                        ' The picker gets the symbol and exchange rate only when the currency
                        ' group is visible and customer currency is chosen.
                        frmDeliveryProduct.IsFC(CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol, CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate) = True
                    End If

                    frmDeliveryProduct.ShowDialog()
                    frmDeliveryProduct.Dispose()

                    ' A Nothing or empty drDeliveryCost means nothing was picked, and the grid is
                    ' left untouched.
                    If drDeliveryCost Is Nothing Then Exit Sub

                    If dsDealerReturnReceive Is Nothing Or drDeliveryCost.Length <= 0 Then Exit Sub

                    ' Clone copies the schema without rows, so each new row has every detail
                    ' column and can be merged back.
                    dtDeliveryCost = dsDealerReturnReceive.Tables(TableName).Clone

                    Dim drDealerReturn As DataRow
                    ' The first detail row supplies the status and DealerReturnID that every
                    ' charge row copies.
                    drDealerReturn = dsDealerReturnReceive.Tables(TableName).Rows(0)

                    If drDeliveryCost.Length > 0 Then

                        ' The label is cleared first so the running total starts from Val("") = 0.
                        lblDelivaryCost.Text = ""
                        For Each dr As DataRow In drDeliveryCost
                            drDRDTemp = dtDeliveryCost.NewRow

                            drDRDTemp("ProductID") = dr("ProductID")
                            drDRDTemp("OurProductCode") = dr("ProductCode")
                            ' The -999 IDs and ReceivedQty -1 mark this as an added charge row.
                            ' The quantity buttons read its quantity through Math.Abs, so they see
                            ' 1.
                            drDRDTemp("SaleOrderDetailID") = -999
                            drDRDTemp("name") = dr("name")
                            drDRDTemp("isDeliveryCost") = 1
                            drDRDTemp("ReceivedQty") = -1

                            ' The label holds a plain number while the loop runs: it keeps the
                            ' running total, while each row's prices take that charge alone. For
                            ' example, charges of 5.00 and 2.50 give rows priced 5 and 2.5.
                            DeliveryCost = Val(lblDelivaryCost.Text) + Val(dr("SellingPrice"))
                            lblDelivaryCost.Text = Val(lblDelivaryCost.Text) + Val(dr("SellingPrice"))

                            drDRDTemp("CostPrice") = Val(dr("SellingPrice"))
                            drDRDTemp("SellingPrice") = Val(dr("SellingPrice"))
                            drDRDTemp("OrginalPrice") = Val(dr("SellingPrice"))

                            If grCurrency.Visible Then

                                drDRDTemp("BaseSellingPrice") = drDRDTemp("SellingPrice")
                            End If

                            If bDealerTaxAvaialble Then
                                ' With a dealer tax rate the tax is price × rate / 100, so a price
                                ' of 10 at rate 15 gives 1.50. Otherwise the picked row's own
                                ' TotalTax is used as the percentage.
                                drDRDTemp("TotalTax") = Math.Round((drDRDTemp("SellingPrice") * dDealerTaxRate) / 100, 2, MidpointRounding.AwayFromZero)
                            Else
                                drDRDTemp("TotalTax") = Math.Round((drDRDTemp("SellingPrice") * dr("TotalTax")) / 100, 2, MidpointRounding.AwayFromZero)

                            End If

                            drDRDTemp("DealerReturnDetailStatusID") = drDealerReturn("DealerReturnDetailStatusID")
                            drDRDTemp("RestockingFee") = 0
                            drDRDTemp("LocationID") = 0

                            drDRDTemp("isDelivaryProduct") = 1
                            drDRDTemp("DealerReturnDetailID") = -999
                            drDRDTemp("DealerReturnID") = drDealerReturn("DealerReturnID")
                            drDRDTemp("GRAQuantity") = 0
                            drDRDTemp("CurrentSaleOrderDetailID") = 0
                            drDRDTemp("bSelect") = 0
                            dtDeliveryCost.Rows.Add(drDRDTemp)
                            ' This is true only when the received value label currently contains
                            ' the customer currency symbol.
                            Dim boolCurrency As Boolean = False
                            If Not rdoCurrecyCustomer.Tag Is Nothing Then
                                boolCurrency = lblReceivedValue.Text.Contains(CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol)
                            End If


                            If Not rdoCurrecyCustomer.Tag Is Nothing Then
                                ' The foreign currency price is the original price times the
                                ' exchange rate, so 5 at a rate of 1.2 gives 6. A DBNull price
                                ' counts as 0.
                                drDRDTemp("FCOrginalPrice") = IIf(IsDBNull(drDRDTemp("OrginalPrice")), 0, drDRDTemp("OrginalPrice")) * CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                                drDRDTemp("FCSellingPrice") = drDRDTemp("FCOrginalPrice")
                                drDRDTemp("FCRestockingFee") = 0
                                drDRDTemp("SOExrate") = CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                            End If

                            If grCurrency.Visible AndAlso rdoCurrecyCustomer.Checked AndAlso boolCurrency Then
                                ' The charge is subtracted as a magnitude, so it always lowers the
                                ' received value whatever its sign. For example, 100.00 with a
                                ' 7.50 charge gives 92.50. The "#0.00" format keeps the
                                ' leading zero, so 0.5 becomes "0.50".
                                lblReceivedValue.Text = Format(Math.Round(CType(lblReceivedValue.Text.Replace(CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol, ""), Double) + -Math.Abs(CDec(drDRDTemp("CostPrice"))) + -Math.Abs(Val(drDRDTemp("RestockingFee") & "")), 2), "#0.00")

                            Else
                                ' The session symbol, and then any customer symbol, are stripped
                                ' before conversion. Any other text left in the label makes the
                                ' Double conversion throw, which the Catch reports.
                                Dim sReceivedValue As String = lblReceivedValue.Text.Replace(Calritro.View.Common.cSession.CurrencySymbol, "")
                                If Not rdoCurrecyCustomer.Tag Is Nothing Then sReceivedValue = sReceivedValue.Replace(CType(Me.rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol, "")
                                lblReceivedValue.Text = Format(Math.Round(CType(sReceivedValue, Double) + -Math.Abs(CDec(drDRDTemp("CostPrice"))) + -Math.Abs(Val(drDRDTemp("RestockingFee") & "")), 2), "#0.00")
                            End If

                        Next
                        ' After the loop the label holds a plain total such as "7.5", which
                        ' becomes "-", then the session symbol, then "7.50". An empty label shows
                        ' 0.00.
                        lblDelivaryCost.Text = Calritro.View.Common.cSession.CurrencySymbol & CDec(IIf(lblDelivaryCost.Text = "", 0, lblDelivaryCost.Text)).ToString("0.00")
                        If Not lblDelivaryCost.Text.Contains("-") Then
                            lblDelivaryCost.Text = "-" & lblDelivaryCost.Text

                        End If
                        ' Merging adds the charge rows to the bound table, and rebinding to its
                        ' DefaultView makes the grid show them.
                        dsDealerReturnReceive.Merge(dtDeliveryCost)

                        dgvDealerReturnReceive.DataSource = dsDealerReturnReceive.Tables("tblDealerReturnDetail").DefaultView


                        For Each dgrDealerReturn As DataGridViewRow In dgvDealerReturnReceive.Rows


                            ' Charge rows are skipped. Every other row's ContainerID combo is
                            ' reloaded with the containers of that row's LocationID, and its value
                            ' is written back so the cell matches the new list.
                            If Not CType(dgrDealerReturn.Cells("isDeliveryCost").Value, Boolean) Then
                                If bShowBinBulk Then

                                    Dim LocationID As Integer = dgrDealerReturn.Cells("LocationID").Value

                                    Dim cmbCell As DataGridViewComboBoxCell = CType(dgrDealerReturn.Cells("ContainerID"), DataGridViewComboBoxCell)
                                    cmbCell.DataSource = Nothing
                                    cmbCell.DataSource = LoadBinBulkLocations(LocationID)
                                    cmbCell.ValueMember = "ContainerID"
                                    cmbCell.DisplayMember = "Name"
                                    dgrDealerReturn.Cells("ContainerID").Value = dgrDealerReturn.Cells("ContainerID").Value


                                End If
                            End If

                        Next
                        dgvDealerReturnReceive.Refresh()

                        ' Cleared so the picked rows are not read again on a later press.
                        drDeliveryCost = Nothing

                        ''Set Received Product Qty 
                        SetReceivedProductQty()
                    End If
                Else
                    mCommon.MsgBox("Please select a dealer return, then apply delivery cost", MsgBoxStyle.Information, "calritro connect")
                End If
            End If

            ' Reached after the charges are added or when there is no dataset. The early Exit Sub
            ' paths skip this styling.
            mCommon.GridStylingSetEditableColorDealerReturn(dgvDealerReturnReceive)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Lowers ReceivedQty on the grid's current row. Type 15 products are deleted instead of kept
    ''' at a lower count.
    ''' </summary>
    Private Sub btnDecreaseQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDecreaseQty.Click
        Try
            Dim TableName As String = "tblDealerReturnDetail"

            ' The CurrencyManager of the bound view gives the current row as a DataRowView, so
            ' edits go straight into the dataset.
            Dim cm As CurrencyManager = Me.BindingContext(Me.dgvDealerReturnReceive.DataSource)

            Dim drvDealerReturnAdd As DataRowView = CType(cm.Current, DataRowView)
            Dim dtProduct As DataTable = cSession.dsCache.Tables("tblProduct")
            Dim iProductID As Integer = (drvDealerReturnAdd("ProductID"))
            ' Select(...)(0) throws when the product is missing from the cache, and the Catch
            ' below then shows the error.
            Dim isDeliveryProduct As Boolean = CBool(IIf(dtProduct.Select("ProductID=" & iProductID)(0)("ProductTypeID") = 15, True, False))
            Dim drReceivedQty As DataRow = dsDealerReturnReceive.Tables(TableName).Select("ProductID = " & iProductID)(0)

            ' Trackable rows are lowered only from 1 or more, so they never go below 0.
            If Not IIf(IsDBNull(drvDealerReturnAdd("TrackableDetail")), "", drvDealerReturnAdd("TrackableDetail")) = "" Then
                If Math.Abs(CType(IIf(IsDBNull(drvDealerReturnAdd("ReceivedQty")), 0, drvDealerReturnAdd("ReceivedQty")), Integer)) >= 1 Then drvDealerReturnAdd("ReceivedQty") = Math.Abs(CType(IIf(IsDBNull(drvDealerReturnAdd("ReceivedQty")), 0, drvDealerReturnAdd("ReceivedQty")), Integer)) - 1

            Else
                ' At 0, only a type 15 row is removed. Any other row is left unchanged.
                If Math.Abs(CType(IIf(IsDBNull(drvDealerReturnAdd("ReceivedQty")), 0, drvDealerReturnAdd("ReceivedQty")), Integer)) <= 0 Then
                    If isDeliveryProduct = True Then
                        drvDealerReturnAdd.Delete()
                        lblDelivaryCost.Text = 0
                    End If

                Else
                    ' Abs is taken before subtracting, so a charge row's -1 becomes 0 before the
                    ' row is deleted, and a stored -3 becomes 2. The label is reset to a bare 0.
                    drvDealerReturnAdd("ReceivedQty") = Math.Abs(CType(IIf(IsDBNull(drvDealerReturnAdd("ReceivedQty")), 0, drvDealerReturnAdd("ReceivedQty")), Integer)) - 1

                    If isDeliveryProduct = True Then
                        drvDealerReturnAdd.Delete()
                        lblDelivaryCost.Text = 0
                    End If
                End If
            End If
            dgvDealerReturnReceive.Refresh()

            ''Set Received Product Qty 
            SetReceivedProductQty()


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Raises ReceivedQty on the grid's current row by one, and stamps the current location and
    ''' container choices onto the row.
    ''' </summary>
    Private Sub btnIncreaseQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncreaseQty.Click
        Try
            Dim TableName As String = "tblDealerReturnDetail"

            Dim cm As CurrencyManager = Me.BindingContext(Me.dgvDealerReturnReceive.DataSource)

            Dim drvDealerReturnAdd As DataRowView = CType(cm.Current, DataRowView)
            Dim iProductID As Integer = (drvDealerReturnAdd("ProductID"))
            Dim isDeliveryProduct As Boolean = CBool(IIf(cSession.dsCache.Tables("tblProduct").Select("ProductID=" & iProductID)(0)("ProductTypeID") = 15, True, False))

            Dim drReceivedQty As DataRow = dsDealerReturnReceive.Tables(TableName).Select("ProductID = " & iProductID)(0)
            ' A trackable row may hold at most 1, so a second press only shows the message.
            If Not IIf(IsDBNull(drvDealerReturnAdd("TrackableDetail")), "", drvDealerReturnAdd("TrackableDetail")) = "" Then
                If Math.Abs(CType(IIf(IsDBNull(drvDealerReturnAdd("ReceivedQty")), 0, drvDealerReturnAdd("ReceivedQty")), Integer)) >= 1 Then
                    mCommon.MsgBox("Received quantity cannot exceed the return quantity specified.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                Else
                    drvDealerReturnAdd("ReceivedQty") = Math.Abs(CType(IIf(IsDBNull(drvDealerReturnAdd("ReceivedQty")), 0, drvDealerReturnAdd("ReceivedQty")), Integer)) + 1
                    ' Location, and container when bin/bulk is shown, come from the current combos
                    ' on every increase, whichever bin or bulk option is selected.
                    drvDealerReturnAdd("LocationID") = cmbLocation.SelectedValue
                    If bShowBinBulk Then
                        drvDealerReturnAdd("ContainerID") = IIf(optBinLocation.Checked, cmbBinLocation.SelectedValue, cmbBulkArea.SelectedValue)
                    End If
                End If
            Else

                ' Other rows are capped at GRAQuantity. With a GRAQuantity of 3, a quantity of 3
                ' stays at 3 and a quantity of 5 is reset to 3, with a message in both cases.
                If Math.Abs(CType(IIf(IsDBNull(drvDealerReturnAdd("ReceivedQty")), 0, drvDealerReturnAdd("ReceivedQty")), Integer)) >= CType(IIf(IsDBNull(drvDealerReturnAdd("GRAQuantity")), 0, drvDealerReturnAdd("GRAQuantity")), Integer) Then
                    mCommon.MsgBox("Quantity received cant exceed quantity expected, quantity received will be set to quantity expected.  ", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                    ' A type 15 row keeps its value, so a charge row's -1 survives against a
                    ' GRAQuantity of 0. IIf still evaluates both branches.
                    drvDealerReturnAdd("ReceivedQty") = IIf(isDeliveryProduct, drvDealerReturnAdd("ReceivedQty"), Math.Abs(drvDealerReturnAdd("GRAQuantity")))

                Else

                    drvDealerReturnAdd("ReceivedQty") = Math.Abs(CType(IIf(IsDBNull(drvDealerReturnAdd("ReceivedQty")), 0, drvDealerReturnAdd("ReceivedQty")), Integer)) + 1
                    drvDealerReturnAdd("LocationID") = cmbLocation.SelectedValue
                    If bShowBinBulk Then
                        drvDealerReturnAdd("ContainerID") = IIf(optBinLocation.Checked, cmbBinLocation.SelectedValue, cmbBulkArea.SelectedValue)
                    End If
                End If
            End If


            dgvDealerReturnReceive.Refresh()


            ''Set Received Product Qty 
            SetReceivedProductQty()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
