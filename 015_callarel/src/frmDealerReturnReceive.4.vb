' Sets up the dealer-return receive grid and switches its price columns and total labels between
' the session's base currency and the customer's currency. CreateGridColumnStyle builds the
' columns by name. setCurrencyDetails stores a CurrencyDetails for each currency in the Tag of the
' two currency radio buttons. ConvertTOForienCurrency then uses those column names and the
' customer Tag to choose which columns and totals to show, so it needs both of the other methods
' to have run first. Each method shows any exception in a critical message box and does not
' rethrow it.
Imports Calritro.View.Common
Imports Calritro.View.Presenter
Partial Public Class frmDealerReturnReceive
    Inherits callarel.frmBase

#Region "Custom Methods/Functions"

    ''' <summary>
    ''' Rebuilds the grid columns for the return lines. bNew goes in the argument slot where most
    ''' columns pass True, so it only varies Quantity, the two restocking fee columns, LocationID
    ''' and ContainerID. ConvertTOForienCurrency looks these column names up by string, including
    ''' the spelling "OrginalPrice", so renaming a column makes that lookup fail at run time.
    ''' </summary>
    Private Sub CreateGridColumnStyle(Optional ByVal IsEditable As Boolean = True, Optional ByVal bNew As Boolean = True)
        Try
            ' With AutoGenerateColumns off, only the columns added below appear, even when the
            ' data source has more fields.
            dgvDealerReturnReceive.AutoGenerateColumns = False
            dgvDealerReturnReceive.EnableHeadersVisualStyles = False
            dgvDealerReturnReceive.RowHeadersVisible = True
            dgvDealerReturnReceive.AllowUserToAddRows = False
            dgvDealerReturnReceive.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDealerReturnReceive.ScrollBars = ScrollBars.Both
            dgvDealerReturnReceive.AllowUserToDeleteRows = False

            mCommon.GridStyling(dgvDealerReturnReceive)

            With dgvDealerReturnReceive.Columns
                ' Clearing first stops a repeated call from appending a second set of columns.
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("", "bSelect", 20, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, , , , , , DataGridViewColumnSortMode.NotSortable))
                .Add(mCommon.AddDataGridViewColumn("Product Code", "OurProductCode", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Product Name", "name", 150, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("GRA Qty", "GRAQuantity", 40, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Received Qty", "Quantity", 60, DataGridViewContentAlignment.TopRight, bNew, mCommon.GridColumnType.TextColumn, "#0"))
                ' The base and FC price columns both start with the session currency symbol;
                ' ConvertTOForienCurrency replaces the FC formats with the customer symbol.
                .Add(mCommon.AddDataGridViewColumn("Original Price", "OrginalPrice", 60, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00"))
                .Add(mCommon.AddDataGridViewColumn("Current Price", "SellingPrice", 60, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00"))
                .Add(mCommon.AddDataGridViewColumn("Original Price", "FCOrginalPrice", 80, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", , , , , , , , False, , False))
                .Add(mCommon.AddDataGridViewColumn("Current Price", "FCSellingPrice", 80, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", , , , , , , , False, , False))
                .Add(mCommon.AddDataGridViewColumn("Sale Order Exchange Rate ", "SOEXRate", 80, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn, "#0.0000", , , , , , , , False, , False))
                .Add(mCommon.AddDataGridViewColumn("Restocking Fee", "RestockingFee", 80, DataGridViewContentAlignment.TopRight, bNew, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("Restocking Fee", "FCRestockingFee", 100, DataGridViewContentAlignment.TopRight, bNew, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", , , , , , , , False, , False))
                .Add(mCommon.AddDataGridViewColumn("Return Policy", "ReturnType", 150, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, , , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("Invoice Number", "InvoiceReference", 125, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, , , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("Sold Date", "SoldDate", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy", , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("RA Number", "RANumber", 75, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, , , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("ConnectedDate", "ConnectedDate", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy", , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("Trackable Detail", "TrackableDetail", 550, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, , , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("Network Disconnection Code", "NetworkDisconnectionCode", 275, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, , , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("Disconnected Date", "DisconnectedDate", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.Calender, "dd/MMM/yyyy", , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("Supplier Return Window", "ReturnWindow", 150, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, , , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("Supplier Product Code", "DealerProductCode", 90, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, , , , , , , , , False))
                ' Combo columns bind through a list plus display and value member names, so the
                ' ReturnReason text is shown while ReturnReasonID is stored.
                .Add(mCommon.AddDataGridViewColumn("Return Reason", "ReturnReasonID", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.ComboColumn, , , ReturnReasonList, "ReturnReason", "ReturnReasonID", , , , False))
                .Add(mCommon.AddDataGridViewColumn("Return Comment", "ReturnComment", 175, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, , , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("Connection Reference", "ConnectionReference", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, , , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("Sale Reference", "SaleOrderReference", 125, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, , , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("Recieving Location", "LocationID", 150, DataGridViewContentAlignment.TopRight, bNew, mCommon.GridColumnType.ComboColumn, , , LoadLocationList, "Name", "LocationID", , , , False))
                ' The bin/bulk column exists only when bShowBinBulk is set. Its choices are loaded
                ' once for iDefaultLocation when the grid is built, not for each row's LocationID.
                If bShowBinBulk Then .Add(mCommon.AddDataGridViewColumn("Recieving Bin/Bulk", "ContainerID", 150, DataGridViewContentAlignment.TopRight, bNew, mCommon.GridColumnType.ComboColumn, , , LoadBinBulkLocations(iDefaultLocation), "Name", "ContainerID", , , , False))
                .Add(mCommon.AddDataGridViewColumn("isDeliveryCost", "isDeliveryCost", 80, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn, , , , , , , , , False, , False))

            End With
        Catch ex As Exception
            ' Errors while building are shown and swallowed, so the grid can be left with only
            ' some of its columns.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Shows either the base price columns or the FC ones, and rewrites the received value, tax and
    ''' delivery cost labels in the matching currency.
    ''' </summary>
    Private Sub ConvertTOForienCurrency()
        Try

            ' With no columns yet, the named lookups below would fail, so nothing happens until
            ' CreateGridColumnStyle has run.
            If dgvDealerReturnReceive.ColumnCount > 0 Then
                If rdoCurrecyBase.Checked = True Then ' base currency
                    dgvDealerReturnReceive.Columns("OrginalPrice").Visible = True
                    dgvDealerReturnReceive.Columns("SellingPrice").Visible = True
                    dgvDealerReturnReceive.Columns("RestockingFee").Visible = True
                    dgvDealerReturnReceive.Columns("FCOrginalPrice").Visible = False
                    dgvDealerReturnReceive.Columns("FCSellingPrice").Visible = False
                    dgvDealerReturnReceive.Columns("FCRestockingFee").Visible = False
                    dgvDealerReturnReceive.Columns("SOEXRate").Visible = False
                    ' With "#0.00", a zero total shows as "0.00" with its leading digit.
                    lblReceivedValue.Text = cSession.CurrencySymbol & Format(baseTotal, "#0.00")
                    lblTax.Text = cSession.CurrencySymbol & Format(baseTax, "#0.00")
                    lblDelivaryCost.Text = cSession.CurrencySymbol & Format(baseDiliveryCost, "#0.00")

                Else
                    ' This branch reads rdoCurrecyCustomer.Tag as CurrencyDetails. If
                    ' setCurrencyDetails has not set it, the .Symbol access throws and ends in the
                    ' message box below.
                    dgvDealerReturnReceive.Columns("FCOrginalPrice").Visible = True
                    dgvDealerReturnReceive.Columns("FCSellingPrice").Visible = True
                    dgvDealerReturnReceive.Columns("FCRestockingFee").Visible = True
                    dgvDealerReturnReceive.Columns("SOEXRate").Visible = True
                    ' The formats are reapplied on each call so the FC columns carry the current
                    ' customer symbol followed by a space.
                    dgvDealerReturnReceive.Columns("FCOrginalPrice").DefaultCellStyle.Format = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " #0.00"
                    dgvDealerReturnReceive.Columns("FCSellingPrice").DefaultCellStyle.Format = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " #0.00"
                    dgvDealerReturnReceive.Columns("FCRestockingFee").DefaultCellStyle.Format = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " #0.00"
                    dgvDealerReturnReceive.Columns("OrginalPrice").Visible = False
                    dgvDealerReturnReceive.Columns("SellingPrice").Visible = False
                    dgvDealerReturnReceive.Columns("RestockingFee").Visible = False
                    dgvDealerReturnReceive.Refresh()
                    ' The total and tax use the already converted FCbaseTotal and FCbaseTax, but
                    ' the delivery cost is converted here from the base amount.
                    lblReceivedValue.Text = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " " & Format(FCbaseTotal, "#0.00")
                    lblTax.Text = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " " & Format(FCbaseTax, "#0.00")
                    ' Example: a baseDiliveryCost of 10 with an ExchangeRate of 1.25 shows the
                    ' customer symbol, a space and "12.50".
                    lblDelivaryCost.Text = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & " " & Format(baseDiliveryCost * CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate, "#0.00")
                End If
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the base and customer CurrencyDetails, stores them in the radio buttons' Tag
    ''' properties, and sets the rate caption and button texts. SavedExchangeRate is used only when
    ''' no rate rows come back.
    ''' </summary>
    Private Sub setCurrencyDetails(ByVal CurrencyID As Integer, ByVal dDate As Date, ByVal SavedExchangeRate As Decimal)
        Try
            Dim dsTmp As DataSet

            ' Rates are fetched only when the given currency differs from the session currency.
            ' Otherwise dsTmp stays Nothing and the fallback branch uses the session symbol and
            ' name.
            If cSession.CurrencyID.Equals(CurrencyID) = False Then
                dsTmp = oWS.CurrencyRatelist(CurrencyID, dDate, cSession.DealerCode)
            End If

            grCurrency.Visible = True
            pnlCurrency.Visible = True
            Dim BaseCurrencyDetails As New CurrencyDetails
            BaseCurrencyDetails.ID = cSession.CurrencyID
            ' The base currency is fixed at rate 1, so customer amounts are the base amounts times
            ' the customer rate.
            BaseCurrencyDetails.ExchangeRate = 1
            BaseCurrencyDetails.Symbol = cSession.CurrencySymbol
            BaseCurrencyDetails.Name = cSession.CurrencyName
            rdoCurrecyBase.Tag = BaseCurrencyDetails

            Dim cCurrency As New CurrencyDetails
            Dim ExRate As Decimal = 0.0
            ExRate = SavedExchangeRate
            ' This needs the tblCurrencyExchangeRates table to exist and have rows. Only its
            ' EffectiveDate is taken from that table.
            If Not dsTmp Is Nothing AndAlso dsTmp.Tables.Count > 0 AndAlso dsTmp.Tables("tblCurrencyExchangeRates").Rows.Count > 0 Then
                cCurrency.ID = CurrencyID
                cCurrency.EffectiveDate = dsTmp.Tables("tblCurrencyExchangeRates").Rows(0)("EffectiveDate")
                ' The rate comes from the first return detail's SOEXRate when
                ' tblDealerReturnDetail exists, and otherwise from the first sale order's
                ' exchangerate. If neither table exists, ExchangeRate keeps its default. The
                ' string value is converted implicitly on assignment.
                If Not (dsDealerReturnReceive.Tables("tblDealerReturnDetail") Is Nothing) Then
                    cCurrency.ExchangeRate = dsDealerReturnReceive.Tables("tblDealerReturnDetail").Rows(0)("SOEXRate").ToString()
                Else
                    If Not (dsDealerReturnReceive.Tables("tblSaleOrder") Is Nothing) Then
                        cCurrency.ExchangeRate = dsDealerReturnReceive.Tables("tblSaleOrder").Rows(0)("exchangerate").ToString()
                    End If
                End If

                Dim dealerID As String = dsDealerReturnReceive.Tables(0).Rows(0)("DealerID").ToString()
                ' The symbol and name come from the first tblCurrency row of the same fetched
                ' dataset.
                cCurrency.Symbol = dsTmp.Tables("tblCurrency").Rows(0)("Symbol")
                cCurrency.Name = dsTmp.Tables("tblCurrency").Rows(0)("Name")
                rdoCurrecyCustomer.Tag = cCurrency
            Else
                cCurrency.ID = CurrencyID
                ' A zero or negative saved rate becomes 0, which makes the delivery cost shown by
                ' ConvertTOForienCurrency zero for this currency.
                cCurrency.ExchangeRate = IIf(ExRate > 0, ExRate, 0)
                ' No rate row supplies a date on this path, so a fixed early date is stored.
                cCurrency.EffectiveDate = "1/1/1800"
                If dsTmp Is Nothing Then
                    cCurrency.Symbol = cSession.CurrencySymbol
                    cCurrency.Name = cSession.CurrencyName
                Else
                    ' On this path the currency differs from the session's but no rate rows came
                    ' back. The symbol and name still come from the first tblCurrency row, which
                    ' must exist.
                    cCurrency.Symbol = dsTmp.Tables("tblCurrency").Rows(0)("Symbol")
                    cCurrency.Name = dsTmp.Tables("tblCurrency").Rows(0)("Name")
                End If

                rdoCurrecyCustomer.Tag = cCurrency
            End If
            ' The caption reads "Exchange rate: 1 <base symbol> = <rate> <customer symbol>".
            ' Because the integer part of "#.###0" is a # placeholder, a rate below 1 prints with
            ' no digit before the point.
            lblCurrencyMsg.Text = mCommon.TranslateText("Exchange rate:") & " 1 " & cSession.CurrencySymbol & " = " & Format(CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate, "#.###0") & " " & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol
            rdoCurrecyBase.Text = "(" & cSession.CurrencySymbol & ") " & cSession.CurrencyName
            rdoCurrecyCustomer.Text = "(" & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & ") " & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Name
        Catch ex As Exception
            ' A failure, such as Rows(0) on an empty table, leaves any Tag already assigned in
            ' place and shows the message.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub
#End Region

End Class
