' Sets the shift button to offer closing or opening a shift, then enables or disables the sale,
' cash and till buttons to match, keeping them off while mandatory stock takes are pending.
Imports System.Xml.XPath
Imports Microsoft.VisualBasic.FileIO
Imports Salestar.PDFGenarator
Imports Salestar.Reports
Imports Calritro.View.Common
Imports Calritro.View.Commission
Imports Calritro.View.Customer
Imports Calritro.View.Repair
Imports Calritro.View.Sale

Partial Public Class frmMain
    Inherits callarel.frmBase

    Public Sub ShiftEnable(ByVal Enable As Boolean)
        ' The caption is translated text, while the Tag carries a fixed key naming the action.
        Select Case Enable
            Case True
                btnShift.Text = mCommon.TranslateText("Shift Close", "")
                btnShift.Tag = "Shift_Close"
            Case False
                btnShift.Text = mCommon.TranslateText("Shift Open", "")
                btnShift.Tag = "Shift_Open"
        End Select
        ' This check only runs for an open shift; the shift button still reads Shift Close even
        ' when the buttons below end up disabled.
        If Enable AndAlso cSession.bStockTakeMandatory AndAlso mCommon.PendingStockTakesExists() Then
            Enable = False
        End If
        ' Each button below takes the resulting value, and btnShift itself is never disabled here.
        btnCashBack.Enabled = Enable
        btnPettyCash.Enabled = Enable
        btnPettyCashAdd.Enabled = Enable
        btnExternalCallCentre.Enabled = Enable
        cbtnRepairOrder.Enabled = Enable
        btnRetail.Enabled = Enable
        btnConnectionSale.Enabled = Enable
        btnRetailUpgradeEligibility.Enabled = Enable
        btnRetailDeal.Enabled = Enable
        btnSaleFulfillmentRetail.Enabled = Enable
        btnDistribution.Enabled = Enable
        btnCallCentre.Enabled = Enable
        btnB2B.Enabled = Enable
        btnFulFilSales.Enabled = Enable
        btnDeals.Enabled = Enable
        btnSaleFulfillmentRetail.Enabled = Enable
        btnSaleFulfillment.Enabled = Enable
        btnInternet.Enabled = Enable

        btnProcessCampaigns.Enabled = Enable
        btnOpenTill.Enabled = Enable
    End Sub

End Class
