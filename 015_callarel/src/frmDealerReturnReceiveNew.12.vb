' Loads the lookup and settings data for the dealer return receive form, then sets the currency
' display and foreign-currency prices. AssignSystemValues copies system settings and site channel
' flags into form fields. LoadLookUp takes one web service result and splits it into per-list
' datasets, each topped with an ID 0 "not set" row. LoadLookUp calls SplitBinBulk only when
' bShowBinBulk is set, and AssignSystemValues is what sets that flag. SetDealerTaxCurrencyDetail
' reads the dealer's tax and currency and passes on to SetCurrencyDetails, which fills the
' currency radio buttons and converts prices on the return detail rows.
Option Compare Text

Imports System.Configuration.ConfigurationSettings
Imports System.Math
Imports Calritro.Print.Common

Imports Calritro.View.Common
Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common.Common

Imports Calritro.View.UserControls

Imports Calritro.PDFGenarator

Imports System.Configuration
Imports System.Reflection.Assembly

Partial Public Class frmDealerReturnReceiveNew
    Inherits callarel.frmBase

    ''' <summary>
    ''' Splits dsBinBulkLocations into dtBin (ContainerTypeID 1) and dtBulk (ContainerTypeID 2),
    ''' each starting with an N/A row whose ContainerID is 0. Does nothing when there is no bin/bulk
    ''' dataset or it has no tables.
    ''' </summary>
    Private Sub SplitBinBulk()
        Try
            Dim dsBins As New DataSet
            Dim dsBulk As New DataSet
            If Not (dsBinBulkLocations Is Nothing OrElse dsBinBulkLocations.Tables.Count <= 0) Then
                Dim rowNA As DataRow = dsBinBulkLocations.Tables("tblBinBulk").NewRow
                'add blank line to bulk datatable
                rowNA("ContainerID") = 0
                rowNA("LocationID") = 0
                rowNA("ContainerTypeID") = 0
                rowNA("Name") = "N/A"
                ' This N/A row stays in dsBinBulkLocations itself. Its ContainerTypeID of 0
                ' matches neither filter below, which is why each split table gets its own N/A
                ' row.
                dsBinBulkLocations.Tables("tblBinBulk").Rows.InsertAt(rowNA, 0)

                ' The filters work on a copy, so rows merged into dtBin and dtBulk are separate
                ' from the rows in dsBinBulkLocations.
                Dim dsResult As DataSet = dsBinBulkLocations.Copy
                If dsResult.Tables("tblBinBulk").Rows.Count > 0 Then
                    dsBins.Merge(dsResult.Tables("tblBinBulk").Select("ContainerTypeID=1"))
                    dsBulk.Merge(dsResult.Tables("tblBinBulk").Select("ContainerTypeID=2"))
                    ' When a filter matches no rows, the dataset may hold no table. In that case
                    ' the matching field (dtBin or dtBulk) keeps its previous value.
                    If Not (dsBins Is Nothing OrElse dsBins.Tables.Count <= 0) Then
                        dtBin = dsBins.Tables(0)
                        Dim rowNAbin As DataRow = dtBin.NewRow
                        ' add Nothing to Bin datatable
                        rowNAbin("ContainerID") = 0
                        rowNAbin("ContainerTypeID") = 1
                        rowNAbin("Name") = "N/A"
                        dtBin.Rows.InsertAt(rowNAbin, 0)
                    End If
                    If Not (dsBulk Is Nothing OrElse dsBulk.Tables.Count <= 0) Then
                        dtBulk = dsBulk.Tables(0)
                        Dim rowNABulk As DataRow = dtBulk.NewRow
                        ' add Nothing to Bulk datatable
                        rowNABulk("ContainerID") = 0
                        rowNABulk("ContainerTypeID") = 2
                        rowNABulk("Name") = "N/A"
                        dtBulk.Rows.InsertAt(rowNABulk, 0)
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Makes one web service call for the logged-in site and dealer. Each returned table is merged
    ''' into its own dataset, except the inventory container table, which is kept by reference
    ''' without a placeholder. Placeholders are inserted at index 0 so the first entry means "no
    ''' selection".
    ''' </summary>
    Private Sub LoadLookUp()
        Try
            Dim dsLookup As DataSet = Common.oWS.DealerReturnReceiveLookup(cSession.LogedInSiteID, cSession.DealerCode)
            dtInventoryContainer = dsLookup.Tables("tblInventoryContainer")

            dsCourier = New DataSet
            dsCourier.Merge(dsLookup.Tables("tblCourier"))

            dsDespatchMethod = New DataSet
            dsDespatchMethod.Merge(dsLookup.Tables("tblDespatchMethod"))

            dsBinBulkLocations = New DataSet
            dsBinBulkLocations.Merge(dsLookup.Tables("tblBinBulk"))

            dsLocation = New DataSet
            dsLocation.Merge(dsLookup.Tables("tblLocation"))

            dsReturnReason = New DataSet
            dsReturnReason.Merge(dsLookup.Tables("tblReturnReason"))

            Dim rowCourier As DataRow = dsCourier.Tables("tblCourier").NewRow
            rowCourier("SupplierID") = 0
            ' The placeholder label goes through TranslateText, so users see it in their own
            ' language while the ID stays 0.
            rowCourier("Name") = mCommon.TranslateText("<<Not Set>>")
            dsCourier.Tables("tblCourier").Rows.InsertAt(rowCourier, 0)

            Dim rowDespatchMethod As DataRow = dsDespatchMethod.Tables("tblDespatchMethod").NewRow
            rowDespatchMethod("DispatchMethodID") = 0
            rowDespatchMethod("Name") = mCommon.TranslateText("<<Not Set>>")
            dsDespatchMethod.Tables("tblDespatchMethod").Rows.InsertAt(rowDespatchMethod, 0)
            If bShowBinBulk Then
                Call SplitBinBulk()
            End If
            Dim rowLocation As DataRow = dsLocation.Tables("tblLocation").NewRow
            rowLocation("LocationID") = 0
            rowLocation("Name") = mCommon.TranslateText("<<Not Set>>")
            dsLocation.Tables("tblLocation").Rows.InsertAt(rowLocation, 0)

            ' The default return location is the first row flagged isDefaultSaleReturn = 1. If no
            ' row matches, DefaultLocationID keeps whatever value it had; a null LocationID gives
            ' 0.
            Dim rowsDefLocation As DataRow() = dsLocation.Tables("tblLocation").Select("isDefaultSaleReturn=" & 1)
            If rowsDefLocation.Length > 0 Then
                DefaultLocationID = IIf(IsDBNull(rowsDefLocation(0)("LocationID")), 0, rowsDefLocation(0)("LocationID"))
            End If

            Dim rowReason As DataRow = dsReturnReason.Tables(0).NewRow
            rowReason.Item("ReturnReasonID") = 0
            rowReason.Item("ReturnReason") = mCommon.TranslateText("<<Not Set>>")
            dsReturnReason.Tables(0).Rows.InsertAt(rowReason, 0)
        Catch ex As Exception
            ' An exception here skips all the steps after it, so later lists may be left without
            ' their placeholder row.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Reads settings by SystemSettingID from the session settings table. If a setting row is
    ''' missing, bCompleteInvWithoutPrint, iInvoiceFormat, sPrinterName, iNumberofCopies and
    ''' mbUseActualCost get fallbacks. bShowBinBulk, bLogoNotRequired and
    ''' bDisplayPaymentTermsOnInvoice keep their current values.
    ''' </summary>
    Private Sub AssignSystemValues()
        Try
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 44).Length > 0 Then
                Dim dr As DataRow = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 44)(0)
                ' Only the text TRUE, in any case and with surrounding spaces allowed, turns
                ' bin/bulk on. A null value or any other text turns it off.
                bShowBinBulk = Not IsDBNull(dr("Value")) AndAlso CStr(dr("Value")).Trim.ToUpper = "TRUE"
            End If
            'complete inv without print
            If Not (cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing) AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 38).Length > 0 Then
                ' A null value counts as True; otherwise the stored value is converted to Boolean.
                bCompleteInvWithoutPrint = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 38)(0)("Value")), True, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 38)(0)("Value"))
            Else
                bCompleteInvWithoutPrint = True
            End If
            If Not (cSession.dsSiteChannels.Tables("tblSiteChannel") Is Nothing) Then
                ' Set to True when any site channel row has ChannelID 4 with
                ' invoice-after-despatch enabled. It is never reset to False here.
                Dim rowsSiteChannel As DataRow() = cSession.dsSiteChannels.Tables("tblSiteChannel").Select("bInvoiceAfterDespatch=1 and ChannelID=4")
                If rowsSiteChannel.Length > 0 Then
                    bInvoiceAfterDespatch = True
                End If
            End If

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 116).Length > 0 Then
                bLogoNotRequired = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 116)(0)("Value")
            End If

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 120).Length > 0 Then
                bDisplayPaymentTermsOnInvoice = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 120)(0)("Value")
            End If
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 81).Length > 0 Then
                iInvoiceFormat = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 81)(0)("Value")
            Else
                iInvoiceFormat = 1
            End If

            'Printer
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 83).Length > 0 AndAlso Not IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 83)(0)("Value")) AndAlso Not cSession.UseDefaultPrinter Then
                sPrinterName = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 83)(0)("Value")
            Else
                sPrinterName = cSession.ReportPrinter
            End If
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 6).Length > 0 Then
                ' CInt throws on a null or non-numeric value. That jumps to the catch, so
                ' GetComapnyDetails and the costing setting are skipped.
                iNumberofCopies = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 6)(0)("Value"))
            Else
                iNumberofCopies = 1
            End If
            ' Get company details
            Call GetComapnyDetails()

            ' Costing System Setting
            If (Not (cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing)) AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 124).Length > 0 Then
                'System Setting : 1 for avg costing and 2 for actual costing
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 124)(0)("Value") = "2" Then
                    ' A value of "2" selects actual costing. Any other value, or a missing row,
                    ' leaves average costing in effect.
                    mbUseActualCost = True
                Else
                    mbUseActualCost = False
                End If
            Else
                mbUseActualCost = False
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Puts base currency details (rate 1) on rdoCurrecyBase.Tag and customer currency details on
    ''' rdoCurrecyCustomer.Tag. It then converts each return detail row's prices at the customer
    ''' rate and refreshes the labels.
    ''' </summary>
    Private Sub SetCurrencyDetails(ByVal CurrencyID As Integer, ByVal dDate As Date, ByVal SavedExchangeRate As Decimal)
        Try
            Dim dsCurrency As DataSet
            ' dsCurrency is assigned only for a foreign currency; for the session currency it
            ' stays Nothing, which the else branch below checks.
            If Not cSession.CurrencyID.Equals(CurrencyID) Then
                dsCurrency = dsCurrencyInfo
            End If
            grCurrency.Visible = True
            pnlCurrency.Visible = True
            Dim BaseCurDet As New CurrencyDetails
            With BaseCurDet
                .ID = cSession.CurrencyID
                .ExchangeRate = 1
                .Symbol = cSession.CurrencySymbol
                .Name = cSession.CurrencyName
            End With
            rdoCurrecyBase.Tag = BaseCurDet
            Dim cdet As New CurrencyDetails
            Dim CurrentExchRate As Decimal = 0.0#
            CurrentExchRate = SavedExchangeRate
            ' AndAlso stops at the first false test, so dsCurrency is touched only when the
            ' currency differs from the session's. In this branch the rate comes from the first
            ' return detail row's SOEXRate, or else from the sale order, not from
            ' SavedExchangeRate.
            If Not cSession.CurrencyID.Equals(CurrencyID) AndAlso Not dsCurrency.Tables.Count <= 0 AndAlso dsCurrency.Tables("tblCurrencyExchangeRates").Rows.Count > 0 Then
                With cdet
                    .ID = CurrencyID
                    .EffectiveDate = dsCurrency.Tables("tblCurrencyExchangeRates").Rows(0)("EffectiveDate")
                    If Not dsDealerReturnReceive.Tables("tblDealerReturnDetail") Is Nothing Then
                        .ExchangeRate = dsDealerReturnReceive.Tables("tblDealerReturnDetail").Rows(0)("SOEXRate").ToString()
                    ElseIf Not dsDealerReturnReceive.Tables("tblSaleOrder") Is Nothing Then
                        .ExchangeRate = dsDealerReturnReceive.Tables("tblSaleOrder").Rows(0)("exchangerate").ToString()
                    End If

                    Dim iDealerID As String = dsDealerReturnReceive.Tables(0).Rows(0)("DealerID").ToString()

                    .Symbol = dsCurrency.Tables("tblCurrency").Rows(0)("Symbol")
                    .Name = dsCurrency.Tables("tblCurrency").Rows(0)("Name")
                End With
                rdoCurrecyCustomer.Tag = cdet
            Else
                ' Used for the session currency or when no exchange rate row exists. Here a
                ' positive SavedExchangeRate is kept and anything else becomes 0.
                With cdet
                    .ID = CurrencyID
                    .ExchangeRate = IIf(CurrentExchRate > 0, CurrentExchRate, 0)
                    .EffectiveDate = "1/1/1800"
                    If dsCurrency Is Nothing Then
                        .Symbol = cSession.CurrencySymbol
                        .Name = cSession.CurrencyName
                    Else
                        .Symbol = dsCurrency.Tables("tblCurrency").Rows(0)("Symbol")
                        .Name = dsCurrency.Tables("tblCurrency").Rows(0)("Name")
                    End If
                End With
                rdoCurrecyCustomer.Tag = cdet
            End If
            For Each row As DataRow In dsDealerReturnReceive.Tables("tblDealerReturnDetail").Rows
                ' A rate of 0 is treated as 1 and a null price as 0. For example, OrginalPrice 10
                ' at rate 1.25 gives FCOrginalPrice 12.5, and at rate 0 gives 10.
                row("FCOrginalPrice") = IIf(IsDBNull(row("OrginalPrice")), 0, row("OrginalPrice")) * IIf(cdet.ExchangeRate = 0, 1, cdet.ExchangeRate)
                row("FCSellingPrice") = IIf(IsDBNull(row("SellingPrice")), 0, row("SellingPrice")) * IIf(cdet.ExchangeRate = 0, 1, cdet.ExchangeRate)
                row("FCRestockingFee") = IIf(IsDBNull(row("RestockingFee")), 0, row("RestockingFee")) * IIf(cdet.ExchangeRate = 0, 1, cdet.ExchangeRate)

            Next
            ' The label reads as one unit of base currency equals the rate in the customer
            ' currency.
            lblCurrencyMsg.Text = "Exchange rate: 1 " & cSession.CurrencySymbol & " = " & Format(CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate, "#.###0") & " " & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol
            rdoCurrecyBase.Text = "(" & cSession.CurrencySymbol & ") " & cSession.CurrencyName
            rdoCurrecyCustomer.Text = "(" & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & ") " & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Name

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Reads only the first row of DealerInfo. Appending "" before Val turns a null column into 0.
    ''' </summary>
    Private Sub SetDealerTaxCurrencyDetail(ByVal DealerInfo As DataTable, Optional ByVal Exchangerate As Decimal = Nothing, Optional ByVal SaleDate As DateTime = #1/1/1800#)
        Try
            dDealerTaxRate = Nothing
            bDealerTaxAvaialble = False
            iDealerCurrencyID = Val(DealerInfo.Rows(0)("CurrencyID") & "")
            dDealerTaxRate = Val(DealerInfo.Rows(0)("DealerTaxRate") & "")
            iDealerTaxGroupID = Val(DealerInfo.Rows(0)("TaxGroupID") & "")
            ' Dealer tax counts as available only when the dealer has a tax group ID above 0.
            If iDealerTaxGroupID > 0 Then
                bDealerTaxAvaialble = True
            Else
                bDealerTaxAvaialble = False
            End If
            Dim CurrencyID As Integer = Val(DealerInfo.Rows(0)("CurrencyID") & "")
            If Not cSession.CurrencyID.Equals(iDealerCurrencyID) Then
                ' Both branches make the same call. A sale date left at the 1/1/1800 default
                ' becomes today's date. An exchange rate left at its default arrives as 0, so
                ' prices convert at 1.
                SetCurrencyDetails(CurrencyID, IIf(SaleDate = #1/1/1800#, Now.Date, SaleDate), Exchangerate)
            Else
                SetCurrencyDetails(CurrencyID, IIf(SaleDate = #1/1/1800#, Now.Date, SaleDate), Exchangerate)
                ' SetCurrencyDetails always makes the currency group and panel visible, so they
                ' are hidden again afterwards when the dealer uses the session currency.
                grCurrency.Visible = False
                pnlCurrency.Visible = False
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
